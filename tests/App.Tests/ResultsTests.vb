Imports System.IO
Imports System.Net
Imports System.Reflection
Imports System.Threading
Imports Xunit
Imports drareno

' Results entry (Itemprocess) and the dialogs it opens, on a meet made from the schema.
Public Class ResultsTests
    Implements IDisposable

    ' Files the jobs open or write beside the program (under the test host, the host's folder) are
    ' placed fresh from the test output and removed after each test.
    Private ReadOnly placed As New List(Of String)

    Private Function Beside(ByVal name As String) As String
        Dim source = Path.Combine(Path.GetDirectoryName(GetType(ResultsTests).Assembly.Location), name)
        Dim folder = Path.GetDirectoryName(name)
        Dim dirs = {Application.StartupPath}.AsEnumerable()
        If folder <> "" Then
            ' Other tests may leave the folder under another case: fill each one the host holds.
            dirs = Directory.GetDirectories(Application.StartupPath).Where(Function(d) String.Equals(Path.GetFileName(d), folder, StringComparison.OrdinalIgnoreCase)).ToList()
            If Not dirs.Any() Then dirs = {Directory.CreateDirectory(Path.Combine(Application.StartupPath, folder)).FullName}
        End If
        For Each d In dirs
            Dim target = Path.Combine(d, Path.GetFileName(name))
            ' cp, since MONO_IOMAP may send a write to the other-case folder
            If IO.File.Exists(source) Then Process.Start("cp", """" & source & """ """ & target & """").WaitForExit() Else IO.File.Delete(target)
            placed.Add(target)
        Next
        Return placed.Last()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f In placed
            IO.File.Delete(f)
        Next
    End Sub

    ' The state that the unregistered start leaves, a meet file, and one event: 甲组 100米 决赛.
    Private Function Meet(Optional ByVal itemType As String = "混合径赛") As String
        ModuleMain.NT888 = False
        ModuleMain.RegUnit = "未注册用户"
        ModuleMain.RegUsername = "未注册"
        ModuleMain.RegUserCode = "NO Code"
        ModuleMain.ProessMode = True
        ModuleMain.GroupName = "甲组"
        ModuleMain.ItemName = "100米"
        ModuleMain.ItemSequence = "决赛"
        ModuleMain.ItemType = itemType
        ModuleMain.isAllItem = False
        ModuleMain.autocourse = False
        Dim file = NewMeet()
        Beside("Database/Database.mdb")
        Beside("config.ini")
        Beside("Course.ini")
        Exec(file, "insert into groupi (ItemType, ItemPXFS, ItemLQMC, itemSJGS, itemFenZ, ItemTemNum, ItemName, GroupName) values (?,?,?,?,?,?,?,?)",
             itemType, "从低到高", "8", "", "", "0", "100米", "甲组")
        Return file
    End Function

    Private Shared Function Field(Of T)(ByVal f As Itemprocess, ByVal name As String) As T
        Return CType(GetType(Itemprocess).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), T)
    End Function

    ' Waits for a job's thread, keeping the window's messages flowing (its message boxes get answered).
    Private Shared Function Finished(ByVal t As Thread) As Boolean
        Dim sw = Stopwatch.StartNew()
        While t.IsAlive AndAlso sw.ElapsedMilliseconds < 10000
            Application.DoEvents()
            Thread.Sleep(20)
        End While
        Return Not t.IsAlive
    End Function

    ' Find, as the user starts a round: the group, event and round chosen, the search thread run.
    Private Shared Sub Find(ByVal f As Itemprocess, Optional ByVal item As String = "100米")
        FormDriver.Shown.Clear() : FormDriver.Said.Clear()
        f.ComboBoxGroup.Text = "甲组" : f.ComboBoxItem.Text = item : f.ComboBoxItemType.Text = "决赛"
        Answering(DialogResult.OK, Sub()
                                       f.ButtonFind.PerformClick()
                                       Assert.True(Finished(Field(Of Thread)(f, "mtt")))
                                   End Sub)
        Assert.True(FormDriver.Shown.Count = 0, String.Join(";", FormDriver.Shown) & String.Join(";", FormDriver.Said))
    End Sub

    ' Each grid row's cells, joined by "|".
    Private Shared Function RowTexts(ByVal g As FlexCell.Grid) As List(Of String)
        Return Enumerable.Range(1, g.Rows - 1).Select(Function(r) String.Join("|", Enumerable.Range(1, g.Cols - 1).Select(Function(c) g.Cell(r, c).Text)).TrimEnd("|"c)).ToList()
    End Function

    Private Shared Function GridText(ByVal g As FlexCell.Grid) As String
        Dim s As New Text.StringBuilder
        For r = 1 To g.Rows - 1
            For c = 1 To g.Cols - 1
                s.Append(g.Cell(r, c).Text).Append("|")
            Next
            s.AppendLine()
        Next
        Return s.ToString()
    End Function

    ' Opening results entry lists the meet's groups (allgroupnames); Find loads the round: each heat
    ' found in the info table goes into go_num; with 组队比赛 on, the first heat is shown and Next
    ' moves to the second; Menu_DQ marks the chosen athlete.
    <Fact>
    Public Sub FindLoadsTheRoundAndNextMovesBetweenHeats()
        Dim file = Meet()
        ModuleMain.ItemName_LF = False
        Exec(file, "insert into [group] (item, male, female, malefemale) values (?, ?, ?, ?)", "甲组", True, True, False)
        Exec(file, "insert into au (name, id) values (?, ?)", "张一", "1")
        Exec(file, "insert into au (name, id) values (?, ?)", "李二", "2")
        Dim sql = "insert into info (s_id, s_name, score, id, s_item, s_group, seq, t_id, s_no) values (?,?,?,?,?,?,?,?,?)"
        Exec(file, sql, "0101", "1", "11.2", "1", "100米", "甲组", "决赛", "2", "1")
        Exec(file, sql, "0202", "2", "11.9", "2", "100米", "甲组", "决赛", "2", "2")
        Dim f As New Itemprocess()
        Try
            f.Show()
            Assert.Equal({"甲男组", "甲女组"}, f.ComboBoxGroup.Items.Cast(Of String)())
            f.CheckBox_team.Checked = True
            Find(f)
            Assert.Equal({"1", "2"}, f.go_num.Items.Cast(Of String)())
            Assert.Equal("2", f.Labe_allteam.Text)
            Assert.Contains("张一", GridText(f.Grid1))
            Assert.DoesNotContain("李二", GridText(f.Grid1))
            f.Btn_next.PerformClick()
            Assert.Contains("李二", GridText(f.Grid1))
            Assert.DoesNotContain("张一", GridText(f.Grid1))

            f.Grid1.Cell(f.Grid1.Rows - 1, 1).SetFocus()
            f.Menu_DQ.PerformClick()
            Assert.Equal("DQ", f.Grid1.Cell(f.Grid1.Rows - 1, 5).Text)
        Finally
            f.CheckBox_team.Checked = False
            f.Hide()
        End Try
    End Sub

    ' A fun event's heat, in team mode: each value of an athlete's row in its own cell (id, name, bib,
    ' result, team).
    <Fact>
    Public Sub FunEventHeatKeepsEachValueInItsCell()
        Dim file = Meet("男子趣味")
        Exec(file, "insert into au (name, id) values (?, ?)", "张一", "1")
        Exec(file, "insert into info (s_id, s_name, score, id, s_item, s_group, seq, t_id, s_no, rsaId) values (?,?,?,?,?,?,?,?,?,?)", "0101", "1", "11.2", "7", "100米", "甲组", "决赛", "1", "1", "一中")
        Dim f As New Itemprocess()
        Try
            f.Show()
            f.CheckBox_team.Checked = True
            Find(f)
            Assert.Contains("7|张一|0101||一中", RowTexts(f.Grid1))
        Finally
            f.CheckBox_team.Checked = False
            f.Hide()
        End Try
    End Sub

    ' Results entry from the main window, on a meet whose event the rounds editor added to the group:
    ' its Load lists the group's events from item, and Find lists the round and its athletes.
    <Fact>
    Public Sub ResultsEntryOpensFromTheMainWindowOnTheEditorsEvents()
        Dim file = Meet()
        Exec(file, "insert into [group] (item, male, female, malefemale) values (?, ?, ?, ?)", "甲组", True, False, False)
        Using ed As New EditSaiCheng With {.Gname = "甲男组", .Iname = "100米", .oldsc = "排名"}
            ed.Show()
            ed.ComboBoxItemType.Text = "晋级"
            Answering(DialogResult.OK, Sub() ed.OK_Button.PerformClick())
        End Using
        Exec(file, "insert into au (name, id) values (?, ?)", "张一", "1")
        Exec(file, "insert into info (s_id, s_name, score, id, s_item, s_group, seq, t_id, s_no) values (?,?,?,?,?,?,?,?,?)", "0101", "1", "11.2", "1", "100米", "甲组", "决赛", "1", "1")
        Dim main = DefaultForm(Of SpcmsMain)()
        main.FormUNLock()
        Answering(DialogResult.OK, Sub() main.CJLRToolStripMenuItem.PerformClick())
        Dim f = DefaultForm(Of Itemprocess)()
        Try
            Assert.True(f.Visible)
            Assert.Equal("甲男组", f.ComboBoxGroup.Text)
            Assert.Contains("100米", f.ComboBoxItem.Items.Cast(Of String)())
            Find(f)
            Assert.Contains("张一", GridText(f.Grid1))
        Finally
            f.Dispose()
        End Try
    End Sub

    ' A combined event's round, named "event(part)", is found through its event's row in groupi and
    ' the parts' settings in config\ESP.mdb (PublicGroupI): the round is entered as a combined event.
    <Fact>
    Public Sub FindTakesACombinedEventsRound()
        Dim file = Meet()
        Beside("config/ESP.mdb")
        Exec(file, "insert into groupi (ItemType, ItemPXFS, ItemLQMC, itemSJGS, itemFenZ, ItemTemNum, ItemName, GroupName) values (?,?,?,?,?,?,?,?)",
             "混合径赛", "从低到高", "8", "", "", "0", "五项全能", "甲组")
        Exec(file, "insert into au (name, id) values (?, ?)", "张一", "1")
        Exec(file, "insert into info (s_id, s_name, score, id, s_item, s_group, seq, t_id, s_no) values (?,?,?,?,?,?,?,?,?)", "0101", "1", "11.2", "1", "五项全能(100米)", "甲组", "决赛", "1", "1")
        Dim f As New Itemprocess()
        Try
            f.Show()
            Find(f, "五项全能(100米)")
            Assert.True(ModuleMain.isAllItem)
            Assert.Equal("五项全能", ModuleMain.AllItem_Name)
            Assert.Contains("张一", GridText(f.Grid1))
        Finally
            f.Hide()
        End Try
    End Sub

    ' Changing the sort order from the status bar keeps it for the round and writes it to the event's
    ' pubitem row.
    <Fact>
    Public Sub SortOrderChangeIsSaved()
        Dim file = Meet()
        Exec(file, "insert into pubitem (itemen, groupen, ItemPXFS) values (?, ?, ?)", "100米", "甲组", "从低到高")
        Exec(file, "insert into info (s_id, s_name, score, id, s_item, s_group, seq, t_id, s_no) values (?,?,?,?,?,?,?,?,?)", "0101", "1", "11.2", "1", "100米", "甲组", "决赛", "1", "1")
        Dim f As New Itemprocess()
        Try
            f.Show()
            Find(f)
            Answering(DialogResult.OK, Sub() f.Tool_ItemPXFS.DropDownItems(1).PerformClick())
            Assert.Equal("升序", ModuleMain.ItemPXFS)
        Finally
            f.Hide()
        End Try
        Assert.Equal("升序", Rows(file, "select ItemPXFS from pubitem").Item(0)(0))
    End Sub

    ' Submitting a round logs it in 时间顺序 and, with NetResultTo on, posts the round's 成绩单 rows
    ' to the NetResultURL setting (here a listener on 127.0.0.1).
    <Fact>
    Public Sub SubmitLogsTheRoundAndPostsItsResults()
        Dim file = Meet()
        Exec(file, "insert into info (s_id, s_name, score, id, s_item, s_group, seq, t_id, s_no) values (?,?,?,?,?,?,?,?,?)", "0101", "1", "11.2", "1", "100米", "甲组", "决赛", "1", "1")
        Exec(file, "insert into 成绩单 (项目名称, 代表队, 组别, 小项, 金牌, 成绩, 名次) values (?,?,?,?,?,?,?)", "100米", "一中", "甲组", "决赛", "张一", "11.2", "1")
        Dim ini = Beside("PeldaFenWin.INI")
        Dim listener As New HttpListener()
        Dim port = New Random().Next(20000, 40000)
        listener.Prefixes.Add("http://127.0.0.1:" & port & "/")
        listener.Start()
        Dim body As String = Nothing
        Dim serve = listener.GetContextAsync().ContinueWith(Sub(t)
                                                                 Using r As New StreamReader(t.Result.Request.InputStream)
                                                                     body = r.ReadToEnd()
                                                                 End Using
                                                                 Dim ok = Text.Encoding.UTF8.GetBytes("ok")
                                                                 t.Result.Response.OutputStream.Write(ok, 0, ok.Length)
                                                                 t.Result.Response.Close()
                                                             End Sub)
        ModuleMain.WriteINI("窗体", "NetResultTo", "True", ini)
        ModuleMain.WriteINI("窗体", "net_id", "77", ini)
        ModuleMain.WriteINI("窗体", "net_code", "abc", ini)
        ModuleMain.WriteINI("窗体", "NetResultURL", "http://127.0.0.1:" & port & "/", ini)
        Dim f As New Itemprocess()
        Try
            f.Show()
            Find(f)
            Answering(DialogResult.Cancel, Sub()
                                               f.Button5.PerformClick()
                                               Assert.True(Finished(Field(Of Thread)(f, "t")), String.Join(";", FormDriver.Shown))
                                           End Sub)
            Assert.True(serve.Wait(5000))
        Finally
            listener.Stop()
            f.Hide()
        End Try
        Assert.True(f.Cj_Submit)
        Using cn As New OleDb.OleDbConnection("provider=microsoft.jet.oledb.4.0;data source=" & file)
            cn.Open()
            Dim r = New OleDb.OleDbCommand("select c1, c2, c3 from 时间顺序", cn).ExecuteReader()
            Assert.True(r.Read())
            Assert.Equal({"甲组", "100米", "决赛"}, {r(0), r(1), r(2)})
        End Using
        Assert.Equal("net_id=77,abc,甲组,100米,决赛,一中|张一|||11.2|1||", body)
        ' An upload that ends (here a round with no rows, so nothing is posted) leaves a newer
        ' submit's upload thread running.
        Dim newer As New Thread(Sub() Thread.Sleep(3000))
        newer.Start()
        GetType(Itemprocess).GetField("t", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(f, newer)
        ModuleMain.ItemName = "跳远"
        Dim upload As New Thread(Sub() GetType(Itemprocess).GetMethod("result_toNet", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, Nothing))
        upload.Start()
        Assert.True(upload.Join(5000))
        Assert.True(newer.IsAlive)
    End Sub

    ' A group's event list: an event named "_Select" is offered once per type that data.mdb holds for
    ' it, as "event_type".
    <Fact>
    Public Sub SelectEventsAreListedWithEachType()
        Dim file = Meet()
        Exec(file, "insert into item (item, itemgroup) values (?,?)", "_Select", "甲组")
        Exec(Beside("data.mdb"), "insert into ItemType (ItemType, Itemname) values (?,?)", "成人", "_Select")
        Using f As New Itemprocess()
            f.ComboBoxGroup.Text = "甲组"
            Answering(DialogResult.OK, Sub() GetType(Itemprocess).GetMethod("LoadListItem", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, Nothing))
            Assert.Equal({"_Select_成人"}, f.ComboBoxItem.Items.Cast(Of String)())
        End Using
    End Sub
    ' Team points: ItemClass offers the meet's scoring schemes (fz), gives each place its points from
    ' the chosen scheme (bzfznum), tied places sharing the average when 并列均分 (CheckBox5) is on, and
    ' OK saves them to AllItem_cj under each athlete's id, found by name, unit and bib.
    <Fact>
    Public Sub ItemClassScoresPlacesAndSavesTeamPoints()
        Dim file = Meet()
        Exec(file, "insert into bzfznum (fz, itemtype) values (?, ?)", "7,5,4,3,2,1", "六名制")
        For Each s In {"六名制", "八名制"}
            Exec(file, "insert into fz (FZ) values (?)", s)
        Next
        For Each a In {({"张一", "1", "一中", "0101"}), ({"李二", "2", "二中", "0202"}), ({"王三", "3", "三中", "0303"})}
            Exec(file, "insert into au (name, id, unitname, aunumber) values (?,?,?,?)", a)
        Next
        Dim f As New ItemClass()
        Try
            f.Show()
            Assert.Equal({"六名制", "八名制"}, f.ComboBox1.Items.Cast(Of String)())
            f.ComboBox1.Text = "六名制"
            f.CheckBox5.Checked = True
            f.Grid1.Rows = 4
            Dim rows = {({"100米", "一中", "张一", "0101", "11.2", "1"}), ({"100米", "二中", "李二", "0202", "11.2", "1"}), ({"100米", "三中", "王三", "0303", "11.9", "3"})}
            For r = 1 To 3
                For c = 1 To 6
                    f.Grid1.Cell(r, c).Text = rows(r - 1)(c - 1)
                Next
                f.Grid1.Cell(r, 7).Text = "*"
            Next
            f.Button1.PerformClick()
            Assert.Equal({"6", "6", "4"}, {f.Grid1.Cell(1, 9).Text, f.Grid1.Cell(2, 9).Text, f.Grid1.Cell(3, 9).Text})
            FormDriver.Said.Clear()
            Answering(DialogResult.OK, Sub() f.OK_Button.PerformClick())
            Assert.Equal({"成绩添加成功."}, FormDriver.Said)
        Finally
            f.Dispose()
        End Try
        Using cn As New OleDb.OleDbConnection("provider=microsoft.jet.oledb.4.0;data source=" & file)
            cn.Open()
            Dim r = New OleDb.OleDbCommand("select ICCJGS, RecordCJ, BJ from AllItem_cj where Name='100米' and GroupName='甲组' order by BJ", cn).ExecuteReader()
            Dim got As New List(Of String)
            While r.Read()
                got.Add(r(0) & ":" & CDbl(r(1)) & ":" & r(2))
            End While
            Assert.Equal({"1:6:0101", "2:6:0202", "3:4:0303"}, got)
        End Using
    End Sub
    ' Records: a time event (lower is better) breaks every record it is under and reports the best
    ' level broken; a distance event (higher is better) the records it is over.
    <Fact>
    Public Sub RecordsFollowTheEventsDirection()
        Assert.Equal("校", ModuleMain.PJLCX(12.3, "12.50|12.80", "校|市", True).B)
        Assert.Equal("市", ModuleMain.PJLCX(12.6, "12.50|12.80", "校|市", True).B)
        Assert.Equal("", ModuleMain.PJLCX(12.9, "12.50|12.80", "校|市", True).B)
        Assert.Equal("校", ModuleMain.PJLCX(7.1, "7.00|7.20", "校|市", False).B)
        Assert.Equal("", ModuleMain.PJLCX(6.9, "7.00|7.20", "校|市", False).B)
    End Sub

    ' Grades: the first standard met, in the order given, down to the chosen lowest grade.
    <Fact>
    Public Sub GradesFollowTheEventsDirection()
        Assert.Equal("二级", ModuleMain.GoGrade(12.5, "12.0#13.0#14.0", "一级#二级#三级", "三级", True))
        Assert.Equal("", ModuleMain.GoGrade(14.5, "12.0#13.0#14.0", "一级#二级#三级", "三级", True))
        Assert.Equal("", ModuleMain.GoGrade(12.5, "12.0#13.0#14.0", "一级#二级#三级", "一级", True))
        Assert.Equal("二级", ModuleMain.GoGrade(6.5, "7.0#6.0#5.0", "一级#二级#三级", "三级", False))
    End Sub

    ' Results are rounded up to the shown precision (any remainder counts), as timing rules ask.
    <Fact>
    Public Sub ResultsRoundUpToTheShownPrecision()
        Assert.Equal(1.24D, ModuleKey_Convert.ExRu(1.231D, 2))
        Assert.Equal(1.23D, ModuleKey_Convert.ExRu(1.23D, 2))
        Assert.Equal(10.2D, ModuleKey_Convert.ExRu(10.11D, 1))
    End Sub
    ' Result conversions, as far as they run without the hidden format markers: typed text is read
    ' as a number (unreadable text gives ""), a mark is kept as typed, and a stored number is shown
    ' and read back as it is.
    <Fact>
    Public Sub ResultsConvertBetweenTypedTextAndNumbers()
        Assert.Equal("11.2", ModuleKey_Convert.keyGridpress("11.20", ""))
        Assert.Equal("", ModuleKey_Convert.keyGridpress("1l.2", ""))
        Assert.Equal("√", ModuleKey_Convert.keyGridpress("√", ""))
        Assert.Equal("9.5", ModuleKey_Convert.dec_cj_num("", 9.5))
        Assert.Equal("12.5", ModuleKey_Convert.get_cj_num("12.5"))
    End Sub
    ' Certificates: the round's first places (the event's own result table) are merged into the
    ' Word template named in lrxm.ini, one copy per athlete, saved as jz_test.doc.
    <Fact>
    Public Sub CertificatesMergeThePlacesIntoTheTemplate()
        Dim file = Meet()
        ModuleMain.ItemLQMC = 3
        ModuleMain.ItemName = "跳远"
        Exec(file, "insert into au (name, id) values (?, ?)", "张一", "1")
        Exec(file, "create table [跳远_甲组] (c0 text, c1 text, c2 double, c3 integer, c4 text, c5 text, c6 text, ModSequence integer)")
        Exec(file, "insert into au (name, id) values (?, ?)", "李二", "2")
        Exec(file, "insert into [跳远_甲组] values (?,?,?,?,?,?,?,?)", "0101", "1", 11.2, 1, "个人", "一中", "", 1)
        Exec(file, "insert into [跳远_甲组] values (?,?,?,?,?,?,?,?)", "0102", "2", 10.8, 2, "个人", "二中", "", 2)
        Dim template = Beside("jz_mb_test.docx")
        Dim doc As New NPOI.XWPF.UserModel.XWPFDocument()
        For Each name In {"项目名称", "数据类型"}
            Dim p = doc.CreateParagraph()
            p.CreateRun().GetCTR().AddNewFldChar().fldCharType = NPOI.OpenXmlFormats.Wordprocessing.ST_FldCharType.begin
            p.CreateRun().GetCTR().AddNewInstrText().Value = "MERGEFIELD " & name
            p.CreateRun().GetCTR().AddNewFldChar().fldCharType = NPOI.OpenXmlFormats.Wordprocessing.ST_FldCharType.end
        Next
        Using fs = IO.File.Create(template)
            doc.Write(fs)
        End Using
        ModuleMain.WriteINI("jz", "filedoc", template, Beside("lrxm.ini"))
        Dim saved = Beside("jz_test.doc")
        Dim f As New DialogJiangZhuang()
        Try
            f.Show()
            Answering(DialogResult.OK, Sub() f.Button1.PerformClick())
        Finally
            f.Dispose()
        End Try
        Using fs = IO.File.OpenRead(saved)
            Dim text = String.Join("|", New NPOI.XWPF.UserModel.XWPFDocument(fs).Paragraphs.Select(Function(p) p.Text))
            Assert.Contains("张一", text)
            Assert.Contains("第一名", text)
            Assert.Contains("李二", text)
            Assert.Contains("第二名", text)
        End Using
    End Sub

    ' Combined events: the form's Load stops at its first query (Sys32.mdb has no schema, and the
    ' query is not SQL as given), so the window never opens; its save (保存) still runs: the points
    ' typed into the entry grid (column 8) go into tmcPoint, each with the athlete's id.
    <Fact>
    Public Sub CombinedEventSavesTheTypedPoints()
        Dim file = Meet()
        ModuleMain.ItemName = "五项全能"
        Exec(file, "insert into au (name, id, aunumber, unitname) values (?,?,?,?)", "张一", "7", "0101", "一中")
        Exec(file, "insert into tmcPoint (itemMCJ, GroupName, beizhu) values (?,?,?)", "五项全能", "甲组", "一中")
        Dim f As New AllItemFS()
        Try
            f.Grid1.Rows = 2 : f.Grid1.Cols = 9
            f.Grid1.Cell(1, 1).Text = "0101" : f.Grid1.Cell(1, 2).Text = "张一" : f.Grid1.Cell(1, 4).Text = "一中"
            f.Grid1.Cell(1, 8).Text = "12.5"
            FormDriver.Said.Clear()
            Answering(DialogResult.OK, Sub() GetType(AllItemFS).GetMethod("Buttonsave_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {f.Button_save, EventArgs.Empty}))
            Assert.Contains("成績數據保存成功。", FormDriver.Said)
        Finally
            f.Dispose()
        End Try
        Using cn As New OleDb.OleDbConnection("provider=microsoft.jet.oledb.4.0;data source=" & file)
            cn.Open()
            Dim r = New OleDb.OleDbCommand("select xm100, xm109 from tmcPoint", cn).ExecuteReader()
            Assert.True(r.Read())
            Assert.Equal({"12.5", "7"}, {CStr(r(0)), CStr(r(1))})
        End Using
    End Sub

    ' Officials' score sheet: 记分表 (Button4) opens Dialog_check on the chosen round, laid out by
    ' the rule that 运动会道次分布表 names, listing the round's Committee rows under the header set in
    ' build\print.ini; its preview (Button3) shows the sheet.
    <Fact>
    Public Sub ScoreSheetListsTheRoundsCommittee()
        Dim file = Meet()
        ModuleMain.ItemName = "5000米"
        Beside("build/运动会道次分布表.mdb")
        ModuleMain.WriteINI("print", "场次统计页眉", "$团体名称$$项目名称$$报名时序$记分", Beside("build/print.ini"))
        Exec(file, "insert into au (name, id) values (?, ?)", "张一", "1")
        Exec(file, "insert into 运动会道次分布表 values (?,?,?)", "男子长距离赛跑团体2", "5000米", "甲组")
        Exec(file, "insert into Committee values (?,?,?,?,?,?,?,?,?)", "3", "1", "跳远", "一$委员统计$二", "2", "5000米", "甲组", "决赛", 1)
        Dim f As New Itemprocess()
        Dim d As Dialog_check = Nothing
        Dim t As New Windows.Forms.Timer With {.Interval = 10}
        ' The dialog is kept and answered here, so that no other answer closes it before it is kept.
        AddHandler t.Tick, Sub()
                               d = If(d, Application.OpenForms.OfType(Of Dialog_check)().FirstOrDefault(Function(x) x.Modal))
                               If d IsNot Nothing AndAlso d.Modal Then d.DialogResult = DialogResult.OK
                           End Sub
        Try
            f.Show()
            f.ComboBoxGroup.Text = "甲组" : f.ComboBoxItem.Text = "5000米" : f.ComboBoxItemType.Text = "决赛"
            t.Start()
            f.Button4.PerformClick()
            t.Stop()
            Assert.Equal("甲组5000米决赛纪录", d.Text)
            Assert.Equal("甲组5000米决赛记分", d.Grid1.PageSetup.CenterHeader)
            Dim rows = RowTexts(d.Grid1)
            Assert.Contains("编号|裁判员|运动员|记分表数", rows)
            Assert.Contains("3|张一|跳远|2", rows)
            ' The dialog has closed: its preview handler is raised on it as the button would.
            Previews(Sub() GetType(Dialog_check).GetMethod("Button3_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(d, {d.Button3, EventArgs.Empty}))
        Finally
            t.Dispose()
            If d IsNot Nothing Then d.Dispose()
            f.Hide()
        End Try
    End Sub

    ' Runs a print job that previews: the preview window must open and draw its pages without a
    ' message (Mono draws them through the installed printer that .ci/run sets up).
    Private Shared Sub Previews(ByVal job As Action)
        Dim opened = False
        Dim t As New Windows.Forms.Timer With {.Interval = 10}
        AddHandler t.Tick, Sub() opened = opened OrElse Application.OpenForms.OfType(Of PrintPreviewDialog)().Any()
        FormDriver.Said.Clear()
        t.Start()
        Answering(DialogResult.OK, job)
        t.Dispose()
        Assert.True(opened)
        Assert.Empty(FormDriver.Said)
    End Sub

    ' Printed results of all series: the combined events' 打印 (Button4) lays out the event's one row too.
    <Fact>
    Public Sub PrintedAllSeriesTakeASingleRow()
        Dim file = Meet()
        ModuleMain.AllItem_Name = "100米"
        ModuleMain.ItemLQMC = 8
        Beside("设置/系统配置.ini")
        Exec(file, "insert into au (name, id) values (?, ?)", "张一", "1")
        Exec(file, "insert into 单品明细表 (Item_Sku_no, Item_Sku_TradeName, Item_Sku_Brand_Goods_Name, Item_Sku_Retail_Price, Item_Sku_Recommend, Item_Name, Group_Name, Item_LQMC) values (?,?,?,?,?,?,?,?)",
             "0101", "1", "一中", "11.2", "1", "100米", "甲组", "8")
        Dim f As New AllItemFS()
        Dim p = DefaultForm(Of ItemProPrint)()
        Try
            FormDriver.Said.Clear()
            Answering(DialogResult.Cancel, Sub() GetType(AllItemFS).GetMethod("Button4_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {f.Button4, EventArgs.Empty}))
            Answering(DialogResult.OK, Sub() Assert.True(Finished(CType(GetType(ItemProPrint).GetField("ptt", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(p), Thread))))
            ' The row is laid out as far as the series' lead item, which this meet names none of.
            Assert.Contains("对不起100米没有选定排头兵！", FormDriver.Said)
        Finally
            p.Dispose()
            f.Dispose()
        End Try
    End Sub

    ' Printed results: 打印 (Button6) opens ItemProPrint for the round, whose build thread lays out
    ' the round's 单品明细表 rows; OK previews the grid. Rebuilt (Button1) one column per record and
    ' printed continuously on a page shorter than a block, each block and its gap row fill whole pages.
    <Fact>
    Public Sub PrintedResultsLayOutTheRound()
        Dim file = Meet()
        ModuleMain.ItemSequence = "决赛"
        ModuleMain.ItemLQMC = 8
        Dim ini = Beside("设置/系统配置.ini")
        ModuleMain.WriteINI("PaperSize", "height", "400", ini)
        Exec(file, "insert into au (name, id) values (?, ?)", "张一", "1")
        Exec(file, "insert into 单品明细表 (Item_Sku_no, Item_Sku_TradeName, Item_Sku_Brand_Goods_Name, Item_Sku_Retail_Price, Item_Sku_Recommend, Item_Name, Group_Name, Item_LQMC, Item_Sequence) values (?,?,?,?,?,?,?,?,?)",
             "0101", "1", "一中", "11.2", "1", "100米", "甲组", "8", "决赛")
        Dim f As New Itemprocess()
        ' The dialog is the program's default instance (My.Forms).
        Dim p = DefaultForm(Of ItemProPrint)()
        Try
            f.Show()
            Answering(DialogResult.Cancel, Sub() f.Button6.PerformClick())
            Assert.True(Finished(CType(GetType(ItemProPrint).GetField("ptt", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(p), Thread)))
            Assert.Contains("0101|张一|一中|11.2||1", RowTexts(p.Grid1))
            p.RadioButton2.Checked = True
            p.page_printing.Checked = True
            GetType(ItemProPrint).GetMethod("Button1_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(p, {p.Button1, EventArgs.Empty})
            Assert.True(Finished(CType(GetType(ItemProPrint).GetField("ptt", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(p), Thread)))
            Dim page = CInt(GetType(ItemProPrint).GetField("all_A4_px", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(p))
            Assert.Equal(0, Enumerable.Range(1, p.Grid1.Rows - 1).Sum(Function(r) p.Grid1.Row(r).Height) Mod page)
            ' The dialog has closed: its OK handler is raised on it as the button would.
            Previews(Sub() GetType(ItemProPrint).GetMethod("OK_Button_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(p, {p.OK_Button, EventArgs.Empty}))
        Finally
            p.Dispose()
            f.Hide()
        End Try
    End Sub

    ' Submitting a scored round ranks the Result rows by score (higher first for 从高到低, else
    ' lower first); tied scores share a place, and the next place is 3 (DB\shanchu.txt [off]
    ' DeleteNum off) or 2 (on); a row marked "--" gets no place.
    <Theory>
    <InlineData("从高到低", False, "甲组|张一|张一|一中|10|1;甲组|李二|李二|一中|10|1;甲组|王三|王三|二中|9|3;甲组|赵四|赵四|二中|8")>
    <InlineData("从高到低", True, "甲组|张一|张一|一中|10|1;甲组|李二|李二|一中|10|1;甲组|王三|王三|二中|9|2;甲组|赵四|赵四|二中|8")>
    <InlineData("从低到高", False, "甲组|赵四|赵四|二中|8;甲组|王三|王三|二中|9|1;甲组|张一|张一|一中|10|2;甲组|李二|李二|一中|10|2")>
    Public Sub SubmitRanksTheRound(ByVal order As String, ByVal deleteNum As Boolean, ByVal expected As String)
        Dim file = Meet("成绩录入")
        Exec(file, "update groupi set ItemPXFS=?", order)
        ModuleMain.WriteINI("off", "DeleteNum", deleteNum.ToString(), Beside("DB/shanchu.txt"))
        Dim id = 0
        For Each a In {({"张一", "一中", "10", Nothing}), ({"李二", "一中", "10", Nothing}), ({"王三", "二中", "9", Nothing}), ({"赵四", "二中", "8", "--"})}
            id += 1
            Exec(file, "insert into au (name, id) values (?, ?)", a(0), CStr(id))
            Exec(file, "insert into info (s_id, s_name, id, s_item, s_group, seq, t_id, s_no) values (?,?,?,?,?,?,?,?)", "010" & id, CStr(id), CStr(id), "100米", "甲组", "决赛", "1", CStr(id))
            Exec(file, "insert into result (GroupName, cjvalue, pai, itemdefault, PBGZAfrom, result, itemname, ItemSequence, Pm) values (?,?,?,?,?,?,?,?,?)",
                 "甲组", CStr(id), a(0), a(1), CDbl(a(2)), If(a(3), DBNull.Value), "100米", "决赛", CStr(id))
        Next
        Dim f As New Itemprocess()
        Try
            f.Show()
            Find(f)
            FormDriver.Said.Clear()
            Answering(DialogResult.Cancel, Sub() f.Button5.PerformClick())
            ' The round's rows follow the title, name and status rows, each athlete once.
            Assert.Equal(expected, String.Join(";", RowTexts(f.Grid1).Skip(3)))
        Finally
            f.Hide()
        End Try
    End Sub
End Class
