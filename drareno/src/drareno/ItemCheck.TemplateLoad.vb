' Loads grid layout templates from Tables.mdb in the program folder and applies them to the
' FlexCell grids on the ItemCheck form. loadDBtable reads one template row by table name, splits
' '#'-separated lists of column widths and row heights to size Grid3, Grid4 or Grid2, then passes
' format strings to setstyles and merge strings to mercell. For items other than A0105 and A0201
' it appends two more row blocks to Grid2, and each block is sized, styled and merged in turn.
' setGrid1_styles and setGrid1mercell parse the same kinds of strings for Grid1. Grids must be
' sized before merging, because merges outside the current size are skipped.
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports System.Math
Imports FlexCell
Namespace drareno
Partial Public Class ItemCheck
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The database file path is appended to this prefix to build the full connection string.
    ''' </summary>
    Private Const DBstr As String = ConnStr1

    '================================
    '    WRITTEN ON:     5/19/09
    '
    '    MODULE NAME:    ItemCheck
    '
    '    FUNCTION:       Sports standard
    '
    '===============================
    Private Sub loadDBtable(ByVal Nitem As String)
        Dim Splititem() As String
        Dim itemlen As Integer, i As Integer, itemname, itemastyle, itemformt, itemmerge As String
        Dim x, y As Integer

        Dim linkstr, dbname As String

        dbname = Application.StartupPath & "\Tables.mdb"
        linkstr = DBstr & dbname

        Dim itemconnect As New OleDbConnection(linkstr)
        Dim item_ds As New DataSet
        itemconnect.Open()
        ' The connection is closed in Finally even if the fill throws, and the filled DataSet is
        ' read afterwards without a connection.
        Try
        ' OleDb parameters are positional, so the name given to AddWithValue only labels the
        ' single '?' placeholder.
        Dim itemda As New OleDbDataAdapter("select * from Tables where TableName=?", itemconnect)
        itemda.SelectCommand.Parameters.AddWithValue("TableName", Nitem)
        itemda.Fill(item_ds, "Tables")
        itemlen = item_ds.Tables("Tables").Rows.Count
        Finally
        itemconnect.Close()
        End Try

        ' Only the first matching row is used. Column 2 holds column widths, column 3 row heights,
        ' column 4 the format string and column 5 the merge string.
        itemname = item_ds.Tables("Tables").Rows(0).Item(2)
        itemastyle = item_ds.Tables("Tables").Rows(0).Item(3)
        itemformt = item_ds.Tables("Tables").Rows(0).Item(4)
        itemmerge = item_ds.Tables("Tables").Rows(0).Item(5)
        ' A0105 and A0201 fill Grid3 and Grid4 with one row block each; every other item fills
        ' Grid2 with three blocks.
        If Nitem = "A0105" Then
            Splititem = Split(itemname, "#")
            ' Column 0 gets no width, so the count is one more than the widths: "80#120#60" gives
            ' 4 columns, with widths set on columns 1 to 3.
            Grid3.Cols = Splititem.Length + 1
            For y = 0 To UBound(Splititem)
                Grid3.Column(y + 1).Width = Int(Splititem(y))
            Next
            Splititem = Split(itemastyle, "#")
            Grid3.Rows = Splititem.Length + 1
            x = 1
            For y = 0 To UBound(Splititem)
                ' Heights go to rows 1 to n, leaving row 0 at its default, and each of these rows
                ' gets the same label in column 0.
                Grid3.Row(y + x).Height = Int(Splititem(y))
                Grid3.Cell(y + x, 0).Text = "姓名"
            Next
            ' Styles start at row 1, while merges use offset 0, so merge strings carry absolute
            ' row numbers.
            setstyles(1, itemformt, Grid3)

            mercell(0, itemmerge, Grid3)


        ElseIf Nitem = "A0201" Then
            Splititem = Split(itemname, "#")
            Grid4.Cols = Splititem.Length + 1
            For y = 0 To UBound(Splititem)
                Grid4.Column(y + 1).Width = Int(Splititem(y))
            Next
            Splititem = Split(itemastyle, "#")
            Grid4.Rows = Splititem.Length + 1
            x = 1
            For y = 0 To UBound(Splititem)
                Grid4.Row(y + x).Height = Int(Splititem(y))
                Grid4.Cell(y + x, 0).Text = "姓名"
            Next
            setstyles(1, itemformt, Grid4)

            mercell(0, itemmerge, Grid4)

        Else
            Dim itemlr, itemlrheight, itemlrmerge, itemcomment, itemcommentheight, itemcommentmerge As String
            Dim Splititem2(), Splititem1() As String

            ' Columns 6 to 11 describe two extra blocks, each as a height list, a format string
            ' and a merge string.
            itemlr = item_ds.Tables("Tables").Rows(0).Item(6)
            itemlrheight = item_ds.Tables("Tables").Rows(0).Item(7)
            itemlrmerge = item_ds.Tables("Tables").Rows(0).Item(8)
            itemcomment = item_ds.Tables("Tables").Rows(0).Item(9)
            itemcommentheight = item_ds.Tables("Tables").Rows(0).Item(10)
            itemcommentmerge = item_ds.Tables("Tables").Rows(0).Item(11)

            Splititem = Split(itemname, "#")
            Grid2.Cols = Splititem.Length + 1
            For y = 0 To UBound(Splititem)
                Grid2.Column(y + 1).Width = Int(Splititem(y))
            Next
            Splititem = Split(itemastyle, "#")
            Grid2.Rows = Splititem.Length + 1
            x = 1
            For y = 0 To UBound(Splititem)
                Grid2.Row(y + x).Height = Int(Splititem(y))
                Grid2.Cell(y + x, 0).Text = ""
            Next
            setstyles(1, itemformt, Grid2)

            mercell(0, itemmerge, Grid2)

            Splititem1 = Split(itemlr, "#")
            ' x keeps the index of the first appended row: after three header heights Rows is 4,
            ' so this block's styles start at row 4.
            x = Grid2.Rows
            For y = 0 To UBound(Splititem1)
                ' Empty segments, such as the one after a trailing '#', add no row.
                If Splititem1(y) <> "" Then
                    Grid2.Rows = Grid2.Rows + 1
                    Grid2.Row(Grid2.Rows - 1).Height = Int(Splititem1(y))
                    Grid2.Cell(Grid2.Rows - 1, 0).Text = ""
                End If
            Next
            setstyles(x, itemlrheight, Grid2)
            ' The merge offset is 0 rather than x, so these strings must already hold absolute row
            ' numbers.
            mercell(0, itemlrmerge, Grid2)

            Splititem2 = Split(itemcomment, "#")
            x = Grid2.Rows
            For y = 0 To UBound(Splititem2)
                If Splititem2(y) <> "" Then
                    Grid2.Rows = Grid2.Rows + 1
                    Grid2.Row(Grid2.Rows - 1).Height = Int(Splititem2(y))
                    Grid2.Cell(Grid2.Rows - 1, 0).Text = ""
                End If
            Next
            setstyles(x, itemcommentheight, Grid2)

            mercell(0, itemcommentmerge, Grid2)
        End If
    End Sub
    ''' <summary>
    ''' Each '#' entry is "row1,col1,row2,col2", with rows shifted by srow: srow 2 with "0,1,1,3"
    ''' merges rows 2 to 3 and columns 1 to 3, but only when row 3 is below Rows and column 3 is
    ''' below Cols.
    ''' </summary>
    Private Sub setGrid1mercell(ByVal srow As Integer, ByVal merstrs As String)
        Dim strsplit(), fcell() As String, i As Integer

        strsplit = Split(merstrs, "#")
        For i = 0 To UBound(strsplit)
            If strsplit(i) <> "" Then
                fcell = Split(strsplit(i), ",")
                If fcell(0) + srow < Grid1.Rows And fcell(1) < Grid1.Cols And _
                    fcell(2) + srow < Grid1.Rows And fcell(3) < Grid1.Cols Then
                    Grid1.Range(fcell(0) + srow, CInt(fcell(1)), fcell(2) + srow, CInt(fcell(3))).Merge()
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Each '#' segment styles one row, starting at srow, and each '?' part styles the next column
    ''' from 1. A plain part lists text, font name, size, bold, italic, strikeout, underline,
    ''' alignment and six borders, then either wrap, or vertical and horizontal borders followed by
    ''' wrap. A part that contains '*' skips text and font and gives the same border fields from
    ''' index 1.
    ''' </summary>
    Private Sub setGrid1_styles(ByVal srow As Integer, ByVal Cellstrs As String)
        Dim Stmp1() As String, strs() As String, tcells() As String, i, j, k As Integer
        k = srow
        strs = Split(Cellstrs, "#")
        For i = 0 To UBound(strs)
            tcells = Split(strs(i), "?")
            For j = 0 To UBound(tcells)
                If tcells(j) <> "" Then
                    ' Only the presence of '*' is checked; field 0 of such a part is never read.
                    If InStr(tcells(j), "*") < 1 Then
                        Stmp1 = Split(tcells(j), ",")
                        Grid1.Cell(k, j + 1).Text = Stmp1(0)
                        Grid1.Cell(k, j + 1).FontName = Stmp1(1)
                        Grid1.Cell(k, j + 1).FontSize = CSng(Stmp1(2))
                        Grid1.Cell(k, j + 1).FontBold = CBool(Stmp1(3))
                        Grid1.Cell(k, j + 1).FontItalic = CBool(Stmp1(4))
                        Grid1.Cell(k, j + 1).FontStrikeout = CBool(Stmp1(5))
                        Grid1.Cell(k, j + 1).FontUnderline = CBool(Stmp1(6))
                        Grid1.Cell(k, j + 1).Alignment = CInt(Stmp1(7))

                        Grid1.Cell(k, j + 1).Border(EdgeEnum.edgeLeft) = CInt(Stmp1(8))
                        Grid1.Cell(k, j + 1).Border(EdgeEnum.edgeTop) = CInt(Stmp1(9))
                        Grid1.Cell(k, j + 1).Border(EdgeEnum.edgeRight) = CInt(Stmp1(10))
                        Grid1.Cell(k, j + 1).Border(EdgeEnum.edgebottom) = CInt(Stmp1(11))
                        Grid1.Cell(k, j + 1).Border(EdgeEnum.edgeDiagonal) = CInt(Stmp1(12))
                        Grid1.Cell(k, j + 1).Border(EdgeEnum.edgeDiagonal2) = CInt(Stmp1(13))
                        ' More than 16 fields marks the long form, with inner borders at 14 and 15
                        ' and wrap at 16; otherwise wrap is at 14.
                        If Stmp1.Length > 16 Then
                            Grid1.Cell(k, j + 1).Border(EdgeEnum.edgeVertical) = CInt(Stmp1(14))
                            Grid1.Cell(k, j + 1).Border(EdgeEnum.edgeHorizontal) = CInt(Stmp1(15))
                            Grid1.Cell(k, j + 1).WrapText = CBool(Stmp1(16))
                        Else
                            Grid1.Cell(k, j + 1).WrapText = CBool(Stmp1(14))
                        End If

                    Else
                        Stmp1 = Split(tcells(j), ",")
                        Grid1.Cell(k, j + 1).Border(EdgeEnum.edgeLeft) = CInt(Stmp1(1))
                        Grid1.Cell(k, j + 1).Border(EdgeEnum.edgeTop) = CInt(Stmp1(2))
                        Grid1.Cell(k, j + 1).Border(EdgeEnum.edgeRight) = CInt(Stmp1(3))
                        Grid1.Cell(k, j + 1).Border(EdgeEnum.edgebottom) = CInt(Stmp1(4))
                        Grid1.Cell(k, j + 1).Border(EdgeEnum.edgeDiagonal) = CInt(Stmp1(5))
                        Grid1.Cell(k, j + 1).Border(EdgeEnum.edgeDiagonal2) = CInt(Stmp1(6))
                        ' In the '*' form, more than 9 fields means inner borders at 7 and 8 and
                        ' wrap at 9; otherwise wrap is at 7.
                        If Stmp1.Length > 9 Then
                            Grid1.Cell(k, j + 1).Border(EdgeEnum.edgeVertical) = CInt(Stmp1(7))
                            Grid1.Cell(k, j + 1).Border(EdgeEnum.edgeHorizontal) = CInt(Stmp1(8))
                            Grid1.Cell(k, j + 1).WrapText = CBool(Stmp1(9))
                        Else
                            Grid1.Cell(k, j + 1).WrapText = CBool(Stmp1(7))
                        End If
                    End If
                End If
            Next
            ' k moves on for every segment, so an empty segment leaves its row unstyled and keeps
            ' later rows aligned.
            k = k + 1
        Next
    End Sub
    ''' <summary>
    ''' Works like setGrid1mercell for any grid: any range with a corner outside the grid's current
    ''' size is skipped without error.
    ''' </summary>
    Private Sub mercell(ByVal srow As Integer, ByVal merstrs As String, ByVal gridname As FlexCell.Grid)
        Dim strsplit() As String, fcell() As String, i As Integer

        strsplit = Split(merstrs, "#")
        For i = 0 To UBound(strsplit)
            If strsplit(i) <> "" Then
                fcell = Split(strsplit(i), ",")
                ' The string fields are converted to numbers implicitly for these comparisons.
                If fcell(0) + srow < gridname.Rows And fcell(2) + srow < gridname.Rows And _
                    fcell(1) < gridname.Cols And fcell(3) < gridname.Cols Then
                    gridname.Range(fcell(0) + srow, CInt(fcell(1)), fcell(2) + srow, CInt(fcell(3))).Merge()
                End If
            End If
        Next
    End Sub
End Class
End Namespace
