Imports System.Data.OleDb
Imports System.Reflection
Imports System.Windows.Forms
Imports drareno
Imports Xunit

' Meet dates and session times, event durations, referees, scoring rule, weekly slots,
' the timetable (time_view) and the timing database / results file (Etiming, ETimingSet).
Public Class TimingTests
    Implements IDisposable

    ' The program's folder (under the test host, the host's own): files that a job opens or writes
    ' there are placed fresh from the test output and removed after each test.
    Private Shared ReadOnly Exe As String = Application.StartupPath
    Private ReadOnly placed As New List(Of String)

    Private Function Beside(ByVal name As String) As String
        Dim target = IO.Path.Combine(Exe, name)
        Dim source = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(TimingTests).Assembly.Location), name)
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(target))
        If IO.File.Exists(source) Then IO.File.Copy(source, target, True) Else IO.File.Delete(target)
        placed.Add(target)
        Return target
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f In placed.Concat(IO.Directory.GetFiles(Exe, "数据2*.txt"))
            IO.File.Delete(f)
        Next
        If IO.Directory.Exists(Exe & "/excel") Then IO.Directory.Delete(Exe & "/excel", True)
    End Sub

    Public Sub New()
        ModuleMain.NT888 = False
        ModuleMain.RegUnit = "未注册用户"
        ModuleMain.RegUsername = "未注册"
        ModuleMain.RegUserCode = "NO Code"
        ' Half-hour slots: the program's slot rule assumes each session is a whole number of slots long.
        ModuleMain.timeJG = 30
        ' Each test's meet is newly opened, as File>Open leaves it: the timetable is built, not reread.
        ModuleMain.form_process_opened = False
    End Sub

    ' Runs a private routine of a form, as its own handlers call it.
    Private Shared Function Run(ByVal target As Object, ByVal name As String, ParamArray args() As Object) As Object
        Return target.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(target, args)
    End Function

    ' Like FormDriver.Answering (OK), but a window is answered only once it shows: time_view hides
    ' itself while its Load opens its dialogs and builds the grid.
    Private Shared Sub AnsweringShown(ByVal job As Action)
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal).Reverse().Take(1).ToList()
                                   If f.Visible Then f.DialogResult = DialogResult.OK
                               Next
                           End Sub
        t.Start()
        Try
            job()
        Finally
            t.Stop() : t.Dispose()
        End Try
    End Sub


    ' --- meet dates and session times ---

    ' The main window's link opens time_process on a new meet: the template's empty range is asked for
    ' (SetHDW, answered OK) and the template's session times are shown; the times typed there and saved
    ' with OK bound the timetable that the main window opens next.
    <Fact>
    Public Sub SessionTimesTypedInTimeProcessBoundTheTimetable()
        Dim meet = NewMeet()
        Dim main = DefaultForm(Of SpcmsMain)()
        Dim tp = DefaultForm(Of time_process)()
        Dim opened As String = Nothing
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               Dim f = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(x) x.Modal AndAlso x.Visible)
                               If f Is tp Then
                                   t.Stop()
                                   opened = tp.starttime.Text & "-" & tp.Oendtime.Text
                                   tp.starttime.Text = "09:00" : tp.Mstarttime.Text = "09:00" : tp.Mendtime.Text = "11:00"
                                   tp.Ostarttime.Text = "14:00" : tp.Oendtime.Text = "16:00" : tp.endtime.Text = "16:00"
                                   Run(tp, "endtime_TextChanged", tp.starttime, EventArgs.Empty)
                                   tp.OK_Button.PerformClick()
                               ElseIf f IsNot Nothing Then
                                   f.DialogResult = DialogResult.OK
                               End If
                           End Sub
        t.Start()
        Try
            Run(main, "LinkLabel7_LinkClicked", main.LinkLabel7, New LinkLabelLinkClickedEventArgs(Nothing))
        Finally
            t.Dispose()
        End Try
        Assert.Equal("08:00-17:30", opened)
        Assert.Equal(1, Rows(meet, "SELECT * FROM times").Count)
        Dim header = TimetableFromTheMainWindow(meet)(0)
        Assert.Equal({"09:00", "16:00"}, {header(5), header.Last()})
    End Sub

    ' SetHDW, the dialog that time_view and time_process open for the meet's first and last day: up to
    ' 60 days in order is taken (OK); a longer or reversed range is refused with a warning.
    <Fact>
    Public Sub SetHDWTakesUpToSixtyDaysAndRefusesLongerOrReversedRanges()
        NewMeet()
        For Each range In {({#2026-01-01#, #2026-03-01#, DialogResult.OK}), ({#2026-01-01#, #2026-03-15#, DialogResult.None}), ({#2026-02-10#, #2026-02-01#, DialogResult.None})}
            Dim d As New SetHDW
            d.Show()
            d.Date1.Value = range(0) : d.Date2.Value = range(1)
            FormDriver.Shown.Clear()
            FormDriver.Answering(DialogResult.OK, Sub() d.OK_Button.PerformClick())
            Assert.Equal(range(2), d.DialogResult)
            Assert.Equal(range(2) = DialogResult.None, FormDriver.Shown.Any(Function(s) s.StartsWith("警告")))
            d.Dispose()
        Next
    End Sub

    ' time_process's date link opens SetHDW and stores the range it shows in place of the old one (Mono's dialogs lose the
    ' pickers' text on closing unless SetHDW makes their handles again).
    <Fact>
    Public Sub DateLinkStoresTheRangeSetHDWShows()
        Dim meet = NewMeet()
        Exec(meet, "UPDATE gxsj SET stime='2026-05-01', etime='2026-05-03'")
        Exec(meet, "INSERT INTO 1_hdw VALUES ('2026-05-01','2026-05-03')")
        Dim tp As New time_process
        tp.Show()
        FormDriver.Answering(DialogResult.OK, Sub() Run(tp, "LinkLabel1_LinkClicked", tp.LinkLabel1, New LinkLabelLinkClickedEventArgs(Nothing)))
        Dim stored = Rows(meet, "SELECT stime, etime FROM gxsj")
        Assert.Equal(1, stored.Count)
        Assert.Equal(#2026-05-03#, CDate(stored(0)(1)))
        tp.Dispose()
    End Sub

    ' --- event durations, referees, scoring rule, weekly slots ---

    ' The first OK works each T_Timecost row's minutes out (type min: c6 minutes per c8 hours times
    ' I_num: 20 / 8 * 3 = 7) into the grid and T_Item.i_Timecost; the second closes the dialog.
    <Fact>
    Public Sub EventDurationIsWorkedOutAndWrittenToTItem()
        Dim meet = NewMeet()
        Exec(meet, "INSERT INTO T_Timecost VALUES ('A组','游泳','x','3','2','min','20',Null,'8')")
        Exec(meet, "INSERT INTO T_Item (I_num, I_type, G_name, I_name) VALUES ('3','x','A组','游泳')")
        Beside("DB_templet/Timecost_templet.mdb")
        Dim f As New ItemTimecost
        f.Show()
        Assert.Equal("A组", f.Grid1.Cell(1, 1).Text)
        f.OK_Button.PerformClick()
        Assert.Equal("7", f.Grid1.Cell(1, 6).Text)
        Assert.Equal("7", Rows(meet, "SELECT i_Timecost FROM T_Item")(0)(0))
        f.OK_Button.PerformClick()
        Assert.Equal(DialogResult.OK, f.DialogResult)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub RefereeRolesAreSeededAndTickedRoleIsSaved()
        Dim meet = NewMeet()
        Dim f As New referee_Dialog
        f.Show()
        Assert.Equal(4, Rows(meet, "SELECT * FROM 【裁判名称】").Count)
        Assert.Equal("男子组", f.Grid1.Cell(1, 2).Text)
        Assert.Equal("皮卡", f.ComboBox_name.Text)
        f.Grid1.Cell(1, 1).Text = "True"
        Run(f, "Grid1_LostFocus", f.Grid1, EventArgs.Empty)
        Dim r = Rows(meet, "SELECT 【裁判名称】, 【裁判身份】 FROM 【参赛裁判】")
        Assert.Equal(1, r.Count)
        Assert.Equal("皮卡", r(0)(0))
        Assert.Equal("男子组", r(0)(1))
        ' Unticked again, the role's row is removed.
        f.Grid1.Cell(1, 1).Text = "False"
        Run(f, "Grid1_LostFocus", f.Grid1, EventArgs.Empty)
        Assert.Empty(Rows(meet, "SELECT * FROM 【参赛裁判】"))
        f.Dispose()
    End Sub

    ' The event picker that referee_Dialog opens (Item_Dialog) leaves out the events of item_type's type 1;
    ' with no event left, it says so.
    <Fact>
    Public Sub EventPickerSaysWhenNoEventIsLeft()
        Dim meet = NewMeet()
        Exec(meet, "INSERT INTO item_type (item_id) VALUES (1)")
        FormDriver.Said.Clear()
        Using f As New Item_Dialog
            FormDriver.Answering(DialogResult.OK, Sub() f.Show())
        End Using
        Assert.Equal({"没有新增的 项目"}, FormDriver.Said)
    End Sub

    ' The venue list that referee_Dialog's 设置场地名称 link opens: a renamed venue is saved.
    <Fact>
    Public Sub VenueRenamedInTheListIsSaved()
        Dim meet = NewMeet()
        Exec(meet, "INSERT INTO 【场地名称】 (【场地名称】) VALUES ('一号馆')")
        Dim f As New data_Dialog With {.table_name = "【场地名称】"}
        f.Show()
        f.Grid_referee.Cell(1, 2).Text = "二号馆"
        FormDriver.Answering(DialogResult.OK, Sub() f.OK_Button.PerformClick())
        Assert.Equal("二号馆", Rows(meet, "SELECT 【场地名称】 FROM 【场地名称】")(0)(0))
    End Sub

    ' SetItem: the group filter lists 全部 and each group; a rule picked for an event is saved at once
    ' (分组.成绩 and the entrants' 得分); OK then rewrites 积分/原始得分/预赛 events as 淘汰赛 and empties
    ' their entrants' scores.
    <Fact>
    Public Sub ScoringRuleIsSavedWhenPickedAndConfirmClearsScores()
        Dim meet = NewMeet()
        For Each g In {"丙组", "甲组"}
            Exec(meet, "INSERT INTO [group] (item, male, female, malefemale) VALUES (?, ?, ?, ?)", g, True, False, False)
        Next
        Exec(meet, "INSERT INTO 分组 (IA组别, IB项目, 成绩) VALUES ('A组','100米','个人赛')")
        Exec(meet, "INSERT INTO 报名 (个人成绩, 得分, ID组别, IE项目) VALUES ('9.8','3','A组','100米')")
        Exec(meet, "INSERT INTO 分组 (IA组别, IB项目, 成绩) VALUES ('B''组','跳远','个人赛')")
        Dim f As New SetItem
        f.Show()
        Assert.Equal({"全部", "丙男组", "甲男组"}, f.ComboBoxGroup.Items.Cast(Of String)())
        Assert.Equal("100米", f.Grid1.Cell(1, 3).Text)
        ' a typed group, quote and all, filters the list
        f.ComboBoxGroup.Text = "B'组"
        f.Button1.PerformClick()
        Assert.Equal("跳远", f.Grid1.Cell(1, 3).Text)
        f.ComboBoxGroup.Text = "全部"
        f.Button1.PerformClick()
        ' a rule picked in column 4 is written at once
        f.Grid1.Cell(1, 4).Text = "原始得分"
        Dim changing = Activator.CreateInstance(GetType(FlexCell.Grid.CellChangingEventArgs), BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, New Object() {1, 4}, Nothing)
        Run(f, "Grid1_CellChanging", f.Grid1, changing)
        Assert.Equal("原始得分", Rows(meet, "SELECT 成绩 FROM 分组")(0)(0))
        Assert.Equal("原始得分", Rows(meet, "SELECT 得分 FROM 报名")(0)(0))
        FormDriver.Answering(DialogResult.OK, Sub() f.OK_Button.PerformClick())
        Assert.Equal("淘汰赛", Rows(meet, "SELECT 成绩 FROM 分组")(0)(0))
        Dim r = Rows(meet, "SELECT 个人成绩, 得分 FROM 报名")(0)
        Assert.Equal("", r(0))
        Assert.Equal("", r(1))
    End Sub

    <Fact>
    Public Sub WeeklySlotsAreListedAndClassTimesSavedToSzIni()
        Exec(Beside("career.mdb"), "INSERT INTO time (jh, wek, c2, 星期一上課時間) VALUES ('1','一','第一節','08:10')")
        Dim ini = Beside("sz.ini")
        Dim f As New SetGrade
        f.Show()
        Assert.Equal("08:10", f.Grid1.Cell(1, 4).Text)
        f.MaskedTextBox1.Text = "0730"
        Dim typed = f.MaskedTextBox1.Text
        f.CloseButton.PerformClick()
        Assert.NotEqual("", typed)
        Assert.Equal(typed, ModuleMain.GetINI("設定", "星期一上課時間", "", ini))
    End Sub

    ' A double-click on a time cell of the 星期二 tab asks for the new time and writes it to that
    ' row's column in career.mdb.
    <Fact>
    Public Sub WeeklySlotEditedByDoubleClickIsSavedToCareer()
        Dim career = Beside("career.mdb")
        Exec(career, "INSERT INTO time (jh, wek, c2, 星期三上課時間) VALUES ('1','一','第一節','08:10')")
        Exec(career, "INSERT INTO time (jh, wek, c2, 星期三上課時間) VALUES ('1','二','第一節','09:10')")
        Dim f As New SetGrade
        f.Show()
        f.TabControl1.SelectedIndex = 1
        Run(f, "TabControl1_Click", f.TabControl1, EventArgs.Empty)
        Assert.Equal("09:10", f.Grid1.Cell(1, 6).Text)
        f.Grid1.Cell(1, 6).SetFocus()
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               For Each box In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal).SelectMany(Function(x) x.Controls.OfType(Of TextBox)()).ToList()
                                   box.Text = "09:30"
                                   box.FindForm().AcceptButton.PerformClick()
                               Next
                           End Sub
        t.Start()
        Run(f, "Grid1_MouseDoubleClick", f.Grid1, New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0))
        t.Dispose()
        Assert.Equal("09:30", f.Grid1.Cell(1, 6).Text)
        Assert.Equal({"08:10", "09:30"}, Rows(career, "SELECT 星期三上課時間 FROM time ORDER BY wek").Cast(Of DataRow)().Select(Function(r) CStr(r(0))).ToArray())
        f.Dispose()
    End Sub

    ' --- the timetable ---

    ' Two days, the template's sessions (08:00-11:30 and 13:30-17:30) in 30-minute slots, one event with
    ' id 1; on a new time_view unless the one given (the default form that Item_list places into).
    Private Shared Function Timetable(ByVal meet As String, Optional ByVal tv As time_view = Nothing) As time_view
        Exec(meet, "UPDATE dates SET begindate='2026-05-01', enddate='2026-05-02'")
        Exec(meet, "INSERT INTO 事件信息表 VALUES ('1','游泳','一号馆')")
        Exec(meet, "INSERT INTO folder_qx (items_date) VALUES ('')")
        For Each f In IO.Directory.GetFiles(Exe, "数据2*.txt")
            IO.File.Delete(f)
        Next
        ' time_view is not shown here (TimetableWindowOpensFromTheMainWindowAndBuildsItsGrid shows it):
        ' the routines that Load, the buttons and the menu run are called as they call them.
        If tv Is Nothing Then tv = New time_view
        Run(tv, "Grid1_Load", tv.Grid1, EventArgs.Empty)
        Run(tv, "load_time")
        FormDriver.Answering(DialogResult.OK, Sub() Run(tv, "grid_start"))
        Return tv
    End Function

    ' Tools>Options' OK takes the slot length chosen there: the timetable built next has 10-minute columns.
    <Fact>
    Public Sub SlotLengthChosenInOptionsIsTheTimetables()
        Dim meet = NewMeet()
        Beside("Profile.ini")
        Using f As New optionForm
            FormDriver.Answering(DialogResult.OK, Sub() f.Show())
            f.numTimeJG.Value = 10
            FormDriver.Answering(DialogResult.OK, Sub() f.Button1.PerformClick())
        End Using
        Dim g = Timetable(meet).Grid1
        Assert.Equal({"08:00", "08:10"}, {g.Cell(0, 5).Text, g.Cell(0, 6).Text})
    End Sub

    ' The timetable as the main window's nav label opens it on the meet with one event (its dialogs answered
    ' OK, no saved timetable): the texts of its rows 0 and 1 when the window closes.
    Private Shared Function TimetableFromTheMainWindow(ByVal meet As String) As String()()
        Exec(meet, "INSERT INTO item (item) VALUES ('游泳')")
        Exec(meet, "INSERT INTO 事件信息表 VALUES ('1','游泳','一号馆')")
        For Each f In IO.Directory.GetFiles(Exe, "数据2*.txt")
            IO.File.Delete(f)
        Next
        Dim tv = DefaultForm(Of time_view)()
        Dim grid As String()() = Nothing
        AddHandler tv.FormClosing, Sub() grid = {0, 1}.Select(Function(r) Enumerable.Range(0, tv.Grid1.Cols).Select(Function(c) tv.Grid1.Cell(r, c).Text).ToArray()).ToArray()
        AnsweringShown(Sub() Run(DefaultForm(Of SpcmsMain)(), "Label33_Click", Nothing, EventArgs.Empty))
        Return grid
    End Function

    ' The main window's nav label opens the timetable on a new meet with one event: referee_Dialog
    ' (no itembasic yet) and SetHDW (the template's empty dates row) are answered OK, and the window
    ' builds its grid from the picked days (SetHDW's default: today to today + 3), the template's
    ' sessions and the events.
    <Fact>
    Public Sub TimetableWindowOpensFromTheMainWindowAndBuildsItsGrid()
        Dim meet = NewMeet()
        Dim grid = TimetableFromTheMainWindow(meet)
        Dim built = grid(0).Select(Function(text, c) grid(1)(c) & "/" & text).ToArray()
        Dim days = Rows(meet, "SELECT begindate, enddate FROM dates")
        Assert.Equal(1, days.Count)
        Assert.Equal(Today.AddDays(3), CDate(days(0)(1)))
        Assert.Equal({"游泳/项目", "一号馆/场地", Format(Today, "yyyy-MM-dd") & "/日期", "/08:00"}, built.Skip(2).Take(4).ToArray())
    End Sub

    Private Shared Sub Book(ByVal tv As time_view, ByVal text As String, ByVal c1 As Integer, ByVal c2 As Integer)
        tv.Grid1.Locked = False
        tv.Grid1.Cell(1, c1).Text = text
        If c2 > c1 Then tv.Grid1.Range(1, c1, 1, c2).MergeCells = True
        tv.Grid1.Range(1, c1, 1, c2).SelectCells()
    End Sub

    Private Const Booking As String = "张三" & vbCrLf & "138" & vbCrLf & "备注"

    <Fact>
    Public Sub TimetableIsBuiltFromDatesSessionsAndEvents()
        Dim tv = Timetable(NewMeet())
        Dim g = tv.Grid1
        Assert.Equal(3, g.Rows)
        Assert.Equal(22, g.Cols)
        Assert.Equal("游泳", g.Cell(1, 2).Text)
        Assert.Equal("2026-05-01", g.Cell(1, 4).Text)
        Assert.Equal("2026-05-02", g.Cell(2, 4).Text)
        Assert.Equal({"08:00", "08:30", "11:00", "11:30", "13:30", "14:00", "17:30"}, {5, 6, 11, 12, 13, 14, 21}.Select(Function(c) g.Cell(0, c).Text).ToArray())
        Assert.Equal(900, tv.CanUseTime)
        ' Built again from the full grid saved on the last close, it keeps one row per event and day.
        g.SaveFile(Exe & "\数据2.txt")
        FormDriver.Answering(DialogResult.OK, Sub() Run(tv, "grid_start"))
        Assert.Equal(3, g.Rows)
    End Sub

    <Fact>
    Public Sub BookingIsExtendedThenShortened()
        Dim meet = NewMeet()
        Dim tv = Timetable(meet)
        Book(tv, Booking, 5, 6)
        Run(tv, "Tool_Edit_A_Click", Nothing, EventArgs.Empty)
        Assert.True(tv.Grid1.Cell(1, 7).MergeCell)
        Dim r = Rows(meet, "SELECT items_date, value_time, tname, tel, bz FROM folder_qx")(0)
        Assert.Equal({"2026-05-01", "08:00-09:30", "张三", "138", "备注"}, r.ItemArray.Select(Function(x) CStr(x)).ToArray())

        tv.Grid1.Range(1, 5, 1, 7).SelectCells()
        Run(tv, "Tool_Edit_S_Click", Nothing, EventArgs.Empty)
        Assert.False(tv.Grid1.Cell(1, 7).MergeCell)
        Assert.True(tv.Grid1.Cell(1, 6).MergeCell)
        Assert.Equal("08:00-09:00", Rows(meet, "SELECT value_time FROM folder_qx")(0)(0))

        ' A booking that ends in the last column is not extended past the grid.
        Book(tv, Booking, tv.Grid1.Cols - 2, tv.Grid1.Cols - 1)
        FormDriver.Said.Clear()
        FormDriver.Answering(DialogResult.OK, Sub() Run(tv, "Tool_Edit_A_Click", Nothing, EventArgs.Empty))
        Assert.Equal({"超行无法交换"}, FormDriver.Said)
        Assert.Equal("08:00-09:00", Rows(meet, "SELECT value_time FROM folder_qx")(0)(0))
    End Sub

    <Fact>
    Public Sub BookingIsMovedToAFreeSlot()
        Dim meet = NewMeet()
        Dim tv = Timetable(meet)
        Book(tv, Booking, 5, 6)
        Run(tv, "Tool_Move_Click", Nothing, EventArgs.Empty)
        Assert.Equal("", tv.Grid1.Cell(1, 5).Text)
        ' the mouse over 14:00 of the same row, then a left click drops the booking there
        Dim rc = tv.Grid1.Cell(1, 14).Bounds
        GetType(FlexCell.Grid).GetMethod("OnMouseMove", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(tv.Grid1, {New MouseEventArgs(MouseButtons.None, 0, rc.X + 2, rc.Y + 2, 0)})
        Assert.Equal(14, tv.Grid1.MouseCol)
        FormDriver.Answering(DialogResult.OK, Sub() Run(tv, "Grid1_MouseClick", tv.Grid1, New MouseEventArgs(MouseButtons.Left, 1, rc.X + 2, rc.Y + 2, 0)))
        Assert.Equal(Booking, tv.Grid1.Cell(1, 14).Text)
        Assert.True(tv.Grid1.Cell(1, 15).MergeCell)
        Assert.Equal("14:00-15:00", Rows(meet, "SELECT value_time FROM folder_qx")(0)(0))
    End Sub

    <Fact>
    Public Sub CompactMovesBookingsToTheFirstFreeSlot()
        Dim meet = NewMeet()
        Dim tv = Timetable(meet)
        Book(tv, Booking, 8, 9)
        tv.Grid1.Range(1, 5, 1, 9).SelectCells()
        FormDriver.Answering(DialogResult.OK, Sub() Run(tv, "MoveFMenuItem_Click", Nothing, EventArgs.Empty))
        Assert.Equal(Booking, tv.Grid1.Cell(1, 5).Text)
        Assert.Equal("", tv.Grid1.Cell(1, 8).Text)
        Assert.Equal("08:00-09:00", Rows(meet, "SELECT value_time FROM folder_qx")(0)(0))
    End Sub

    <Fact>
    Public Sub DeletedBookingGoesBackToTheItemList()
        Dim meet = NewMeet()
        Exec(meet, "INSERT INTO 订单总表 (内容, 组名, 项目, 按日期, 具体时间) VALUES ('决赛','A组','游泳','2026-05-01','08:00')")
        Dim tv = Timetable(meet)
        Book(tv, "A组 游泳 决赛", 5, 6)
        FormDriver.Answering(DialogResult.Yes, Sub() Run(tv, "Button3_Click", Nothing, EventArgs.Empty))
        Assert.Equal("", tv.Grid1.Cell(1, 5).Text)
        Assert.False(tv.Grid1.Cell(1, 6).MergeCell)
        Dim r = Rows(meet, "SELECT 按日期, 具体时间 FROM 订单总表")(0)
        Assert.True(IsDBNull(r(0)) And IsDBNull(r(1)))
        ' the default Item_list form that the program's own code fills
        Dim list = DefaultForm(Of Item_list)()
        Assert.Equal("游泳", list.Grid1.Cell(1, 2).Text)
    End Sub

    ' A double-click on a free slot opens the item list; a double-click on an event there places its
    ' group's booking in the slot (Grid2_DoubleClick matches the groups that allgroupnames lists).
    <Fact>
    Public Sub EventDoubleClickedInTheItemListIsPlaced()
        Dim meet = NewMeet()
        Exec(meet, "INSERT INTO [group] (item, male, female, malefemale) VALUES (?, ?, ?, ?)", "甲组", True, False, False)
        Exec(meet, "INSERT INTO 订单总表 (内容, 组名, 项目) VALUES ('决赛','甲男组','游泳')")
        Exec(meet, "INSERT INTO T_Item (G_name, I_name, i_Timecost) VALUES ('甲男组','游泳','60')")
        Exec(meet, "INSERT INTO item_group (Large_Class, Group_name, Item) VALUES ('径赛','甲男组','游泳')")
        Dim tv = Timetable(meet, DefaultForm(Of time_view)())
        Dim list = DefaultForm(Of Item_list)()
        Try
            tv.Grid1.Cell(1, 5).SetFocus()
            Run(tv, "Grid1_DoubleClick", tv.Grid1, EventArgs.Empty)
            list.Grid2.Cell(1, 1).SetFocus()
            Run(list, "Grid2_DoubleClick", list.Grid2, EventArgs.Empty)
            Assert.Equal("甲男组 游泳 决赛", tv.Grid1.Cell(1, 5).Text)
            Assert.Equal("08:00@09:00", Rows(meet, "SELECT 具体时间 FROM 订单总表")(0)(0))
        Finally
            list.Dispose() : tv.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub ClearEmptiesTheTimetableTableAndSaveWritesTheGridFiles()
        Dim meet = NewMeet()
        Exec(meet, "INSERT INTO time_itable DEFAULT VALUES")
        Dim tv = Timetable(meet)
        FormDriver.Answering(DialogResult.Yes, Sub() Run(tv, "ButtonAuto_Click", Nothing, EventArgs.Empty))
        Assert.Equal(0, Rows(meet, "SELECT * FROM time_itable").Count)
        Assert.Equal(3, tv.Grid1.Rows)

        Dim saved = Exe & "\excel\" & MD5.MD5CODE(meet, 16) & "\run_time.xls"
        FormDriver.Answering(DialogResult.OK, Sub() Run(tv, "Button1_Click", Nothing, EventArgs.Empty))
        Assert.True(IO.File.Exists(saved))
        Dim back As New FlexCell.Grid
        back.OpenFile(saved)
        Assert.Equal("游泳", back.Cell(1, 2).Text)
    End Sub

    ' 导出Excel: the grid, headers included, goes to the file named in the save dialog.
    <Fact>
    Public Sub TimetableIsExportedToTheNamedExcelFile()
        Dim tv = Timetable(NewMeet())
        Book(tv, Booking, 5, 6)
        Dim xls = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName() & ".xls")
        FormDriver.TypedFile = xls
        Try
            FormDriver.Answering(DialogResult.OK, Sub() Run(tv, "Button2_Click", Nothing, EventArgs.Empty))
        Finally
            FormDriver.TypedFile = Nothing
        End Try
        Using s = IO.File.OpenRead(xls)
            Dim sh = New NPOI.HSSF.UserModel.HSSFWorkbook(s).GetSheetAt(0)
            Dim text = Function(r As Integer, c As Integer) sh.GetRow(r).GetCell(c).StringCellValue
            Assert.Equal({"项目", "日期", "08:00"}, {text(0, 2), text(0, 4), text(0, 5)})
            Assert.Equal({"游泳", "2026-05-01", Booking}, {text(1, 2), text(1, 4), text(1, 5)})
        End Using
        IO.File.Delete(xls)
    End Sub

    ' --- timing database and results file ---

    ' The timing window opens from the main window only with a dongle and its licence: without one,
    ' a message and no window.
    <Fact>
    Public Sub TimingWindowIsRefusedWithoutTheDongle()
        NewMeet()
        Dim main = DefaultForm(Of SpcmsMain)()
        FormDriver.Shown.Clear()
        FormDriver.Answering(DialogResult.OK, Sub() Run(main, "Label46_Click", Nothing, EventArgs.Empty))
        Assert.Equal(1, FormDriver.Shown.Count)
        Assert.False(Application.OpenForms.OfType(Of Etiming)().Any())
    End Sub

    ' Etiming's Button3 (to_excel): each listed heat's timing records (SPORT_REC, by event, heat
    ' number and group) go to the named Excel file.
    <Fact>
    Public Sub TimingRecordsOfTheListedHeatsAreExported()
        Dim meet = NewMeet()
        Exec(meet, "INSERT INTO time_record VALUES ('男子组100米','3','12','','男子组','决赛','100米','','')")
        Exec(meet, "INSERT INTO SPORT_REC (SPORT_ITEMID, sport_nom, id_no, SPORT_REL) VALUES ('男子组100米', 3, '12', '12.50')")
        ModuleMain.FileDBPath = ""
        Dim f As New Etiming
        Run(f, "ItemList")
        Dim xls = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName() & ".xls")
        FormDriver.TypedFile = xls
        Try
            FormDriver.Answering(DialogResult.OK, Sub() Run(f, "Button3_Click", Nothing, EventArgs.Empty))
        Finally
            FormDriver.TypedFile = Nothing
        End Try
        Using s = IO.File.OpenRead(xls)
            Dim row = New NPOI.HSSF.UserModel.HSSFWorkbook(s).GetSheetAt(0).GetRow(1)
            Assert.Equal({"男子组100米", "12.50", "3"}, {1, 5, 6}.Select(Function(c) row.GetCell(c).StringCellValue).ToArray())
        End Using
        IO.File.Delete(xls)
        f.Dispose()
    End Sub

    ' A results file: its header (男子组100米决赛3: unit 3 of that event), results from line 7 (the default).
    Private Shared Function ResultsFile(ByVal header As String, ParamArray rows() As String) As String
        Dim txt = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName() & ".txt")
        IO.File.WriteAllLines(txt, {header, "-", "-", "-", "-", "-"}.Concat(rows), New Text.UTF8Encoding(True))
        Return txt
    End Function

    ' ETimingSet for 男子组 100米 决赛 shown as Etiming opens it, its Load reading the given file.
    Private Function ResultsDialog(ByVal file As String) As ETimingSet
        Beside("config.ini")
        ' as opening the meet leaves it (GetINI's default): Mono's Declare marshalling throws on Nothing
        ModuleMain.FileDBPath = ""
        Dim f As New ETimingSet With {.G_name = "男子组", .I_name = "100米", .I_type = "决赛"}
        FormDriver.TypedFile = file
        Try
            FormDriver.Answering(DialogResult.OK, Sub() f.Show())
        Finally
            FormDriver.TypedFile = Nothing
        End Try
        Return f
    End Function

    ' ETimingSet opens the file on Load; OK puts each row's result (column 起跳) on the entrant that
    ' rep<group> lists under the file's unit and the row's 单位 column, in rep.
    <Fact>
    Public Sub ImportedResultsAreWrittenToTheMatchingEntrants()
        Dim meet = NewMeet()
        Exec(meet, "INSERT INTO C单位名称表 (ID, 姓名, 组别, 项目名称) VALUES ('A01','男子组','决赛','100米')")
        Exec(meet, "CREATE TABLE rep男子组 (报名名称 TEXT, 项目名称 TEXT, 组别 TEXT, 种类 TEXT, 单位 TEXT, 删除标记 INTEGER)")
        Exec(meet, "INSERT INTO rep男子组 VALUES ('E1','100米','决赛','一中','A01_003',0)")
        Exec(meet, "INSERT INTO rep (报名名称) VALUES ('E1')")
        Exec(meet, "INSERT INTO rep (报名名称) VALUES ('E2')")
        Dim f = ResultsDialog(ResultsFile("男子组100米决赛3", "1 一中 张三 110 甲 12.50", "2 二中 李四 111 乙 13.00"))
        Assert.Equal("A01_003", f.Label4.Text)
        FormDriver.Answering(DialogResult.OK, Sub() f.OK_Button.PerformClick())
        Assert.Equal(1, f.save_ok)
        Assert.Equal(DialogResult.OK, f.DialogResult)
        Dim r = Rows(meet, "SELECT 报名名称, 性别 FROM rep ORDER BY 报名名称")
        Assert.Equal("12.5", r(0)(1))
        Assert.True(IsDBNull(r(1)(1)))
    End Sub

    ' Refusals: a results file whose header names no unit of the event is not taken (OK asks for one,
    ' writes nothing, stays open); the timing database gets no units without a game number.
    <Fact>
    Public Sub ResultsWithoutUnitAndUnitsWithoutGameAreRefused()
        Dim meet = NewMeet()
        Exec(meet, "INSERT INTO rep (报名名称) VALUES ('E1')")
        Dim f = ResultsDialog(ResultsFile("成绩表", "1 一中 张三 110 甲 12.50"))
        Assert.Equal("无法确定单位", f.Label4.Text)
        FormDriver.Said.Clear()
        FormDriver.Answering(DialogResult.OK, Sub() f.OK_Button.PerformClick())
        Assert.Equal({"请选择或录入一个参赛队组！"}, FormDriver.Said)
        Assert.Equal(DialogResult.None, f.DialogResult)
        Assert.True(IsDBNull(Rows(meet, "SELECT 性别 FROM rep")(0)(0)))
        f.Dispose()

        Exec(meet, "INSERT INTO unit (UnitCode, unitname) VALUES ('U1','一中')")
        Dim timing = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName() & ".mdb")
        IO.File.WriteAllBytes(timing, {})
        Exec(timing, "CREATE TABLE unit (figurecode INTEGER, unitcode TEXT, unitname TEXT)")
        Dim e As New Etiming
        FormDriver.Said.Clear()
        FormDriver.Answering(DialogResult.OK, Sub() Run(e, "fpdb_writeunit", timing, -1))
        Assert.Equal({"没有组别，不合并！"}, FormDriver.Said)
        Assert.Equal(0, Rows(timing, "SELECT * FROM unit").Count)
        e.Dispose()
    End Sub

    ' Etiming's write of the meet into the timing database: the units (WriteFP_DB_Click runs this
    ' after getgameID, whose connection string is a hidden string, so the button itself stops there).
    <Fact>
    Public Sub UnitsAreWrittenIntoTheTimingDatabaseOnce()
        Dim meet = NewMeet()
        Exec(meet, "INSERT INTO unit (UnitCode, unitname) VALUES ('U1','一中')")
        Dim timing = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName() & ".mdb")
        IO.File.WriteAllBytes(timing, {})
        Exec(timing, "CREATE TABLE unit (figurecode INTEGER, unitcode TEXT, unitname TEXT)")
        Dim f As New Etiming
        Run(f, "fpdb_writeunit", timing, 5)
        Run(f, "fpdb_writeunit", timing, 5)
        Dim r = Rows(timing, "SELECT figurecode, unitcode, unitname FROM unit")
        Assert.Equal(1, r.Count)
        Assert.Equal({"5", "U1", "一中"}, r(0).ItemArray.Select(Function(x) CStr(x)).ToArray())
        f.Dispose()
    End Sub

    <Fact>
    Public Sub ResultsTextFileIsReadWithItsUnitFromTheHeader()
        Dim meet = NewMeet()
        Exec(meet, "INSERT INTO C单位名称表 (ID, 姓名, 组别, 项目名称) VALUES ('A01','男子组','决赛','100米')")
        ModuleMain.WriteINI("setup_jg", "cx_start_line", "7", Beside("config.ini"))
        Dim txt = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName() & ".txt")
        IO.File.WriteAllLines(txt, {"男子组100米决赛3", "-", "-", "-", "-", "-", "1 张三 12.50", "2 李四 作弊警告", "3  王五   13.10"}, New Text.UTF8Encoding(True))
        Dim f As New ETimingSet With {.G_name = "男子组", .I_name = "100米", .I_type = "决赛"}
        Dim before = f.Grid1.Rows
        Run(f, "ReadTxt", txt)
        Assert.Equal("A01_003", f.Label4.Text)
        Assert.Equal(before + 2, f.Grid1.Rows)
        Assert.Equal("王五", f.Grid1.Cell(before + 1, 2).Text)
        Assert.Equal("13.10", f.Grid1.Cell(before + 1, 3).Text)
        f.Dispose()
    End Sub
End Class
