' Builds one group's score sheet in the FlexCell grid Grid1 from an OLE DB database, appending
' rows below the row index the caller passes in. The item list decides the columns: each item gets
' one column from column 3 onward, and its name is written in the header row that ends up at
' myRow+3. One row is then added per selected baseinfo record, and each item cell holds the sum of
' that record's pingfenvalue rows. After the connection closes, a total row and a rank row are
' appended, repeated labels in column 1 are merged, and borders are drawn. The column layout and
' the myRow offset are shared by every stage, so they must change together.
Imports System.Data.OleDb
Imports segui127
Imports FlexCell
Imports FlexCell.grid
Imports Aspose.Cells
Imports System.Windows.Forms
Imports PELDAFEN_KEY1
Imports VB = Microsoft.VisualBasic
Imports System.Management
Namespace drareno
Partial Public Class SpcmsMain
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Prefixes put in front of the id in column 1 when the record's second field contains 女 or 汉回;
    ''' records containing 男 use Sportifo instead.
    ''' </summary>
    Private Const CommitteData As String = "女"
    Private Const OperateJifn As String = "汉回"

    ''' <summary>
    ''' myRow is the row just before this block, because the title row is addressed as myRow+1 right
    ''' after AddItem appends it.
    ''' </summary>
    Private Sub UnitNums(ByVal myRow As Integer, ByVal myGroupname As String)
        Dim dataadapt As OleDbDataAdapter
        Dim sConn As OleDbConnection
        Dim strunit, sSport, sID, str, strorder As String
        Dim i, j, j1, k, ijc(), M As Integer
        Dim sTotalnum As Double
        Dim irow As Integer
        ' One connection is opened here and serves every query below; the Finally block closes it
        ' even if a fill throws.
        sConn = New OleDbConnection(ProAsString + OpenFileName)
        Dim dataset As DataSet
        Dim dataset1 As DataSet
        dataset = New DataSet
        dataset1 = New DataSet
        Dim cntJi As Integer
        sConn.Open()
        Dim sname, sdoctor As String
        Dim ijiangsp(), kk, irow2 As Integer
        Dim sone As String
        Dim Icol As Integer
        Dim itemfalse As String
        Dim procItemJcount As Integer
        Dim schemaConn As OleDbConnection
        Try
        If ProUnitItem Then
            strunit = "select distinct itemname from unititemck where unitname=?"
        Else
            strunit = "select distinct itemname from itemck order by itemorder "
        End If
        dataadapt = New OleDbDataAdapter(strunit, sConn)
        ' Only the unit query has a placeholder, so the parameter is bound only then; a Nothing
        ' group name is bound as an empty string.
        If ProUnitItem Then dataadapt.SelectCommand.Parameters.AddWithValue("@unitname", If(myGroupname, ""))
        dataadapt.Fill(dataset, "table")
        ' cntJi is the last item index and procItemJcount the item count; with 5 items they are 4
        ' and 5, and the items fill columns 3 to 7.
        cntJi = dataset.Tables("table").Rows.Count - 1
        procItemJcount = dataset.Tables("table").Rows.Count


        ' Columns 1 and 2 hold labels and items start at column 3, so the grid needs count+3
        ' columns (8 for 5 items); row 0 is renumbered only when the grid grows.
        If cntJi + 4 > Grid1.Cols Then
            Grid1.Cols = cntJi + 4
            For tt As Integer = 1 To Grid1.Cols - 1
                Grid1.Cell(0, tt).Text = tt
            Next tt
        End If
        ' The title row spans every data column and is enlarged and centred.
        Grid1.AddItem(Sportifo & myGroupname & "体检表", True)
        Grid1.Range(myRow + 1, 1, myRow + 1, Grid1.Cols - 1).Merge()
        Grid1.Cell(myRow + 1, 1).FontBold = True
        Grid1.Cell(myRow + 1, 1).FontSize = 12
        Grid1.Row(myRow + 1).Height = 120
        Grid1.Cell(myRow + 1, 1).Alignment = AlignmentEnum.MiddleCenter
        Grid1.AddItem("编号:" & myGroupname, True)
        ' The date goes into the last two columns of the number row, which are merged.
        Grid1.Cell(myRow + 2, Grid1.Cols - 2).Text = Today.Date
        Grid1.Range(myRow + 2, Grid1.Cols - 2, myRow + 2, Grid1.Cols - 1).Merge()
        Grid1.Range(myRow + 2, 1, myRow + 2, Grid1.Cols - 1).FontBold = True
        Grid1.Range(myRow + 2, 1, myRow + 2, Grid1.Cols - 1).FontSize = 12
        ' With setPart, two header rows are added (a part row above the item-name row); otherwise
        ' only the item-name row is added.
        If setPart = True Then
            schemaConn = New OleDbConnection(ProAsString + OpenFileName)
            Dim dt As DataTable
            schemaConn.Open()
            ' Restricting the schema query to "TABLE" lists only user tables; whether baseinfo
            ' exists is passed to Get_part for every item.
            dt = schemaConn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})
            Dim blnExist As Boolean = False
            For Each dr As DataRow In dt.Rows
                If dr("TABLE_NAME") = "baseinfo" Then
                    blnExist = True
                    Exit For
                End If
            Next
            schemaConn.Close()

            Grid1.AddItem("种类", True)
            If RadioButton1.Checked Then
                Grid1.AddItem("姓名", True)
            Else
                Grid1.AddItem("出生日期", True)
            End If
            ' The label cell in column 1 is merged across the two new header rows.
            Grid1.Range(Grid1.Rows - 2, 1, Grid1.Rows - 1, 1).Merge()
            ' Shifting myRow by one makes myRow+3 the item-name row in both branches, which the
            ' score lookup and the merge pass below depend on.
            myRow = myRow + 1

            For j = 0 To cntJi
                Grid1.Cell(myRow + 2, j + 3).Text = Get_part(dataset.Tables("table").Rows(j).Item(0), blnExist)
                Grid1.Cell(myRow + 3, j + 3).Text = dataset.Tables("table").Rows(j).Item(0)
            Next j
            Grid1.Range(Grid1.Rows - 2, 1, Grid1.Rows - 1, Grid1.Cols - 1).SelectCells()
            Grid1.Selection.Alignment = AlignmentEnum.MiddleCenter

            Grid1.Selection.Borders(EdgeEnum.Top) = LineStyleEnum.Thin
            Grid1.Selection.Borders(EdgeEnum.Left) = LineStyleEnum.Thin
            Grid1.Selection.Borders(EdgeEnum.Right) = LineStyleEnum.Thin
            Grid1.Selection.Borders(EdgeEnum.Bottom) = LineStyleEnum.Thin
            Grid1.Selection.Borders(EdgeEnum.InsideVertical) = LineStyleEnum.Thin
            Grid1.Selection.Borders(EdgeEnum.InsideHorizontal) = LineStyleEnum.Thin


        Else
            If RadioButton1.Checked Then
                Grid1.AddItem("姓名", True)
            Else
                Grid1.AddItem("出生日期", True)
            End If
            For j = 0 To cntJi
                Grid1.Cell(myRow + 3, j + 3).Text = dataset.Tables("table").Rows(j).Item(0)
            Next j
            Grid1.Range(myRow + 3, 1, myRow + 3, Grid1.Cols - 1).SelectCells()
            Grid1.Selection.Alignment = AlignmentEnum.MiddleCenter

            Grid1.Selection.Borders(EdgeEnum.Top) = LineStyleEnum.Thin
            Grid1.Selection.Borders(EdgeEnum.Left) = LineStyleEnum.Thin
            Grid1.Selection.Borders(EdgeEnum.Right) = LineStyleEnum.Thin
            Grid1.Selection.Borders(EdgeEnum.Bottom) = LineStyleEnum.Thin
            Grid1.Selection.Borders(EdgeEnum.InsideVertical) = LineStyleEnum.Thin
            Grid1.Selection.Borders(EdgeEnum.InsideHorizontal) = LineStyleEnum.Thin
        End If
        ' Clear drops the item rows, which are no longer needed because the item names are now
        ' read back from the grid.
        dataset.Clear()
        ' Each enabled and checked box runs its own query into the same "table1", so the selected
        ' groups are appended in box order (男, then 女, then 汉回).
        If RadioButton1.Checked Then
            If CheckBoxManJ.Enabled And CheckBoxManJ.Checked Then
                Dim jiangsex As String
                jiangsex = CStr(getsexgroup("男", myGroupname))
                strunit = "select id,name from baseinfo where isDelete=false and sexField " & jiangsex & " order by Unitname,id asc"
                dataadapt = New OleDbDataAdapter(strunit, sConn)
                dataadapt.Fill(dataset, "table1")
            End If
            If CheckBoxWomanJ.Enabled And CheckBoxWomanJ.Checked Then
                Dim jiangsex As String
                jiangsex = CStr(getsexgroup("女", myGroupname))
                strunit = "select id,name from baseinfo where isDelete=false and sexField " & jiangsex & " order by Unitname,id asc"
                dataadapt = New OleDbDataAdapter(strunit, sConn)
                dataadapt.Fill(dataset, "table1")
            End If
            If CheckBoxHHJ.Enabled And CheckBoxHHJ.Checked Then
                Dim jiangsex As String
                jiangsex = CStr(getsexgroup("汉回", myGroupname))
                strunit = "select id,name from baseinfo where isDelete=false and sexField " & jiangsex & " order by Unitname,id asc"
                dataadapt = New OleDbDataAdapter(strunit, sConn)
                dataadapt.Fill(dataset, "table1")
            End If
        Else

            ' Here a single specialfields condition is built; with no box checked it ends as "0",
            ' so the query becomes specialfields=0.
            Dim specialOrd As String
            Dim ss As Integer
            Dim jiangsex As String
            specialOrd = ""
            ss = getspecialgroup(myGroupname)
            If CheckBoxManJ.Enabled And CheckBoxManJ.Checked Then specialOrd = specialOrd & "," & getsexgroup("男", myGroupname) & ":1,"
            If CheckBoxWomanJ.Enabled And CheckBoxWomanJ.Checked Then specialOrd = specialOrd & "," & getsexgroup("女", myGroupname) & ":1,"
            If CheckBoxHHJ.Enabled And CheckBoxHHJ.Checked Then specialOrd = specialOrd & "," & getsexgroup("汉回", myGroupname) & ":1,"
            specialOrd = specialOrd & "0"
            specialOrd = Replace(specialOrd, ",0,", "")
            strunit = "select id,name from baseinfo where specialfields=" & specialOrd & " order by Unitname,id asc"

            dataadapt = New OleDbDataAdapter(strunit, sConn)
            dataadapt.Fill(dataset, "table1")
        End If
        ' If no query ran, "table1" is created empty so the count is zero and the record loop is
        ' skipped.
        If dataset.Tables("table1") Is Nothing Then dataset.Tables.Add("table1")
        k = dataset.Tables("table1").Rows.Count - 1


        ' A null id shows a message and stops adding records, but the scoring of that record still
        ' runs before the loop exits.
        For j1 = 0 To k
            If IsDBNull(dataset.Tables("table1").Rows(j1).Item(0)) Then
                MsgBox("B表学生" & dataset.Tables("table1").Rows(j1).Item(1) & "项目没有" & "赋值！", MsgBoxStyle.Critical, "提示")
                Exit For
            Else
                ' The name is tested for 男 first, then 女, then 汉回, so the first match decides the
                ' label; one name mode puts the prefix and id in column 1, the other mode puts the
                ' id and label in columns 1 and 2 by tab.
                If RadioButton1.Checked Then
                    If InStr(dataset.Tables("table1").Rows(j1).Item(1), "男") > 0 Then
                        Grid1.AddItem(Sportifo + dataset.Tables("table1").Rows(j1).Item(0), True)
                    ElseIf InStr(dataset.Tables("table1").Rows(j1).Item(1), "女") > 0 Then
                        Grid1.AddItem(CommitteData + dataset.Tables("table1").Rows(j1).Item(0), True)
                    ElseIf InStr(dataset.Tables("table1").Rows(j1).Item(1), "汉回") > 0 Then
                        Grid1.AddItem(OperateJifn + dataset.Tables("table1").Rows(j1).Item(0), True)
                    End If
                Else

                    If InStr(dataset.Tables("table1").Rows(j1).Item(1), "男") > 0 Then
                        Grid1.AddItem(dataset.Tables("table1").Rows(j1).Item(0) + vbTab + "男", True)

                    ElseIf InStr(dataset.Tables("table1").Rows(j1).Item(1), "女") > 0 Then
                        Grid1.AddItem(dataset.Tables("table1").Rows(j1).Item(0) + vbTab + "女", True)

                    ElseIf InStr(dataset.Tables("table1").Rows(j1).Item(1), "汉回") > 0 Then
                        Grid1.AddItem(dataset.Tables("table1").Rows(j1).Item(0) + vbTab + "汉回", True)
                    End If
                End If


            End If
            ' The record's second field is kept as sname and bound to the sex parameter of the
            ' score query.
            sname = CStr(dataset.Tables("table1").Rows(j1).Item(1))

            ' Item j is read from column j+2, which matches the j+3 used when the header was
            ' written from a zero-based index.
            For j = 1 To procItemJcount
                sTotalnum = 0
                sone = "select pingfenvalue from stuitemck where stuid=? and sex=? and itemname=?"

                dataadapt = New OleDbDataAdapter(sone, sConn)
                ' OLE DB placeholders are positional, so these three values must be added in the
                ' same order as the ? marks.
                dataadapt.SelectCommand.Parameters.AddWithValue("@stuid", CStr(dataset.Tables("table1").Rows(j1).Item(0)))
                dataadapt.SelectCommand.Parameters.AddWithValue("@sex", sname)
                dataadapt.SelectCommand.Parameters.AddWithValue("@itemname", Trim(Grid1.Cell(myRow + 3, j + 2).Text))
                dataadapt.Fill(dataset1, "table")

                kk = dataset1.Tables("table").Rows.Count - 1
                ' All matching rows are summed; for example, rows of 3.5 and 2 give 5.5 in the
                ' newest grid row.
                For m = 0 To kk
                    sTotalnum = sTotalnum + dataset1.Tables("table").Rows(m).Item(0)
                Next m
                ' A zero sum is shown as a blank cell, not a 0, which the IsNumeric test in the
                ' total row then skips.
                If Not sTotalnum = 0 Then
                    Grid1.Cell(Grid1.Rows - 1, j + 2).Text = sTotalnum
                    Grid1.Cell(Grid1.Rows - 1, j + 2).CellType = FlexCell.CellTypeEnum.Numeric
                Else

                    Grid1.Cell(Grid1.Rows - 1, j + 2).Text = ""

                End If
                ' dataset1 is cleared after each item so the next fill does not add onto earlier
                ' rows.
                dataset1.Clear()
            Next j
        Next j1
        Finally
            sConn.Close()
        End Try

        ' The total row sums each item column over the record rows from myRow+4 to the row just
        ' above it.
        Grid1.AddItem("统计人数", True)
        Grid1.Range(Grid1.Rows - 1, 1, Grid1.Rows - 1, 2).Merge()
        Grid1.Cell(Grid1.Rows - 1, 1).FontBold = True
        Grid1.Cell(Grid1.Rows - 1, 1).Alignment = AlignmentEnum.MiddleCenter
        Dim sngTong As Single
        Dim divideNumm As Integer
        sngTong = 0 '总人数
        For j = 1 To procItemJcount
            sngTong = 0
            For i1 = myRow + 4 To Grid1.Rows - 2
                ' Blank or non-numeric cells are skipped; for example, 5.5, blank and 3 give 8.5.
                If IsNumeric(Grid1.Cell(i1, j + 2).Text) Then sngTong = sngTong + CSng(Grid1.Cell(i1, j + 2).Text)

            Next i1
            Grid1.Cell(Grid1.Rows - 1, j + 2).Text = sngTong
        Next j
        Grid1.AddItem("及格", True)
        Grid1.Range(Grid1.Rows - 1, 1, Grid1.Rows - 1, 2).Merge()
        Grid1.Cell(Grid1.Rows - 1, 1).FontBold = True
        Grid1.Cell(Grid1.Rows - 1, 1).Alignment = AlignmentEnum.MiddleCenter
        Dim id1, IntN As Integer
        Dim p1, p2 As Single
        ' Each item's rank is 1 plus the number of items with a strictly larger total; totals 8.5,
        ' 12 and 8.5 give ranks 2, 1 and 2, so ties share a rank.
        For j = 1 To procItemJcount
            id1 = 1
            p1 = Grid1.Cell(Grid1.Rows - 2, j + 2).Text
            For C = 1 To procItemJcount
                p2 = (CSng(Grid1.Cell(Grid1.Rows - 2, C + 2).Text))
                If p2 > p1 Then
                    id1 = id1 + 1
                End If
            Next C
            Grid1.Cell(Grid1.Rows - 1, j + 2).Text = id1

        Next j

        ' The merge pass starts at the item-name row and uses its column-1 text as the first value
        ' to compare.
        If Grid1.Rows > 4 Then
            strorder = Grid1.Cell(myRow + 3, 1).Text
        Else
            strorder = ""
        End If
        sone = ""
        M = myRow + 3
        ' Runs of equal text in column 1 are merged when the text changes or at the last row; for
        ' example, A, A, B, B, B in rows 10 to 14 merge rows 10 to 11 and rows 12 to 14.
        For i1 = myRow + 3 To Grid1.Rows - 1
            sone = Grid1.Cell(i1, 1).Text
            If sone <> strorder Then
                If i1 - 1 > M Then
                    Grid1.Range(M, 1, i1 - 1, 1).Merge()
                End If
                M = i1
                strorder = Grid1.Cell(i1, 1).Text
            ElseIf i1 = Grid1.Rows - 1 Then
                If i1 > M Then
                    Grid1.Range(M, 1, i1, 1).Merge()
                End If

            End If
        Next i1


        ' Borders cover everything from the first record row through the rank row.
        Grid1.Range(myRow + 4, 1, Grid1.Rows - 1, Grid1.Cols - 1).SelectCells()

        Grid1.Selection.Borders(EdgeEnum.Top) = LineStyleEnum.Thin
        Grid1.Selection.Borders(EdgeEnum.Left) = LineStyleEnum.Thin
        Grid1.Selection.Borders(EdgeEnum.Right) = LineStyleEnum.Thin
        Grid1.Selection.Borders(EdgeEnum.Bottom) = LineStyleEnum.Thin
        Grid1.Selection.Borders(EdgeEnum.InsideVertical) = LineStyleEnum.Thin
        Grid1.Selection.Borders(EdgeEnum.InsideHorizontal) = LineStyleEnum.Thin

    End Sub

End Class
End Namespace
