' Converts FlexCell grid contents to and from delimited strings and manages the editing toolbar
' for the form's grids. getcellstr and getcellmer read a range of rows from a grid, starting at
' column 1, and write them as strings: rows end with "^", and fields are split by "|", ",," and
' "仿宋". setstyles parses a "^"/"|"/"仿宋" string and writes the values onto grid cells, starting at
' a given row. Grid2_LeaveCell removes those delimiter characters from typed text so that cell
' text cannot break the format. Grid2_Click enables tool buttons according to the row's label in
' column 0, and Tool01_Click inserts its caption into the active cell of the current tab's grid.
Option Strict Off
Option Explicit On
Imports System.Drawing.Printing
Imports FlexCell
Imports Aspose.Words

Namespace drareno
Partial Public Class ItemCheck
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Splits Cellstrs on "^" into rows and on "|" into cells, then writes segment j of row i to
    ''' cell (srow + i, j + 1). For example, with srow = 5, "a|b^c" fills (5,1), (5,2) and (6,1). An
    ''' empty segment leaves its cell unchanged.
    ''' </summary>
    Private Sub setstyles(ByVal srow As Integer, ByVal Cellstrs As String, ByVal Gridname As FlexCell.Grid)
        Dim i, j As Integer
        Dim strrow() As String
        Dim str() As String
        Dim str1() As String
        strrow = Split(Cellstrs, "^")
        For i = 0 To UBound(strrow)
            str = Split(strrow(i), "|")
            For j = 0 To UBound(str)
                If str(j) <> "" Then
                    ' A segment without a comma is a full record split on "仿宋". Field 0 is the
                    ' text, fields 1 to 6 are the font settings, field 7 is the alignment and
                    ' fields 8 to 13 are the six outer and diagonal borders.
                    If InStr(str(j), ",") < 1 Then
                        str1 = Split(str(j), "仿宋")
                        Gridname.Cell(i + srow, j + 1).Text = str1(0)
                        Gridname.Cell(i + srow, j + 1).FontName = str1(1)
                        ' Because Option Strict is Off, string fields are converted implicitly to
                        ' the property types, so a non-numeric or non-boolean field throws at run
                        ' time.
                        Gridname.Cell(i + srow, j + 1).FontSize = str1(2)
                        Gridname.Cell(i + srow, j + 1).FontBold = str1(3)
                        Gridname.Cell(i + srow, j + 1).FontItalic = str1(4)
                        Gridname.Cell(i + srow, j + 1).FontStrikeout = str1(5)
                        Gridname.Cell(i + srow, j + 1).FontUnderline = str1(6)
                        Gridname.Cell(i + srow, j + 1).Alignment = CShort(str1(7))
                        Gridname.Cell(i + srow, j + 1).Border(FlexCell.EdgeEnum.Left) = CShort(str1(8))
                        Gridname.Cell(i + srow, j + 1).Border(FlexCell.EdgeEnum.Top) = CShort(str1(9))
                        Gridname.Cell(i + srow, j + 1).Border(FlexCell.EdgeEnum.Right) = CShort(str1(10))
                        Gridname.Cell(i + srow, j + 1).Border(FlexCell.EdgeEnum.Bottom) = CShort(str1(11))
                        Gridname.Cell(i + srow, j + 1).Border(FlexCell.EdgeEnum.DiagonalDown) = CShort(str1(12))
                        Gridname.Cell(i + srow, j + 1).Border(FlexCell.EdgeEnum.DiagonalUp) = CShort(str1(13))
                        ' Length > 16 means at least 17 fields, so the two inner borders are
                        ' present and WrapText is at index 16; a shorter record takes WrapText
                        ' from index 14.
                        If str1.Length > 16 Then
                            Gridname.Cell(i + srow, j + 1).Border(FlexCell.EdgeEnum.InsideHorizontal) = CShort(str1(14))
                            Gridname.Cell(i + srow, j + 1).Border(FlexCell.EdgeEnum.InsideVertical) = CShort(str1(15))
                            Gridname.Cell(i + srow, j + 1).WrapText = str1(16)
                        Else
                            Gridname.Cell(i + srow, j + 1).WrapText = str1(14)
                        End If
                    Else
                        ' A segment that contains a comma sets only borders and wrapping: field 0
                        ' is ignored, the borders come from fields 1 to 6, and fields 7 and 8 are
                        ' the inner borders when more than 9 fields exist.
                        str1 = Split(str(j), "仿宋")
                        Gridname.Cell(i + srow, j + 1).Border(FlexCell.EdgeEnum.Left) = CShort(str1(1))
                        Gridname.Cell(i + srow, j + 1).Border(FlexCell.EdgeEnum.Top) = CShort(str1(2))
                        Gridname.Cell(i + srow, j + 1).Border(FlexCell.EdgeEnum.Right) = CShort(str1(3))
                        Gridname.Cell(i + srow, j + 1).Border(FlexCell.EdgeEnum.Bottom) = CShort(str1(4))
                        Gridname.Cell(i + srow, j + 1).Border(FlexCell.EdgeEnum.DiagonalDown) = CShort(str1(5))
                        Gridname.Cell(i + srow, j + 1).Border(FlexCell.EdgeEnum.DiagonalUp) = CShort(str1(6))
                        If str1.Length > 9 Then
                            Gridname.Cell(i + srow, j + 1).Border(FlexCell.EdgeEnum.InsideHorizontal) = CShort(str1(7))
                            Gridname.Cell(i + srow, j + 1).Border(FlexCell.EdgeEnum.InsideVertical) = CShort(str1(8))
                            Gridname.Cell(i + srow, j + 1).WrapText = str1(9)
                        Else
                            Gridname.Cell(i + srow, j + 1).WrapText = str1(7)
                        End If
                    End If
                End If
            Next j
        Next i
    End Sub

    ''' <summary>
    ''' Scans column col upward from row2 to row1 and uses the first non-empty cell to build the
    ''' result. For example, if rows 10 and 9 are empty and row 8 holds "X", the result is
    ''' "始发站:X中转站:". If every cell in the range is empty, or row2 &lt; row1, the result is the text
    ''' of (nowrow, col). The function always reads Grid1.
    ''' </summary>
    Private Function findtitle(ByVal nowrow As Integer, ByVal row1 As Integer, ByVal row2 As Integer, ByVal col As Integer) As String
        Dim rstr As String
        Dim i As Integer
        rstr = Grid1.Cell(nowrow, col).Text
        For i = row2 To row1 Step -1
            If Grid1.Cell(i, col).Text <> "" Then
                rstr = "始发站:" & Grid1.Cell(i, col).Text & "中转站:"
                Exit For
            End If
        Next i

        ' Replaces each ASCII "(" with the full-width parenthesis, U+FF08.
        rstr = Replace(rstr, Chr(40), ChrW(65288))
        ' When the result has the "始发站:" prefix, the first exact match of either label in row
        ' nowrow (columns 1 and up) replaces the whole result with a fixed string.
        If InStr(rstr, "始发站:") > 0 Then
            For i = 1 To Grid1.Cols - 1
                If Grid1.Cell(nowrow, i).Text = "一、普通货物" Then
                    rstr = "始发站:申报站"
                    Exit For
                ElseIf Grid1.Cell(nowrow, i).Text = "一、危变货物" Then
                    rstr = "始发站:起运站"
                    Exit For
                End If
            Next i
        End If
        rstr = Replace(rstr, Chr(40), ChrW(65288))

        findtitle = rstr
    End Function

    ''' <summary>
    ''' Returns each merged range that touches rows S_row..L_row as
    ''' "firstRow,firstCol,lastRow,lastCol^". A merge spanning rows 3–4 and columns 1–2 is met four
    ''' times but written once, as "3,1,4,2^".
    ''' </summary>
    Private Function getcellmer(ByVal S_row As Integer, ByVal L_row As Integer, ByVal gridname As FlexCell.Grid) As String
        Dim i As Integer
        Dim j As Integer
        Dim str As String
        Dim str2 As String
        str = ""
        For i = S_row To L_row
            For j = 1 To gridname.Cols - 1
                ' The function reads the range bounds from the grid's Selection after focusing
                ' each cell, so calling it moves the grid's focus and selection.
                gridname.Cell(i, j).SetFocus()
                If gridname.Cell(i, j).MergeCell = True Then
                    str2 = gridname.Selection.FirstRow & "," & gridname.Selection.FirstCol & "," & gridname.Selection.LastRow & "," & gridname.Selection.LastCol & "^"
                    ' Prefixing both strings with "^" makes the test match whole entries only, so
                    ' "13,1,…" is not mistaken for a copy of "3,1,…".
                    If InStr("^" & str, "^" & str2) < 1 Then
                        str = str & str2
                    End If
                End If
            Next j
        Next i
        ' A final "^" is appended, so a range with no merges returns "^".
        str = str & "^"
        getcellmer = Replace(str, "", "")
    End Function

    ''' <summary>
    ''' Writes each cell in rows S_row..L_row, columns 1 and up, as text ",," font fields and
    ''' alignment joined by "仿宋" ",," then eight borders and WrapText, each followed by "仿宋". Cells
    ''' are joined by "|" and each row ends with "^".
    ''' </summary>
    Private Function getcellstr(ByVal S_row As Integer, ByVal L_row As Integer, ByVal gridname As FlexCell.Grid) As String
        Dim i, j As Integer
        Dim strstyle As String
        Dim str As String
        Dim str1 As String
        Dim str2 As String
        str1 = ""
        For i = S_row To L_row
            For j = 1 To gridname.Cols - 1
                strstyle = gridname.Cell(i, j).FontName & "仿宋" & gridname.Cell(i, j).FontSize & "仿宋" & gridname.Cell(i, j).FontBold & "仿宋" & gridname.Cell(i, j).FontItalic & "仿宋" & gridname.Cell(i, j).FontStrikeout & "仿宋" & gridname.Cell(i, j).FontUnderline & "仿宋" & CInt(gridname.Cell(i, j).Alignment)
                str2 = CInt(gridname.Cell(i, j).Border(FlexCell.EdgeEnum.Left)) & "仿宋" & CInt(gridname.Cell(i, j).Border(FlexCell.EdgeEnum.Top)) & "仿宋" & CInt(gridname.Cell(i, j).Border(FlexCell.EdgeEnum.Right)) & "仿宋" & CInt(gridname.Cell(i, j).Border(FlexCell.EdgeEnum.Bottom)) & "仿宋" & CInt(gridname.Cell(i, j).Border(FlexCell.EdgeEnum.DiagonalDown)) & "仿宋" & CInt(gridname.Cell(i, j).Border(FlexCell.EdgeEnum.DiagonalUp)) & "仿宋" & CInt(gridname.Cell(i, j).Border(FlexCell.EdgeEnum.InsideHorizontal)) & "仿宋" & CInt(gridname.Cell(i, j).Border(FlexCell.EdgeEnum.InsideVertical)) & "仿宋" & gridname.Cell(i, j).WrapText & "仿宋"
                ' For an empty cell, the text and font group are left out, so the record starts
                ' with ",," and only the border group follows.
                If gridname.Cell(i, j).Text <> "" Then
                    str = gridname.Cell(i, j).Text & ",," & strstyle & ",," & str2
                Else
                    str = ",," & str2
                End If
                str1 = str1 & str & "|"
            Next j
            str1 = str1 & "^"
        Next i
        ' Each row ends as "|^", so removing the "|" before "^" drops the empty cell after the
        ' last one. For example, "a|b|^" becomes "a|b^".
        getcellstr = Replace(str1, "|^", "^")
    End Function

    ''' <summary>
    ''' Uses the column-0 label of the first selected row to choose which buttons are enabled.
    ''' "损失费明细" enables Tool01–04 and Tool11–14, "签章人" enables Tool05–10 and Tool15, and each group
    ''' is disabled when the other is enabled.
    ''' </summary>
    Private Sub Grid2_Click(ByVal Sender As Object, ByVal e As System.EventArgs) Handles Grid2.Click
        If Grid2.Cell(Grid2.Selection.FirstRow, 0).Text = "损失费明细" Then
            Tool01.Enabled = True
            Tool02.Enabled = True
            Tool03.Enabled = True
            Tool04.Enabled = True
            Tool05.Enabled = False
            Tool06.Enabled = False
            Tool07.Enabled = False
            Tool08.Enabled = False
            Tool09.Enabled = False
            Tool10.Enabled = False
            Tool15.Enabled = False
            Tool11.Enabled = True
            Tool12.Enabled = True
            Tool13.Enabled = True
            Tool14.Enabled = True
        ElseIf Grid2.Cell(Grid2.Selection.FirstRow, 0).Text = "签章人" Then
            Tool01.Enabled = False
            Tool02.Enabled = False
            Tool03.Enabled = False
            Tool04.Enabled = False
            Tool05.Enabled = True
            Tool06.Enabled = True
            Tool07.Enabled = True
            Tool08.Enabled = True
            Tool09.Enabled = True
            Tool10.Enabled = True
            Tool15.Enabled = True
            Tool11.Enabled = False
            Tool12.Enabled = False
            Tool13.Enabled = False
            Tool14.Enabled = False
        Else
            ' On any other row label, all fifteen tool buttons are disabled.
            Tool01.Enabled = False
            Tool02.Enabled = False
            Tool03.Enabled = False
            Tool04.Enabled = False
            Tool05.Enabled = False
            Tool06.Enabled = False
            Tool07.Enabled = False
            Tool08.Enabled = False
            Tool09.Enabled = False
            Tool10.Enabled = False
            Tool11.Enabled = False
            Tool12.Enabled = False
            Tool13.Enabled = False
            Tool14.Enabled = False
            Tool15.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Removes the characters that the serialized format uses as delimiters ("^", "|", "仿宋", "!",
    ''' ",") from the cell being left, then shows a notice. This keeps a later split from cutting
    ''' the text into extra fields.
    ''' </summary>
    Private Sub Grid2_LeaveCell(ByVal Sender As Object, ByVal e As FlexCell.Grid.LeaveCellEventArgs) Handles Grid2.LeaveCell
        Dim str As String
        str = Grid2.Cell(e.Row, e.Col).Text
        If InStr(str, "^") > 0 Or InStr(str, "|") > 0 Or InStr(str, "!") > 0 Or InStr(str, "仿宋") > 0 Or InStr(str, ",") > 0 Or InStr(str, "|") > 0 Or InStr(str, ",") > 0 Then
            Grid2.Cell(e.Row, e.Col).Text = Replace(Grid2.Cell(e.Row, e.Col).Text, "^", "")
            Grid2.Cell(e.Row, e.Col).Text = Replace(Grid2.Cell(e.Row, e.Col).Text, "|", "")
            Grid2.Cell(e.Row, e.Col).Text = Replace(Grid2.Cell(e.Row, e.Col).Text, "仿宋", "")
            Grid2.Cell(e.Row, e.Col).Text = Replace(Grid2.Cell(e.Row, e.Col).Text, "!", "")
            Grid2.Cell(e.Row, e.Col).Text = Replace(Grid2.Cell(e.Row, e.Col).Text, ",", "")
            Grid2.Cell(e.Row, e.Col).Text = Replace(Grid2.Cell(e.Row, e.Col).Text, "|", "")
            Grid2.Cell(e.Row, e.Col).Text = Replace(Grid2.Cell(e.Row, e.Col).Text, ",", "")
            MsgBox("对不起！该栏不能录入‘@,$,!,^,|,仿宋,，’符号。", vbInformation, "提示")
        End If

    End Sub

    ''' <summary>
    ''' Acts on Grid2, Grid3 or Grid4 for tab index 1, 2 or 3; on any other tab it does nothing.
    ''' </summary>
    Private Sub Tool01_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tool01.Click
        Dim i As Integer
        If TabControl1.SelectedIndex = 1 Then
            ' When no editor is open, the button caption replaces the whole cell text rather than
            ' being inserted into it.
            If Not Grid2.EditorVisible Then
                Grid2.ActiveCell.Text = Me.Tool01.Text
            Else
                ' The caret position is saved before the text is replaced, so that it can be moved
                ' past the inserted caption afterwards.
                i = Grid2.SelectionStart
                Grid2.ActiveCell.Text = insertstr(Grid2.ActiveCell.Text, Me.Tool01.Text, Grid2.SelectionStart, Grid2.SelectionLength)
                ' For example, with the caret at 3 and a two-character caption, SelectionStart
                ' becomes 5, just after the inserted text.
                Grid2.SelectionStart = CShort(i + Len(Me.Tool01.Text))
            End If
        ElseIf TabControl1.SelectedIndex = 2 Then
            If Not Grid3.EditorVisible Then
                Grid3.ActiveCell.Text = Me.Tool01.Text
            Else
                i = Grid3.SelectionStart
                Grid3.ActiveCell.Text = insertstr(Grid3.ActiveCell.Text, Me.Tool01.Text, Grid3.SelectionStart, Grid3.SelectionLength)
                Grid3.SelectionStart = CShort(i + Len(Me.Tool01.Text))
            End If
        ElseIf TabControl1.SelectedIndex = 3 Then
            If Not Grid4.EditorVisible Then
                Grid4.ActiveCell.Text = Me.Tool01.Text
            Else
                i = Grid4.SelectionStart
                Grid4.ActiveCell.Text = insertstr(Grid4.ActiveCell.Text, Me.Tool01.Text, Grid4.SelectionStart, Grid4.SelectionLength)
                Grid4.SelectionStart = CShort(i + Len(Me.Tool01.Text))
            End If
        End If
    End Sub

End Class
End Namespace
