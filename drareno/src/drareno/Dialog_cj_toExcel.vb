' Exports competition results from an OLE DB database into an Excel 97–2003 workbook using
' Aspose.Cells, with one worksheet for each checked group name that does not contain "第". When the
' dialog loads it lists the group names. OK joins the checked names with "˙" into Groups, asks for
' a target path and stores it in OutPut_Files, deletes any file already there, then starts a
' thread that runs one of two export methods, chosen by RadioButton1. Both methods read Groups and
' OutPut_Files, hide the dialog, show an Mpross progress form, fill sheets item by item, save the
' workbook and offer to open it. Get_Excel_Score1 gives each unit a row with one five-column block
' per distinct 名次号 value; Get_Excel_Score2 writes a flat twelve-column list from the item's 总分
' table.
Imports Aspose.Cells
Imports System.Threading
Imports System.IO

Namespace drareno
Public Class Dialog_cj_toExcel

    ''' <summary>
    ''' Worker thread started by OK_Button_Click; the handler starts it and does not wait for it to
    ''' finish.
    ''' </summary>
    Dim mte As Thread
    ''' <summary>
    ''' Path chosen in the save dialog. OK_Button_Click sets it before the thread starts, and both
    ''' export methods read it when they save and when they report the result.
    ''' </summary>
    Dim OutPut_Files As String
    ''' <summary>
    ''' Checked group names, each followed by "˙". OK_Button_Click sets it and the export methods
    ''' split it again, skipping the empty piece after the final separator.
    ''' </summary>
    Dim Groups As String
    ' 数据库连接串前缀，后接 OpenFileName
    Private Const ConnStr_Max As String = ConnStr1

    ''' <summary>
    ''' Collects the checked groups, asks for a target path and starts the export on a new thread.
    ''' The dialog closes with DialogResult.OK on every path: when nothing is checked, when the save
    ''' dialog is cancelled, and when the old file cannot be deleted. The result therefore does not
    ''' show whether an export started.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Groups = ""
        For i As Integer = 0 To CheckedListGroup.Items.Count - 1
            If CheckedListGroup.GetItemChecked(i) = True Then
                ' Selecting the checked row lets SelectedItem return its text for the append.
                ' Example: with "A" and "B" checked, Groups becomes "A˙B˙".
                CheckedListGroup.SetSelected(i, True)
                Groups = Groups & CheckedListGroup.SelectedItem & "˙"
            End If
        Next
        ' If nothing is checked, Groups stays empty and only the message is shown.
        If Groups <> "" Then
            Dim SaveFiledialog1 As New SaveFileDialog()
            SaveFiledialog1.Title = "Excel文件另存为:"
            SaveFiledialog1.InitialDirectory = FileDBPath
            SaveFiledialog1.FileName = Sportifo & "比赛成绩"
            SaveFiledialog1.Filter = "Excel工作表(*.xls)|*.xls"
            Dim MyResult As DialogResult = SaveFiledialog1.ShowDialog(Me)
            ' And evaluates both conditions. A cancelled dialog returns a result other than OK, so
            ' no thread is started.
            If SaveFiledialog1.FileName <> "" And MyResult = DialogResult.OK Then
                OutPut_Files = SaveFiledialog1.FileName
                ' The old file is deleted first so that the later save writes a new workbook. If
                ' Kill throws, the user is told and the dialog closes without starting the export.
                If File.Exists(OutPut_Files) Then
                    Try
                        Kill(OutPut_Files)
                    Catch ex As Exception
                        MsgBox("文件正在打开，请关闭后再转存Excel文件！", MsgBoxStyle.Critical, "操作提示")
                        DialogResult = DialogResult.OK
                        Me.Close()
                        Exit Sub
                    End Try
                End If
                ' RadioButton1 chooses the layout: Get_Excel_Score1 for per-unit blocks, otherwise
                ' Get_Excel_Score2 for the flat list. Both depend on Groups and OutPut_Files, and
                ' both are fully set by this point.
                If RadioButton1.Checked = True Then
                    mte = New Thread(AddressOf Get_Excel_Score1)
                Else
                    mte = New Thread(AddressOf Get_Excel_Score2)
                End If
                mte.Start()
            End If
        Else
            MsgBox("请选择要导出的种类！", MsgBoxStyle.Critical, "操作提示")
        End If
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fills the checklist from allgroupnames(), splitting its result on "#".
    ''' </summary>
    Private Sub Dialog_cj_toExce_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim allname As String = allgroupnames()
        Dim names() As String = Split(allname, "#")
        CheckedListGroup.Items.Clear()
        For i As Integer = 0 To UBound(names)
            ' Empty pieces of the "#"-separated list are dropped, and every group starts checked.
            If names(i) <> "" Then CheckedListGroup.Items.Add(names(i), True)
        Next
    End Sub

    ''' <summary>
    ''' For each item, writes two header rows: fixed titles in columns 0–4, then a five-column block
    ''' for each distinct 名次号 value in table "max"+item. For each row of "max"+BigGroup+"总分" that
    ''' matches the item's sex, it then writes five summary columns. Under each block it stacks the
    ''' matching rows from table max.
    ''' </summary>
    Private Sub Get_Excel_Score1()

        Dim num_records As Integer
        Dim myWorkbook As New Workbook
        Dim Items() As String
        Dim Item_index, Group_index As Integer
        Dim num As Integer
        Dim MyConn As OleDb.OleDbConnection
        Dim ds As DataSet
        Dim myDAdp As OleDb.OleDbDataAdapter
        Dim sqlstring As String
        ' Groups ends with "˙", so the last piece is empty; the loop below skips empty pieces.
        Items = Split(Groups, "˙") '各个竞赛项目
        '------------------------------- 以下是导出EXCEL表的语句
        Item_index = 0
        Group_index = 0
        ' A single connection is reused. It is opened before each Fill and closed after it.
        MyConn = New OleDb.OleDbConnection(ConnStr_Max & OpenFileName)
        ds = New DataSet
        ' Three styles are set up. sstyle_Title is bold and centred for titles. sstyle_2 is plain
        ' and centred for sub-headers. sstyle_1 is bold, wrapped and has a diagonal-down border,
        ' and is used for the 总得分 header.
        Dim sstyle_Title As New Style
        With sstyle_Title
            .Font.Name = "宋体"
            .Font.Size = 10
            .VerticalAlignment = Aspose.Cells.TextAlignmentType.Center
            .HorizontalAlignment = Aspose.Cells.TextAlignmentType.Center
            .Font.IsBold = True
        End With
        Dim sstyle_2 As New Style
        With sstyle_2
            .Font.Name = "宋体"
            .Font.Size = 10
            .VerticalAlignment = Aspose.Cells.TextAlignmentType.Center
            .HorizontalAlignment = Aspose.Cells.TextAlignmentType.Center
        End With
        Dim sstyle_1 As New Style
        With sstyle_1
            .Font.Name = "宋体"
            .Font.Size = 10
            .VerticalAlignment = Aspose.Cells.TextAlignmentType.Center
            .HorizontalAlignment = Aspose.Cells.TextAlignmentType.Center
            .Borders.Item(BorderType.DiagonalDown).LineStyle = CellBorderType.Thin
            .Font.IsBold = True
            .IsTextWrapped = True
        End With
        ' The dialog is hidden while Mpross shows progress. The Application.DoEvents calls let its
        ' label and progress bar repaint during the loop.
        Me.Hide()
        Dim MP As New Mpross
        MP.Show(Me)
        '开始每个项目的循环处理
        For Item_index = 0 To UBound(Items)
            If Items(Item_index) <> "" Then '项目
                MP.Label1.Text = "正在导出  " & Items(Item_index) & " 的相关数据···"
                MP.Label1.Refresh()
                Application.DoEvents()

                ' Names containing "第" get no sheet and do not advance Group_index, so the sheets
                ' that are used stay contiguous.
                If InStr(Items(Item_index), "第") <= 0 And Items(Item_index) <> "" Then
                    '***************************************************************************首先处理 总结数据
                    If myWorkbook.Worksheets.Count <= Group_index Then myWorkbook.Worksheets.Add()
                    Dim Mysheet As Worksheet = myWorkbook.Worksheets(Group_index)
                    ' Stage words are removed so that different stages of one event share a base
                    ' sheet name. "半决赛" must be removed before "决赛": in the other order,
                    ' "男子100米半决赛" would become "男子100米半".
                    Dim Name As String = Items(Item_index).Replace("预赛", "")
                    Name = Name.Replace("半决赛", "")
                    Name = Name.Replace("复赛", "")
                    Name = Name.Replace("决赛", "")
                    ' If the base name already names a sheet, compared without case, the full item
                    ' name is used instead. Example: "男子100米预赛" created a sheet named "男子100米", so
                    ' a later "男子100米决赛" keeps its full name.
                    For Each Sheet_Used As Worksheet In myWorkbook.Worksheets
                        If String.Compare(Sheet_Used.Name, Name, True) = 0 Then Name = Items(Item_index)
                    Next
                    Mysheet.Name = Name
                    Dim Allsex = getsex(Items(Item_index))
                    Dim BigGroup = getBigGroup(Items(Item_index))
                    Dim LitterGroup() As String
                    ' The table name is built from the item text. Each distinct value returned
                    ' becomes one block header.
                    sqlstring = "select Distinct 名次号 from max" & Items(Item_index) & ""
                    MyConn.Open()
                    ds.Clear()
                    myDAdp = New OleDb.OleDbDataAdapter(sqlstring, MyConn)
                    myDAdp.Fill(ds, "UnitNAMES")
                    MyConn.Close()
                    ' num_records is the index of the last row, and -1 when the query returns no
                    ' rows.
                    num_records = ds.Tables("UnitNAMES").Rows.Count - 1
                    Mysheet.Cells(0, 0).Value = "名次"
                    ' The headers in columns 0–4 each span rows 0 and 1.
                    Mysheet.Cells.Merge(0, 0, 2, 1)
                    Mysheet.Cells.SetColumnWidth(0, 10)
                    Mysheet.Cells(0, 0).SetStyle(sstyle_Title)
                    Mysheet.Cells(0, 1).Value = "号数"
                    Mysheet.Cells.Merge(0, 1, 2, 1)
                    Mysheet.Cells.SetColumnWidth(1, 10)
                    Mysheet.Cells(0, 2).Value = "单位名称"
                    Mysheet.Cells.Merge(0, 2, 2, 1)
                    Mysheet.Cells.SetColumnWidth(2, 30)
                    Mysheet.Cells(0, 2).SetStyle(sstyle_Title)
                    Mysheet.Cells(0, 3).Value = "总成绩"
                    Mysheet.Cells.Merge(0, 3, 2, 1)
                    Mysheet.Cells.SetColumnWidth(3, 5)
                    Mysheet.Cells(0, 3).SetStyle(sstyle_Title)
                    Mysheet.Cells(0, 4).Value = "总得分"
                    Mysheet.Cells.Merge(0, 4, 2, 1)
                    Mysheet.Cells.SetColumnWidth(4, 10)
                    Mysheet.Cells(0, 4).SetStyle(sstyle_1)
                    ' Block k takes columns 5k+5 to 5k+9, so block 0 is columns 5–9 and block 1 is
                    ' columns 10–14. Row 0 holds the value, merged across the block, and row 1
                    ' holds the five sub-headers. When the loop ends, num equals the number of
                    ' blocks (0 when there are none), and the inner loop below depends on that.
                    For num = 0 To num_records
                        Mysheet.Cells(0, num * 5 + 5).Value = ds.Tables("UnitNAMES").Rows(num).Item(0)
                        Mysheet.Cells(0, num * 5 + 5).SetStyle(sstyle_Title)
                        Mysheet.Cells.Merge(0, num * 5 + 5, 1, 5)
                        Mysheet.Cells(1, num * 5 + 5).Value = "号数"
                        Mysheet.Cells(1, num * 5 + 5).SetStyle(sstyle_2)
                        Mysheet.Cells(1, num * 5 + 6).Value = "单位"
                        Mysheet.Cells(1, num * 5 + 6).SetStyle(sstyle_2)
                        Mysheet.Cells.SetColumnWidth(num * 5 + 6, 6)
                        Mysheet.Cells(1, num * 5 + 7).Value = "成绩"
                        Mysheet.Cells(1, num * 5 + 7).SetStyle(sstyle_2)
                        Mysheet.Cells.SetColumnWidth(num * 5 + 7, 4)
                        Mysheet.Cells(1, num * 5 + 8).Value = "名次"
                        Mysheet.Cells(1, num * 5 + 8).SetStyle(sstyle_2)
                        Mysheet.Cells.SetColumnWidth(num * 5 + 8, 5)
                        Mysheet.Cells(1, num * 5 + 9).Value = "得分"
                        Mysheet.Cells(1, num * 5 + 9).SetStyle(sstyle_2)
                        Mysheet.Cells.SetColumnWidth(num * 5 + 9, 5)
                    Next
                    ' Field 5 of this query is 项目, aliased as 总得分. Only rows whose allsex equals
                    ' the item's getsex result are returned, with the single ? bound to Allsex.
                    sqlstring = "select 单位名称,分组号,原名次号,原成绩,原得分,项目 as 总得分 from max" & BigGroup & "总分 where allsex=? "

                    MyConn.Open()
                    ' ds.Clear also empties UnitNAMES, which is why the block headers are read
                    ' back from the sheet further down instead of from the DataSet.
                    ds.Clear()
                    myDAdp = New OleDb.OleDbDataAdapter(sqlstring, MyConn)
                    myDAdp.SelectCommand.Parameters.AddWithValue("?", CStr(Allsex))
                    myDAdp.Fill(ds, "ItemGroup")
                    MyConn.Close()
                    num_records = ds.Tables("ItemGroup").Rows.Count - 1
                    ' Data starts at row 2, below the two header rows.
                    Dim item_num As Integer = 2
                    For icount = 0 To num_records
                        ' The bar's maximum is the last row index, so with a single row both the
                        ' maximum and the value are 0.
                        MP.ProgressBar1.Maximum = num_records
                        MP.ProgressBar1.Value = icount
                        System.Windows.Forms.Application.DoEvents()
                        ' Columns 0–4 receive fields 1, 2, 5, 3 and 4, in that order. A null field
                        ' leaves its cell blank.
                        If IsDBNull(ds.Tables("ItemGroup").Rows(icount).Item(1)) = False Then Mysheet.Cells(item_num, 0).Value = (ds.Tables("ItemGroup").Rows(icount).Item(1))
                        If IsDBNull(ds.Tables("ItemGroup").Rows(icount).Item(2)) = False Then Mysheet.Cells(item_num, 1).Value = (ds.Tables("ItemGroup").Rows(icount).Item(2))
                        If IsDBNull(ds.Tables("ItemGroup").Rows(icount).Item(5)) = False Then Mysheet.Cells(item_num, 2).Value = (ds.Tables("ItemGroup").Rows(icount).Item(5))
                        If IsDBNull(ds.Tables("ItemGroup").Rows(icount).Item(3)) = False Then Mysheet.Cells(item_num, 3).Value = (ds.Tables("ItemGroup").Rows(icount).Item(3))
                        If IsDBNull(ds.Tables("ItemGroup").Rows(icount).Item(4)) = False Then Mysheet.Cells(item_num, 4).Value = (ds.Tables("ItemGroup").Rows(icount).Item(4))
                        Dim Mycell As String
                        Dim InGroup_nums As Integer
                        Dim Col_index As Integer = 0
                        Dim Max_InGroup_nums As Integer = 0
                        ' One pass per block. Col_index runs from 0 to num-1, which matches the
                        ' count from the header loop.
                        For Col_index = 0 To num - 1
                            ' The block header value is read from row 0, because the UnitNAMES
                            ' rows are no longer in the DataSet.
                            Mycell = Mysheet.Cells(0, Col_index * 5 + 5).Value
                            ' Field 0 of the ItemGroup row is concatenated into the SQL for the
                            ' Clng comparison. The two ? are positional: the first AddWithValue
                            ' binds 单位名称 to the block header and the second binds 项目 to the item
                            ' name.
                            sqlstring = "select UnitLongname,Stud_GroupID, EventResult,cj,EventSource from max  where Clng(单位号数)= " & ds.Tables("ItemGroup").Rows(icount).Item(0) & " and 单位名称=? and 项目=?"
                            ' The result of Get_ItemCJGS is passed to dec_cj_num to format field 0
                            ' of every row in this block.
                            Dim value = Get_ItemCJGS(Mycell, Items(Item_index))
                            MyConn.Open()
                            myDAdp = New OleDb.OleDbDataAdapter(sqlstring, MyConn)
                            myDAdp.SelectCommand.Parameters.AddWithValue("?", CStr(Mycell))
                            myDAdp.SelectCommand.Parameters.AddWithValue("?", Items(Item_index))
                            myDAdp.Fill(ds, "Itemall")
                            MyConn.Close()
                            ' This is the row count for this block. The tallest block sets how
                            ' many sheet rows this ItemGroup row takes.
                            InGroup_nums = ds.Tables("Itemall").Rows.Count
                            If InGroup_nums > Max_InGroup_nums Then Max_InGroup_nums = InGroup_nums
                            If InGroup_nums >= 1 Then
                                For Studentindex = 0 To InGroup_nums - 1
                                    ' Returned row s is written at sheet row item_num+s, at block
                                    ' offsets 0, 1, 2 and 4; offset 3 is not written here.
                                    If IsDBNull(ds.Tables("Itemall").Rows(Studentindex).Item(0)) = False Then Mysheet.Cells(item_num + Studentindex, Col_index * 5 + 5).Value = dec_cj_num(value, ds.Tables("Itemall").Rows(Studentindex).Item(0), True)
                                    If IsDBNull(ds.Tables("Itemall").Rows(Studentindex).Item(1)) = False Then Mysheet.Cells(item_num + Studentindex, Col_index * 5 + 6).Value = ds.Tables("Itemall").Rows(Studentindex).Item(1)
                                    If IsDBNull(ds.Tables("Itemall").Rows(Studentindex).Item(2)) = False Then
                                        ' EventResult is banded. Below 60 writes "+0.1", 60 up to
                                        ' 80 writes "+0.2", and 80 or more writes "+0.3". Values
                                        ' above 100 are written as 100. Examples: 85 writes 85 and
                                        ' "+0.3"; 120 writes 100 and "+0.3"; 59.5 writes 59.5 and
                                        ' "+0.1".
                                        Dim Cjsb = CSng(ds.Tables("Itemall").Rows(Studentindex).Item(2))
                                        If Cjsb < 60 Then
                                            Mysheet.Cells(item_num + Studentindex, Col_index * 5 + 7).Value = Cjsb
                                            Mysheet.Cells(item_num + Studentindex, Col_index * 5 + 9).Value = "+0.1"
                                        ElseIf Cjsb < 80 Then
                                            Mysheet.Cells(item_num + Studentindex, Col_index * 5 + 7).Value = Cjsb
                                            Mysheet.Cells(item_num + Studentindex, Col_index * 5 + 9).Value = "+0.2"
                                        ElseIf Cjsb < 90 Then
                                            Mysheet.Cells(item_num + Studentindex, Col_index * 5 + 7).Value = Cjsb
                                            Mysheet.Cells(item_num + Studentindex, Col_index * 5 + 9).Value = "+0.3"
                                        ElseIf Cjsb <= 100 Then
                                            Mysheet.Cells(item_num + Studentindex, Col_index * 5 + 7).Value = Cjsb
                                            Mysheet.Cells(item_num + Studentindex, Col_index * 5 + 9).Value = "+0.3"
                                        Else
                                            Mysheet.Cells(item_num + Studentindex, Col_index * 5 + 7).Value = 100
                                            Mysheet.Cells(item_num + Studentindex, Col_index * 5 + 9).Value = "+0.3"
                                        End If
                                    Else
                                        ' A null EventResult is written as 0 and placed in the
                                        ' lowest band.
                                        Mysheet.Cells(item_num + Studentindex, Col_index * 5 + 7).Value = 0
                                        Mysheet.Cells(item_num + Studentindex, Col_index * 5 + 9).Value = "+0.1"
                                    End If
                                Next
                            End If
                            ' Fill appends to Itemall, so the table is emptied after each block.
                            ' Without this, rows from earlier blocks would be counted and written
                            ' again under later blocks.
                            ds.Tables("Itemall").Clear()
                        Next
                        ' Columns 0–3 are merged down over the height of the tallest block so that
                        ' the unit's summary spans its detail rows. A single row needs no merge.
                        If Max_InGroup_nums > 1 Then
                            Mysheet.Cells.Merge(item_num, 0, Max_InGroup_nums, 1) '分组
                            Mysheet.Cells.Merge(item_num, 1, Max_InGroup_nums, 1) '号数
                            '单位
                            Mysheet.Cells.Merge(item_num, 2, Max_InGroup_nums, 1)
                            Mysheet.Cells.Merge(item_num, 3, Max_InGroup_nums, 1)
                        End If
                        ' Each ItemGroup row takes as many sheet rows as its tallest block. If
                        ' every block returns no rows, the ItemGroup row still takes one sheet
                        ' row.
                        item_num += Math.Max(Max_InGroup_nums, 1)
                    Next
                    ' The next processed item moves on to the next sheet.
                    Group_index += 1
                    ' '***************************************************************************处理 总结数据循环完毕

                End If

            End If
        Next
        ' The workbook is saved in Excel 97–2003 format to the chosen path; OK_Button_Click
        ' already deleted any file there.
        myWorkbook.Save(OutPut_Files, SaveFormat.Excel97To2003)
        MP.Close()
        Dim yesorno As Integer = MsgBox("导出完毕，是否打开文件？", MsgBoxStyle.YesNo + MsgBoxStyle.Information, "操作提示")
        ' 6 is the Yes result of MsgBox. The file opens in the program associated with
        ' its type.
        If yesorno = 6 Then
            System.Diagnostics.Process.Start(New System.Diagnostics.ProcessStartInfo(OutPut_Files) With {.UseShellExecute = True})
        Else
            ' If the user declines to open the file, the saved path is shown instead.
            MsgBox("文件保存在：" & vbCrLf & OutPut_Files, MsgBoxStyle.Information, "操作提示")
        End If
    End Sub

    ''' <summary>
    ''' Uses the same sheet naming and styles as Get_Excel_Score1. Each sheet gets one header row of
    ''' twelve titles, then one sheet row per record of table "max"+item+"总分", in the order set by
    ''' its ORDER BY.
    ''' </summary>
    Private Sub Get_Excel_Score2()

        Dim num_records As Integer
        Dim myWorkbook As New Workbook
        Dim Items() As String
        Dim Item_index, Group_index As Integer
        Dim num As Integer
        Dim MyConn As OleDb.OleDbConnection
        Dim ds As DataSet
        Dim myDAdp As OleDb.OleDbDataAdapter
        Dim sqlstring As String
        Items = Split(Groups, "˙") '各个竞赛项目
        '------------------------------- 以下是导出EXCEL表的语句
        Item_index = 0
        Group_index = 0
        MyConn = New OleDb.OleDbConnection(ConnStr_Max & OpenFileName)
        ds = New DataSet
        Dim sstyle_Title As New Style
        With sstyle_Title
            .Font.Name = "宋体"
            .Font.Size = 10
            .VerticalAlignment = Aspose.Cells.TextAlignmentType.Center
            .HorizontalAlignment = Aspose.Cells.TextAlignmentType.Center
            .Font.IsBold = True
        End With
        Dim sstyle_2 As New Style
        With sstyle_2
            .Font.Name = "宋体"
            .Font.Size = 10
            .VerticalAlignment = Aspose.Cells.TextAlignmentType.Center
            .HorizontalAlignment = Aspose.Cells.TextAlignmentType.Center
        End With
        Dim sstyle_1 As New Style
        With sstyle_1
            .Font.Name = "宋体"
            .Font.Size = 10
            .VerticalAlignment = Aspose.Cells.TextAlignmentType.Center
            .HorizontalAlignment = Aspose.Cells.TextAlignmentType.Center
            .Borders.Item(BorderType.DiagonalDown).LineStyle = CellBorderType.Thin
            .Font.IsBold = True
            .IsTextWrapped = True
        End With
        Me.Hide()
        Dim MP As New Mpross
        MP.Show(Me)
        '开始每个项目的循环处理
        For Item_index = 0 To UBound(Items)
            If Items(Item_index) <> "" Then '项目
                MP.Label1.Text = "正在导出  " & Items(Item_index) & " 的相关数据···"
                MP.Label1.Refresh()
                Application.DoEvents()

                If InStr(Items(Item_index), "第") <= 0 And Items(Item_index) <> "" Then
                    If myWorkbook.Worksheets.Count <= Group_index Then myWorkbook.Worksheets.Add()
                    Dim Mysheet As Worksheet = myWorkbook.Worksheets(Group_index)
                    Dim Name As String = Items(Item_index).Replace("预赛", "")
                    Name = Name.Replace("半决赛", "")
                    Name = Name.Replace("复赛", "")
                    Name = Name.Replace("决赛", "")
                    For Each Sheet_Used As Worksheet In myWorkbook.Worksheets
                        If String.Compare(Sheet_Used.Name, Name, True) = 0 Then Name = Items(Item_index)
                    Next
                    Mysheet.Name = Name
                    Dim Allsex = getsex(Items(Item_index))
                    Dim BigGroup = getBigGroup(Items(Item_index))
                    Dim itemline As Integer
                    sqlstring = "select Distinct 名次号 from max" & Items(Item_index) & ""
                    MyConn.Open()
                    ds.Clear()
                    myDAdp = New OleDb.OleDbDataAdapter(sqlstring, MyConn)
                    myDAdp.Fill(ds, "UnitNAMES")
                    MyConn.Close()
                    num_records = ds.Tables("UnitNAMES").Rows.Count - 1

                    ' There is only one header row here, so data starts at row 1.
                    Mysheet.Cells(0, 0).Value = "名次"
                    Mysheet.Cells.SetColumnWidth(0, 10)
                    Mysheet.Cells(0, 0).SetStyle(sstyle_Title)
                    Mysheet.Cells(0, 1).Value = "分组"
                    Mysheet.Cells.SetColumnWidth(1, 10)
                    Mysheet.Cells(0, 1).SetStyle(sstyle_Title)
                    Mysheet.Cells(0, 2).Value = "号数"
                    Mysheet.Cells.SetColumnWidth(2, 5)
                    Mysheet.Cells(0, 2).SetStyle(sstyle_Title)
                    Mysheet.Cells(0, 3).Value = "姓名"
                    Mysheet.Cells.SetColumnWidth(3, 10)
                    Mysheet.Cells(0, 3).SetStyle(sstyle_Title)
                    Mysheet.Cells(0, 4).Value = "单位"
                    Mysheet.Cells.SetColumnWidth(4, 10)
                    Mysheet.Cells(0, 4).SetStyle(sstyle_Title)
                    Mysheet.Cells(0, 5).Value = "性别"
                    Mysheet.Cells.SetColumnWidth(5, 10)
                    Mysheet.Cells(0, 5).SetStyle(sstyle_Title)
                    Mysheet.Cells(0, 6).Value = "总名次"
                    Mysheet.Cells.SetColumnWidth(6, 10)
                    Mysheet.Cells(0, 6).SetStyle(sstyle_Title)
                    Mysheet.Cells(0, 7).Value = "总成绩"
                    Mysheet.Cells.SetColumnWidth(7, 10)
                    Mysheet.Cells(0, 7).SetStyle(sstyle_Title)
                    Mysheet.Cells(0, 8).Value = "赛前成绩"
                    Mysheet.Cells.SetColumnWidth(8, 10)
                    Mysheet.Cells(0, 8).SetStyle(sstyle_Title)
                    Mysheet.Cells(0, 9).Value = "社会成绩"
                    Mysheet.Cells.SetColumnWidth(9, 10)
                    Mysheet.Cells(0, 9).SetStyle(sstyle_Title)
                    Mysheet.Cells(0, 10).Value = "社会积分"
                    Mysheet.Cells.SetColumnWidth(10, 10)
                    Mysheet.Cells(0, 10).SetStyle(sstyle_Title)
                    Mysheet.Cells(0, 11).Value = "得分名单"
                    Mysheet.Cells.SetColumnWidth(11, 30)
                    Mysheet.Cells(0, 11).SetStyle(sstyle_Title)
                    ' Sorting by 分组类, 分组号, 情况说明 and 原名次号 keeps rows of the same group next to each
                    ' other on the sheet.
                    sqlstring = "select * from  max" & Items(Item_index) & "总分  order by 分组类,分组号,情况说明,原名次号"
                    MyConn.Open()
                    ds.Clear()
                    myDAdp = New OleDb.OleDbDataAdapter(sqlstring, MyConn)
                    myDAdp.Fill(ds, "total")
                    MyConn.Close()
                    num_records = ds.Tables("total").Rows.Count - 1
                    itemline = 1
                    ' shuiyin is the format passed to dec_cj_num. shuiyin2 holds the previous
                    ' row's EventSource, and shuiyin1 holds the current row's, read one step
                    ' ahead. The two start with different values, so the first row computes a
                    ' format when its PaiMing and EventSource are both present.
                    Dim shuiyin As String = ""
                    Dim shuiyin2 As String = ""
                    Dim shuiyin1 As String = "无效"
                    For num = 0 To num_records
                        ' The format is recomputed only when EventSource changes from one row to
                        ' the next. Example with EventSource A, A, B: row 0 computes a format for
                        ' A; row 1 sees A = A and reuses it; row 2 sees A ≠ B and recomputes. A
                        ' null PaiMing or EventSource keeps the previous format.
                        If shuiyin2 <> shuiyin1 Then
                            If IsDBNull(ds.Tables("total").Rows(num).Item("PaiMing")) = False And IsDBNull(ds.Tables("total").Rows(num).Item("EventSource")) = False Then
                                shuiyin = Get_ItemCJGS(ds.Tables("total").Rows(num).Item("EventSource"), ds.Tables("total").Rows(num).Item("PaiMing"))

                            End If
                        End If
                        MP.ProgressBar1.Maximum = num_records
                        MP.ProgressBar1.Value = num
                        System.Windows.Forms.Application.DoEvents()

                        ' Columns 0–11 receive, in order: 分组号; IdToName of 原号数; 单位名称; PaiMing;
                        ' EventSource; 名字; the formatted 原成绩; EventResult; 情况说明; 气象指数; 比赛成绩; 社会积分.
                        ' A null field leaves its cell blank.
                        If IsDBNull(ds.Tables("total").Rows(num).Item("分组号")) = False Then Mysheet.Cells(itemline, 0).Value = (ds.Tables("total").Rows(num).Item("分组号"))
                        If IsDBNull(ds.Tables("total").Rows(num).Item("原号数")) = False Then Mysheet.Cells(itemline, 1).Value = (IdToName(ds.Tables("total").Rows(num).Item("原号数")))
                        If IsDBNull(ds.Tables("total").Rows(num).Item("单位名称")) = False Then Mysheet.Cells(itemline, 2).Value = (ds.Tables("total").Rows(num).Item("单位名称"))
                        If IsDBNull(ds.Tables("total").Rows(num).Item("PaiMing")) = False Then Mysheet.Cells(itemline, 3).Value = (ds.Tables("total").Rows(num).Item("PaiMing"))
                        If IsDBNull(ds.Tables("total").Rows(num).Item("EventSource")) = False Then
                            ' Stored so that the next iteration compares the next row's
                            ' EventSource against this one.
                            shuiyin2 = ds.Tables("total").Rows(num).Item("EventSource")
                            Mysheet.Cells(itemline, 4).Value = shuiyin2
                        End If
                        If IsDBNull(ds.Tables("total").Rows(num).Item("名字")) = False Then Mysheet.Cells(itemline, 5).Value = ds.Tables("total").Rows(num).Item("名字")

                        ' shuiyin is the format chosen at the top of this iteration for this row's
                        ' EventSource.
                        If IsDBNull(ds.Tables("total").Rows(num).Item("原成绩")) = False Then Mysheet.Cells(itemline, 6).Value = dec_cj_num(shuiyin, ds.Tables("total").Rows(num).Item("原成绩"), True)
                        If IsDBNull(ds.Tables("total").Rows(num).Item("EventResult")) = False Then Mysheet.Cells(itemline, 7).Value = ds.Tables("total").Rows(num).Item("EventResult")
                        If IsDBNull(ds.Tables("total").Rows(num).Item("情况说明")) = False Then Mysheet.Cells(itemline, 8).Value = ds.Tables("total").Rows(num).Item("情况说明")
                        If IsDBNull(ds.Tables("total").Rows(num).Item("气象指数")) = False Then Mysheet.Cells(itemline, 9).Value = ds.Tables("total").Rows(num).Item("气象指数")
                        If IsDBNull(ds.Tables("total").Rows(num).Item("比赛成绩")) = False Then Mysheet.Cells(itemline, 10).Value = ds.Tables("total").Rows(num).Item("比赛成绩")
                        If IsDBNull(ds.Tables("total").Rows(num).Item("社会积分")) = False Then Mysheet.Cells(itemline, 11).Value = ds.Tables("total").Rows(num).Item("社会积分")

                        itemline += 1
                        ' Reads the next row's EventSource into shuiyin1 for the comparison at the
                        ' top of the loop. The last row has no next row, and a null EventSource
                        ' leaves the old value in place.
                        If num + 1 <= num_records Then
                            If IsDBNull(ds.Tables("total").Rows(num + 1).Item("EventSource")) = False Then shuiyin1 = ds.Tables("total").Rows(num + 1).Item("EventSource")
                        End If
                    Next
                    ' Each processed item gets its own sheet.
                    Group_index += 1
                End If

            End If
        Next
        ' The save and the open-or-report prompt work the same as in Get_Excel_Score1.
        myWorkbook.Save(OutPut_Files, SaveFormat.Excel97To2003)
        MP.Close()
        Dim yesorno As Integer = MsgBox("导出完毕，是否打开文件？", MsgBoxStyle.YesNo + MsgBoxStyle.Information, "操作提示")
        If yesorno = 6 Then
            System.Diagnostics.Process.Start(New System.Diagnostics.ProcessStartInfo(OutPut_Files) With {.UseShellExecute = True})
        Else
            MsgBox("文件保存在：" & vbCrLf & OutPut_Files, MsgBoxStyle.Information, "操作提示")
        End If
    End Sub

End Class
End Namespace
