' A WinForms dialog for a sports grading database: it picks a sport and a grade, shows that
' grade's score bands in Grid1 and the matching student scores in Grid2, saves grid edits, deletes
' a grade, and exports or imports Excel sheets. Control runs in a chain: Load calls bzlist to fill
' ComboBox1 with sports, a ComboBox1 change fills ComboBox2 with that sport's grades, and a
' ComboBox2 change or a RadioButton1 change reloads Grid1. Every query opens its own OleDb
' connection, built from DBdriver plus Application.StartupPath & DatabaseLocal, and closes it
' again. The only state kept between handlers is the MmyDataAdapter/MmyDataSet pair. grid1_list
' fills that pair, and Button4_Click reuses it to write edits back, so Save works on whatever
' Grid1 last loaded.
Imports System.Data.OleDb
Namespace drareno
Partial Public Class Dialog_CGPF
    '等级定义库: 程序目录下的 sports.mdb (表 PESCOREGRAD, PESCOREGRAD_SCORE); Jet 连接串前缀; DataSet 中的表名
    Private Const test_record As String = "PESCOREGRAD"
    ''' <summary>
    ''' Shared by grid1_list and the Save button, so Save writes back the grade grid's PESCOREGRAD
    ''' rows. bzlist, ComboBox1_SelectedIndexChanged and grid2_list (the student scores' view)
    ''' declare locals with the same names, so they leave these fields alone.
    ''' </summary>
    Dim MmyDataAdapter As OleDbDataAdapter
    Dim MmyDataSet As DataSet
    ''' <summary>
    ''' Setting DialogResult before Close lets the code that opened the dialog read OK after it has
    ''' closed; Cancel_Button_Click below does the same with Cancel.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


    ''' <summary>
    ''' Button1_Click_1 also calls this directly after a grade is added, so it must stay repeatable.
    ''' bzlist clears ComboBox1 before refilling it, so a second run does not duplicate the sports.
    ''' </summary>
    Private Sub Dialog_CGPF_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim str As String = ""
        Dim s As String = ""
        ProgressBar1.Visible = False
        Call bzlist()
    End Sub
    ''' <summary>
    ''' Fills ComboBox1 with one entry per sport, sorted by name, using the GROUP BY in the query.
    ''' Its locals shadow the class fields, so the adapter and data set that Button4 saves through
    ''' are left alone. If the table is empty, ComboBox1 stays empty and no sport is selected.
    ''' </summary>
    Private Sub bzlist()
        Dim MmyConnection As OleDbConnection
        Dim MmyDataAdapter As OleDbDataAdapter
        Dim MmyDataSet As DataSet
        Dim ItemQty As Integer
        Dim i As Integer

        Dim sConnect As String
        Dim sSelect As String

        '----------- 数据库项目查询部份 -------

        sConnect = Application.StartupPath & DatabaseLocal

        '        | 打开数据库连接
        MmyConnection = New OleDbConnection(DBdriver & sConnect)
        MmyDataSet = New DataSet

        ' The connection is opened and closed explicitly around Fill, so it is held only for the
        ' duration of the query.
        MmyConnection.Open()

        '        | 先创建 Data Adapter ,然后创建 Query string
        sSelect = "SELECT 体育项目 as 项目  FROM PESCOREGRAD group by 项目 ORDER BY 项目 "
        MmyDataAdapter = New OleDbDataAdapter(sSelect, MmyConnection)

        '        | 把所有记录放置到记录集。
        '        | 调用 Dataadapter 的 Fill 指令,把记录集放到 DataSet 的 Table 0 ( 以0为起点 )
        MmyDataAdapter.Fill(MmyDataSet, test_record)

        '        | 关闭与后台数据库的连接

        MmyConnection.Close()

        ItemQty = 0

        '        | 取得记录数目
        ItemQty = MmyDataSet.Tables(test_record).Rows.Count

        '        | 设置一些参数
        ItemRecord = ""

        ' Clearing first matters because this runs again whenever the dialog reloads.
        ComboBox1.Items.Clear()
        For i = 0 To ItemQty - 1
            ' CStr copies each sport name into the list as a string, so clearing MmyDataSet
            ' afterwards does not empty ComboBox1.
            ComboBox1.Items.Add(CStr(MmyDataSet.Tables(test_record).Rows(i)(0)))
        Next

        ' Items(0) would throw on an empty list, so the first sport is selected only when at least
        ' one exists.
        If ComboBox1.Items.Count > 0 Then
            ComboBox1.Text = ComboBox1.Items(0)
        End If

        MmyDataSet.Clear()

    End Sub

    ''' <summary>
    ''' Loads the grades defined for the sport in ComboBox1.Text into ComboBox2, dropping repeats,
    ''' and selects the first one, which leads on to the Grid1 reload. LinkLabeldel_LinkClicked
    ''' calls this directly after a delete, so it must also work when the sport has no grades left;
    ''' in that case ComboBox2 ends up empty.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        Dim MmyConnection As OleDbConnection
        Dim MmyDataAdapter As OleDbDataAdapter
        Dim MmyDataSet As DataSet
        Dim ItemQty As Integer
        Dim i As Integer

        Dim sConnect As String
        Dim sSelect As String

        '/        ----------- 数据库项目查询部份 -------

        sConnect = Application.StartupPath & DatabaseLocal

        '        '/     | 打开数据库连接
        MmyConnection = New OleDbConnection(DBdriver & sConnect)
        MmyDataSet = New DataSet
        Dim str As String
        str = ""
        MmyConnection.Open()
        sSelect = "SELECT  评分等级 as 方式  FROM PESCOREGRAD  where 体育项目= ?"
        MmyDataAdapter = New OleDbDataAdapter(sSelect, MmyConnection)
        ' OleDb binds "?" placeholders by position, not by name, so "@xm" is only a label. The
        ' order of AddWithValue calls must match the order of the "?" marks in the SQL.
        MmyDataAdapter.SelectCommand.Parameters.AddWithValue("@xm", ComboBox1.Text)

        MmyDataAdapter.Fill(MmyDataSet, test_record)
        MmyConnection.Close()
        ItemQty = MmyDataSet.Tables(test_record).Rows.Count

        '        | 设置一些参数
        ItemRecord = ""
        Dim s As String
        Dim Items As String

        s = ""
        Items = test_record
        ' Cleared so that grades from the previously selected sport never remain in the list.
        ComboBox2.Items.Clear()
        For i = 0 To ItemQty - 1
            Items = MmyDataSet.Tables(test_record).Rows(i)(0)
            ' Each value is wrapped in commas before the search, so "A" does not match inside
            ' "AB". Example: after "A" and "AB", str is ",A,,AB,", and a second "A" is found and
            ' skipped. The query has no DISTINCT, so this loop is what removes repeated grades.
            If InStr(str, "," & Items & ",") < 1 Then
                str = str & "," & Items & ","
                ComboBox2.Items.Add(Items)
            End If
        Next
        MmyDataSet.Clear()
        MmyDataSet.Clear()
        ' Guarded because Items(0) throws on an empty list. Selecting the first grade is what
        ' triggers grid1_list for the new sport.
        If ComboBox2.Items.Count > 0 Then
            ComboBox2.Text = ComboBox2.Items(0)
        End If
    End Sub

    ''' <summary>
    ''' Every change of grade rebuilds Grid1 with that grade's bands.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        grid1_list()


    End Sub

    ''' <summary>
    ''' Loads the score bands for the chosen grade, sex and sport into the class-level adapter and
    ''' data set, then binds Grid1 to them. Because the fields are replaced, Button4_Click always
    ''' saves the rows currently shown.
    ''' </summary>
    Private Sub grid1_list()
        Dim MmyConnection As OleDbConnection
        Dim sConnect As String
        '/        ------------   数据库项目查询部份 ------- 
        Dim str As String
        Dim strl As String

        '
        sConnect = Application.StartupPath & DatabaseLocal

        '        | 打开数据库连接
        MmyConnection = New OleDbConnection(DBdriver & sConnect)
        str = ""
        strl = ""

        MmyConnection.Open()
        Dim sSelect As String
        Dim fx As String = ""
        ' A checked RadioButton1 means 女 and anything else means 男. grid2_list and
        ' LinkLabeldel_LinkClicked apply the same mapping.
        If RadioButton1.Checked = True Then
            fx = "女"
        Else
            fx = "男"
        End If

        ' The highest starting point is listed first.
        ' The key column ID comes last so that Button4's command builder can make its update.
        sSelect = "SELECT 评分等级, 评分起点, 起点比较, 评分止点,线下标识, 评分, 建立日期, 建立人, ID FROM PESCOREGRAD where 评分等级= ? and 性别= ? and 体育项目 = ? order by 评分起点 desc"
        MmyDataAdapter = New OleDbDataAdapter(sSelect, MmyConnection)
        ' The three values are added in the order the placeholders appear: ComboBox2 for 评分等级, fx
        ' for 性别, then ComboBox1 for 体育项目.
        MmyDataAdapter.SelectCommand.Parameters.AddWithValue("@pfdj", ComboBox2.Text)
        MmyDataAdapter.SelectCommand.Parameters.AddWithValue("@xb", fx)
        MmyDataAdapter.SelectCommand.Parameters.AddWithValue("@xm", ComboBox1.Text)
        ' A new DataSet on each call means the rebinding below never mixes rows from an earlier
        ' grade or sex.
        MmyDataSet = New DataSet
        MmyDataAdapter.Fill(MmyDataSet, test_record)
        '        | 关闭与后台数据库的连接
        MmyConnection.Close()

        Grid1.AllowUserSort = True
        Grid1.DisplayFocusRect = False
        Grid1.ExtendLastCol = True
        Grid1.DisplayRowArrow = True
        Grid1.BoldFixedCell = False

        '        | 设置Grid属性
        Grid1.SetDataBinding(MmyDataSet, test_record)

        '   | 设定grid1 列的宽度。Cell(y,x)
        Grid1.Row(0).Height = 40
        ' Grid column n shows field n-1 of the SELECT. Column 1 is 评分等级, which is hidden with
        ' width 0 because ComboBox2 already shows the grade. Columns 2 to 6 are 评分起点 through 评分,
        ' matching the header texts set below. The later columns (建立日期, 建立人, ID) keep their
        ' default widths and headers.
        Grid1.Column(0).Width = 20
        Grid1.Column(1).Width = 0
        Grid1.Column(2).Width = 80
        Grid1.Column(3).Width = 30
        Grid1.Column(4).Width = 80
        Grid1.Column(5).Width = 30
        Grid1.Cell(0, 2).Text = "评分起点"
        Grid1.Cell(0, 3).Text = "起点比较"
        Grid1.Cell(0, 4).Text = "评分止点"
        Grid1.Cell(0, 5).Text = "线下标识"
        Grid1.Cell(0, 6).Text = "评分"
    End Sub

    ''' <summary>
    ''' Shows the student scores from PESCOREGRAD_SCORE, filtered by the same grade, sex and sport
    ''' as Grid1. It works on local variables, so it leaves alone the fields that Button4 saves
    ''' through. Only TabControl1 switching to page 1 calls it.
    ''' </summary>
    Private Sub grid2_list()
        Dim MmyDataAdapter As OleDbDataAdapter
        Dim MmyDataSet As DataSet
        Dim MmyConnection As OleDbConnection
        Dim sConnect As String
        '/        ------------   数据库项目查询部份 ------- 
        Dim str As String
        Dim strl As String

        '
        sConnect = Application.StartupPath & DatabaseLocal

        '        | 打开数据库连接
        MmyConnection = New OleDbConnection(DBdriver & sConnect)
        str = ""
        strl = ""

        MmyConnection.Open()
        Dim sSelect As String
        Dim fx As String = ""
        If RadioButton1.Checked = True Then
            fx = "女"
        Else
            fx = "男"
        End If

        sSelect = "SELECT 评分等级, 体育项目, 姓名, 班级, 性别,评分,标识 FROM PESCOREGRAD_SCORE where 评分等级= ? and 性别= ? and 体育项目 = ? order by 评分起点 desc"
        MmyDataAdapter = New OleDbDataAdapter(sSelect, MmyConnection)
        MmyDataAdapter.SelectCommand.Parameters.AddWithValue("@pfdj", ComboBox2.Text)
        MmyDataAdapter.SelectCommand.Parameters.AddWithValue("@xb", fx)
        MmyDataAdapter.SelectCommand.Parameters.AddWithValue("@xm", ComboBox1.Text)
        MmyDataSet = New DataSet
        MmyDataAdapter.Fill(MmyDataSet, test_record)
        '        | 关闭与后台数据库的连接
        MmyConnection.Close()

        Grid2.AllowUserSort = True
        Grid2.DisplayFocusRect = False
        Grid2.ExtendLastCol = True
        Grid2.DisplayRowArrow = True
        Grid2.BoldFixedCell = False

        '        | 设置Grid属性
        Grid2.SetDataBinding(MmyDataSet, test_record)

        '   | 设定grid2 列的宽度。Cell(y,x)
        Grid2.Row(0).Height = 40
        ' The same one-field offset applies here: column 1 (评分等级) is hidden, columns 2 to 5 are
        ' 体育项目, 姓名, 班级 and 性别, column 6 (评分) is headed 学生评分, and column 7 (标识) is headed 线下标识.
        Grid2.Column(0).Width = 20
        Grid2.Column(1).Width = 0
        Grid2.Column(2).Width = 80
        Grid2.Column(3).Width = 30
        Grid2.Column(4).Width = 60
        Grid2.Column(5).Width = 50
        Grid2.Cell(0, 2).Text = "体育项目"
        Grid2.Cell(0, 3).Text = "姓名"
        Grid2.Cell(0, 4).Text = "班级"
        Grid2.Cell(0, 5).Text = "性别"
        Grid2.Cell(0, 6).Text = "学生评分"
        Grid2.Cell(0, 7).Text = "线下标识"
        ' Wrapping lets the longer header fit inside the 40-pixel header row set above.
        Grid2.Cell(0, 7).WrapText = True
    End Sub

    ''' <summary>
    ''' Moving between the two sex options changes RadioButton1.Checked in either direction, so this
    ''' one handler covers both switches.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        grid1_list()
    End Sub

    ''' <summary>
    ''' Writes Grid1's edits to PESCOREGRAD through the adapter left by the latest grid1_list, then
    ''' reloads the grid and restores the scroll position and active cell.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        '        | 关闭编辑状态, 否则记录不会更新
        Grid1.EndCurrentEdit()

        ' The command builder generates the DELETE, UPDATE and INSERT statements from the
        ' adapter's SelectCommand. Those statements therefore touch exactly the columns and the
        ' key that grid1_list selected.
        Dim CmdBuilder = New OleDb.OleDbCommandBuilder(MmyDataAdapter)
        '        | 更新记录
        MmyDataAdapter.DeleteCommand = CmdBuilder.GetDeleteCommand()
        MmyDataAdapter.UpdateCommand = CmdBuilder.GetUpdateCommand()
        MmyDataAdapter.InsertCommand = CmdBuilder.GetInsertCommand()
        Try
            ' Update sends each added, changed or deleted row of the bound table to the database,
            ' using the three commands just assigned.
            MmyDataAdapter.Update(MmyDataSet.Tables(test_record))
        Catch ex As Exception
            ' On failure the edits stay in the data set and the grid is not reloaded, so the user
            ' still sees the values that were rejected.
            CmdBuilder.Dispose()
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            Exit Sub
        End Try


        '        | 释放所用资源
        CmdBuilder.Dispose()
        ' Disposing the pair is safe here because grid1_list below assigns fresh instances to both
        ' fields before anything uses them again.
        MmyDataSet.Dispose()
        MmyDataAdapter.Dispose()
        Dim TR, R, C As Integer
        ' The scroll position and the active cell are captured now, since rebinding the grid
        ' resets them.
        TR = Grid1.TopRow

        R = Grid1.ActiveCell.Row
        C = Grid1.ActiveCell.Col
        ' With redraw off, the reload and repositioning happen without intermediate painting; the
        ' grid is drawn once, at Refresh.
        Grid1.AutoRedraw = False



        '        | 重新定位记录
        grid1_list()
        Grid1.Cell(R, C).SetFocus()

        Grid1.TopRow = TR
        Grid1.AutoRedraw = True
        Grid1.Refresh()
        MsgBox("保存成功。", MsgBoxStyle.Exclamation, "注意")
    End Sub

    ''' <summary>
    ''' After Dialog_ADD_GRADE closes with OK, the whole Load path runs again, so a new sport or
    ''' grade shows up in the combo boxes.
    ''' </summary>
    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dialog_ADD_GRADE.ShowDialog()
        If Dialog_ADD_GRADE.DialogResult = DialogResult.OK Then
            Call Dialog_CGPF_Load(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Builds a two-sheet workbook holding only header rows. These are exactly the headers that
    ''' Button2_Click_1 checks, so a filled-in copy of this file can be imported. Sheet 1 describes
    ''' grade bands and sheet 2 describes student scores.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim MyExcel As New Aspose.Cells.Workbook
        Dim Ws As Aspose.Cells.Worksheet
        ws = MyExcel.Worksheets(0)
        ws.Name = "体育项目"
        ws.Cells(0, 0).Value = "体育项目"
        ws.Cells.SetColumnWidth(0, 20)
        ws.Cells(0, 1).Value = "性别"
        ws.Cells.SetColumnWidth(1, 5)
        ws.Cells(0, 2).Value = "评分等级"
        ws.Cells.SetColumnWidth(2, 20)
        ws.Cells(0, 3).Value = "评分起点"
        ws.Cells.SetColumnWidth(3, 15)
        ws.Cells(0, 4).Value = "评分止点"
        ws.Cells.SetColumnWidth(4, 20)
        ' A new workbook starts with one sheet. Adding one makes index 1 valid for the
        ' student-score sheet.
        MyExcel.Worksheets.Add()
        ws = MyExcel.Worksheets(1)
        ws.Name = "学生评分浏览"
        ws.Cells(0, 0).Value = "体育项目"
        ws.Cells.SetColumnWidth(0, 20)
        ws.Cells(0, 1).Value = "性别"
        ws.Cells.SetColumnWidth(1, 5)
        ws.Cells(0, 2).Value = "评分等级"
        ws.Cells.SetColumnWidth(2, 20)
        ws.Cells(0, 3).Value = "学生评分"
        ws.Cells.SetColumnWidth(3, 15)
        ws.Cells(0, 4).Value = "评分标识"
        ws.Cells.SetColumnWidth(4, 25)


        Dim MyExcelFIleName As String
        Dim SaveFileDialog1 As New System.Windows.Forms.SaveFileDialog
        SaveFileDialog1.InitialDirectory = System.IO.Directory.GetCurrentDirectory
        SaveFileDialog1.Filter = "Excel文件|*.xls"
        ' The result of ShowDialog is not checked. A cancelled dialog leaves FileName empty, which
        ' the test below catches.
        SaveFileDialog1.ShowDialog()
        MyExcelFIleName = SaveFileDialog1.FileName
        If MyExcelFIleName <> "" Then
            ' The Excel97To2003 format matches the .xls filter offered in the dialog.
            MyExcel.Save(MyExcelFIleName, Aspose.Cells.SaveFormat.Excel97To2003)
            MsgBox("导出完成", MsgBoxStyle.Information, "注意")
        End If
        MyExcel = Nothing
    End Sub

    ''' <summary>
    ''' Imports a workbook in two passes. Sheet 1 rows are upserted into PESCOREGRAD, keyed by
    ''' grade, sport, sex and 评分起点. Sheet 2 rows are upserted into PESCOREGRAD_SCORE, keyed by
    ''' grade, sport, sex and 评分. Row 0 must hold the expected headers, and data is read from row 1
    ''' to MaxDataRow. Each accepted row opens and closes the connection itself.
    ''' </summary>
    Private Sub Button2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim sPath As String = FileINEXCEL
        ' sPath is passed to makedir before it becomes the open dialog's starting folder.
        Call makedir(sPath)
        Dim MyExcel As Aspose.Cells.Workbook
        Dim Ws As Aspose.Cells.Worksheet

        Dim OpenFileDialog As New OpenFileDialog
        Dim MyExcelFIleName As String
        OpenFileDialog.InitialDirectory = sPath
        OpenFileDialog.Filter = "Excel文件|*.xls"
        Dim nn As Boolean = False
        OpenFileDialog.ShowDialog(Me)
        MyExcelFIleName = OpenFileDialog.FileName
        If MyExcelFIleName <> "" Then

            Dim MmyConnection As OleDbConnection
            Dim MmyCommand As OleDbCommand
            Dim MyDataAdapter As OleDbDataAdapter

            Dim act As Double
            Dim sConnect As String
            Dim sSelect As String

            '----------- 数据库项目查询部份 -------

            '/           | 连接数据库
            sConnect = Application.StartupPath & DatabaseLocal

            '/           | 打开数据库连接
            MmyConnection = New OleDbConnection(DBdriver & sConnect)
            Dim MmyDataSet As DataSet
            MmyDataSet = New DataSet
            Dim xm, xb, bj, pfdj, pcpf As String
            MyExcel = New Aspose.Cells.Workbook(MyExcelFIleName)
            ws = MyExcel.Worksheets(0)
            Dim j, k As Integer
            Dim i As Double
            ' The first header that does not match shows its message, and sheet 1 is skipped.
            ' Sheet 2 is still checked and imported afterwards.
            If ws.Cells(0, 0).Value <> "体育项目" Then
                MsgBox("EXCEL中第1行第1列，不是 ””体育项目““ 字段", MsgBoxStyle.Critical, "注意")
            ElseIf ws.Cells(0, 1).Value <> "性别" Then
                MsgBox("EXCEL中第1行第2列，不是 ””性别““ 字段", MsgBoxStyle.Critical, "注意")
            ElseIf ws.Cells(0, 2).Value <> "评分等级" Then
                MsgBox("EXCEL中第1行第3列，不是 ””评分等级““ 字段", MsgBoxStyle.Critical, "注意")
            ElseIf ws.Cells(0, 3).Value <> "评分起点" Then
                MsgBox("EXCEL中第1行第4列，不是 ””评分起点““ 字段", MsgBoxStyle.Critical, "注意")
            ElseIf ws.Cells(0, 4).Value <> "评分止点" Then
                MsgBox("EXCEL中第1行第5列，不是 ””评分止点““ 字段", MsgBoxStyle.Critical, "注意")
            Else
                ' MaxDataRow is the zero-based index of the last row holding data. For example, 3
                ' means data rows 1 to 3 are imported, and 0 means the sheet has only the header,
                ' which leads to the message in the Else branch.
                i = ws.Cells.MaxDataRow
                ProgressBar1.Visible = True
                ProgressBar1.Value = 0
                ProgressBar1.Maximum = i
                If i >= 1 Then
                    ' The end value of a For loop is evaluated once, before the first pass.
                    ' Reusing i as the counter therefore still stops at the original MaxDataRow.
                    For i = 1 To i
                        ProgressBar1.Value = i
                        ' The five columns are read as sport, sex, grade, start point (pcpf) and
                        ' end point (bj).
                        xm = Trim(ws.Cells(i, 0).Value)
                        xb = Trim(ws.Cells(i, 1).Value)
                        pfdj = Trim(ws.Cells(i, 2).Value)
                        pcpf = Trim(ws.Cells(i, 3).Value)
                        bj = Trim(ws.Cells(i, 4).Value)
                        ' Trim turns an empty cell's Nothing into an empty string. A row with any
                        ' blank cell among the five is therefore skipped without a message.
                        If xm <> "" And xb <> "" And pfdj <> "" And pcpf <> "" And bj <> "" Then
                            MmyConnection.Open()
                            sSelect = "SELECT * FROM PESCOREGRAD where 体育项目= ?"

                            '/               | 先创建 Data Adapter, 接着创建 Query string
                            MyDataAdapter = New OleDbDataAdapter(sSelect, MmyConnection)
                            MyDataAdapter.SelectCommand.Parameters.AddWithValue("@xm", xm)

                            '/               | 把所有记录放置到记录集。
                            ' /              | 调用 Dataadapter 的 Fill 指令 , 把记录集放到 DataSet 的 Table_record 里

                            MmyDataSet = New DataSet
                            MmyDataSet.Clear()
                            MyDataAdapter.Fill(MmyDataSet, test_record)
                            j = MmyDataSet.Tables(test_record).Rows.Count
                            ' A sport that has no row at all in PESCOREGRAD first gets a row
                            ' holding only its name.
                            If j < 1 Then
                                sSelect = "insert into PESCOREGRAD(体育项目) values(?)"
                                MmyCommand = New OleDbCommand(sSelect, MmyConnection)
                                MmyCommand.Parameters.AddWithValue("@xm", xm)
                                MmyCommand.ExecuteNonQuery()
                            End If
                            MmyDataSet.Clear()
                            sSelect = "SELECT 评分等级, 评分起点, 起点比较, 评分止点,线下标识, 评分, 建立日期, 建立人 FROM PESCOREGRAD where 评分等级= ? and 体育项目 = ? and 性别= ? and 评分起点= ?"
                            MyDataAdapter = New OleDbDataAdapter(sSelect, MmyConnection)
                            MyDataAdapter.SelectCommand.Parameters.AddWithValue("@pfdj", pfdj)
                            MyDataAdapter.SelectCommand.Parameters.AddWithValue("@xm", xm)
                            MyDataAdapter.SelectCommand.Parameters.AddWithValue("@xb", xb)
                            MyDataAdapter.SelectCommand.Parameters.AddWithValue("@pcpf", pcpf)
                            MmyDataSet = New DataSet
                            MyDataAdapter.Fill(MmyDataSet, test_record)
                            k = MmyDataSet.Tables(test_record).Rows.Count
                            ' A band is matched by grade, sport, sex and start point. When there
                            ' is no match, a new band is inserted; when there is one, only its
                            ' 评分止点 is overwritten. For example, with an existing band (A, 跳远, 男,
                            ' 2.0), a sheet row (跳远, 男, A, 2.0, 2.5) sets that band's end point to
                            ' 2.5 and adds no row.
                            If k < 1 Then
                                sSelect = "insert into PESCOREGRAD(体育项目,性别,评分等级,评分起点,评分止点) values(?,?,?,?,?)"
                                MmyCommand = New OleDbCommand(sSelect, MmyConnection)
                                MmyCommand.Parameters.AddWithValue("@xm", xm)
                                MmyCommand.Parameters.AddWithValue("@xb", xb)
                                MmyCommand.Parameters.AddWithValue("@pfdj", pfdj)
                                MmyCommand.Parameters.AddWithValue("@pcpf", pcpf)
                                MmyCommand.Parameters.AddWithValue("@bj", bj)
                                MmyCommand.ExecuteNonQuery()
                            Else
                                sSelect = "update PESCOREGRAD set 评分止点 = ? where 评分等级= ? and 体育项目 = ? and 性别= ? and 评分起点= ?"
                                MmyCommand = New OleDbCommand(sSelect, MmyConnection)
                                MmyCommand.Parameters.AddWithValue("@bj", bj)
                                MmyCommand.Parameters.AddWithValue("@pfdj", pfdj)
                                MmyCommand.Parameters.AddWithValue("@xm", xm)
                                MmyCommand.Parameters.AddWithValue("@xb", xb)
                                MmyCommand.Parameters.AddWithValue("@pcpf", pcpf)
                                MmyCommand.ExecuteNonQuery()
                            End If
                            MmyConnection.Close()
                        End If

                    Next
                    ' nn records that at least one sheet contained data rows, even if every row
                    ' was skipped as blank.
                    nn = True
                Else
                    MsgBox("导入到EXCEL的数据已全部存在该EXCEL中，没有可执行导入的数据。请检查所提供的EXCEL数据문", MsgBoxStyle.Information, "注意")
                End If
            End If
            ' Worksheets(1) is read whatever happened to sheet 1, so the workbook must contain a
            ' second sheet; the template from Button3_Click has one.
            ws = MyExcel.Worksheets(1)
            Dim act_max As Double
            If ws.Cells(0, 0).Value <> "体育项目" Then
                MsgBox("EXCEL中第2个页面的第1行第1列，不是 ””体育项目““ 字段", MsgBoxStyle.Critical, "注意")
            ElseIf ws.Cells(0, 1).Value <> "性别" Then
                MsgBox("EXCEL中第2个页面的第1行第2列，不是 ””性别““ 字段", MsgBoxStyle.Critical, "注意")
            ElseIf ws.Cells(0, 2).Value <> "评分等级" Then
                MsgBox("EXCEL中第2个页面的第1行第3列，不是 ””评分等级““ 字段", MsgBoxStyle.Critical, "注意")
            ElseIf ws.Cells(0, 3).Value <> "学生评分" Then
                MsgBox("EXCEL中第2个页面的第1行第4列，不是 ””学生评分““ 字段", MsgBoxStyle.Critical, "注意")
            ElseIf ws.Cells(0, 4).Value <> "评分标识" Then
                MsgBox("EXCEL中第2个页面的第1行第5列，不是 ””评分标识““ 字段", MsgBoxStyle.Critical, "注意")
            Else
                act_max = ws.Cells.MaxDataRow


                ProgressBar1.Visible = True
                ProgressBar1.Value = 0
                ProgressBar1.Maximum = act_max
                If act_max >= 1 Then
                    ' This loop mirrors the sheet 1 loop, with act as the counter and act_max as
                    ' the last data row.
                    For act = 1 To act_max
                        ProgressBar1.Value = act
                        xm = Trim(ws.Cells(act, 0).Value)
                        xb = Trim(ws.Cells(act, 1).Value)
                        pfdj = Trim(ws.Cells(act, 2).Value)
                        pcpf = Trim(ws.Cells(act, 3).Value)
                        bj = Trim(ws.Cells(act, 4).Value)
                        If xm <> "" And xb <> "" And pfdj <> "" And pcpf <> "" And bj <> "" Then
                            MmyConnection.Open()
                            sSelect = "SELECT * FROM PESCOREGRAD where 体育项目= ?"

                            '/               | 先创建 Data Adapter, 接着创建 Query string
                            MyDataAdapter = New OleDbDataAdapter(sSelect, MmyConnection)
                            MyDataAdapter.SelectCommand.Parameters.AddWithValue("@xm", xm)

                            '/               | 把所有记录放置到记录集。
                            ' /              | 调用 Dataadapter 的 Fill 指令 , 把记录集放到 DataSet 的 Table_record 里

                            MmyDataSet = New DataSet
                            MmyDataSet.Clear()
                            MyDataAdapter.Fill(MmyDataSet, test_record)
                            j = MmyDataSet.Tables(test_record).Rows.Count
                            ' Here too, a sport missing from PESCOREGRAD gets a name-only row in
                            ' that table, even though the scores themselves go to
                            ' PESCOREGRAD_SCORE.
                            If j < 1 Then
                                sSelect = "insert into PESCOREGRAD(体育项目) values(?)"
                                MmyCommand = New OleDbCommand(sSelect, MmyConnection)
                                MmyCommand.Parameters.AddWithValue("@xm", xm)
                                MmyCommand.ExecuteNonQuery()
                            End If
                            MmyDataSet.Clear()
                            sSelect = "SELECT 评分等级, 体育项目, 姓名, 班级, 性别,评分,标识 FROM PESCOREGRAD_SCORE where 评分等级= ? and 体育项目 = ? and 性别= ? and 评分= ?"
                            MyDataAdapter = New OleDbDataAdapter(sSelect, MmyConnection)
                            MyDataAdapter.SelectCommand.Parameters.AddWithValue("@pfdj", pfdj)
                            MyDataAdapter.SelectCommand.Parameters.AddWithValue("@xm", xm)
                            MyDataAdapter.SelectCommand.Parameters.AddWithValue("@xb", xb)
                            MyDataAdapter.SelectCommand.Parameters.AddWithValue("@pcpf", pcpf)
                            MmyDataSet = New DataSet

                            MyDataAdapter.Fill(MmyDataSet, test_record)
                            k = MmyDataSet.Tables(test_record).Rows.Count
                            ' A score row is matched by grade, sport, sex and 评分. The sheet's 学生评分
                            ' column goes into 评分 and its 评分标识 column goes into 标识. Only 标识 is
                            ' changed when a match exists.
                            If k < 1 Then
                                sSelect = "insert into PESCOREGRAD_SCORE(体育项目,性别,评分等级,评分,标识) values(?,?,?,?,?)"
                                MmyCommand = New OleDbCommand(sSelect, MmyConnection)
                                MmyCommand.Parameters.AddWithValue("@xm", xm)
                                MmyCommand.Parameters.AddWithValue("@xb", xb)
                                MmyCommand.Parameters.AddWithValue("@pfdj", pfdj)
                                MmyCommand.Parameters.AddWithValue("@pcpf", pcpf)
                                MmyCommand.Parameters.AddWithValue("@bj", bj)
                                MmyCommand.ExecuteNonQuery()
                            Else
                                sSelect = "update PESCOREGRAD_SCORE set 标识 = ? where 评分等级= ? and 体育项目 = ? and 性别= ? and 评分= ?"
                                MmyCommand = New OleDbCommand(sSelect, MmyConnection)
                                MmyCommand.Parameters.AddWithValue("@bj", bj)
                                MmyCommand.Parameters.AddWithValue("@pfdj", pfdj)
                                MmyCommand.Parameters.AddWithValue("@xm", xm)
                                MmyCommand.Parameters.AddWithValue("@xb", xb)
                                MmyCommand.Parameters.AddWithValue("@pcpf", pcpf)
                                MmyCommand.ExecuteNonQuery()
                            End If
                            MmyConnection.Close()
                        End If
                    Next
                    nn = True
                Else
                    MsgBox("导入到EXCEL的数据已全部存在该EXCEL中，没有可执行导入的数据。请检查所提供的EXCEL数据문", MsgBoxStyle.Information, "注意")
                End If
            End If
            ' One completion message covers both sheets. It appears only if at least one sheet
            ' passed its header check and had data rows.
            If nn = True Then
                MsgBox("导入EXCEL中的数据完成.     ", MsgBoxStyle.Information, "注意")
            End If
            ProgressBar1.Visible = False
            ws = Nothing
            MyExcel = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Page 1 shows the student scores. Its labels and Grid2 are refreshed from the current sport,
    ''' grade and sex each time that page is selected.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        If TabControl1.SelectedIndex = 1 Then
            Label6.Text = "体育项目：" & ComboBox1.Text
            Label7.Text = "评分等级：" & ComboBox2.Text
            If RadioButton1.Checked = True Then
                Label8.Text = "评分方式：女"
            Else
                Label8.Text = "评分方式：男"
            End If

            grid2_list()
        End If

    End Sub

    ''' <summary>
    ''' After both combo boxes are checked as non-empty and the user confirms, this deletes every
    ''' PESCOREGRAD and PESCOREGRAD_SCORE row for the chosen sport, sex and grade, then reloads the
    ''' grade list.
    ''' </summary>
    Private Sub LinkLabeldel_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabeldel.LinkClicked
        Dim i As Integer
        If ComboBox1.Text = "" Then
            MsgBox("没有选择任何体育项目，不能实现操作。", MsgBoxStyle.Critical, "注意")
            ComboBox1.Select()
            Exit Sub
        End If
        If ComboBox2.Text = "" Then
            MsgBox("没有选择评分等级，不能实现操作。", MsgBoxStyle.Critical, "注意")
            ComboBox2.Select()
            Exit Sub
        End If
        ' The prompt is built from the sport, the sex from RadioButton1, 生, and the grade, so the
        ' user sees exactly which set of rows will go.
        i = MsgBox("是否要删除体育项目““" + ComboBox1.Text + IIf(RadioButton1.Checked = True, "女", "男") + "生" + ComboBox2.Text + "””的所有数据？", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "注意")
        If i = vbYes Then
            Dim MmyDataAdapter As System.Data.OleDb.OleDbDataAdapter
            Dim MmyCommand As OleDb.OleDbCommand
            Dim MmyConnection As OleDbConnection
            Dim MmyDataSet As DataSet
            Dim Book_number As Integer

            Dim sConnect As String
            Dim sSelect As String
            sConnect = Application.StartupPath & DatabaseLocal


            '/        | 打开数据库连接
            MmyConnection = New OleDbConnection(DBdriver & sConnect)
            MmyDataSet = New DataSet

            MmyConnection.Open()

            '/        | 先创建 Data Adapter ,然后创建 Query string
            sSelect = "SELECT 评分等级, 评分起点, 起点比较, 评分止点,线下标识, 评分, 建立日期, 建立人 FROM PESCOREGRAD where 评分等级= ? and 体育项目 = ?"
            MmyDataAdapter = New OleDbDataAdapter(sSelect, MmyConnection)
            MmyDataAdapter.SelectCommand.Parameters.AddWithValue("@pfdj", ComboBox2.Text)
            MmyDataAdapter.SelectCommand.Parameters.AddWithValue("@xm", ComboBox1.Text)

            '/        | 把所有记录放置到记录集。
            '/        | 调用 Dataadapter 的 Fill 指令,把记录集放到 DataSet 的 Table 0 ( 以0为起点 )
            MmyDataSet = New DataSet
            MmyDataAdapter.Fill(MmyDataSet, test_record)

            ' This count only decides whether the DELETE runs. The count filters by grade and
            ' sport, while the DELETE also filters by sex, so the DELETE can still remove zero
            ' rows.
            Book_number = MmyDataSet.Tables(test_record).Rows.Count
            If Book_number >= 1 Then
                sSelect = "delete   from PESCOREGRAD where 体育项目= ? and 性别= ? and 评分等级= ?"
                MmyCommand = New OleDbCommand(sSelect, MmyConnection)
                MmyCommand.Parameters.AddWithValue("@xm", ComboBox1.Text)
                ' IIf returns an Object, but it holds 女 or 男 under the same RadioButton1 mapping
                ' that grid1_list uses.
                MmyCommand.Parameters.AddWithValue("@xb", IIf(RadioButton1.Checked = True, "女", "男"))
                MmyCommand.Parameters.AddWithValue("@pfdj", ComboBox2.Text)
                MmyCommand.ExecuteNonQuery()
            End If
            MmyDataSet.Clear()

            '/        | 先创建 Data Adapter ,然后创建 Query string
            sSelect = "SELECT 评分等级, 体育项目, 姓名, 班级, 性别,评分,标识 FROM PESCOREGRAD_SCORE where 评分等级= ? and 体育项目 = ?"
            MmyDataAdapter = New OleDbDataAdapter(sSelect, MmyConnection)
            MmyDataAdapter.SelectCommand.Parameters.AddWithValue("@pfdj", ComboBox2.Text)
            MmyDataAdapter.SelectCommand.Parameters.AddWithValue("@xm", ComboBox1.Text)

            '/        | 把所有记录放置到记录集。
            '/        | 调用 Dataadapter 的 Fill 指令,把记录集放到 DataSet 的 Table 0 ( 以0为起点 )
            MmyDataSet = New DataSet
            MmyDataAdapter.Fill(MmyDataSet, test_record)

            ' The student-score table goes through the same count-then-delete step, with the same
            ' three delete filters.
            Book_number = MmyDataSet.Tables(test_record).Rows.Count
            If Book_number >= 1 Then
                sSelect = "delete   from PESCOREGRAD_SCORE where 体育项目= ? and 性别= ? and 评分等级= ?"
                MmyCommand = New OleDbCommand(sSelect, MmyConnection)
                MmyCommand.Parameters.AddWithValue("@xm", ComboBox1.Text)
                MmyCommand.Parameters.AddWithValue("@xb", IIf(RadioButton1.Checked = True, "女", "男"))
                MmyCommand.Parameters.AddWithValue("@pfdj", ComboBox2.Text)
                MmyCommand.ExecuteNonQuery()
            End If
            MmyCommand = Nothing

            '/        | 关闭与后台数据库的连接
            MmyConnection.Close()
            MmyConnection.Dispose()

            ' Reloads the grade list, because the deleted one may no longer exist for
            ' this sport.
            ComboBox1_SelectedIndexChanged(sender, e)
        End If
    End Sub
End Class
End Namespace
