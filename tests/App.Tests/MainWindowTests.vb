Imports System.Data.OleDb
Imports System.IO
Imports System.Reflection
Imports Xunit
Imports drareno

' The main window and the start. The main window is the program's own default instance,
' never shown (its Load runs the start gates) and never closed (its Disposed ends the process): each
' test sets the state that the unregistered start leaves, opens a meet file made from the schema and
' drives the window's menu items and handlers.
Public Class MainWindowTests
    Const Flags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance

    Private Shared Function Main() As SpcmsMain
        Dim m = DefaultForm(Of SpcmsMain)()
        ModuleMain.NT888 = False : ModuleMain.RegUnit = "未注册用户" : ModuleMain.RegUsername = "未注册" : ModuleMain.RegUserCode = "NO Code"
        ' The recent list's registry names, as Explorer1_Load leaves them (Welcome reads the same).
        GetType(SpcmsMain).GetField("A_Name", Flags).SetValue(m, "CJSlotGameSet")
        GetType(SpcmsMain).GetField("S_Name", Flags).SetValue(m, "CJSlotOptionInit3")
        ModuleMain.MaxRFiles = 5
        Return m
    End Function

    Private Shared Sub Run(ByVal m As SpcmsMain, ByVal handler As String, ByVal ParamArray args() As Object)
        GetType(SpcmsMain).GetMethod(handler, Flags).Invoke(m, args)
    End Sub


    ' Answers a job's dialogs: a file dialog by its Save button (the name it was given), a message by OK.
    Private Shared Sub Saving(ByVal job As Action)
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                   If Not (f.Modal AndAlso f.IsHandleCreated AndAlso f.Visible) Then Continue For
                                   Dim save = All(f).OfType(Of Button)().FirstOrDefault(Function(b) b.Text.Replace("&", "") = "Save")
                                   If save IsNot Nothing Then save.PerformClick() Else f.DialogResult = DialogResult.OK
                               Next
                           End Sub
        t.Start()
        Try
            job()
        Finally
            t.Dispose()
        End Try
    End Sub

    Private Shared Function All(ByVal c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control)().SelectMany(Function(x) {x}.Concat(All(x)))
    End Function

    ' Mono keeps a control's own visibility apart from its (unshown) parents'.
    Private Shared Function OwnVisible(ByVal c As Control) As Boolean
        Return CBool(GetType(Control).GetField("is_visible", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(c))
    End Function

    ' The goods price list (behind the registration check): each spda row fills columns 1 to 7, its
    ' wholesale price last.
    <Fact>
    Public Sub PriceListShowsEachItemsPrices()
        Dim file = NewMeet()
        Exec(file, "insert into spda values (?, ?, ?, ?, ?, ?, ?)", "01", "排球", "5号", DBNull.Value, "30", DBNull.Value, "25")
        Dim m = Main()
        Run(m, "ItemREport4")
        Assert.Equal({"01", "排球", "30", "25"}, {1, 2, 5, 7}.Select(Function(c) m.Grid1.Cell(3, c).Text).ToArray())
    End Sub

    ' Started plainly, the program stops at its first gate (no companion program): exit code 0 and
    ' no unhandled exception.
    <Fact>
    Public Sub PlainStartStopsAtTheFirstGate()
        Dim root = New DirectoryInfo(Path.GetDirectoryName(GetType(SpcmsMain).Assembly.Location))
        While Not Directory.Exists(Path.Combine(root.FullName, "drareno"))
            root = root.Parent
        End While
        Dim appDir = Path.Combine(root.FullName, "drareno", "src", "bin", "Debug", "net48")
        Dim psi As New ProcessStartInfo("mono", "sports.exe") With {.WorkingDirectory = appDir, .UseShellExecute = False, .RedirectStandardError = True, .RedirectStandardOutput = True}
        Using p = Process.Start(psi)
            Dim err = p.StandardError.ReadToEndAsync()
            p.StandardOutput.ReadToEndAsync()
            If Not p.WaitForExit(60000) Then
                p.Kill()
                Assert.Fail("sports.exe did not stop")
            End If
            Assert.Equal(0, p.ExitCode)
            Assert.DoesNotContain("Exception", err.Result)
        End Using
    End Sub

    ' Open a meet through the recent-files routine, close it, and reopen it from the recent list.
    ' The routine reads its settings from the shipped sportinfo20.ini, two of them as Boolean.
    <Fact>
    Public Sub MeetOpensClosesAndReopensFromTheRecentList()
        Dim m = Main()
        Dim file = NewMeet()
        Dim ini = Shipped("sportinfo20.ini")
        Try
            OpenCloseReopen(m, file)
            ' A meet from before jimforexcel and itemprop gets them on its first open, and opens again later.
            Dim older = NewMeet()
            Exec(older, "drop table jimforexcel")
            Exec(older, "drop table itemprop")
            OpenCloseReopen(m, older)
            m.CloseDb.PerformClick()
            Answering(DialogResult.OK, Sub() Run(m, "MenuStrip1_DropDownItemClicked", m.MenuStrip1, New ToolStripItemClickedEventArgs(New ToolStripMenuItem(older))))
            Assert.Equal(older, ModuleMain.OpenFileName)
        Finally
            IO.File.Delete(ini)
        End Try
    End Sub

    Private Shared Sub OpenCloseReopen(ByVal m As SpcmsMain, ByVal file As String)
        Exec(file, "insert into sportinfo (c0, c1, c3) values (?, ?, ?)", "秋季运动会", "False", "田径")
        ModuleMain.OpenFileName = ""
        Answering(DialogResult.OK, Sub() Run(m, "MenuStrip1_DropDownItemClicked", m.MenuStrip1, New ToolStripItemClickedEventArgs(New ToolStripMenuItem(file))))
        Assert.Equal(file, ModuleMain.OpenFileName)
        Assert.Equal("田径", ModuleMain.Sport_Type)
        Assert.True(m.Panel1.Enabled)
        Dim recent = m.MenuStrip1.DropDownItems(0)
        Assert.Equal(file, recent.Text)

        m.CloseDb.PerformClick()
        Assert.Equal("", ModuleMain.OpenFileName)
        Assert.Equal("", ModuleMain.NowTable)

        Answering(DialogResult.OK, Sub() Run(m, "MenuStrip1_DropDownItemClicked", m.MenuStrip1, New ToolStripItemClickedEventArgs(recent)))
        Assert.Equal(file, ModuleMain.OpenFileName)
    End Sub

    ' File>Open: the chosen meet opens, with the settings of the shipped Project.ini (two go into Booleans).
    <Fact>
    Public Sub FileOpenOpensTheChosenMeet()
        Dim m = Main()
        Dim file = NewMeet()
        ModuleMain.OpenFileName = ""
        Dim ini = Shipped("Project.ini")
        FormDriver.TypedFile = file
        Try
            Answering(DialogResult.OK, Sub() m.OpenToolStripMenuItem.PerformClick())
            Assert.Equal(file, ModuleMain.OpenFileName)
            ' Opened again, with the columns that the first open added already there.
            ModuleMain.OpenFileName = ""
            Answering(DialogResult.OK, Sub() m.OpenToolStripMenuItem.PerformClick())
        Finally
            FormDriver.TypedFile = Nothing
            IO.File.Delete(ini)
        End Try
        Assert.Equal(file, ModuleMain.OpenFileName)
        Assert.True(m.Panel1.Enabled)
        Assert.True(IsNumeric(ModuleMain.RecordWay))
    End Sub

    ' Welcome lists the meets the main window wrote to the recent list, newest first.
    <Fact>
    Public Sub WelcomeShowsTheRecentMeets()
        Dim m = Main()
        Dim older = NewMeet()
        Dim newer = NewMeet()
        m.FilesTomenu(older)
        m.FilesTomenu(newer)
        Using w As New Welcome
            w.Show()
            Assert.Equal(newer, w.LinkLabelfilename1.Text)
            Assert.Equal(older, w.LinkLabelfilename2.Text)
            Assert.False(m.MenuStrip.Enabled)
        End Using
        Assert.True(m.MenuStrip.Enabled)
    End Sub

    ' The recent list: a meet listed again moves to the top; one whose file is gone leaves the list
    ' when the user agrees.
    <Fact>
    Public Sub RecentListMovesReopenedMeetsUpAndDropsMissingOnes()
        Dim m = Main()
        Dim older = NewMeet()
        Dim newer = NewMeet()
        m.FilesTomenu(older)
        m.FilesTomenu(newer)
        m.FilesTomenu(older)
        Assert.Equal({older, newer}, {m.MenuStrip1.DropDownItems(0).Text, m.MenuStrip1.DropDownItems(1).Text})
        IO.File.Delete(newer)
        ModuleMain.OpenFileName = ""
        Answering(DialogResult.Yes, Sub() Run(m, "MenuStrip1_DropDownItemClicked", m.MenuStrip1, New ToolStripItemClickedEventArgs(m.MenuStrip1.DropDownItems(1))))
        Assert.DoesNotContain(newer, m.MenuStrip1.DropDownItems.Cast(Of ToolStripItem)().Select(Function(i) i.Text))
        Assert.Equal(older, m.MenuStrip1.DropDownItems(0).Text)
        ' Six meets in five slots wrap the list; the third newest gone, the other four keep their order.
        DeleteSetting("CJSlotGameSet", "CJSlotOptionInit3")
        Dim six = Enumerable.Range(1, 6).Select(Function(i) NewMeet()).ToArray()
        For Each f In six
            m.FilesTomenu(f)
        Next
        IO.File.Delete(six(3))
        Answering(DialogResult.Yes, Sub() Run(m, "MenuStrip1_DropDownItemClicked", m.MenuStrip1, New ToolStripItemClickedEventArgs(m.MenuStrip1.DropDownItems(2))))
        Assert.Equal({six(5), six(4), six(2), six(1)}, m.MenuStrip1.DropDownItems.Cast(Of ToolStripItem)().Select(Function(i) i.Text).ToArray())
    End Sub

    ' Welcome's open link: Welcome steps aside for the main window's open dialog and comes back when
    ' it is cancelled, with no meet open.
    <Fact>
    Public Sub WelcomeOpenLinkComesBackWhenCancelled()
        Dim m = Main()
        ModuleMain.OpenFileName = ""
        Using w As New Welcome
            w.Show()
            FormDriver.Shown.Clear()
            Answering(DialogResult.Cancel, Sub() GetType(Welcome).GetMethod("LinkLabel2_LinkClicked", Flags).Invoke(w, {w, Nothing}))
            Assert.NotEmpty(FormDriver.Shown)
            Assert.True(w.Visible)
            Assert.Equal("", ModuleMain.OpenFileName)
        End Using
    End Sub

    ' Tools>Options opens on the shipped Profile.ini: its spinners take the stored counts (5 recent files).
    <Fact>
    Public Sub ToolsOptionsOpens()
        Dim m = Main()
        ModuleMain.MaxRFiles = 0
        Dim ini = Shipped("Profile.ini")
        Try
            Answering(DialogResult.Cancel, Sub() m.OptionsToolStripMenuItem.PerformClick())
        Finally
            IO.File.Delete(ini)
        End Try
        Assert.Equal(5, ModuleMain.MaxRFiles)
    End Sub

    ' Units grid: the dw table is shown (code, then name) with the unit that the unit dialog stores in unit;
    ' a cell edit and a unit typed into the blank row reach the meet file on save, in dw and in unit (where
    ' the entry import reads units), and a deleted row leaves both.
    <Fact>
    Public Sub UnitGridEditsAreSaved()
        Dim m = Main()
        Dim file = NewMeet()
        Exec(file, "insert into unit (id, unitname) values (?, ?)", "01", "一中")
        m.FormUNLock()
        m.dwglToolStripMenuItem.PerformClick()
        Assert.Equal("dw", ModuleMain.NowTable)
        Assert.Equal("01", m.Grid1.Cell(1, 2).Text)
        Assert.Equal("一中", m.Grid1.Cell(1, 3).Text)
        m.Grid1.Cell(1, 3).Text = "实验一中"
        Answering(DialogResult.OK, Sub() m.SaveToolStripMenuItem.PerformClick())
        Assert.Equal("实验一中", Rows(file, "select 单位名称 from dw")(0)(0))
        Assert.Equal("实验一中", Rows(file, "select unitname from unit where id = ?", "01")(0)(0))
        Dim blank = m.Grid1.Rows - 1
        m.Grid1.Cell(blank, 2).Text = "02"
        m.Grid1.Cell(blank, 3).Text = "二中"
        Answering(DialogResult.OK, Sub() m.SaveToolStripMenuItem.PerformClick())
        Assert.Equal(1, Rows(file, "select * from unit where id = ? and unitname = ?", "02", "二中").Count)
        Assert.Equal(2, Rows(file, "select * from dw").Count)
        m.Grid1.Range(1, 2, 1, 2).SelectCells()
        Answering(DialogResult.Yes, Sub() m.ToolStripButtonDel.PerformClick())
        Assert.Equal("02", Rows(file, "select 单位编号 from dw").Cast(Of DataRow)().Single()(0))
        Assert.Equal("02", Rows(file, "select id from unit").Cast(Of DataRow)().Single()(0))
    End Sub

    ' Units grid: a unit renamed to the name of another unit is refused and keeps its own name.
    <Fact>
    Public Sub UnitRenamedToAnotherUnitsNameKeepsItsName()
        Dim m = Main()
        Dim file = NewMeet()
        Exec(file, "insert into unit (id, unitname) values ('01', '一中')")
        Exec(file, "insert into unit (id, unitname) values ('02', '二中')")
        Exec(file, "insert into UnitData (ucode, UnitName) values ('1', '一中')")
        ModuleMain.ProUnitItem = False
        Try
            m.FormUNLock()
            m.dwglToolStripMenuItem.PerformClick()
            m.Grid1.Cell(1, 3).SetFocus()
            Run(m, "Grid1_CellChange", m.Grid1, Nothing)
            m.Grid1.Cell(1, 3).Text = "二中"
            FormDriver.Said.Clear()
            Answering(DialogResult.No, Sub() m.Grid1.Cell(2, 3).SetFocus())
        Finally
            ModuleMain.ProUnitItem = True
        End Try
        Assert.Contains("本表格已存在此人", FormDriver.Said)
        Assert.Equal("一中", m.Grid1.Cell(1, 3).Text)
    End Sub

    ' With units kept per group, a unit renamed in one group keeps its name in the other group's entries.
    <Fact>
    Public Sub UnitRenamedInAGroupKeepsItsNameInTheOthers()
        Dim m = Main()
        Dim file = NewMeet()
        Exec(file, "insert into ItemData (Ucode, UNAME, gname) values ('一中', '一中', '甲组')")
        Exec(file, "insert into ItemData (Ucode, UNAME, gname) values ('一中', '一中', '乙组')")
        Run(m, "replace_Unit_TABLE", "一中", "实验一中", "甲组")
        Assert.Equal("实验一中", Rows(file, "select Ucode from ItemData where gname = '甲组'")(0)(0))
        Assert.Equal("一中", Rows(file, "select Ucode from ItemData where gname = '乙组'")(0)(0))
    End Sub

    ' Add button on the units view: the unit dialog follows the last code shown, and the unit it adds
    ' shows in the view, once in unit and once in dw.
    <Fact>
    Public Sub UnitAddedFromTheUnitsViewShowsInIt()
        Dim m = Main()
        Dim file = NewMeet()
        ModuleMain.ProUnitItem = False
        For Each u In {({"01", "一中"}), ({"02", "二中"})}
            Exec(file, "insert into unit (id, unitname) values (?, ?)", u(0), u(1))
        Next
        m.FormUNLock()
        m.dwglToolStripMenuItem.PerformClick()
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               Dim d = Application.OpenForms.OfType(Of Dialog_Unit_Add)().FirstOrDefault(Function(f) f.Visible)
                               If d Is Nothing Then Return
                               t.Stop()
                               d.TextBoxNum.Text = "03"
                               d.TextBoxName.Text = "三中"
                               d.OK_Button.PerformClick()
                           End Sub
        t.Start()
        Try
            Run(m, "Button12_Click", m.Button_ADD, EventArgs.Empty)
        Finally
            t.Dispose()
            ModuleMain.ProUnitItem = True
        End Try
        Assert.Equal("dw", ModuleMain.NowTable)
        Assert.Contains("三中", Enumerable.Range(1, m.Grid1.Rows - 1).Select(Function(r) m.Grid1.Cell(r, 3).Text))
        Assert.Equal(1, Rows(file, "select * from unit where unitname = ?", "三中").Count)
        Assert.Equal(1, Rows(file, "select * from dw where 单位名称 = ?", "三中").Count)
    End Sub

    ' Groups grid: the zx table is shown with the rows the group dialog adds; a group typed into the
    ' blank last row is stored on save.
    <Fact>
    Public Sub GroupGridShowsTheGroups()
        Dim m = Main()
        Dim file = NewMeet()
        Exec(file, "insert into zx (组名) values (?)", "甲组")
        m.FormUNLock()
        m.FZGLToolStripMenuItem.PerformClick()
        Assert.Equal("zx", ModuleMain.NowTable)
        Assert.Equal("甲组", m.Grid1.Cell(1, 2).Text)
        Assert.Equal(3, m.Grid1.Rows)
        m.Grid1.Cell(2, 2).Text = "乙组"
        Answering(DialogResult.OK, Sub() m.SaveToolStripMenuItem.PerformClick())
        Assert.Equal({"甲组", "乙组"}, Rows(file, "select 组名 from zx order by ID").Cast(Of DataRow).Select(Function(r) CStr(r(0))))
    End Sub

    ' Deleting rows on the groups view: the selected group goes from zx, the other stays.
    <Fact>
    Public Sub SelectedGroupIsDeleted()
        Dim m = Main()
        Dim file = NewMeet()
        Exec(file, "insert into zx (组名) values (?)", "甲组")
        Exec(file, "insert into zx (组名) values (?)", "乙组")
        m.FormUNLock()
        m.FZGLToolStripMenuItem.PerformClick()
        m.Grid1.Range(1, 2, 1, 2).SelectCells()
        Answering(DialogResult.Yes, Sub() m.ToolStripButtonDel.PerformClick())
        Assert.Equal({"乙组"}, Rows(file, "select 组名 from zx").Cast(Of DataRow)().Select(Function(r) CStr(r(0))))
        Assert.Equal("乙组", m.Grid1.Cell(1, 2).Text)
    End Sub

    ' Rounds of a group: the button in column 7 of the groups view opens the rounds dialog, and
    ' its 15 numbers go into the cell.
    <Fact>
    Public Sub GroupRoundsAreSetFromTheGroupsView()
        Dim m = Main()
        NewMeet()
        m.FormUNLock()
        m.FZGLToolStripMenuItem.PerformClick()
        m.Grid1.DataSource = Nothing
        m.Grid1.Rows = 2
        m.Grid1.Cols = 9
        m.Grid1.Cell(1, 7).SetFocus()
        Answering(DialogResult.OK, Sub() Run(m, "Grid1_ButtonClick", m.Grid1, Nothing))
        Assert.Equal(15, m.Grid1.Cell(1, 7).Text.Split(","c).Length)
    End Sub

    ' Events per group: an event with no duration takes its own from the standard list (mdb\namelist.mdb)
    ' when the user agrees; with no groups set up it falls back to the groups grid. (With groups, the grid
    ' binds to a table named by a hidden string: not reachable here.)
    <Fact>
    Public Sub EventsPerGroupFallsBackToGroupsWhenNoneAreSetUp()
        Dim m = Main()
        Dim file = NewMeet()
        Exec(file, "insert into T_Item (I_name, I_type) values (?, ?)", "跳远", "田赛")
        Dim list = Shipped(Path.Combine("mdb", "namelist.mdb"))
        Exec(list, "insert into MyTable1 (I_name, I_type, G_name, TIMECOSTS) values (?, ?, ?, ?)", "跳远", "田赛", "1", "6")
        m.FormUNLock()
        Try
            Answering(DialogResult.Yes, Sub() m.fzxmglToolStripMenuItem.PerformClick())
        Finally
            IO.File.Delete(list)
        End Try
        Assert.Equal("6", Rows(file, "select i_Timecost from T_Item")(0)(0))
        Assert.Equal("zx", ModuleMain.NowTable)
    End Sub

    ' Standard events (events view of a group with no events yet, the add-events dialog closed): an event
    ' ticked in LSRP.mdb's list becomes the grid's first event, numbered 1; column 12 offers each scoring
    ' scheme.
    <Fact>
    Public Sub StandardEventsAreAddedToTheEventsView()
        Dim m = Main()
        Dim file = NewMeet()
        Exec(file, "insert into [group] (item, male, female, malefemale) values (?, ?, ?, ?)", "甲组", True, False, False)
        For Each s In {"六名制", "八名制"}
            Exec(file, "insert into fz (FZ) values (?)", s)
        Next
        Dim db = Shipped("LSRP.mdb")
        Exec(db, "insert into allitem (c0, c1, c2) values (?, ?, ?)", "1", "田径", "跳高")
        m.Grid1.DataSource = Nothing
        m.Grid1.Rows = 1
        m.FormUNLock()
        ' The picker's row is ticked before each dialog is answered.
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal).Reverse().Take(1).ToList()
                                   If TypeOf f Is AllitemADD Then DirectCast(f, AllitemADD).Grid1.Cell(1, 1).Text = "1"
                                   f.DialogResult = If(TypeOf f Is DiaLog_Add_Item, DialogResult.Cancel, DialogResult.OK)
                               Next
                           End Sub
        t.Start()
        Try
            m.fzxmglToolStripMenuItem.PerformClick()
            Assert.Equal("items", ModuleMain.NowTable)
            Run(m, "ToolStripButtonQN_Click", m.ToolStripButtonQN, EventArgs.Empty)
        Finally
            t.Dispose()
            IO.File.Delete(db)
        End Try
        Assert.Equal({"1", "跳高"}, {m.Grid1.Cell(1, 3).Text, m.Grid1.Cell(1, 4).Text})
        Assert.Equal({"六名制", "八名制"}, m.Grid1.ComboBox(12).Items.Cast(Of String)())
    End Sub

    ' Series list (Tools, AllItemForm): 非固定注数 offers each of the meet's scoring schemes, then 非封闭;
    ' 非固定 picked in 计奖方式 takes the first scheme.
    <Fact>
    Public Sub SeriesListOffersEachScoringScheme()
        Dim file = NewMeet()
        For Each s In {"六名制", "八名制"}
            Exec(file, "insert into fz (FZ) values (?)", s)
        Next
        Dim db = Shipped("ItemBase.mdb")
        Exec(db, "insert into Items (c1) values (?)", "1")
        Try
            Using f As New AllItemForm
                f.Show()
                Assert.Equal({"六名制", "八名制", "非封闭"}, f.Grid1.ComboBox(5).Items.Cast(Of String)())
                f.Grid1.Cell(1, 4).Text = "非固定"
                Dim change = Activator.CreateInstance(GetType(FlexCell.Grid.CellChangeEventArgs), BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, New Object() {1, 4}, Nothing)
                GetType(AllItemForm).GetMethod("Grid1_CellChange", Flags).Invoke(f, {f.Grid1, change})
                Assert.Equal("六名制", f.Grid1.Cell(1, 5).Text)
            End Using
        Finally
            IO.File.Delete(db)
        End Try
    End Sub

    ' Duplicate bibs: a repeated number is marked red, the first one stays.
    <Fact>
    Public Sub DuplicateBibsAreMarked()
        Dim m = Main()
        m.Grid1.DataSource = Nothing
        m.Grid1.Rows = 4
        m.Grid1.Cols = 4
        m.Grid1.Cell(1, 3).Text = "0101"
        m.Grid1.Cell(2, 3).Text = "0102"
        m.Grid1.Cell(3, 3).Text = "0101"
        m.Grid1.Cell(3, 3).ForeColor = Color.Black
        m.Grid1.Cell(1, 3).ForeColor = Color.Black
        Answering(DialogResult.OK, Sub() Run(m, "Button3_Click", m.Button3, EventArgs.Empty))
        Assert.Equal(Color.Red, m.Grid1.Cell(3, 3).ForeColor)
        Assert.Equal(Color.Black, m.Grid1.Cell(1, 3).ForeColor)
    End Sub

    ' Grid to Excel is refused when unregistered: the notice, then the purchase program is started
    ' (absent here), and no file is written.
    <Fact>
    Public Sub GridToExcelIsRefusedWhenUnregistered()
        Dim m = Main()
        Dim file = NewMeet()
        m.FormUNLock()
        m.dwglToolStripMenuItem.PerformClick()
        Dim xls = Path.ChangeExtension(file, ".xls")
        m.LabelDQWZ.Text = xls
        Dim err As Exception = Nothing
        Saving(Sub()
                                       Try
                                           m.ToolStripButtonToExcel.PerformClick()
                                       Catch ex As Exception
                                           err = ex
                                       End Try
                                   End Sub)
        Assert.IsType(Of FileNotFoundException)(err)
        Assert.False(IO.File.Exists(xls))
    End Sub

    ' Entry check on leaving an edited cell of the groups view: full-width digits become half-width, a quantity that is
    ' not a number is refused and cleared.
    <Fact>
    Public Sub EditedCellIsChecked()
        Dim m = Main()
        NewMeet()
        m.FormUNLock()
        m.FZGLToolStripMenuItem.PerformClick()
        m.Grid1.DataSource = Nothing
        m.Grid1.Rows = 3
        m.Grid1.Cols = 9
        m.Grid1.Cell(1, 7).SetFocus()
        m.Grid1.Cell(1, 7).Text = "１２"
        Run(m, "Grid1_CellChange", m.Grid1, Nothing)
        m.Grid1.Cell(2, 7).SetFocus()
        Assert.Equal("12", m.Grid1.Cell(1, 7).Text)
        m.Grid1.Cell(2, 7).Text = "十二"
        Run(m, "Grid1_CellChange", m.Grid1, Nothing)
        Answering(DialogResult.OK, Sub() m.Grid1.Cell(1, 7).SetFocus())
        Assert.Equal("", m.Grid1.Cell(2, 7).Text)
        m.Grid1.Cell(1, 7).Text = "x"
        m.Grid1.Cell(2, 7).SetFocus()
        Assert.Equal("x", m.Grid1.Cell(1, 7).Text)
    End Sub

    ' Team-event counts: per group and team event, the athletes entered, or none at all (red).
    <Fact>
    Public Sub TeamEventCountsAreListed()
        Dim m = Main()
        Dim file = NewMeet()
        ModuleMain.ItemName_LF = True
        Exec(file, "insert into [group] (item, male, female, malefemale) values (?, ?, ?, ?)", "丙组", True, False, False)
        Exec(file, "insert into [group] (item, male, female, malefemale) values (?, ?, ?, ?)", "甲组", True, False, False)
        Exec(file, "insert into 比赛项目 (项目编码, Iname, ISGroup, GroupName) values (?, ?, ?, ?)", "4x100", "男", True, "男丙组")
        Exec(file, "insert into 比赛项目 (项目编码, Iname, ISGroup, GroupName) values (?, ?, ?, ?)", "4x200", "男", True, "男甲组")
        Exec(file, "insert into 项目分组 (iid, groupname) values (?, ?)", "1", "男丙组")
        Exec(file, "insert into 运动员 (运动员编号, 性别, iid) values (?, ?, ?)", "0101", "男", "1")
        Answering(DialogResult.OK, Sub() Run(m, "LinkLabelJCGL_LinkClicked", m.LinkLabelJCGL, Nothing))
        Assert.Equal(3, m.Grid1.Rows)
        Assert.Equal("男丙组", m.Grid1.Cell(1, 1).Text)
        Assert.Equal("4x100", m.Grid1.Cell(1, 2).Text)
        Assert.Equal("运动员不足1人", m.Grid1.Cell(1, 4).Text)
        Assert.Equal("男甲组", m.Grid1.Cell(2, 1).Text)
        Assert.Equal("未发生报名", m.Grid1.Cell(2, 4).Text)
        Assert.Equal(Color.Red, m.Grid1.Cell(2, 4).ForeColor)
    End Sub

    ' Athletes list: the first column of its rows is offered in the unit filter. (Choosing a unit then
    ' rebinds the grid to a table named by a hidden string: not reachable here.)
    <Fact>
    Public Sub AthleteListOffersItsUnits()
        Dim m = Main()
        Dim file = NewMeet()
        Exec(file, "insert into 运动员一览表 (c0) values (?)", "一中")
        m.FormUNLock()
        Answering(DialogResult.OK, Sub() Run(m, "LinkLabel2_LinkClicked", m.LinkLabel2, Nothing))
        Assert.Equal({"所有", "一中"}, m.ComboBoxUnit.Items.Cast(Of Object)().Select(Function(o) CStr(o)).ToArray())
        Assert.Equal("所有参赛队员一览表", m.LabelDQWZ.Text)
    End Sub

    ' Entry check of an athletes row: each unit in the list is looked up by its name; a unit
    ' with no athletes in the group is reported, and no other. A check that fails (here on a row
    ' with no group) is reported too, not passed.
    <Fact>
    Public Sub AthleteUnitsAreChecked()
        Dim m = Main()
        Dim file = NewMeet()
        Exec(file, "insert into Schedule (Gname, Gid, SCID) values (?, ?, ?)", "三中", "团体", "1")
        Exec(file, "insert into 项目分组 (iid, groupname) values (?, ?)", "1", ModuleMain.getsexgroup("男", "甲组"))
        Exec(file, "insert into 运动员 (单位名称, iid) values (?, ?)", "一中", "1")
        m.FormUNLock()
        Answering(DialogResult.OK, Sub() Run(m, "LinkLabel2_LinkClicked", m.LinkLabel2, Nothing))
        m.Grid1.DataSource = Nothing
        m.Grid1.Rows = 3
        m.Grid1.Cols = 9
        m.Grid1.Cell(1, 4).Text = "男"
        m.Grid1.Cell(1, 5).Text = "甲组"
        m.Grid1.Cell(1, 7).SetFocus()
        m.Grid1.Cell(1, 7).Text = "一中,二中"
        Run(m, "Grid1_CellChange", m.Grid1, Nothing)
        FormDriver.Said.Clear()
        Answering(DialogResult.OK, Sub() m.Grid1.Cell(2, 7).SetFocus())
        Assert.Equal({"单位  二中  的代表队项目与运动员不匹配！"}, FormDriver.Said)
        ModuleMain.ItemName_LF = False
        m.Grid1.Cell(2, 4).Text = "男"
        m.Grid1.Cell(2, 7).Text = "一中"
        Run(m, "Grid1_CellChange", m.Grid1, Nothing)
        FormDriver.Said.Clear()
        Answering(DialogResult.OK, Sub() m.Grid1.Cell(1, 7).SetFocus())
        Assert.Single(FormDriver.Said)
        Assert.Equal(Color.Red, m.Grid1.Cell(2, 7).ForeColor)
    End Sub

    ' Records grid: a record edited in the grid reaches the meet file.
    <Fact>
    Public Sub RecordGridEditsAreSaved()
        Dim m = Main()
        Dim file = NewMeet()
        Exec(file, "insert into 记录 (记录, 成绩) values (?, ?)", "100米", "10.9")
        m.FormUNLock()
        m.jlglToolStripMenuItem.PerformClick()
        Assert.Equal("记录", ModuleMain.NowTable)
        Assert.Equal("10.9", m.Grid1.Cell(1, 3).Text)
        m.Grid1.Cell(1, 3).Text = "10.8"
        Answering(DialogResult.OK, Sub() m.SaveToolStripMenuItem.PerformClick())
        Assert.Equal("10.8", Rows(file, "select 成绩 from 记录")(0)(0))
    End Sub

    ' Results per group: the menu lists the meet's groups in the picker and reports the first, headed
    ' with its name and the result columns, over the men's events of spcms (none here); the page
    ' orientation is kept in options.ini.
    <Fact>
    Public Sub GroupResultsReportIsHeaded()
        Dim m = Main()
        Dim file = NewMeet()
        Exec(file, "insert into [group] (item, male, female, malefemale) values (?, ?, ?, ?)", "甲组", True, False, False)
        ModuleMain.Sportifo = ""
        m.table_vertical.Checked = True
        m.CheckBoxMan.Enabled = True : m.CheckBoxMan.Checked = True : m.CheckBoxWoman.Checked = False : m.CheckBoxHw.Checked = False
        Answering(DialogResult.OK, Sub() Run(m, "FZCJToolStripMenuItem_Click", m.FZCJToolStripMenuItem, EventArgs.Empty))
        Assert.Equal({"甲组", ""}, m.ComboBox2.Items.Cast(Of String)())
        Dim ini = Path.Combine(Application.StartupPath, "options.ini")
        Try
            Answering(DialogResult.OK, Sub() Run(m, "Button4_Click", m.Button4, EventArgs.Empty))
            Assert.Equal("True", ModuleMain.GetINI("Options", "ReportVerticalPage", "", ini))
        Finally
            IO.File.Delete(ini)
        End Try
        Assert.Equal("甲组（个人）", m.Grid1.Cell(1, 1).Text)
        Assert.Equal("甲组", m.Grid1.Cell(2, 2).Text)
        Assert.Equal("总名次", m.Grid1.Cell(2, 3).Text)
    End Sub

    ' Unit totals: one column per checked event, under the unit's title.
    <Fact>
    Public Sub UnitTotalsHaveAColumnPerEvent()
        Dim m = Main()
        Dim file = NewMeet()
        ModuleMain.Sportifo = ""
        ModuleMain.ProUnitItem = False
        For Each it In {"100米", "跳远", "铅球"}
            Exec(file, "insert into itemck (itemname, itemorder) values (?, ?)", it, "1")
        Next
        ' A student with a score in the first event, which stands in that event's column of the student's row.
        Exec(file, "insert into baseinfo (id, name, isDelete, specialfields) values ('S1', '男', 0, '0')")
        Exec(file, "insert into stuitemck values ('12', 'S1', '男', '100米')")
        ' No sex chosen: its query is not well formed (sexField and the group name without "=").
        m.CheckBoxManJ.Checked = False : m.CheckBoxWomanJ.Checked = False : m.CheckBoxHHJ.Checked = False
        m.ComboBox3.Text = "一中"
        Answering(DialogResult.OK, Sub() Run(m, "Button5_Click", m.Button5, EventArgs.Empty))
        Assert.Equal(3 + 3, m.Grid1.Cols)
        Assert.Equal("一中体检表", m.Grid1.Cell(1, 1).Text)
        Dim student = Enumerable.Range(1, m.Grid1.Rows - 1).First(Function(r) m.Grid1.Cell(r, 1).Text = "S1")
        Dim event1 = Enumerable.Range(3, 3).First(Function(c) m.Grid1.Cell(student - 1, c).Text = "100米")
        Assert.Equal("12", m.Grid1.Cell(student, event1).Text)
    End Sub

    ' The results overview and the grade report are refused when unregistered: the notice, then the
    ' accounts panel is started (absent here); the grid is left as it was.
    <Fact>
    Public Sub OverviewAndGradeReportAreRefusedWhenUnregistered()
        Dim m = Main()
        NewMeet()
        For Each handler In {"Label53_Click", "Label54_Click"}
            m.LabelDQWZ.Text = "-"
            Dim err As Exception = Nothing
            Answering(DialogResult.OK, Sub()
                                           Try
                                               Run(m, handler, m, EventArgs.Empty)
                                           Catch ex As TargetInvocationException
                                               err = ex.InnerException
                                           End Try
                                       End Sub)
            Assert.IsType(Of FileNotFoundException)(err)
            Assert.Equal("-", m.LabelDQWZ.Text)
        Next
    End Sub

    ' Backup: a copy of the open meet goes to the backup folder.
    <Fact>
    Public Sub BackupCopiesTheMeet()
        Dim m = Main()
        Dim file = NewMeet()
        Dim folder = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(folder)
        ModuleMain.FileBackPath = folder
        Try
            Answering(DialogResult.OK, Sub() m.SaveAsToolStripMenuItem.PerformClick())
        Catch ex As ComponentModel.Win32Exception
            ' Opening the folder: Mono 6.8 runs no desktop opener for it (README, Jobs that stop short).
        End Try
        Dim copies = Directory.GetFiles(folder, "*.sbf")
        Assert.Single(copies)
        Assert.Equal(IO.File.ReadAllBytes(file), IO.File.ReadAllBytes(copies(0)))
    End Sub

    <Runtime.InteropServices.DllImport("libc")>
    Private Shared Function dup2(ByVal fd As Integer, ByVal fd2 As Integer) As Integer
    End Function
    <Runtime.InteropServices.DllImport("libc")>
    Private Shared Function dup(ByVal fd As Integer) As Integer
    End Function

    ' The online login: rundll32's URL handler hands the page on to the desktop's opener (stubs/Desktop
    ' on PATH), which writes it to the standard output that the program leaves it.
    <Fact>
    Public Sub OnlineLoginOpensThePage()
        Dim m = Main()
        Dim out = Path.GetTempFileName()
        Dim stdout = dup(1)
        Using f = IO.File.OpenWrite(out)
            dup2(f.SafeFileHandle.DangerousGetHandle().ToInt32(), 1)
            Try
                m.ToolStripMenuItemOL.PerformClick()
            Finally
                dup2(stdout, 1)
            End Try
        End Using
        For i = 1 To 100
            If IO.File.ReadAllText(out) <> "" Then Exit For
            Threading.Thread.Sleep(50)
        Next
        Assert.Equal("http://219.159.81.17/login.htm" & vbLf, IO.File.ReadAllText(out))
        IO.File.Delete(out)
    End Sub

    ' The Word template and the referee-number document open by name beside the program (copied there
    ' from the shipped ones). Mono 6.8 hands no document to the desktop's opener (mono/mono#17204): it
    ' refuses a document that is there as not runnable (5), where a missing one would be not found (2).
    <Theory>
    <InlineData("FileWordMenuItem_Click", "word/模板.doc")>
    <InlineData("Label35_Click", "除名单裁判号外项目登入制谱/裁判号获取流程.docx")>
    Public Sub DocumentOpensTheShippedFile(ByVal handler As String, ByVal name As String)
        Dim m = Main()
        Dim target = Shipped(name)
        Try
            Dim e = Assert.Throws(Of TargetInvocationException)(Sub() Run(m, handler, m, EventArgs.Empty))
            Assert.Equal(5, DirectCast(e.InnerException, ComponentModel.Win32Exception).NativeErrorCode)
        Finally
            Directory.Delete(Path.GetDirectoryName(target), True)
        End Try
    End Sub

    ' Font size: the big font scales the tagged panes by 1.5, the small one restores them.
    <Fact>
    Public Sub FontSizeScalesThePanes()
        Dim m = Main()
        Dim b = m.Button01
        Dim size = b.Font.Size
        Run(m, "setTag", m)
        m.ToolStripMenuItem_FontBig.PerformClick()
        Assert.Equal(size * 1.5F, b.Font.Size, 1)
        Assert.True(m.ToolStripMenuItem_FontBig.Checked)
        m.ToolStripMenuItem_FontSmall.PerformClick()
        Assert.Equal(size, b.Font.Size, 1)
        Assert.False(m.ToolStripMenuItem_FontBig.Checked)
    End Sub

    ' Show/hide panes: tool bar, status bar and the folder pane toggle with their menu items.
    <Fact>
    Public Sub PanesShowAndHide()
        Dim m = Main()
        Dim bar = OwnVisible(m.ToolStrip)
        m.ToolBarToolStripMenuItem.Checked = bar
        m.ToolBarToolStripMenuItem.PerformClick()
        Assert.Equal(Not bar, OwnVisible(m.ToolStrip))
        m.ToolBarToolStripMenuItem.PerformClick()
        Assert.Equal(bar, OwnVisible(m.ToolStrip))
        Dim status = OwnVisible(m.StatusStrip)
        m.statusBarToolStripMenuItem.Checked = status
        m.statusBarToolStripMenuItem.PerformClick()
        Assert.Equal(Not status, OwnVisible(m.StatusStrip))
        Dim folders = m.SplitContainer.Panel1Collapsed
        m.FoldersToolStripMenuItem.PerformClick()
        Assert.Equal(Not folders, m.SplitContainer.Panel1Collapsed)
    End Sub

    ' A form whose designer reads My.Resources is made without error, with its image.
    <Fact>
    Public Sub DesignerResourcesLoad()
        Using f As New ItemPass
            Assert.NotNull(f.PictureBox1.BackgroundImage)
        End Using
    End Sub
End Class
