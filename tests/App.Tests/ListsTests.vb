Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit
Imports drareno

' Check-in and start lists (ItemCheck), the program book (ItemProgamList) and the series overview
' (SpcmsMain.ItemList), on a meet file made from the schema, in the unregistered state.
Public Class ListsTests
    Implements IDisposable
    Private Const Layout As String = "一,宋体,12,False,False,False,False,4,1,1,1,1,0,0,False"

    Sub New()
        ModuleMain.NT888 = False
        ModuleMain.RegUnit = "未注册用户"
        ModuleMain.RegUsername = "未注册"
        ModuleMain.RegUserCode = "NO Code"
    End Sub

    ' 赛会管理.mdb is read beside the program (under the test host, the host's folder): placed fresh, removed after.
    Private Shared ReadOnly Manage As String = Path.Combine(Application.StartupPath, "赛会管理.mdb")

    Private ReadOnly placed As New List(Of String)

    Public Sub Dispose() Implements IDisposable.Dispose
        IO.File.Delete(Manage)
        For Each f In placed
            IO.File.Delete(f)
        Next
    End Sub

    ' A database file read beside the program, placed there fresh from the test output (removed after).
    Private Function Beside(ByVal name As String) As String
        Dim target = Shipped(name)
        placed.Add(target)
        Return target
    End Function

    ' Opens a tab of the sheet as a click on it does (the form is not shown, so the change is raised here).
    Private Shared Sub OpenTab(ByVal f As ItemCheck, ByVal index As Integer)
        f.TabControl1.SelectedIndex = index
        Run(f, "TabControl1_TabStopChanged")
    End Sub

    Private Shared Function Run(ByVal target As Object, ByVal name As String) As Object
        Dim m = target.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic)
        Return m.Invoke(target, If(m.GetParameters().Length = 2, New Object() {Nothing, EventArgs.Empty}, Nothing))
    End Function

    ' Answers a job's modal windows (OK); a file dialog gets the given name typed in and its Save button.
    Private Shared Sub SavingAs(ByVal file As String, ByVal job As Action)
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal).ToList()
                                   If f.GetType().DeclaringType Is GetType(CommonDialog) Then
                                       For Each c In f.Controls.OfType(Of ComboBox)().Where(Function(x) x.DropDownStyle = ComboBoxStyle.DropDown)
                                           c.Text = file
                                       Next
                                       f.AcceptButton.PerformClick()
                                   Else
                                       f.DialogResult = DialogResult.OK
                                   End If
                               Next
                           End Sub
        t.Start()
        Try
            job()
        Finally
            t.Dispose()
        End Try
    End Sub

    ' A start list for 100米-09:00 甲组 预赛: the layout of 赛会管理.mdb and the meet's entries, one block.
    Private Shared Function StartList() As ItemCheck
        Dim meet = NewMeet()
        Exec(meet, "insert into 入场表 (单位序号, 单位名称, 姓名, 参赛项名称, 参赛编号, 参赛组别, 项目顺序) values (?, ?, ?, ?, ?, ?, ?)", "1", "", "张三", "100米-09:00", "0101", "甲组", "预赛")
        Exec(meet, "insert into 入场表 (单位序号, 单位名称, 姓名, 参赛项名称, 参赛编号, 参赛组别, 项目顺序) values (?, ?, ?, ?, ?, ?, ?)", "2", "", "李四", "100米-09:00", "0102", "甲组", "预赛")
        Shipped("赛会管理.mdb")
        Exec(Manage, "insert into 项目 values (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)", "100米-09:00", "", "80，80", "30",
             Layout.Replace("一", "{组别名称}{项目名称}{项目顺序}") & "?" & Layout.Replace("一", "{不定}"), "", "20",
             Layout.Replace("一", "{姓名}") & "?" & Layout.Replace("一", "{单位电话}"), "", "20", Layout.Replace("一", "完"), "", "")
        Dim f As New ItemCheck
        f.ComboBoxGroup.Text = "甲组"
        f.ComboBoxItem.Text = "100米-09:00"
        f.ComboBoxItemType.Text = "预赛"
        ' Find runs gridshow1 on a thread of its own (which ends itself with Abort).
        OnItsThread(f, "ButtonFind_Click")
        Return f
    End Function

    ' Clicks a button whose list is made on a thread of its own, and waits for that thread.
    Private Shared Sub OnItsThread(ByVal f As ItemCheck, ByVal handler As String)
        Answering(DialogResult.OK, Sub()
                                       Run(f, handler)
                                       Dim t = CType(GetType(ItemCheck).GetField("t", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f), Threading.Thread)
                                       Dim until = Now.AddSeconds(20)
                                       While t.IsAlive AndAlso Now < until
                                           Application.DoEvents()
                                           Threading.Thread.Sleep(10)
                                       End While
                                   End Sub)
    End Sub

    ' The check-in/start list (gridshow1, run by Find): the round's entrants laid out by the event's layout.
    <Fact>
    Public Sub StartListLaysOutTheEntries()
        FormDriver.Said.Clear()
        Using f = StartList()
            Assert.Empty(FormDriver.Said)
            Assert.Equal({"|", "甲组100米-09:00预赛|100米", "张三|0101", "李四|0102", "完|"}, Enumerable.Range(0, f.Grid1.Rows).Select(Function(r) String.Join("|", Enumerable.Range(1, f.Grid1.Cols - 1).Select(Function(c) f.Grid1.Cell(r, c).Text))))
        End Using
    End Sub

    ' A list on the sheet (as typed or drawn) is exported to HTML and PDF from the menu.
    <Fact>
    Public Sub ListExportsToHtmlAndPdf()
        Using f As New ItemCheck
            f.Grid1.Rows = 3
            f.Grid1.Cols = 3
            f.Grid1.Cell(1, 1).Text = "张三"
            f.Grid1.Cell(2, 2).Text = "0102"
            Dim html = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName() & ".htm")
            SavingAs(html, Sub() Run(f, "mnuExportToHTML_Click"))
            Dim text = Net.WebUtility.HtmlDecode(IO.File.ReadAllText(html))
            Assert.Contains(">张三<", text)
            Assert.Contains(">0102<", text)
            Dim pdf = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName() & ".pdf")
            SavingAs(pdf, Sub() Run(f, "mnuExportToPDF_Click"))
            Assert.StartsWith("%PDF", IO.File.ReadAllText(pdf))
        End Using
    End Sub

    ' The toolbar's delete-column button takes the selected column off the sheet once.
    <Fact>
    Public Sub ToolbarDeletesTheSelectedColumn()
        Using f As New ItemCheck
            f.Grid1.Rows = 3
            f.Grid1.Cols = 5
            f.Grid1.Cell(1, 3).Text = "0102"
            f.Grid1.Range(1, 2, 2, 2).SelectCells()
            f.ToolStripButton15.PerformClick()
            Assert.Equal(4, f.Grid1.Cols)
            Assert.Equal("0102", f.Grid1.Cell(1, 2).Text)
        End Using
    End Sub

    ' Unregistered, the Excel export refuses: a message, no save dialog, no file.
    <Fact>
    Public Sub ExcelExportRefusesUnregistered()
        Using f As New ItemCheck
            FormDriver.Shown.Clear()
            Dim before = Directory.GetFiles(Path.GetTempPath(), "*.xls").Length
            Answering(DialogResult.OK, Sub() Run(f, "mnuExportToExcel_Click"))
            Assert.Equal({"Thong bao|OK"}, FormDriver.Shown)
            Assert.Equal(before, Directory.GetFiles(Path.GetTempPath(), "*.xls").Length)
        End Using
    End Sub

    ' The program book in Word: unregistered, the entry list stops once 120 lines are written, with the
    ' trial note in place of the group's entries.
    <Fact>
    Public Sub ProgramBookInWordStopsAfter120Lines()
        Dim meet = NewMeet()
        Exec(meet, "insert into [group] (item, male, female, malefemale) values (?, ?, ?, ?)", "甲组", True, False, False)
        Exec(meet, "insert into groupdb (name, gender, [group], r_id) values (?, ?, ?, ?)", "一中", "man", "甲男组", 1)
        Dim file = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName() & ".docx")
        Using f As New ItemProgamList
            f.CheckBox6.Checked = False
            f.CheckBox7.Checked = True
            f.RadioButton3.Checked = True
            f.CheckBox8.Checked = False
            GetType(ItemProgamList).GetField("OutPut_Files", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(f, file)
            GetType(ItemProgamList).GetField("Now_line", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(f, 120)
            Answering(DialogResult.No, Sub() Run(f, "makeword"))
        End Using
        Using s = IO.File.OpenRead(file)
            Dim text = String.Join("|", New NPOI.XWPF.UserModel.XWPFDocument(s).Paragraphs.Select(Function(x) x.Text)).Replace(vbTab, "")
            Assert.EndsWith("田径项目组和成员名单试用软件，打印名单数有限...", text)
        End Using
    End Sub

    ' The program book in Excel: the timetable sheet lists the programme by prefect, category and event.
    <Fact>
    Public Sub ProgramBookInExcelListsTheTimetable()
        Dim meet = NewMeet()
        For Each r In {({"A1", "100米", "王五", "P1", "E1", "100米预赛", "09:00", "甲组", "男子", "田径"}), ({"A2", "跳远", "王五", "P1", "E2", "跳远决赛", "10:00", "甲组", "男子", "田径"})}
            Exec(meet, "insert into INVENTARIO_PREFECTOS (CodAct, Actividad, Nombre, Cedula, CodEvento, Evento, Horas, Categoria, SUBCATEGORIA, Disciplina) values (?, ?, ?, ?, ?, ?, ?, ?, ?, ?)", r)
        Next
        Dim file = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName() & ".xls")
        Using f As New ItemProgamList
            f.CheckBox6.Checked = False
            f.CheckBox7.Checked = False
            f.CheckBox8.Checked = True
            GetType(ItemProgamList).GetField("OutPut_Files", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(f, file)
            Answering(DialogResult.No, Sub() Run(f, "makeExcel"))
        End Using
        Using s = IO.File.OpenRead(file)
            Dim sheet = New NPOI.HSSF.UserModel.HSSFWorkbook(s).GetSheet("Program")
            Dim rows = Enumerable.Range(0, sheet.LastRowNum + 1).Select(Function(r) If(sheet.GetRow(r) Is Nothing, "", String.Join("|", sheet.GetRow(r).Cells.Select(Function(c) c.ToString())))).ToList()
            Assert.Equal({"P1 - 甲组", "男子", "No|Dorsal|Code|Nom|Categoria|Horas|Programas|No Prefecto",
                          "1|A1|100米|王五|100米预赛" & vbLf & "Participacion|09:00|男子|田径",
                          "2|A2|跳远|王五|跳远决赛" & vbLf & "Participacion|10:00|男子|田径"}, rows.Skip(1))
        End Using
    End Sub

    ' The series overview (SpcmsMain.ItemList, on the default instance, not shown) lists the ItemList rows.
    <Fact>
    Public Sub SeriesOverviewListsTheSeries()
        Dim meet = NewMeet()
        Exec(meet, "insert into ItemList (itemgroup, itemorder, sex, item, c4, c5, c6, c7) values (?, ?, ?, ?, ?, ?, ?, ?)", "田径", "一中", "男", "2026", "甲队", "张教练", "男", "2027")
        Dim main = DefaultForm(Of SpcmsMain)()
        Answering(DialogResult.OK, Sub() Run(main, "ItemList"))
        Assert.Equal(2, main.Grid1.Rows)
        Assert.Equal({"甲队", "男", "张教练", "田径", "一中", "男", "2026", "2027"}, Enumerable.Range(1, 8).Select(Function(c) main.Grid1.Cell(1, c).Text))
    End Sub

    ' A stored template (Tables.mdb) is laid out on the sheet when its tab is opened and data.mdb holds rows
    ' for it: widths, heights, cell styles and merges of the three sections.
    <Fact>
    Public Sub StoredTemplateIsLaidOutFromTablesMdb()
        Exec(Beside("data.mdb"), "insert into 石子 (ID) values (1)")
        Dim style = String.Join("仿宋", {"检验单", "宋体", "14", "True", "False", "False", "False", "4", "1", "1", "1", "1", "0", "0", "False"})
        Exec(Beside("Tables.mdb"), "insert into Tables values (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)", "石子", "", "80#160#80#160#80", "40#25#25", style, "1,1,1,5",
             "30#", "|" & style.Replace("检验单", "签字"), "", "20", "", "4,2,4,5")
        Using f As New ItemCheck
            OpenTab(f, 2)
            Assert.Equal({6, 6}, {f.Grid2.Cols, f.Grid2.Rows})
            Assert.Equal({80, 160, 80, 160, 80}, Enumerable.Range(1, 5).Select(Function(c) CInt(f.Grid2.Column(c).Width)))
            Assert.Equal({40, 25, 25, 30, 20}, Enumerable.Range(1, 5).Select(Function(r) CInt(f.Grid2.Row(r).Height)))
            Assert.Equal({"检验单", "签字"}, {f.Grid2.Cell(1, 1).Text, f.Grid2.Cell(4, 2).Text})
            Assert.True(f.Grid2.Cell(1, 1).FontBold AndAlso f.Grid2.Cell(1, 1).FontSize = 14)
            Assert.True(f.Grid2.Cell(1, 5).MergeCell AndAlso f.Grid2.Cell(4, 5).MergeCell AndAlso Not f.Grid2.Cell(4, 1).MergeCell)
        End Using
    End Sub

    ' With no stored template the tab shows the built-in one; the field buttons that a click on the sheet
    ' enables write their field into the active cell, and Save keeps the template in sports.mdb.
    <Fact>
    Public Sub TemplateButtonsFillTheSheetAndSaveKeepsIt()
        Beside("data.mdb")
        Dim db = Beside("sports.mdb")
        Using f As New ItemCheck
            OpenTab(f, 2)
            Assert.Equal("实验结果反馈单", f.Grid3.Cell(1, 1).Text)
            f.Grid3.Cell(3, 2).SetFocus()
            Run(f, "Grid3_Click")
            Dim written As New List(Of String)
            For Each b In {f.Tool01, f.Tool02, f.Tool03, f.Tool04, f.Tool05, f.Tool06, f.Tool07, f.Tool08, f.Tool09, f.Tool10, f.Tool11, f.Tool15}
                b.PerformClick()
                written.Add(f.Grid3.ActiveCell.Text)
            Next
            Assert.Equal({"编号", "名称", "单位", "简称", "生产厂商", "产地国家", "生产地址", "联系人", "电话", "备注", "规格", "状态"}, written)
            FormDriver.Said.Clear()
            Answering(DialogResult.OK, Sub() f.Toolsave.PerformClick())
            Assert.Equal({"项目核实核准和认定保存成功！"}, FormDriver.Said)
        End Using
        Using cn As New OleDb.OleDbConnection("provider=microsoft.jet.oledb.4.0;data source=" & db), da As New OleDb.OleDbDataAdapter("select name, s_colume, s_height from form_model", cn)
            Dim t As New DataTable
            da.Fill(t)
            Assert.Equal(1, t.Rows.Count)
            Assert.Equal({"项目核实核准和认定", """""80""160""80""160"}, {t.Rows(0)(0), t.Rows(0)(1)})
            Assert.Contains("状态,,", CStr(t.Rows(0)(2)))
        End Using
    End Sub

    ' The counter binding (DialogJLBS, for the event picked on the check-in window): its Load lists the
    ' event's 计数器 rows; OK writes each row's edited subtitles back to that row (its 项目) of the event, type
    ' and group.
    <Fact>
    Public Sub CounterBindingWritesTheSubtitlesBack()
        Dim meet = NewMeet()
        Exec(meet, "insert into au (name, id) values (?, ?)", "张三", "7")
        Exec(meet, "insert into 计数器 (分标题, 项目, 类型, c3, 组别, 小分组) values (?, ?, ?, ?, ?, ?)", "甲@乙", "7", "预赛", "一ΦΨ*&跑", "B-接力", "甲组")
        Exec(meet, "insert into 计数器 (分标题, 项目, 类型, c3, 组别, 小分组) values (?, ?, ?, ?, ?, ?)", "丁", "7", "预赛", "一ΦΨ*&跑", "B-接力", "乙组")
        Exec(meet, "insert into au (name, id) values (?, ?)", "李四", "8")
        Exec(meet, "insert into 计数器 (分标题, 项目, 类型, c3, 组别, 小分组) values (?, ?, ?, ?, ?, ?)", "戊", "8", "预赛", "一ΦΨ*&跳", "B-接力", "甲组")
        Using check = DefaultForm(Of ItemCheck)()
            check.ComboBoxGroup.Text = "甲组"
            check.ComboBoxItem.Text = "B-接力"
            check.ComboBoxItemType.Text = "预赛"
            Using f As New DialogJLBS
                f.Show()
                Assert.Equal({"1", "张三", "跑", "甲", "乙", "", "", "7"}, Enumerable.Range(0, 8).Select(Function(c) f.Grid1.Cell(1, c).Text))
                f.Grid1.Cell(1, 5).Text = "丙"
                f.OK_Button.PerformClick()
            End Using
        End Using
        Using cn As New OleDb.OleDbConnection("provider=microsoft.jet.oledb.4.0;data source=" & meet), da As New OleDb.OleDbDataAdapter("select 小分组, 项目, 分标题 from 计数器 order by 小分组, 项目", cn)
            Dim t As New DataTable
            da.Fill(t)
            Assert.Equal({"乙组7=丁", "甲组7=甲@乙@丙@", "甲组8=戊@@@"}, t.Rows.Cast(Of DataRow)().Select(Function(r) r(0) & r(1) & "=" & r(2)))
        End Using
    End Sub

    ' Printing a start list goes to the default printer (.ci/run installs CUPS with a PDF printer, which writes
    ' ~/PDF/*.pdf, read back with pdftotext): the cells' text is printed, and the footer that the list sets
    ' with its page codes gets the date, the page and the page count; the preview shows the list without a message.
    <Fact>
    Public Sub ListIsPrintedAndPreviewed()
        Dim pdfs = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        Dim before = If(Directory.Exists(pdfs), Directory.GetFiles(pdfs, "*.pdf").Length, 0)
        Using f = StartList()
            FormDriver.Said.Clear()
            FormDriver.Shown.Clear()
            Answering(DialogResult.OK, Sub() Run(f, "mnuPrint_Click"))
            Answering(DialogResult.OK, Sub() Run(f, "mnuPrintPreview_Click"))
            Assert.Empty(FormDriver.Said)
            Assert.Contains(FormDriver.Shown, Function(x) x.StartsWith(New PrintPreviewDialog().Text & "|"))
        End Using
        Dim sw = Stopwatch.StartNew()
        While sw.ElapsedMilliseconds < 20000 AndAlso (Not Directory.Exists(pdfs) OrElse Directory.GetFiles(pdfs, "*.pdf").Length = before)
            Threading.Thread.Sleep(200)
        End While
        Assert.Equal(before + 1, Directory.GetFiles(pdfs, "*.pdf").Length)
        Dim pdf = Directory.GetFiles(pdfs, "*.pdf").OrderBy(Function(x) IO.File.GetLastWriteTime(x)).Last()
        Using p = Process.Start(New ProcessStartInfo("pdftotext", """" & pdf & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Dim printed = p.StandardOutput.ReadToEnd()
            Assert.All({"张三", "0101", "李四", "0102", "印制日期:" & Now.ToShortDateString(), "第1页/共1页"}, Sub(x) Assert.Contains(x, printed))
        End Using
    End Sub

    ' Page setup (with CheckBox1 ticked) starts from sports.ini, shows the dialog and keeps the paper and margins there.
    <Fact>
    Public Sub PageSetupIsKeptInSportsIni()
        Dim ini = Path.Combine(Application.StartupPath, "sports.ini")
        placed.Add(ini)
        IO.File.WriteAllText(ini, "[printSetting]" & vbCrLf & "paper_height=1000" & vbCrLf & "marginTop=1.5" & vbCrLf)
        Using f As New ItemCheck
            f.CheckBox1.Checked = True
            Answering(DialogResult.OK, Sub() Run(f, "Button6_Click"))
        End Using
        Dim text = IO.File.ReadAllText(ini)
        Assert.Contains("[printSetting]", text)
        Assert.Contains("paper_height=1000", text)
        Assert.Contains("marginTop=1.5", text)
        Assert.Contains("marginBottom=3", text)
    End Sub

    ' The program book's Load, unregistered: it takes its settings (res\win.ini absent: the defaults); a
    ' timetable row without a start time turns the schedule order off; past its licence check it puts its
    ' help into the main window.
    <Fact>
    Public Sub ProgramBookLoadTakesTheTimetable()
        Dim meet = NewMeet()
        Exec(meet, "insert into Programe (ProgFrom, DayNumber) values (?, ?)", "P1", "1")
        Exec(meet, "insert into TimeList (ProgScatherNo, TimeList) values (?, ?)", "P1", "100米")
        Using f As New ItemProgamList
            Run(f, "ItemProgamList_Load")
            Assert.Equal({18D, 12D, 14D, 9D, 9D}, {f.NumericUpDown1.Value, f.NumericUpDown2.Value, f.NumericUpDown5.Value, f.NumericUpDown3.Value, f.NumericUpDown4.Value})
            Assert.Equal({"20", "Order from Group"}, {f.ComboBox1.Text, f.BSort.Text})
            Assert.True(f.RadioButton3.Checked AndAlso Not f.RadioButton4.Checked)
            Assert.StartsWith("导入：", DefaultForm(Of SpcmsMain)().textboxhelp.Text)
        End Using
    End Sub

    ' The program book in Word, with its Load's defaults (the leader's column on, the entry list in timetable
    ' order): the number list heads each unit's block with its athletes' numbers (UserInfo read by position:
    ' No first, SchoolName last), the entry list heads each ItemProgam group (read by position; an all-members
    ' group's event with no "(" in its name is its own type) and the timetable lists the races by day and
    ' start time, each table under its category (an empty one is filled in as ذكور) and header row; then the
    ' same book in Excel.
    <Fact>
    Public Sub ProgramBookInWordListsNumbersAndTimetable()
        Dim meet = NewMeet()
        Exec(meet, "insert into UserInfo (No, ClassName, Sex, SchoolName) values (?, ?, ?, ?)", 7, "初一", "男", "一中")
        Exec(meet, "insert into ItemResult (schoolname, Sex, class, No, c5) values (?, ?, ?, ?, ?)", "一中", "男", "初一", 7, "100米")
        Exec(meet, "insert into Programe (ProgFrom, DayNumber) values (?, ?)", "P1", "1")
        Exec(meet, "insert into TimeList (c0, c1, c2, c3, c5, c6, TimeFrom, c9, ProgScatherNo, TimeList) values (?, ?, ?, ?, ?, ?, ?, ?, ?, ?)", "径赛", "甲组", "1", "第一天", "100", "1", "09:00", "奖", "P1", "100米")
        Exec(meet, "insert into ItemProgam (Article_num, Item_num, c2, c3, Start_Time, tz_Num, c7, c8, c9) values (?, ?, ?, ?, ?, ?, ?, ?, ?)", "1", "100米", "男子", "径赛", "09:00", "8", "第一天", "全体人员", "预赛")
        Dim file = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName() & ".docx")
        ' A meet opened in the by-unit layout (as File>Open sets it for such a file).
        ModuleMain.ProUnitItem = False
        Using f As New ItemProgamList
            Run(f, "ItemProgamList_Load")
            Assert.True(f.BLeader.Checked AndAlso f.RadioButton4.Checked)
            GetType(ItemProgamList).GetField("OutPut_Files", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(f, file)
            Said.Clear()
            Answering(DialogResult.No, Sub() Run(f, "makeword"))
            ' The entry list reads each event's quota from ItemProgam by its group number and name.
            Assert.DoesNotContain(Said, Function(m) m.Contains("项目晋级名额未定义"))
            GetType(ItemProgamList).GetField("OutPut_Files", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(f, file & ".xls")
            Answering(DialogResult.No, Sub() Run(f, "makeExcel"))
        End Using
        ' The Excel book with the same defaults: the number list (on the sheet's own name), the entry list and the timetable.
        Using s = IO.File.OpenRead(file & ".xls")
            Dim book = New NPOI.HSSF.UserModel.HSSFWorkbook(s)
            Assert.Equal({"Sheet1|" & ModuleMain.Sportifo, "项目编排表|" & ModuleMain.Sportifo & "运动会田赛及乙丙组径赛项目编排表", "Program|" & ModuleMain.Sportifo & vbLf & "竞赛日程表"},
                         Enumerable.Range(0, book.NumberOfSheets).Select(Function(i) book.GetSheetAt(i).SheetName & "|" & book.GetSheetAt(i).GetRow(book.GetSheetAt(i).LastRowNum).GetCell(0).ToString()))
        End Using
        ModuleMain.ProUnitItem = True
        Using s = IO.File.OpenRead(file)
            Dim d = New NPOI.XWPF.UserModel.XWPFDocument(s)
            Dim text = String.Join("|", d.BodyElements.Select(Function(x) If(TypeOf x Is NPOI.XWPF.UserModel.XWPFTable, CType(x, NPOI.XWPF.UserModel.XWPFTable).Text, CType(x, NPOI.XWPF.UserModel.XWPFParagraph).Text)))
            Assert.EndsWith(String.Join("|", {"参赛人员名单", "一中   7", "7号选手1个项目成绩：", String.Join(vbTab, {"一中", "男", "初一", "100米"}), "", "项目：" & ModuleMain.Sportifo & "分类编排表组别1：径赛（第一天全体人员", ModuleMain.Sportifo & "قائمة بأوقات السباقات",
                                              "موعد السباق  ..  第一天  09:00", "ذكور", String.Join(vbTab, {"السباق", "نوع", "الفئة", "رقم", "مرحلة", "المجموعة ", "المسافة", "الجائزة"}),
                                              String.Join(vbTab, {"1", "径赛", "甲组", "1", "100 م", "1", "ذكور", "奖"}), ""}), text.Replace(vbCr, "").Replace(vbLf, "|"))
        End Using
    End Sub

    ' The program book in Excel: the event list reads each group's events from 竞赛项目 (by its feiyue and
    ' nan totals) and logs an event whose final score is not set, in both of its passes.
    <Fact>
    Public Sub ProgramBookInExcelListsEachGroupsEvents()
        Dim meet = NewMeet()
        Exec(meet, "insert into [group] (item, male, female, malefemale) values (?, ?, ?, ?)", "甲组", True, False, False)
        Dim g = ModuleMain.allgroupnames().Split("#"c).First(Function(x) x <> "")
        Exec(meet, "insert into 竞赛项目 (feiyue, nan, 运动) values (?, ?, ?)", 1, 2, g)
        Using f As New ItemProgamList
            f.CheckBox6.Checked = False
            f.CheckBox7.Checked = True
            f.RadioButton3.Checked = True
            f.CheckBox8.Checked = False
            GetType(ItemProgamList).GetField("OutPut_Files", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(f, Path.Combine(Path.GetTempPath(), Path.GetRandomFileName() & ".xls"))
            Answering(DialogResult.No, Sub() Run(f, "makeExcel"))
            Assert.Equal({g & "1没有设置最后得分.", g & "1没有设置最后得分.", ""}, f.RichTextBox1.Text.Split(CChar(vbCr)))
        End Using
    End Sub

    ' The entry list takes each group of allgroupnames (joined with "#") in turn: a group's entrants with no
    ' event are logged by group, in both of its passes.
    <Fact>
    Public Sub ProgramBookEntryListTakesEachGroup()
        Dim meet = NewMeet()
        For Each g In {"丙组", "甲组"}
            Exec(meet, "insert into [group] (item, male, female, malefemale) values (?, ?, ?, ?)", g, True, False, False)
        Next
        Exec(meet, "insert into groupdb (name, gender, [group], r_id) values (?, ?, ?, ?)", "一中", "woman", "丙男组", 1)
        Exec(meet, "insert into groupdb (name, gender, [group], r_id) values (?, ?, ?, ?)", "二中", "woman", "甲男组", 1)
        Using f As New ItemProgamList
            f.CheckBox6.Checked = False
            f.CheckBox7.Checked = True
            f.RadioButton3.Checked = True
            f.CheckBox8.Checked = False
            GetType(ItemProgamList).GetField("OutPut_Files", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(f, Path.Combine(Path.GetTempPath(), Path.GetRandomFileName() & ".docx"))
            Answering(DialogResult.No, Sub() Run(f, "makeword"))
            Assert.Equal({"丙男组一中未报名", "甲男组二中未报名", "丙男组一中未报名", "甲男组二中未报名", ""}, f.RichTextBox1.Lines)
        End Using
    End Sub

    ' The list of Button4 (gridshow2) reads the event's own table ([100米]: status first, then Item1..Item5, des);
    ' for an entrant whose status is "Exempted" it lays out the entrant's block on the sheet.
    <Fact>
    Public Sub ParticipationListLaysOutEachEntrant()
        Dim meet = NewMeet()
        Directory.CreateDirectory(Path.Combine(Application.StartupPath, "sports"))
        Beside(Path.Combine("sports", "allMatche.mdb"))
        Exec(meet, "create table [100米] (Item0 TEXT, Item1 TEXT, Item2 TEXT, Item3 TEXT, Item4 TEXT, Item5 TEXT, des TEXT)")
        Exec(meet, "insert into [100米] values (?, ?, ?, ?, ?, ?, ?)", "Exempted", "甲组", "", "一中_2026", "12", "预赛", "1")
        Using f As New ItemCheck
            f.ComboBoxGroup.Text = "甲组"
            f.ComboBoxItem.Text = "100米"
            f.ComboBoxItemType.Text = "预赛"
            OnItsThread(f, "Button4_Click")
            Assert.Equal(10, f.Grid1.Rows)
            Assert.Equal({ModuleMain.Sportifo & "甲组100米预赛", "甲组100米预赛一中2026", "   Exempted   القسم:12"}, Enumerable.Range(1, 3).Select(Function(r) f.Grid1.Cell(r, 1).Text))
        End Using
    End Sub

    ' The heat sheet of Button5 (gridshow3), for an event whose cover ([100米_cover]) asks for A4: one block
    ' per entrant of out1 (name, number, unit, "heat,lane", place).
    <Fact>
    Public Sub HeatSheetLaysOutEachEntrant()
        Dim meet = NewMeet()
        Beside("other.mdb")
        Exec(meet, "create table [100米_cover] (groupname TEXT, blanknum TEXT)")
        Exec(meet, "insert into [100米_cover] values (?, ?)", "甲组", "A4")
        Exec(meet, "insert into out1 (outname, outnum, outclass, sex, distnum, item, groupname, itemtype) values (?, ?, ?, ?, ?, ?, ?, ?)", "张三", "5", "一中", "3,12", "1", "100米", "甲组", "预赛")
        Using f As New ItemCheck
            f.ComboBoxGroup.Text = "甲组"
            f.ComboBoxItem.Text = "100米"
            f.ComboBoxItemType.Text = "预赛"
            OnItsThread(f, "Button5_Click")
            Assert.Equal(8, f.Grid1.Rows)
            Assert.Equal({ModuleMain.Sportifo & "甲组100米预赛竞赛分组表", "甲组组100米预赛竞赛分组表(312)", "第张三赛道成绩公告表(第1", "姓名", "", "名次/成绩/积分"},
                         Enumerable.Range(1, 6).Select(Function(r) f.Grid1.Cell(r, 1).Text))
        End Using
    End Sub

    ' The refusals the lists rest on: page setup without CheckBox1, a heat sheet whose cover is not A4, a
    ' participation list for a status other than exempted, and the counter binding for an event not of class B.
    <Fact>
    Public Sub ListsRefuseAsWritten()
        Dim meet = NewMeet()
        Exec(meet, "create table [100米_cover] (groupname TEXT, blanknum TEXT)")
        Exec(meet, "insert into [100米_cover] values (?, ?)", "甲组", "A3")
        Exec(meet, "create table [100米] (Item0 TEXT, Item1 TEXT)")
        Exec(meet, "insert into [100米] values (?, ?)", "Entered", "甲组")
        FormDriver.Said.Clear()
        Using f As New ItemCheck
            f.ComboBoxGroup.Text = "甲组"
            f.ComboBoxItem.Text = "100米"
            Dim rows = f.Grid1.Rows
            Answering(DialogResult.OK, Sub() Run(f, "Button6_Click"))
            OnItsThread(f, "Button5_Click")
            OnItsThread(f, "Button4_Click")
            Assert.Equal(rows, f.Grid1.Rows)
        End Using
        Using check = DefaultForm(Of ItemCheck)(), f As New DialogJLBS
            check.ComboBoxItem.Text = "100米"
            Answering(DialogResult.OK, Sub() f.Show())
            Assert.True(f.IsDisposed)
        End Using
        Assert.Equal({"请先设置打印程序！", "用这个打印模板必须是A4纸！", "عذرا: ليست لديه مشاركة ", "计数器剩余内容输入，仅适用B类计数器，请重新确定！"}, FormDriver.Said)
    End Sub

    ' The check-in window's pickers (its Load): one entry a group of allgroupnames, then the group's events
    ' and the event's types from the meet's item table.
    <Fact>
    Public Sub CheckInPickersListEachGroup()
        Dim meet = NewMeet()
        For Each g In {"丙组", "甲组"}
            Exec(meet, "insert into [group] (item, male, female, malefemale) values (?, ?, ?, ?)", g, True, False, False)
        Next
        Exec(meet, "insert into item (itemgroup, item, itemtype) values (?, ?, ?)", "丙男组", "100米", "预赛")
        Using f As New ItemCheck
            Answering(DialogResult.OK, Sub() Run(f, "ItemCheck_Load"))
            Assert.Equal({"丙男组", "甲男组"}, f.ComboBoxGroup.Items.Cast(Of String)())
            Assert.Equal({"丙男组", "100米", "预赛"}, {f.ComboBoxGroup.Text, f.ComboBoxItem.Text, f.ComboBoxItemType.Text})
        End Using
    End Sub
End Class
