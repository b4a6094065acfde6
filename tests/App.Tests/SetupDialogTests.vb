Imports System.Data.OleDb
Imports System.IO
Imports Xunit
Imports drareno

' The meet set-up dialogs, each driven as the main window drives it, on a meet file made from
' the schema. Files the dialogs open beside the program (Application.StartupPath, under the test host the
' host's own folder) are placed there fresh from the test output and removed after each test.
Public Class SetupDialogTests
    Implements IDisposable

    Private ReadOnly placed As New List(Of String)

    ' The state that the unregistered start leaves.
    Public Sub New()
        ModuleMain.NT888 = False : ModuleMain.RegUnit = "未注册用户" : ModuleMain.RegUsername = "未注册" : ModuleMain.RegUserCode = "NO Code"
    End Sub

    Private Function Beside(ByVal name As String) As String
        Dim target = Path.Combine(Application.StartupPath, name)
        Dim source = Path.Combine(Path.GetDirectoryName(GetType(SetupDialogTests).Assembly.Location), name)
        Directory.CreateDirectory(Path.GetDirectoryName(target))
        If File.Exists(source) Then File.Copy(source, target, True) Else File.Delete(target)
        placed.Add(target)
        Return target
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f In placed
            File.Delete(f)
        Next
    End Sub

    ' The main window, as the program's dialogs reach it (its default instance).
    Private Shared Function MainWindow() As SpcmsMain
        Return DefaultForm(Of SpcmsMain)()
    End Function


    ' File>New first asks for the input mode, read from the shipped setting.ini; cancelled, no meet is made.
    <Fact>
    Public Sub NewMeetAsksForTheInputMode()
        Beside("setting.ini")
        ModuleMain.OpenFileName = ""
        ModuleMain.ProUnitItemNEW = True
        FormDriver.Shown.Clear()
        Answering(DialogResult.Cancel, Sub() MainWindow().NewToolStripMenuItem.PerformClick())
        Assert.StartsWith("选择输入模式|", FormDriver.Shown.Single())
        Assert.False(ModuleMain.ProUnitItemNEW)
        Assert.Equal("", ModuleMain.OpenFileName)
    End Sub

    ' Input mode: the dialog shows the saved mode (the shipped setting.ini's) and OK writes the chosen one.
    <Fact>
    Public Sub InputModeIsWrittenToSettingIni()
        Dim ini = Beside("setting.ini")
        Using f As New Dialog_sportmode
            f.Show()
            Assert.True(f.RadioButtonNT.Checked)
            f.RadioButtonT.Checked = True
            f.new_mode.Checked = True
            f.OK_Button.PerformClick()
        End Using
        Assert.Equal("True", ModuleMain.GetINI("Setting", "ProUnitItemNEW", "", ini))
        Assert.Equal("False", ModuleMain.GetINI("Setting", "new_mode", "", ini))
    End Sub

    ' Meet password: OK hands the typed password to the program.
    <Fact>
    Public Sub MeetPasswordIsTakenOnOk()
        ModuleMain.InputPass = ""
        Using f As New ItemPass
            f.Show()
            f.TextBox1.Text = "mima8"
            f.OK_Button.PerformClick()
        End Using
        Assert.Equal("mima8", ModuleMain.InputPass)
    End Sub

    ' Retype-the-code confirmation: a wrong code is refused with a message, the drawn code in any case passes.
    <Fact>
    Public Sub UnlockPassesOnlyTheDrawnCode()
        Using f As New unlock
            f.Show()
            Dim code = CStr(GetType(unlock).GetField("code", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f))
            Assert.Equal(4, code.Length)
            FormDriver.Shown.Clear()
            For Each typed In {"!!!!", code.ToLower()}
                f.TextBoxCode.Text = typed
                Answering(DialogResult.OK, Sub() f.OK_Button.PerformClick())
                Assert.Equal(If(typed = code.ToLower(), DialogResult.OK, DialogResult.None), f.DialogResult)
            Next
            Assert.Single(FormDriver.Shown)
        End Using
    End Sub

    ' Rounds per group: the group's cell (15 comma-separated counts, as the main window writes it back) is
    ' shown; OK keeps the counts in config.ini, from which a group with an empty cell is shown them.
    <Fact>
    Public Sub RoundsPerGroupShowTheGroupsCounts()
        Beside("config.ini")
        Using f As New setItem_Num
            f.num_str = "1,2,3,4,5,6,7,8,9,10,11,12,13,14,15"
            f.Show()
            Assert.Equal(5D, f.Num_J5.Value)
            Assert.Equal(12D, f.Num_J12.Value)
            Assert.Equal(15D, f.Num_QN3.Value)
            f.OK_Button.PerformClick()
            Assert.Equal(DialogResult.OK, f.DialogResult)
        End Using
        Using f As New setItem_Num
            f.Show()
            Assert.Equal({5D, 12D, 15D}, {f.Num_J5.Value, f.Num_J12.Value, f.Num_QN3.Value})
        End Using
    End Sub

    ' Add a unit: the code and name typed are inserted into unit (the unit-list mode: no group column).
    <Fact>
    Public Sub UnitIsAdded()
        Dim file = NewMeet()
        Beside("Config.ini")
        ModuleMain.ProUnitItem = False
        Try
            Using f As New Dialog_Unit_Add
                f.Show()
                f.TextBoxNum.Text = "05"
                f.TextBoxName.Text = "三中"
                f.OK_Button.PerformClick()
                Assert.Equal(DialogResult.OK, f.DialogResult)
            End Using
        Finally
            ModuleMain.ProUnitItem = True
        End Try
        Assert.Equal(1, Rows(file, "select * from unit where id=? and unitname=?", "05", "三中").Count)
    End Sub

    ' Unit quotas and the import of historical records are for registered users: unregistered, the
    ' main window shows its notice (by its title) instead of the dialog.
    <Fact>
    Public Sub QuotasAndRecordImportAreRefusedUnregistered()
        NewMeet()
        Dim main = MainWindow()
        For Each gate In {({"Button2_Click", "S376|"}), ({"InputLSJLToolStripMenuItem_Click", "提示|"})}
            FormDriver.Shown.Clear()
            ' The notice is followed by a Shell of the registration command, which is not there under Mono.
            Record.Exception(Sub() Answering(DialogResult.OK, Sub() GetType(SpcmsMain).GetMethod(gate(0), Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(main, {Nothing, EventArgs.Empty})))
            Assert.Single(FormDriver.Shown)
            Assert.StartsWith(gate(1), FormDriver.Shown(0))
        Next
    End Sub

    ' Records from a plan file (another meet file): its planned events are listed, with their times on the
    ' 24-hour clock, and OK stores them in the open meet.
    <Fact>
    Public Sub PlannedRecordsAreImportedFromAnotherMeet()
        Dim plan = NewMeet()
        Exec(plan, "insert into 計劃項目Master (運動名稱, 組別C, 組別I, 組別G, 項目名稱, 運動場地, 開始時間, 運動時間, 起跑數目, 項目序號) values (?, ?, ?, ?, ?, ?, ?, ?, ?, ?)",
             "田徑", "甲", "男", "A", "100米", "主場", "14:00:00", "0:00:12", "8", "1")
        Dim file = NewMeet()
        ' The event is there already for 男 and for 女 of 甲: only the 男 record takes the imported row.
        For Each i In {"男", "女"}
            Exec(file, "insert into 計劃項目記錄Master (運動名稱, 組別C, 組別I, 項目名稱, 開始時間) values (?, ?, ?, ?, ?)", "田徑", "甲", i, "跳遠", "09:00:00")
        Next
        ' The record-number rule as opening a meet reads it from the shipped settings (0: all planned events).
        ModuleMain.RecordWay = "0"
        ' The file chosen before the dialog opens, which it then reads straight away.
        ModuleMain.oldfilename = plan
        Using f As New ProRecordIn
            Answering(DialogResult.OK, Sub() f.Show())
            Assert.Equal({"田徑", "14:00:00"}, {f.Grid1.Cell(1, 1).Text, f.Grid1.Cell(1, 7).Text})
            Answering(DialogResult.OK, Sub() f.OK_Button.PerformClick())
        End Using
        Assert.Equal("女|跳遠|09:00:00;男|100米|14:00:00", String.Join(";", Rows(file, "select 組別I, 項目名稱, 開始時間 from 計劃項目記錄Master order by 組別I").Cast(Of DataRow)().Select(Function(r) String.Join("|", r.ItemArray))))
    End Sub

    ' Unit sections: each unit of the classes gets its section in part (a blank section stays empty).
    <Fact>
    Public Sub UnitSectionsAreSavedToPart()
        Dim file = NewMeet()
        Exec(file, "insert into class (unit) values (?)", "一中")
        Exec(file, "insert into class (unit) values (?)", "二中")
        Using f As New Unit_pastern
            f.Show()
            Assert.Equal(3, f.Grid1.Rows)
            f.Grid1.Cell(1, 2).Text = "东部"
            f.OK_Button.PerformClick()
        End Using
        Assert.Equal("东部", Rows(file, "select part from part where unit=?", "一中")(0)(0))
        Assert.Equal(1, Rows(file, "select * from part where unit=?", "二中").Count)
    End Sub

    ' Unit quotas (past the registration gate): the coefficients typed per unit are stored in Unit.
    <Fact>
    Public Sub UnitQuotasAreSavedToUnit()
        Dim file = NewMeet()
        ModuleMain.ProUnitItem = False
        Exec(file, "insert into ProjItemList (Unit, UnitCode) values (?, ?)", "一中", "01")
        Try
            Using f As New UnitNumfw
                f.Show()
                Assert.Equal("一中", f.Grid1.Cell(1, 2).Text)
                f.Grid1.Cell(1, 3).Text = "1.5"
                f.OK_Button.PerformClick()
            End Using
            ' Opened again, the unit shows its stored coefficients.
            Using f As New UnitNumfw
                f.Show()
                Assert.Equal({"1.5", ""}, {f.Grid1.Cell(1, 3).Text, f.Grid1.Cell(1, 4).Text})
            End Using
        Finally
            ModuleMain.ProUnitItem = True
        End Try
        Dim r = Rows(file, "select UnitNum1, UnitNum2 from Unit where UnitCode=? and UnitName=?", "01", "一中")
        Assert.Equal("1.5", r(0)(0))
        Assert.True(IsDBNull(r(0)(1)))
    End Sub

    ' Events to groups: an event of the library (of two) ticked under a group is added to the meet's items for that group.
    <Fact>
    Public Sub EventsAreAssignedToGroups()
        Dim catalogue = Beside("database/sportname.mdb")
        Exec(catalogue, "insert into sportname (c0) values (?)", "跳高")
        Exec(catalogue, "insert into sportname (c0) values (?)", "跳远")
        Exec(catalogue, "create table [跳高] (c0 text, c1 text, item text, bz1 text, mcselect text, mc1 text, mc2 text, mc3 text, mc4 text, mc5 text, samenum integer)")
        Exec(catalogue, "insert into [跳高] values ('', '', '跳高', '米', 'cj', '1', '2', '3', '4', '5', 2)")
        Dim file = NewMeet()
        Exec(file, "insert into group_name (item, c1, c2, c3) values (?, ?, ?, ?)", "甲组", False, True, False)
        Dim col = CStr(ModuleMain.getsexgroup("malesign", "甲组"))
        Exec(file, "create table [" & col & "] (item text)")
        ' 跳远 is set under the group already: its cell is locked, and a double-click (answered Yes) takes it off.
        Exec(file, "insert into [" & col & "] (item) values (?)", "跳远")
        Using f As New DiaLog_Add_Item
            Answering(DialogResult.OK, Sub() f.Show())
            Assert.Equal({"跳高", col}, {f.Grid1.Cell(1, 1).Text, f.Grid1.Cell(0, 3).Text})
            Assert.True(f.Grid1.Cell(2, 3).Locked)
            f.Grid1.Cell(2, 3).SetFocus()
            Answering(DialogResult.Yes, Sub() GetType(DiaLog_Add_Item).GetMethod("Grid1_MouseDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f, {f.Grid1, Nothing}))
            Assert.Equal(0, Rows(file, "select * from [" & col & "]").Count)
            f.Grid1.Cell(1, 3).Text = "√"
            Answering(DialogResult.OK, Sub() f.OK_Button.PerformClick())
        End Using
        Dim r = Rows(file, "select bz1, mc3, samenum from items where item=? and itemsource=?", "跳高", col)
        Assert.Equal({"米", "3", "2"}, {CStr(r(0)(0)), CStr(r(0)(1)), CStr(r(0)(2))})
    End Sub

    ' System event library: the parameters edited in the grid are saved to sports.mdb.
    <Fact>
    Public Sub SystemLibraryParametersAreSaved()
        Dim db = Beside("sports.mdb")
        Exec(db, "insert into setsysitem (c1, c3) values (?, ?)", "页眉", "校运会")
        Using f As New SetSYSItem
            f.Show()
            Assert.Equal("校运会", f.Grid1.Cell(1, 4).Text)
            f.Grid1.Cell(1, 4).Text = "市运会"
            Answering(DialogResult.OK, Sub() f.OK_Button.PerformClick())
        End Using
        Assert.Equal("市运会", Rows(db, "select c3 from setsysitem where c1=?", "页眉")(0)(0))
    End Sub

    ' Team grading: OK stores the six grade points of the group, and the dialog shows them again.
    <Fact>
    Public Sub TeamGradesAreStoredForTheGroup()
        Dim file = NewMeet()
        ' The group's own table, as the dialog's insert (three values) and its read (TeamScore) take it.
        Exec(file, "create table [甲组] (ID integer, TeamScore text, DataName text)")
        Using f As New Teamgrade With {.TGroupName = "甲组"}
            f.Show()
            Assert.Equal("30", f.MaskedTextBox1.Text)
            f.MaskedTextBox1.Text = "40"
            f.OK_Button.PerformClick()
        End Using
        Assert.Equal("40#25#20#15#10#5", Rows(file, "select TeamScore from [甲组]")(0)(0))
        ' A second OK updates the stored scale.
        Using f As New Teamgrade With {.TGroupName = "甲组"}
            f.Show()
            Assert.Equal("40", f.MaskedTextBox1.Text)
            f.MaskedTextBox2.Text = "35"
            f.OK_Button.PerformClick()
        End Using
        Assert.Equal("40#35#20#15#10#5", Rows(file, "select TeamScore from [甲组]")(0)(0))
    End Sub

    ' Add and remove rounds: opened as the main window opens it, the dialog offers the meet's groups and
    ' their events with their rounds; 计分 to 排名 adds the ranking and points-entry rounds, and another
    ' event's rounds stay as they are; 计分 to 积分 removes the points-entry round with its results.
    <Fact>
    Public Sub RoundsAreAddedAndRemoved()
        Dim change = Sub(oldsc As String, sc As String)
                         Using f As New EditSaiCheng With {.Gname = "甲组", .Iname = "跳远", .oldsc = oldsc}
                             f.Show()
                             f.ComboBoxItemType.Text = sc
                             Answering(DialogResult.OK, Sub() f.OK_Button.PerformClick())
                         End Using
                     End Sub
        Dim file = NewMeet()
        ' The group (men), the event's round and its schedule row.
        Exec(file, "insert into [group] (item, male, female, malefemale) values (?, ?, ?, ?)", "甲组", True, False, False)
        Exec(file, "insert into item (itemgroup, item, sc, rowid) values (?, ?, ?, ?)", "甲男组", "跳远", "计分", 1)
        Exec(file, "insert into item (itemgroup, item, sc, Columnwidth) values (?, ?, ?, ?)", "甲男组", "跳远", "赛程", "1")
        Exec(file, "insert into item (itemgroup, item, sc, rowid) values (?, ?, ?, ?)", "乙男组", "跳高", "计分", 2)
        Using f As New EditSaiCheng
            f.Show()
            Assert.Equal({"甲男组", "跳远", "计分"}, {f.ComboBoxGroup.Text, f.ComboBoxItem.Text, f.ComboBoxItemType.Text})
            f.ComboBoxItemType.Text = "排名"
            Answering(DialogResult.OK, Sub() f.OK_Button.PerformClick())
        End Using
        Assert.Equal({"排名", "积分", "积分输入", "赛程"}, Rows(file, "select sc from item where item = '跳远' order by sc").Cast(Of DataRow).Select(Function(r) CStr(r(0))))
        Assert.Equal({"乙男组", "跳高", "计分"}, Rows(file, "select itemgroup, item, sc from item where rowid = 2")(0).ItemArray.Select(Function(v) CStr(v)))

        file = NewMeet()
        Exec(file, "insert into item (itemgroup, item, sc, rowid) values (?, ?, ?, ?)", "甲组", "跳远", "计分", 1)
        Exec(file, "insert into item (itemgroup, item, sc, rowid) values (?, ?, ?, ?)", "甲组", "跳远", "积分输入", 2)
        Exec(file, "insert into result (rowid, itemname) values (?, ?)", 2, "跳远")
        change("计分", "积分")
        Assert.Equal({"积分"}, Rows(file, "select sc from item").Cast(Of DataRow).Select(Function(r) CStr(r(0))))
        Assert.Equal(0, Rows(file, "select * from result").Count)
    End Sub

    ' Points per place: the event typed into the second tab's blank row is stored in tb_fenshu, and the
    ' points typed under it are saved there, one field a place.
    <Fact>
    Public Sub PointsPerPlaceAreSaved()
        Dim file = NewMeet()
        Exec(file, "insert into fz (FZ) values (?)", "径赛")
        Using f As New DialogFenshu
            f.Show()
            f.TabControl1.SelectedTab = f.TabPage2
            f.Grid2.Cell(1, 2).Text = "径赛"
            Answering(DialogResult.OK, Sub() f.Button1.PerformClick())
            f.TabControl1.SelectedTab = f.TabPage1
            Assert.Equal("径赛", f.Grid1.Cell(0, 1).Text)
            f.Grid1.Cell(1, 1).Text = "9"
            f.Grid1.Cell(3, 1).Text = "4"
            f.OK_Button.PerformClick()
        End Using
        Assert.Equal("9,,4", Rows(file, "select xmvalue from tb_fenshu where xmtext=?", "径赛")(0)(0))
    End Sub

    ' Standard events: the events of LSRP.mdb are offered.
    <Fact>
    Public Sub StandardEventsAreListed()
        Dim db = Beside("LSRP.mdb")
        Exec(db, "insert into allitem (c0, c1, c2) values (?, ?, ?)", "1", "田径", "跳高")
        Using f As New AllitemADD
            f.Show()
            Assert.Equal("跳高", f.Grid1.Cell(1, 2).Text)
        End Using
    End Sub

    ' Combined-event series: an edited series is saved to ItemBase.mdb.
    <Fact>
    Public Sub CombinedSeriesAreSaved()
        Dim db = Beside("ItemBase.mdb")
        NewMeet()
        Exec(db, "insert into Items (c1, c2) values (?, ?)", "01", "全能")
        Using f As New AllItemForm
            f.Show()
            Assert.Equal("全能", f.Grid1.Cell(1, 3).Text)
            f.Grid1.Cell(1, 3).Text = "七项全能"
            Answering(DialogResult.OK, Sub() f.OK_Button.PerformClick())
        End Using
        Assert.Equal("七项全能", Rows(db, "select c2 from Items where c1=?", "01")(0)(0))
    End Sub

    ' A series that cannot be saved (its row is gone from ItemBase.mdb meanwhile) keeps the dialog open.
    <Fact>
    Public Sub CombinedSeriesStayOpenWhenNotSaved()
        Dim db = Beside("ItemBase.mdb")
        NewMeet()
        Exec(db, "insert into Items (c1, c2) values (?, ?)", "02", "全能")
        Exec(db, "insert into Items (c1, c2) values (?, ?)", "03", "七项")
        For Each t In {"全能", "七项"}
            Exec(db, "create table [" & t & "] (ID integer primary key, c1 text, c2 text, c3 text, c4 text, c5 text, c6 text, c7 text, c8 text, c9 text)")
        Next
        Exec(db, "insert into [全能] (ID, c1) values (1, '01')")
        Using f As New AllItemForm
            f.Show()
            ' A series' packages that can't be saved stay in Grid2, edits kept, when another series is clicked.
            Dim clickSeries = Sub(r As Integer)
                                  f.Grid1.Range(r, 1, r, 1).SelectCells()
                                  Answering(DialogResult.OK, Sub() GetType(AllItemForm).GetMethod("Grid1_Click", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f, {f.Grid1, EventArgs.Empty}))
                              End Sub
            clickSeries(1)
            f.Grid2.Cell(1, 2).Text = "09"
            Exec(db, "delete from [全能]")
            clickSeries(2)
            Assert.Equal("09", f.Grid2.Cell(1, 2).Text)
            f.Grid1.Cell(1, 3).Text = "十项全能"
            Exec(db, "delete from Items")
            Answering(DialogResult.OK, Sub() f.OK_Button.PerformClick())
            Assert.True(f.Visible)
            Assert.NotEqual(DialogResult.OK, f.DialogResult)
        End Using
    End Sub

    ' Heats and lanes, on a round as the heats job draws it (every row has the round's itemsequence):
    ' the group's events are listed, the round is found, given lanes from the middle out (8 lanes) and
    ' saved, each lane to its own athlete.
    <Fact>
    Public Sub HeatsGetLanesFromTheMiddle()
        Dim file = NewMeet()
        Exec(file, "insert into itemnames (itemgroup, itemname, isgroup, itemtype, sportpd) values (?, ?, ?, ?, ?)", "甲组", "100米", "False", "径赛", "8")
        For Each a In {({"1", "张一"}), ({"2", "李二"}), ({"3", "王三"})}
            Exec(file, "insert into au (id, name) values (?, ?)", a(0), a(1))
            Exec(file, "insert into items (itemname, itemtype, itemsequence, itemtext, itemtext2) values (?, ?, ?, ?, ?)", "100米", "甲组", "预赛", a(0), "")
        Next
        Using f As New SetItemGroup
            f.Show()
            Answering(DialogResult.OK, Sub() f.OK_Button.PerformClick())
        End Using
        Dim shown As String()
        Using f As New ItemDcEdit
            f.Show()
            f.ComboBoxGroup.Text = "甲组"
            GetType(ItemDcEdit).GetMethod("ComboBoxGroup_SelectedIndexChanged", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f, {f.ComboBoxGroup, EventArgs.Empty})
            Assert.Equal({"100米"}, f.ComboBoxItem.Items.Cast(Of String)())
            f.ComboBoxItemType.Text = "预赛"
            f.ButtonFind.PerformClick()
            Assert.Equal(4, f.Grid1.Rows)
            f.ButtonHB.PerformClick()
            shown = Enumerable.Range(1, 3).Select(Function(r) f.Grid1.Cell(r, 2).Text & "|" & f.Grid1.Cell(r, 4).Text & "|" & f.Grid1.Cell(r, 5).Text).ToArray()
            Assert.Equal({"1A01|4", "1A01|5", "1A01|3"}, shown.Select(Function(x) x.Substring(x.IndexOf("|"c) + 1)))
            Answering(DialogResult.OK, Sub() f.Buttonsave.PerformClick())
            ' An event that the group doesn't hold, typed with no ">>", is searched as an old library's.
            f.ComboBoxItem.Text = "跳远"
            Dim library = Beside("model_g.mdb")
            FormDriver.Said.Clear()
            Answering(DialogResult.OK, Sub() f.ButtonFind.PerformClick())
            Assert.Contains("旧版本", FormDriver.Said.FirstOrDefault())
            ' A sequence event ("name>>sequence") is looked up by its sequence in the library's table.
            Exec(library, "create table [接力] (istype TEXT, itemtypename TEXT, itemsequence TEXT, itemplaytouid TEXT, sportpd TEXT)")
            Exec(library, "insert into [接力] (itemtypename, itemsequence) values (?, ?)", "田赛", "1")
            f.ComboBoxItem.Text = "接力>>1"
            Answering(DialogResult.OK, Sub() f.ButtonFind.PerformClick())
            Assert.Equal("田赛", ModuleMain.ItemType)
        End Using
        Dim saved = Rows(file, "select au.name, itemplay, itemplaytouid from items inner join au on au.id = items.itemtext").Cast(Of DataRow)().Select(Function(r) CStr(r(0)) & "|" & CStr(r(1)) & "|" & CStr(r(2)))
        Assert.Equal(shown.OrderBy(Function(x) x).ToArray(), saved.OrderBy(Function(x) x).ToArray())
    End Sub

    ' Find in the grid: the next cell of the main window's grid holding the text gets the focus.
    <Fact>
    Public Sub FindMovesToTheCellHoldingTheText()
        Dim grid = MainWindow().Grid1
        grid.Rows = 6 : grid.Cols = 4
        grid.Cell(4, 2).Text = "第三中学"
        grid.Cell(1, 1).SetFocus()
        Using f As New FindAS
            f.Show()
            f.RadioAll.Checked = True
            f.CheckBox1.Checked = True
            f.TextBox1.Text = "三中"
            Answering(DialogResult.OK, Sub() f.OK_Button.PerformClick())
        End Using
        Assert.Equal({4, 2}, {grid.ActiveCell.Row, grid.ActiveCell.Col})
    End Sub

    ' Lane order from the lane count: middle lanes first, then outwards, never past the last lane; the heat
    ' draw's default lane mode gives the same order.
    <Theory>
    <InlineData(8, "4#5#3#6#2#7#1#8#")>
    <InlineData(7, "4#5#3#6#2#7#1#")>
    <InlineData(6, "3#4#2#5#1#6#")>
    Public Sub LaneOrderFromTheLaneCount(ByVal lanes As Integer, ByVal order As String)
        Assert.Equal(order, ModuleMain.PaoDao(lanes))
        ModuleMain.js_paodao = 1
        Assert.Equal(order, ModuleMain.JSPaoDao(lanes))
    End Sub

    ' Age limits: the summary the main window stores for a group, in the fields its cell reader takes (the
    ' date, then "min加max" ranges; or birth dates), gives one range (or one pair of birth dates) when men
    ' and women share it, and both otherwise.
    <Fact>
    Public Sub AgeLimitsCollapseWhenBothDivisionsAgree()
        Using f As New ageset
            f.Show()
            f.dates.Value = New Date(2026, 5, 1)
            f.Num1.Value = 10 : f.Num2.Value = 16 : f.Num3.Value = 10 : f.Num4.Value = 16
            Assert.Equal("2026-05-01,10加16", f.Label8.Text)
            f.Num4.Value = 15
            Assert.Equal("2026-05-01,10加16,10加15", f.Label8.Text)
            f.DateTimeM1.Value = New Date(2010, 1, 1) : f.DateTimeW1.Value = New Date(2010, 1, 1)
            f.DateTimeM2.Value = New Date(2012, 12, 31) : f.DateTimeW2.Value = New Date(2012, 12, 31)
            Assert.Equal("2010-01-01,2012-12-31", f.Label8.Text)
            f.DateTimeW2.Value = New Date(2013, 12, 31)
            Assert.Equal("2010-01-01,2012-12-31,2010-01-01,2013-12-31", f.Label8.Text)
        End Using
    End Sub

    ' Import base data from another meet file: the base and schedule tables take the other file's rows, and
    ' its meet title and date.
    <Fact>
    Public Sub BaseDataAreImportedFromAnotherMeet()
        Dim other = NewMeet()
        Exec(other, "insert into 基础设置 (ID) values (7)")
        Exec(other, "insert into 赛程设置 (ID) values (3)")
        Exec(other, "insert into 标准资料配置表 values (?, ?)", "春季运动会", "2026-04-01")
        Dim file = NewMeet()
        Exec(file, "insert into 基础设置 (ID) values (1)")
        Exec(file, "insert into 标准资料配置表 values (?, ?)", "旧", "")
        Try
            Using f As New LoadOldSteded
                f.Show()
                FormDriver.TypedFile = other
                Answering(DialogResult.OK, Sub() f.Button1.PerformClick())
                Assert.Equal("春季运动会", f.Label4.Text)
                f.CheckBoxTable.Checked = True
                Answering(DialogResult.No, Sub() f.OK_Button.PerformClick())
            End Using
        Finally
            FormDriver.TypedFile = Nothing
            ModuleMain.ProUnitItem = True
        End Try
        Assert.Equal({7}, Rows(file, "select ID from 基础设置").Cast(Of DataRow).Select(Function(r) CInt(r(0))))
        Assert.Equal(3, CInt(Rows(file, "select ID from 赛程设置")(0)(0)))
        Assert.Equal("春季运动会|2026-04-01", String.Join("|", Rows(file, "select * from 标准资料配置表")(0).ItemArray))
    End Sub

    ' Grade standards: a grade's end point, under its own header, edited in the grid is saved to PESCOREGRAD in sports.mdb,
    ' also after the student scores' tab was looked at.
    <Fact>
    Public Sub GradeStandardsAreSaved()
        Dim db = Beside("sports.mdb")
        Exec(db, "insert into PESCOREGRAD (体育项目, 性别, 评分等级, 评分起点, 评分止点) values (?, ?, ?, ?, ?)", "跳远", "女", "优秀", 5.5, 6)
        Using f As New Dialog_CGPF
            f.Show()
            Assert.Equal({"评分起点", "评分止点"}, {f.Grid1.Cell(0, 2).Text, f.Grid1.Cell(0, 4).Text})
            Assert.Equal("6", f.Grid1.Cell(1, 4).Text)
            f.TabControl1.SelectedIndex = 1
            f.TabControl1.SelectedIndex = 0
            f.Grid1.Cell(1, 4).Text = "6.5"
            Answering(DialogResult.OK, Sub() f.Button4.PerformClick())
        End Using
        Assert.Equal(6.5, Rows(db, "select 评分止点 from PESCOREGRAD")(0)(0))
    End Sub

    ' Grade standards from Excel: the exported template, filled in, is imported: a known grade gets its end
    ' point, a new one is added, and the student scores go to PESCOREGRAD_SCORE.
    <Fact>
    Public Sub GradeStandardsAreImportedFromTheExportedTemplate()
        Dim db = Beside("sports.mdb")
        Exec(db, "insert into PESCOREGRAD (体育项目, 性别, 评分等级, 评分起点, 评分止点) values (?, ?, ?, ?, ?)", "跳远", "男", "良好", 4.5, 5)
        ' The student score imported before: the import only marks it again.
        Exec(db, "insert into PESCOREGRAD_SCORE (体育项目, 性别, 评分等级, 评分, 标识) values (?, ?, ?, ?, ?)", "跳远", "男", "良好", "88", "未达标")
        Dim xls = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName() & ".xls")
        Try
            Using f As New Dialog_CGPF
                f.Show()
                f.TabControl1.SelectedTab = f.TabPage2
                FormDriver.TypedFile = xls
                Answering(DialogResult.OK, Sub() f.Button3.PerformClick())
                Dim book As NPOI.HSSF.UserModel.HSSFWorkbook
                Using s = IO.File.OpenRead(xls)
                    book = New NPOI.HSSF.UserModel.HSSFWorkbook(s)
                End Using
                Assert.Equal({"体育项目", "学生评分浏览"}, {book.GetSheetName(0), book.GetSheetName(1)})
                For Each row In {({"跳远", "男", "良好", "4.5", "5.2"}), ({"跳高", "女", "及格", "1.1", "1.3"})}
                    Dim r = book.GetSheetAt(0).CreateRow(book.GetSheetAt(0).LastRowNum + 1)
                    For c = 0 To 4
                        r.CreateCell(c).SetCellValue(row(c))
                    Next
                Next
                Dim sr = book.GetSheetAt(1).CreateRow(1)
                For c = 0 To 4
                    sr.CreateCell(c).SetCellValue({"跳远", "男", "良好", "88", "达标"}(c))
                Next
                Using s = IO.File.Create(xls)
                    book.Write(s)
                End Using
                Answering(DialogResult.OK, Sub() f.Button2.PerformClick())
            End Using
        Finally
            FormDriver.TypedFile = Nothing
            IO.File.Delete(xls)
        End Try
        Assert.Equal(5.2, Rows(db, "select 评分止点 from PESCOREGRAD where 体育项目=?", "跳远")(0)(0))
        Assert.Equal(1.3, Rows(db, "select 评分止点 from PESCOREGRAD where 体育项目=? and 性别=? and 评分等级=?", "跳高", "女", "及格")(0)(0))
        Assert.Equal("88|达标", String.Join(";", Rows(db, "select 评分, 标识 from PESCOREGRAD_SCORE where 体育项目=? and 性别=?", "跳远", "男").Cast(Of DataRow)().Select(Function(r) String.Join("|", r.ItemArray))))
    End Sub

    ' Bib numbers, first step: each entry of the event gets the next number, padded to the length
    ' chosen (4 digits).
    <Fact>
    Public Sub BibNumbersAreGivenInOrder()
        Dim file = NewMeet()
        ModuleMain.ProUnitItem = False
        Exec(file, "insert into 单位项目编号表 (项目编号) values (1)")
        Exec(file, "insert into 单位报名表 (性别) values (?)", "男")
        For Each n In {1, 2}
            Exec(file, "insert into 报名表 (报名编号, 项目编号) values (?, ?)", n, "1")
        Next
        Try
            Using f As New SetNumForm
                f.Show()
                Answering(DialogResult.OK, Sub() f.ButtonStep1.PerformClick())
            End Using
        Finally
            ModuleMain.ProUnitItem = True
        End Try
        Assert.Equal({"0001", "0002"}, Rows(file, "select 参赛号码 from 报名表 order by 报名编号").Cast(Of DataRow)().Select(Function(r) CStr(r(0))))
    End Sub

    ' Numbering ranges: each row gets the next free numbers for its count, counted apart per prefix (unregistered,
    ' the step that shows them cannot be chosen).
    <Fact>
    Public Sub NumberingRangesFollowEachOtherPerPrefix()
        NewMeet()
        Using f As New SetNumForm
            f.Show()
            ' Numbering by units (the second step) is for registered users.
            Assert.False(f.CheckBox1.Enabled)
            ' The second step's grid, as its unit list fills it.
            f.Panel6.Visible = False : f.Panel7.Visible = True : f.ButtonAuto.Visible = True
            For Each row In {"1|01|3|", "1|02|2|", "2|01|2|A", "2|02|1|A"}
                f.Grid1.AddItem(row.Replace("|", vbTab), True)
            Next
            Answering(DialogResult.OK, Sub() f.ButtonAuto.PerformClick())
            Assert.Equal({"1-3", "4-5", "1-2", "3-3"}, Enumerable.Range(1, 4).Select(Function(i) CInt(f.Grid1.Cell(i, 5).Text) & "-" & CInt(f.Grid1.Cell(i, 6).Text)))
        End Using
    End Sub
End Class
