' Builds a printable certificate template in Grid2 from the layout drawn in Grid1, once Grid1's
' first two header cells hold the expected marker texts. loadJLtable encodes Grid1's column
' widths, row heights, cell text, fonts, alignment, borders and merged ranges as delimited
' strings, then rebuilds Grid2 from them. It hands cell styling to setstyles and merging to
' mercell. It copies two row blocks: the block under the marker row keeps its cell text, and the
' next block takes its text from findtitle. Grid2 row numbers are kept equal to Grid1 row numbers,
' so merge ranges read from Grid1 apply to Grid2 unchanged.
Imports FlexCell.Grid
Namespace drareno
Partial Public Class ItemCheck
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Shows an error box when either header cell lacks its marker text. It also moves Grid1's
    ''' focus from cell to cell while it probes for merged ranges.
    ''' </summary>
    Private Sub loadJLtable()
        Dim st1 As String, st2 As String, st3 As String
        Dim s1() As String, s2() As String, tablewidthstr As String, tablehightstr As String
        Dim tarow As Integer, tarow2 As Integer, tarow3 As Integer, tarow4 As Integer
        Dim i As Integer, J As Integer
        Dim tbt2 As String, tbt3 As String, s3() As String, s4() As String, ss22() As String, ss222 As String, tfont As String, tfont2 As String
        Dim xz As Integer
        Dim iii As Integer, s22 As String
        Dim bbb As String, ddd As String

        If InStr(Grid1.Cell(1, 1).Text, "荣誉证") > 0 Then
            If InStr(Grid1.Cell(2, 1).Text, "居里") > 0 Then
                ' The sentinel lets every width be prefixed with "|", and the Replace then drops
                ' the sentinel and the first separator. For example, widths 80 and 120 give
                ' "|#@$3**@$|80|120" and then "80|120".
                tablewidthstr = "|#@$3**@$"
                For iii = 1 To Grid1.Cols - 1
                    tablewidthstr = tablewidthstr & "|" & Grid1.Column(iii).Width
                Next
                tablewidthstr = Replace(tablewidthstr, "|#@$3**@$|", "")
                ' tarow2 is the row after the first row whose column 1 holds the marker. With the
                ' marker in row 2 it is 3, the row that setstyles is later told to start at.
                For i = 1 To Grid1.Rows - 1
                    If InStr(Grid1.Cell(i, 1).Text, "居里") > 0 Then
                        tarow2 = i + 1
                        Exit For
                    End If
                Next
                ' tarow ends the first block one row before the next row with text in column 1 or
                ' 2. That next row becomes tarow3, the start of the second block.
                For i = tarow2 + 1 To Grid1.Rows - 1
                    If Grid1.Cell(i, 1).Text <> "" Or Grid1.Cell(i, 2).Text <> "" Then
                        tarow = i - 1
                        Exit For
                    End If
                Next

                st3 = ""
                For i = tarow2 To tarow
                    For J = 1 To Grid1.Cols - 1
                        ' Font fields and border fields are joined with the "|#@$3**@$" separator.
                        ' A cell is encoded as its text, fonts and borders, or as borders only
                        ' when it is empty, so setstyles must read the fields in that order.
                        tfont = Grid1.Cell(i, J).FontName & "|#@$3**@$" & Grid1.Cell(i, J).FontSize & "|#@$3**@$" & Grid1.Cell(i, J).FontBold & "|#@$3**@$" & Grid1.Cell(i, J).FontItalic & "|#@$3**@$" & Grid1.Cell(i, J).FontStrikeout & "|#@$3**@$" & Grid1.Cell(i, J).FontUnderline & "|#@$3**@$" & Grid1.Cell(i, J).Alignment
                        tfont2 = Grid1.Cell(i, J).Border(FlexCell.EdgeEnum.Left) & "|#@$3**@$" & Grid1.Cell(i, J).Border(FlexCell.EdgeEnum.Top) & "|#@$3**@$" & Grid1.Cell(i, J).Border(FlexCell.EdgeEnum.Right) & "|#@$3**@$" & Grid1.Cell(i, J).Border(FlexCell.EdgeEnum.Bottom) & "|#@$3**@$" & Grid1.Cell(i, J).Border(FlexCell.EdgeEnum.DiagonalDown) & "|#@$3**@$" & Grid1.Cell(i, J).Border(FlexCell.EdgeEnum.DiagonalUp) & "|#@$3**@$" & Grid1.Cell(i, J).WrapText & "|#@$3**@$"
                        If Grid1.Cell(i, J).Text <> "" Then
                            s22 = Grid1.Cell(i, J).Text & "#@$3**@$" & tfont & "#@$3**@$" & tfont2
                        Else
                            s22 = "#@$3**@$" & tfont2
                        End If
                        st3 = st3 & s22 & "|#@$3**@$"
                    Next
                    st3 = st3 & "|"
                Next
                st3 = st3 & "|"
                ' Each cell ends with "|#@$3**@$" and each row with "|". This Replace removes the
                ' separator-and-pipe runs that those endings produce.
                st3 = Replace(st3, "|#@$3**@$|", "")

                bbb = "|#@$3**@$|"

                For i = tarow2 To tarow
                    For J = 1 To Grid1.Cols - 1
                        ' Focusing a cell lets its merged range be read from Grid1.Selection.
                        ' Every cell of one merged area reports the same range, so the InStr test
                        ' on "|" plus the range keeps each range only once.
                        Grid1.Cell(i, J).SetFocus()
                        If Grid1.Cell(i, J).MergeCell = True Then
                            ddd = Grid1.Selection.FirstRow & "," & Grid1.Selection.FirstCol & "," & Grid1.Selection.LastRow & "," & Grid1.Selection.LastCol & "|"
                            If InStr(bbb, "|" & ddd) < 1 Then
                                bbb = bbb & ddd
                            End If
                        End If
                    Next
                Next
                bbb = bbb & "|"
                ' For example, ranges 3,1,3,4 and 5,2,6,2 give "|#@$3**@$|3,1,3,4|5,2,6,2||".
                ' Removing the sentinel gives "3,1,3,4|5,2,6,2||", and the pipe swap gives
                ' "3,1,3,4#5,2,6,2##" for mercell.
                bbb = Replace(Replace(bbb, "|#@$3**@$|", ""), "|", "#")

                tablehightstr = "|#@$3**@$"
                ' Heights cover rows 1 to tarow, header rows included. Grid2 row k therefore gets
                ' Grid1 row k's height, and the first block keeps its Grid1 row numbers.
                For iii = 1 To tarow
                    tablehightstr = tablehightstr & "|" & Grid1.Row(iii).Height
                Next
                tablehightstr = Replace(tablehightstr, "|#@$3**@$|", "")

                ' Each header cell is encoded as eight fields, which are read back by index 0 to 7
                ' when styling Grid2's two header cells.
                tbt2 = Grid1.Cell(1, 1).FontName & "|#@$3**@$" & Grid1.Cell(1, 1).FontSize & "|#@$3**@$" & Grid1.Cell(1, 1).FontBold & "|#@$3**@$" & Grid1.Cell(1, 1).FontItalic & "|#@$3**@$" & Grid1.Cell(1, 1).FontStrikeout & "|#@$3**@$" & Grid1.Cell(1, 1).FontUnderline & "|#@$3**@$" & Grid1.Cell(1, 1).Alignment & "|#@$3**@$" & Grid1.Cell(1, 1).WrapText

                tbt3 = Grid1.Cell(2, 1).FontName & "|#@$3**@$" & Grid1.Cell(2, 1).FontSize & "|#@$3**@$" & Grid1.Cell(2, 1).FontBold & "|#@$3**@$" & Grid1.Cell(2, 1).FontItalic & "|#@$3**@$" & Grid1.Cell(2, 1).FontStrikeout & "|#@$3**@$" & Grid1.Cell(2, 1).FontUnderline & "|#@$3**@$" & Grid1.Cell(2, 1).Alignment & "|#@$3**@$" & Grid1.Cell(2, 1).WrapText

                tarow3 = tarow + 1
                ' tarow4 ends the second block one row before the next row with text in column 1
                ' or 2, searching from the row after tarow3.
                For i = tarow + 2 To Grid1.Rows - 1
                    If Grid1.Cell(i, 1).Text <> "" Or Grid1.Cell(i, 2).Text <> "" Then
                        tarow4 = i - 1
                        Exit For
                    End If
                Next
                st1 = ""
                For i = tarow3 To tarow4
                    ' Each height is followed by "|", so Split yields a trailing empty element,
                    ' which the loop that appends rows skips.
                    st1 = st1 & Grid1.Row(i).Height & "|"
                Next
                st2 = ""
                For i = tarow3 To tarow4
                    For J = 1 To Grid1.Cols - 1
                        tfont = Grid1.Cell(i, J).FontName & "|#@$3**@$" & Grid1.Cell(i, J).FontSize & "|#@$3**@$" & Grid1.Cell(i, J).FontBold & "|#@$3**@$" & Grid1.Cell(i, J).FontItalic & "|#@$3**@$" & Grid1.Cell(i, J).FontStrikeout & "|#@$3**@$" & Grid1.Cell(i, J).FontUnderline & "|#@$3**@$" & Grid1.Cell(i, J).Alignment
                        tfont2 = Grid1.Cell(i, J).Border(FlexCell.EdgeEnum.Left) & "|#@$3**@$" & Grid1.Cell(i, J).Border(FlexCell.EdgeEnum.Top) & "|#@$3**@$" & Grid1.Cell(i, J).Border(FlexCell.EdgeEnum.Right) & "|#@$3**@$" & Grid1.Cell(i, J).Border(FlexCell.EdgeEnum.Bottom) & "|#@$3**@$" & Grid1.Cell(i, J).Border(FlexCell.EdgeEnum.DiagonalDown) & "|#@$3**@$" & Grid1.Cell(i, J).Border(FlexCell.EdgeEnum.DiagonalUp) & "|#@$3**@$" & Grid1.Cell(i, J).WrapText & "|#@$3**@$"
                        If Grid1.Cell(i, J).Text <> "" Then
                            ' Unlike the first block, non-empty cells take their text from
                            ' findtitle, given the cell's row and column and the first block's
                            ' bounds.
                            s22 = findtitle(i, tarow2, tarow, J) & "#@$3**@$" & tfont & "#@$3**@$" & tfont2
                        Else
                            s22 = "#@$3**@$" & tfont2
                        End If
                        st2 = st2 & s22 & "|#@$3**@$"
                    Next
                    st2 = st2 & "|"
                Next
                st2 = st2 & "|"
                st2 = Replace(st2, "|#@$3**@$|", "")

                ss222 = "|#@$3**@$|"
                ddd = ""
                For i = tarow3 To tarow4
                    For J = 1 To Grid1.Cols - 1
                        Grid1.Cell(i, J).SetFocus()
                        If Grid1.Cell(i, J).MergeCell = True Then
                            ddd = Grid1.Selection.FirstRow & "," & Grid1.Selection.FirstCol & "," & Grid1.Selection.LastRow & "," & Grid1.Selection.LastCol & "|"
                            If InStr(ss222, "|" & ddd) < 1 Then
                                ss222 = ss222 & ddd
                            End If
                        End If
                    Next
                Next

                ss222 = ss222 & "|"
                ss222 = Replace(Replace(ss222, "|#@$3**@$|", ""), "|", "#")

                s1 = Split(tablewidthstr, "|")
                s2 = Split(tablehightstr, "|")
                ' s1 has Grid1.Cols - 1 entries and fills columns from 1 up, so Grid2 ends with as
                ' many columns as Grid1. Rows are sized the same way.
                Grid2.Cols = s1.Length + 1
                For i = 0 To UBound(s1)
                    Grid2.Column(i + 1).Width = Int(s1(i))
                Next
                Grid2.Rows = s2.Length + 1
                For i = 0 To UBound(s2)
                    Grid2.Row(i + 1).Height = Int(s2(i))
                    Grid2.Cell(i + 1, 0).Text = "  "
                Next
                ' The header rows span all data columns and get placeholder labels, styled from
                ' tbt2 and tbt3.
                Grid2.Range(1, 1, 1, Grid1.Cols - 1).Merge()
                Grid2.Range(2, 1, 2, Grid1.Cols - 1).Merge()
                Grid2.Cell(1, 1).Text = "题目"
                s3 = Split(tbt2, "|#@$3**@$")
                Grid2.Cell(1, 1).FontName = s3(0)
                Grid2.Cell(1, 1).FontSize = s3(1)
                Grid2.Cell(1, 1).FontBold = s3(2)
                Grid2.Cell(1, 1).FontItalic = s3(3)
                Grid2.Cell(1, 1).FontStrikeout = s3(4)
                Grid2.Cell(1, 1).FontUnderline = s3(5)
                Grid2.Cell(1, 1).Alignment = s3(6)
                Grid2.Cell(1, 1).WrapText = s3(7)
                Grid2.Cell(2, 1).Text = "获奖选手"
                s4 = Split(tbt3, "|#@$3**@$")
                Grid2.Cell(2, 1).FontName = s4(0)
                Grid2.Cell(2, 1).FontSize = s4(1)
                Grid2.Cell(2, 1).FontBold = s4(2)
                Grid2.Cell(2, 1).FontItalic = s4(3)
                Grid2.Cell(2, 1).FontStrikeout = s4(4)
                Grid2.Cell(2, 1).FontUnderline = s4(5)
                Grid2.Cell(2, 1).Alignment = s4(6)
                Grid2.Cell(2, 1).WrapText = s4(7)

                ' Row 3 matches tarow2 when the marker sits in row 2. The first block's merge
                ' ranges are in Grid1 coordinates, which hold in Grid2 because the row numbers are
                ' equal.
                setstyles(3, st3, Grid2)
                mercell(0, bbb, Grid2)
                ss22 = Split(st1, "|")

                ' xz is the first appended row. Grid2 has tarow + 1 rows here, so appended rows
                ' start at tarow3 and keep Grid1's numbering; for example, tarow 6 gives xz 7,
                ' which equals tarow3.
                xz = Grid2.Rows
                For i = 0 To UBound(ss22)
                    If ss22(i) <> "" Then
                        Grid2.Rows = Grid2.Rows + 1
                        Grid2.Row(Grid2.Rows - 1).Height = Int(ss22(i))
                        Grid2.Cell(Grid2.Rows - 1, 0).Text = "  "
                    End If
                Next

                setstyles(xz, st2, Grid2)
                mercell(0, ss222, Grid2)
                ' A closing row, 25 high, is tagged "@s@" in column 0 instead of the two spaces
                ' the copied rows get, and is merged across all data columns.
                Grid2.AddItem("", True)
                Grid2.Row(Grid2.Rows - 1).Height = 25
                Grid2.Cell(Grid2.Rows - 1, 0).Text = "@s@"
                Grid2.Range(Grid2.Rows - 1, 1, Grid2.Rows - 1, Grid2.Cols - 1).Merge()
            Else
                ' Raised when the title cell matches but the second header cell lacks its marker.
                MsgBox("模板错误，请重新输入模板.", MsgBoxStyle.Critical, "提示")
            End If
        Else
            MsgBox("打印格式不匹配，请重新选择", MsgBoxStyle.Critical, "提示")
        End If
    End Sub

End Class
End Namespace
