' Builds FlexCell grid layouts from template rows stored in a local Access database. loadDBtable
' reads one row from the table named by its argument, sizes the columns and rows of Grid3, Grid4
' or Grid2 from "-*-" separated number lists, then passes style strings to setstyles and merge
' lists to mercell. For Grid2 it also appends two more row sections the same way. setGrid1_styles
' and setGrid1mercell parse the same style and merge formats but write only to Grid1. Merges come
' after the rows and columns are sized, because mercell skips any range outside the grid's current
' size.
Imports FlexCell
Namespace daldevia
Partial Public Class ItemCheck
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Picks the target grid by comparing Nitem with two fixed table names; any other name fills
    ''' Grid2.
    ''' </summary>
    Private Sub loadDBtable(ByVal Nitem As String)
        Dim spString, dbpath As String
        Dim cnadox As System.Data.OleDb.OleDbConnection
        Dim Lt, H As String
        Dim ncol, nrow, i As Integer
        Dim tmpstr(), tmpstr3(), tmpstr4(), tmpstr5() As String
        Dim tmpstr1(), tmpstr2() As Object

        dbpath = Application.StartupPath & "\DB\d11\ItemCheckData.mdb"
        cnadox = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & dbpath)
        Dim ds As New DataSet()
        ' The connection is opened before the Try, so a failed Open never reaches the Finally;
        ' once it is open, it is closed even if the query fails.
        cnadox.Open()
        Try
            ' Any "]" is stripped from the table name so it cannot end the bracketed identifier
            ' early.
            Dim myDataAdapter As New System.Data.OleDb.OleDbDataAdapter("Select * From [" & Replace(Nitem, "]", "") & "] ", cnadox)
            myDataAdapter.Fill(ds, "T1")
            ncol = ds.Tables("T1").Rows.Count  '行数
        Finally
            cnadox.Close()
        End Try
        Dim gs As String
        ' Only row 0 is read, so an empty table makes Rows(0) throw. Columns 2 to 5 give the
        ' widths, heights, style string and merge list.
        gs = ds.Tables("T1").Rows(0).Item(2)
        H = ds.Tables("T1").Rows(0).Item(3)
        Lt = ds.Tables("T1").Rows(0).Item(4)
        spString = ds.Tables("T1").Rows(0).Item(5)

        Dim wh, whs, jx, jxh, jxhs, tj As String
        If Nitem = "体检表" Then
            tmpstr = Split(gs, "-*-")
            ' Column 0 is never sized; for example "80-*-120-*-60" gives Cols = 4, with columns 1
            ' to 3 set to 80, 120 and 60.
            Grid3.Cols = tmpstr.Length + 1
            For i = 0 To UBound(tmpstr)
                Grid3.Column(i + 1).Width = Int(tmpstr(i))
            Next
            tmpstr3 = Split(H, "-*-")
            Grid3.Rows = tmpstr3.Length + 1
            ' Row 0 is left alone; height entry i goes to row i + 1.
            nrow = 1 '基础表从第一行开始’添加合并列前，数组先赋值
            For i = 0 To UBound(tmpstr3)
                Grid3.Row(i + nrow).Height = Int(tmpstr3(i))
                Grid3.Cell(i + nrow, 0).Text = "*血色*"
            Next
            setstyles(1, Lt, Grid3)
            ' Merges use offset 0, so the row numbers in spString are absolute grid rows.
            mercell(0, spString, Grid3)
        ElseIf Nitem = "体检个人设置" Then
            tmpstr = Split(gs, "-*-")
            Grid4.Cols = tmpstr.Length + 1
            For i = 0 To UBound(tmpstr)
                Grid4.Column(i + 1).Width = Int(tmpstr(i))
            Next
            tmpstr5 = Split(H, "-*-")
            Grid4.Rows = tmpstr5.Length + 1
            nrow = 1 '基础表从第一行开始’添加合并列前，数组先赋值
            For i = 0 To UBound(tmpstr5)
                Grid4.Row(i + nrow).Height = Int(tmpstr5(i))
                Grid4.Cell(i + nrow, 0).Text = "*血色*"
            Next
            setstyles(1, Lt, Grid4)
            mercell(0, spString, Grid4)
        Else
            ' Columns 6 to 11 hold two extra sections for Grid2, each with row heights, a style
            ' string and a merge list.
            wh = ds.Tables("T1").Rows(0).Item(6)
            whs = ds.Tables("T1").Rows(0).Item(7)
            jx = ds.Tables("T1").Rows(0).Item(8)
            jxh = ds.Tables("T1").Rows(0).Item(9)
            jxhs = ds.Tables("T1").Rows(0).Item(10)
            tj = ds.Tables("T1").Rows(0).Item(11)
            tmpstr = Split(gs, "-*-")
            Grid2.Cols = tmpstr.Length + 1
            For i = 0 To UBound(tmpstr)
                Grid2.Column(i + 1).Width = Int(tmpstr(i))
            Next

            tmpstr4 = Split(H, "-*-")
            Grid2.Rows = tmpstr4.Length + 1
            nrow = 1 '基础表从第一行开始’添加合并列前，数组先赋值
            For i = 0 To UBound(tmpstr4)
                Grid2.Row(i + nrow).Height = Int(tmpstr4(i))
                Grid2.Cell(i + nrow, 0).Text = "*评估记录*"
            Next
            setstyles(1, Lt, Grid2)
            mercell(0, spString, Grid2)

            tmpstr1 = Split(wh, "-*-")
            ' nrow holds the first row to be appended, so setstyles starts the whs styles at that
            ' row.
            nrow = Grid2.Rows
            For i = 0 To UBound(tmpstr1)
                ' Empty entries are skipped, so a trailing "-*-" adds no row.
                If tmpstr1(i) <> "" Then
                    Grid2.Rows = Grid2.Rows + 1
                    Grid2.Row(Grid2.Rows - 1).Height = Int(tmpstr1(i))
                    Grid2.Cell(Grid2.Rows - 1, 0).Text = "*问题记录*"
                End If
            Next
            setstyles(nrow, whs, Grid2)
            ' mercell gets offset 0 here, not nrow, so the row numbers in jx count from the top of
            ' the grid, while the whs styles count from nrow.
            mercell(0, jx, Grid2)

            tmpstr2 = Split(jxh, "-*-")
            ' The adjustment section is appended below the problem section, and nrow is taken
            ' again from the current row count.
            nrow = Grid2.Rows
            For i = 0 To UBound(tmpstr2)
                If tmpstr2(i) <> "" Then
                    Grid2.Rows = Grid2.Rows + 1
                    Grid2.Row(Grid2.Rows - 1).Height = Int(tmpstr2(i))
                    Grid2.Cell(Grid2.Rows - 1, 0).Text = "*调整记录*"
                End If
            Next
            setstyles(nrow, jxhs, Grid2)
            mercell(0, tj, Grid2)
        End If
    End Sub

    ''' <summary>
    ''' Each non-empty entry has the form "r1+c1+r2+c2". The string parts are added to srow as
    ''' numbers, so "0+1+0+3" with srow 2 merges row 2, columns 1 to 3.
    ''' </summary>
    Private Sub setGrid1mercell(ByVal srow As Integer, ByVal merstrs As String)
        Dim merstrs1() As String
        Dim tmpstr1() As String
        merstrs1 = Split(merstrs, "-*-")
        For i = 0 To UBound(merstrs1)
            If merstrs1(i) <> "" Then
                tmpstr1 = Split(merstrs1(i), "+")
                ' The range is merged only when both corners fall inside Grid1's current size; an
                ' entry with fewer than four parts raises an index error.
                If tmpstr1(0) + srow < Grid1.Rows And tmpstr1(1) < Grid1.Cols And tmpstr1(2) + srow < Grid1.Rows And tmpstr1(3) < Grid1.Cols Then
                    Grid1.Range(tmpstr1(0) + srow, tmpstr1(1), tmpstr1(2) + srow, tmpstr1(3)).Merge()
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' "-*-" separates grid rows and "+*+" separates cells inside a row. Cell j of entry i goes to
    ''' row i + srow, column j + 1, so "x+*+y-*-z" with srow 1 puts x at (1,1), y at (1,2) and z at
    ''' (2,1).
    ''' </summary>
    Private Sub setGrid1_styles(ByVal srow As Integer, ByVal Cellstrs As String)

        Dim tmpstr1() As String
        Dim Cellstrs1(), Cellstrs2() As String
        Cellstrs1 = Split(Cellstrs, "-*-")
        For i = 0 To UBound(Cellstrs1)
            Cellstrs2 = Split(Cellstrs1(i), "+*+")
            For j = 0 To UBound(Cellstrs2)
                ' An empty cell entry leaves that cell unchanged.
                If Cellstrs2(j) <> "" Then
                    ' A cell without the "+*-*-*+" marker is in the full form: text, font,
                    ' alignment, borders and wrap, split on "-###-".
                    If InStr(Cellstrs2(j), "+*-*-*+") < 1 Then '不为线
                        tmpstr1 = Split(Cellstrs2(j), "-###-")
                        Grid1.Cell(i + srow, j + 1).Text = tmpstr1(0)
                        Grid1.Cell(i + srow, j + 1).FontName = tmpstr1(1)
                        Grid1.Cell(i + srow, j + 1).FontSize = tmpstr1(2)
                        Grid1.Cell(i + srow, j + 1).FontBold = tmpstr1(3)
                        Grid1.Cell(i + srow, j + 1).FontItalic = tmpstr1(4)
                        Grid1.Cell(i + srow, j + 1).FontStrikeout = tmpstr1(5)
                        Grid1.Cell(i + srow, j + 1).FontUnderline = tmpstr1(6)
                        Grid1.Cell(i + srow, j + 1).Alignment = tmpstr1(7)
                        Grid1.Cell(i + srow, j + 1).Border(EdgeEnum.Left) = tmpstr1(8)
                        Grid1.Cell(i + srow, j + 1).Border(EdgeEnum.Top) = tmpstr1(9)
                        Grid1.Cell(i + srow, j + 1).Border(EdgeEnum.Right) = tmpstr1(10)
                        Grid1.Cell(i + srow, j + 1).Border(EdgeEnum.Bottom) = tmpstr1(11)
                        Grid1.Cell(i + srow, j + 1).Border(EdgeEnum.DiagonalDown) = tmpstr1(12)
                        Grid1.Cell(i + srow, j + 1).Border(EdgeEnum.DiagonalUp) = tmpstr1(13)
                        ' Seventeen or more fields add the two inside borders and move WrapText to
                        ' index 16; shorter lists read WrapText from index 14.
                        If tmpstr1.Length > 16 Then
                            Grid1.Cell(i + srow, j + 1).Border(EdgeEnum.InsideHorizontal) = tmpstr1(14)
                            Grid1.Cell(i + srow, j + 1).Border(EdgeEnum.InsideVertical) = tmpstr1(15)
                            Grid1.Cell(i + srow, j + 1).WrapText = tmpstr1(16)
                        Else
                            Grid1.Cell(i + srow, j + 1).WrapText = tmpstr1(14)
                        End If
                    Else
                        ' The marker form sets only borders and wrap, starting at index 1; field 0
                        ' is not applied.
                        tmpstr1 = Split(Cellstrs2(j), "-###-")
                        Grid1.Cell(i + srow, j + 1).Border(EdgeEnum.Left) = tmpstr1(1)
                        Grid1.Cell(i + srow, j + 1).Border(EdgeEnum.Top) = tmpstr1(2)
                        Grid1.Cell(i + srow, j + 1).Border(EdgeEnum.Right) = tmpstr1(3)
                        Grid1.Cell(i + srow, j + 1).Border(EdgeEnum.Bottom) = tmpstr1(4)
                        Grid1.Cell(i + srow, j + 1).Border(EdgeEnum.DiagonalDown) = tmpstr1(5)
                        Grid1.Cell(i + srow, j + 1).Border(EdgeEnum.DiagonalUp) = tmpstr1(6)
                        ' Ten or more fields add the inside borders, with WrapText at index 9;
                        ' otherwise WrapText is at index 7.
                        If tmpstr1.Length > 9 Then
                            Grid1.Cell(i + srow, j + 1).Border(EdgeEnum.InsideHorizontal) = tmpstr1(7)
                            Grid1.Cell(i + srow, j + 1).Border(EdgeEnum.InsideVertical) = tmpstr1(8)
                            Grid1.Cell(i + srow, j + 1).WrapText = tmpstr1(9)
                        Else
                            Grid1.Cell(i + srow, j + 1).WrapText = tmpstr1(7)
                        End If
                    End If
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Uses the same merge format and bounds check as setGrid1mercell, but on whichever grid is
    ''' passed in.
    ''' </summary>
    Private Sub mercell(ByVal srow As Integer, ByVal merstrs As String, ByVal gridname As FlexCell.Grid)
        Dim merstrs1() As String
        Dim tmpstr1() As String
        merstrs1 = Split(merstrs, "-*-")
        For i = 0 To UBound(merstrs1)
            If merstrs1(i) <> "" Then
                tmpstr1 = Split(merstrs1(i), "+")
                If tmpstr1(0) + srow < gridname.Rows And tmpstr1(2) + srow < gridname.Rows And tmpstr1(1) < gridname.Cols And tmpstr1(3) < gridname.Cols Then
                    gridname.Range(tmpstr1(0) + srow, tmpstr1(1), tmpstr1(2) + srow, tmpstr1(3)).Merge()
                End If
            End If
        Next
    End Sub

End Class
End Namespace
