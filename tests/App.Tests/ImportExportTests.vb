Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Data.OleDb
Imports Xunit
Imports drareno
Imports drareno.ModuleMain

' Reports, exports, registration and the event portal, each through its form's own code,
' started as the unregistered program starts.
Public Class ImportExportTests
    Public Sub New()
        NT888 = False
        RegUnit = "未注册用户"
        RegUsername = "未注册"
        RegUserCode = "NO Code"
        Shown.Clear()
        Said.Clear()
    End Sub


    Friend Shared Sub Until(ByVal done As Func(Of Boolean))
        Dim limit = Now.AddSeconds(20)
        While Not done() AndAlso Now < limit
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    ' A web server on 127.0.0.1 (also usable as the proxy): each request line is kept and answered with reply(line).
    Friend Shared Function Serve(ByVal reply As Func(Of String, Byte()), ByVal requests As List(Of String)) As TcpListener
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Dim t As New Threading.Thread(
            Sub()
                Try
                    Do
                        Using c = l.AcceptTcpClient(), s = c.GetStream(), r As New StreamReader(s)
                            Dim line = r.ReadLine(), h = "", n = 0
                            Do
                                h = r.ReadLine()
                                If h.StartsWith("Content-Length:", StringComparison.OrdinalIgnoreCase) Then n = CInt(h.Substring(15))
                            Loop Until h = ""
                            r.Read(New Char(n) {}, 0, n)
                            SyncLock requests
                                requests.Add(line)
                            End SyncLock
                            Dim body = reply(line)
                            Dim head = Text.Encoding.ASCII.GetBytes("HTTP/1.1 200 OK" & vbCrLf & "Content-Length: " & body.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
                            s.Write(head, 0, head.Length)
                            s.Write(body, 0, body.Length)
                        End Using
                    Loop
                Catch ex As Exception When TypeOf ex Is SocketException OrElse TypeOf ex Is ObjectDisposedException
                End Try
            End Sub) With {.IsBackground = True}
        t.Start()
        Return l
    End Function

    ' Showing the medal table resets the counts and lists the chosen type's teams, ranked; unregistered, its export is refused.
    <Fact>
    Public Sub GoldListListsTheTypesTeamsAndRefusesTheExport()
        Dim file = NewMeet()
        Exec(file, "insert into Input (TeamN) values (?)", "甲组")
        Exec(file, "insert into Team (GoldM, GoldF, Team, Sex, Type, Bz) values (?, ?, ?, ?, ?, ?)", 2, 1, "一队", "男子", "甲组", "a")
        Exec(file, "insert into Team (GoldM, GoldF, Team, Sex, Type, Bz) values (?, ?, ?, ?, ?, ?)", 5, 0, "二队", "女子", "甲组", "b")
        Exec(file, "insert into Team (GoldM, GoldF, Team, Sex, Type, Bz) values (?, ?, ?, ?, ?, ?)", 9, 9, "三队", "男子", "乙组", "c")
        Using f As New GoldList
            f.Show()
            ' The rebuild runs on the first Activated, which Xvfb without a window manager does not send.
            GetType(Form).GetMethod("OnActivated", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {EventArgs.Empty})
            Assert.All(Rows(file, "select GoldM, GoldF from Team").Cast(Of DataRow), Sub(r) Assert.Equal("0|0", String.Join("|", r.ItemArray)))
            Assert.Equal(3, f.Grid1.Rows)
            Assert.Equal({"1", "二队", "2", "一队"}, {f.Grid1.Cell(1, 0).Text, f.Grid1.Cell(1, 5).Text, f.Grid1.Cell(2, 0).Text, f.Grid1.Cell(2, 5).Text})

            Dim xls = Path.Combine(Environment.CurrentDirectory, "甲组_金牌榜.xls")
            ' After the refusal it runs write.exe, which Linux has not: FileNotFoundException.
            Record.Exception(Sub() Answering(DialogResult.OK, Sub() f.OK_Button.PerformClick()))
            Assert.Contains("尚未注册，不能保存！！", Said)
            Assert.False(IO.File.Exists(xls))
        End Using
    End Sub

    ' The summary export writes a sheet per group: its units, and each unit's entrants under the place headings.
    <Fact>
    Public Sub ResultsToExcelWritesTheGroupsSheet()
        Dim file = NewMeet()
        Exec(file, "insert into [group] (item, male, female, malefemale) values (?, ?, ?, ?)", "甲组", True, False, False)
        ' Nothing in the program makes the group's own tables (README, "Jobs that stop short"); max ships in the template.
        Exec(file, "create table max甲男组 (名次号 TEXT)")
        Exec(file, "insert into max甲男组 (名次号) values (?)", "A")
        Exec(file, "create table max甲男组总分 (单位名称 TEXT, 分组号 TEXT, 原名次号 TEXT, 原成绩 TEXT, 原得分 TEXT, 项目 TEXT, allsex TEXT)")
        Exec(file, "insert into max甲男组总分 values (?, ?, ?, ?, ?, ?, ?)", "3", "1", "2", "12.5", "7", "甲男组", "男女")
        Exec(file, "insert into max values (?, ?, ?, ?, ?, ?, ?, ?)", "5", "张三", 85, "", "", "3", "A", "甲男组")
        Dim xls = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName() & ".xls")
        Using f As New Dialog_cj_toExcel
            f.Show()
            Assert.Equal({"甲男组"}, f.CheckedListGroup.Items.Cast(Of String)())
            ' OK_Button hands the checked groups and the file to a worker thread; Mono's forms cannot be
            ' shown from one, so the export runs here with what OK_Button hands it.
            Dim bf = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
            f.GetType().GetField("Groups", bf).SetValue(f, "甲男组˙")
            f.GetType().GetField("OutPut_Files", bf).SetValue(f, xls)
            Answering(DialogResult.No, Sub() f.GetType().GetMethod("Get_Excel_Score1", bf).Invoke(f, Nothing))
        End Using
        Using s = IO.File.OpenRead(xls)
            Dim sheet = New NPOI.HSSF.UserModel.HSSFWorkbook(s).GetSheet("甲男组")
            Assert.Equal("A", sheet.GetRow(0).GetCell(5).StringCellValue)
            Assert.Equal({"1", "2", "甲男组", "张三"}, {0, 1, 2, 6}.Select(Function(c) sheet.GetRow(2).GetCell(c).StringCellValue))
            Assert.Equal(85.0, sheet.GetRow(2).GetCell(7).NumericCellValue)
        End Using
        IO.File.Delete(xls)
    End Sub

    ' Unregistered, importing a whole folder of entry forms is refused and no import starts.
    <Fact>
    Public Sub ExcelFolderImportIsRefusedUnregistered()
        NewMeet()
        Using f As New ExcelToItem
            f.Show()
            ' After the refusal it runs explorer, which Linux has not: FileNotFoundException.
            Record.Exception(Sub() Answering(DialogResult.OK, Sub() f.Button3.PerformClick()))
            Assert.Contains(Said, Function(s) s.Contains("在使用本软件时您需要获得使用授权"))
            Assert.Null(f.GetType().GetField("t", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f))
        End Using
    End Sub

    ' M1: a wrong key is refused and the stored registration is cleared.
    <Fact>
    Public Sub RegistrationRefusesAWrongKey()
        Dim ini = Path.Combine(Application.StartupPath, "longestin.ini")
        Try
            Using f As New MySoft
                ' Its Load cannot read the machine code on Mono (no WMI baseboard, no disk serial): it says so.
                Answering(DialogResult.OK, Sub() f.Show())
                f.TextBox1.Text = "某单位"
                f.TextBox2.Text = "0000-1111-2222-3333"
                Answering(DialogResult.OK, Sub() f.OK_Button.PerformClick())
            End Using
            Assert.Contains("输入的硬件设备号或软件序列号不匹配!", Said)
            Assert.Equal("NODATA", RegUserCode)
            Assert.Equal("NODATA", GetINI("Setting", "Rere", "", ini))
        Finally
            IO.File.Delete(ini)
        End Try
    End Sub

    ' K1: logging in stores the account the portal hands back (the portal address is the sportlink setting, here 127.0.0.1).
    <Fact>
    Public Sub PortalLoginStoresTheAccount()
        Dim ini = Path.Combine(Application.StartupPath, "sports.ini")
        Dim requests As New List(Of String)
        Dim server = Serve(Function(line) Text.Encoding.UTF8.GetBytes(If(line.Contains("get_key.php"), "abc|def", "")), requests)
        Try
            WriteINI("setting", "sportlink", "http://" & server.LocalEndpoint.ToString() & "/", ini)
            Using f As New Login51YDH
                f.Show()
                f.user_name.Text = "u1"
                f.pass_word.Text = "p1"
                Answering(DialogResult.OK, Sub() f.OK.PerformClick())
            End Using
            Assert.Contains("get_key.php?borrow_username=u1&pass_word=p1", requests(0))
            Assert.Equal("abc", GetINI("borrow_infs", "user_name", "", ini))
            Assert.Equal("def", GetINI("borrow_infs", "pass_word", "", ini))
        Finally
            server.Stop()
            IO.File.Delete(ini)
        End Try
    End Sub

    ' B8: the unit x event statistics count each event's entrants by sex (男, 女, 不限 under "标准") and result; Button1 counts each unit's entries per event.
    <Fact>
    Public Sub UnitItemStatisticsCountTheEntries()
        Dim file = NewMeet()
        Exec(file, "insert into item1 (ID) values (1)")
        Exec(file, "insert into group1 (id) values (?)", "甲组")
        Exec(file, "insert into tbl2 (PROGRAMENAME, code, programenum, item, groupname, xxcode7) values (?, ?, ?, ?, ?, ?)", "跳远", "c1", "5", "甲组", "甲组", "u1")
        Exec(file, "insert into tbl2 (item, groupname, xxcode) values (?, ?, ?)", "甲组", "甲组", "u1")
        For Each r In {({"男", 3.0}), ({"男", 4.0}), ({"女", 99999999.0}), ({"不限", 6.0}), ({"不限", 7.0})}
            Exec(file, "insert into tbl1 ([GROUP], code, item, xb, Result) values (?, ?, ?, ?, ?)", "1", "c1", "1", r(0), r(1))
        Next
        Exec(file, "insert into tbl1 ([GROUP], id) values (?, ?)", "甲组", "1")
        Exec(file, "insert into tbl1 (code, item, sex) values (?, ?, ?)", "u1", "甲男组", "甲男组")
        Using f As New unit_item_report
            f.Show()
            Assert.Equal({"1", "1", "2", "1", "2", "0", "1"}, Enumerable.Range(1, 7).Select(Function(c) f.Grid1.Cell(2, c).Text))
            f.ComboBOX_Group.Text = "甲组"
            f.Button1.PerformClick()
            Dim last = f.Grid1.Rows - 1
            Assert.Equal({"u1", "男", "2"}, {1, 2, 3}.Select(Function(c) f.Grid1.Cell(last, c).Text))
        End Using
    End Sub

    ' Opens the given file through the program's open dialog, answering the job's message boxes too.
    Friend Shared Sub Opening(ByVal file As String, ByVal job As Action)
        FormDriver.TypedFile = file
        Try
            Answering(DialogResult.OK, job)
        Finally
            FormDriver.TypedFile = Nothing
        End Try
    End Sub

    ' An .xls workbook whose first sheet has, for each {column, heading, value}, the heading in row 0 and the value in row 1.
    Private Shared Function Workbook(ParamArray cells()() As Object) As String
        Dim xls = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName() & ".xls")
        Dim wb As New NPOI.HSSF.UserModel.HSSFWorkbook
        Dim sh = wb.CreateSheet("s")
        Dim rs = {sh.CreateRow(0), sh.CreateRow(1)}
        For Each c In cells
            For r = 0 To 1
                If CStr(c(r + 1)) <> "" Then rs(r).CreateCell(CInt(c(0))).SetCellValue(CStr(c(r + 1)))
            Next
        Next
        Using s = IO.File.Create(xls)
            wb.Write(s)
        End Using
        Return xls
    End Function

    ' Athletes from Excel land in c_player with their group's events; importing them again updates the same row.
    <Fact>
    Public Sub AthletesAreImportedOnce()
        Dim file = NewMeet()
        Exec(file, "insert into item (name, [group], sequence) values (?, ?, ?)", "跳远", "甲男子组", "1")
        ' Filled in under the headings that the form checks (and that its template and grid carry).
        Dim xls = Workbook({0, "姓名", "张三"}, {1, "性别", "男子"}, {2, "单位名称", "一中"}, {3, "身份证号码", "c1"}, {4, "报名组别", "甲组"})
        Using f As New ExcelToItem
            f.Show()
            f.TabControl1.SelectedTab = f.TabPage2
            Opening(xls, Sub() f.Button7.PerformClick())
            Assert.Equal("新增加", f.Grid2.Cell(1, 7).Text)
            Opening(xls, Sub() f.Button7.PerformClick())
            Assert.Equal("更新", f.Grid2.Cell(1, 7).Text)
        End Using
        IO.File.Delete(xls)
        Assert.Equal("张三|男子|一中|甲组|#跳远|Chinese|c1", String.Join("|", Rows(file, "select * from c_player").Cast(Of DataRow).Single().ItemArray))
    End Sub

    ' An athlete-event list from Excel lands in player: name, sex, unit, group, code, the joined events, type.
    <Fact>
    Public Sub AthleteEventListIsImported()
        Dim file = NewMeet()
        Dim xls = Workbook({0, "姓名", "张三"}, {1, "单位", "一中"}, {2, "性别", "男"}, {3, "项目名称", "田赛"}, {4, "组名", "甲组"},
                           {5, "", "100米"}, {7, "", "跳远"}, {12, "项目类型", "个人"}, {13, "", "ID1"})
        Using f As New ExcelToItem
            f.Show()
            f.TabControl1.SelectedTab = f.TabPage3
            Opening(xls, Sub() f.Button9.PerformClick())
        End Using
        IO.File.Delete(xls)
        Assert.Equal("张三|男|一中|甲组|ID1|*100米*跳远|个人|田赛", String.Join("|", Rows(file, "select * from player")(0).ItemArray))
    End Sub

    ' One unit's entry form: rows 0-3 its header fields (unit in column 1), row 4 the headings (count, registration,
    ' then the events), a row per team below; the item on the second sheet. The check marks the rows whose events the
    ' meet holds; OK updates the stored row that it finds and inserts the others (a team without a count too), each
    ' value in the place its SQL binds it.
    <Fact>
    Public Sub UnitEntryFormIsImported()
        Dim file = NewMeet()
        Exec(file, "insert into item_data (fmaterialno, fproperty, funitno, fitemno) values (?, ?, ?, ?)", "甲队", "ช", "一中", "田径")
        For Each u In {({"一中", "田径"}), ({"100m", getsexgroup("ชาย", "田径")}), ({"LJ", getsexgroup("หญิง", "田径")})}
            Exec(file, "insert into unit (unitname, groupname) values (?, ?)", u(0), u(1))
        Next
        Dim xls = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName() & ".xls")
        Dim wb As New NPOI.HSSF.UserModel.HSSFWorkbook
        Dim sh = {wb.CreateSheet("s"), wb.CreateSheet("i")}
        For Each c In {({0, 0, 1, "一中"}), ({0, 4, 1, "จำนวนนักกีฬา"}), ({0, 4, 3, "ลงทะเบียน"}), ({0, 4, 4, "100m"}), ({0, 4, 5, "LJ"}),
                       ({0, 5, 0, "ชาย"}), ({0, 5, 1, "12"}), ({0, 5, 2, "甲队"}), ({0, 5, 3, "R1"}), ({0, 5, 4, "1"}),
                       ({0, 6, 0, "หญิง"}), ({0, 6, 2, "乙队"}), ({0, 6, 3, "R2"}), ({0, 6, 5, "1"}), ({1, 1, 1, "田径"})}
            Dim r = If(sh(CInt(c(0))).GetRow(CInt(c(1))), sh(CInt(c(0))).CreateRow(CInt(c(1))))
            r.CreateCell(CInt(c(2))).SetCellValue(CStr(c(3)))
        Next
        Using s = IO.File.Create(xls)
            wb.Write(s)
        End Using
        Using f As New ExcelToItem
            f.Show()
            Opening(xls, Sub() f.Button1.PerformClick())
            Assert.Equal({"一中", "田径"}, {f.TextBoxUnit.Text, f.TextBoxItem.Text})
            f.Button2.PerformClick()
            f.OK_Button.PerformClick()
            Assert.Equal({"更新成功！", "插入成功！"}, {f.Grid1.Cell(1, 8).Text, f.Grid1.Cell(2, 8).Text})
        End Using
        IO.File.Delete(xls)
        Assert.Equal({"|100m|12|30|ช|R1|田径|一中|", "乙队|ห|田径|一中|R2||LJ|30|"},
                     Rows(file, "select fsortno, fmaterialno, frunseqno, fproperty, fit_remark, fitemno, funitno, fsno from item_data order by fsortno").
                         Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray).Replace(vbTab, "|")))
    End Sub

    ' A Word template (docx content under the name the program looks for): the text, then one paragraph per merge field; bookmarks on the first.
    Private Shared Sub WordTemplate(ByVal file As String, ByVal text As String, ByVal fields() As String, ParamArray bookmarks() As String)
        Dim d As New NPOI.XWPF.UserModel.XWPFDocument
        d.CreateParagraph().CreateRun().SetText(text)
        For i = 0 To fields.Length - 1
            d.CreateParagraph()
            d.Document.body.GetPArray(i + 1).Items.Add(New NPOI.OpenXmlFormats.Wordprocessing.CT_SimpleField With {.instr = " MERGEFIELD " & fields(i) & " "})
            d.Document.body.GetPArray(i + 1).ItemsElementName.Add(NPOI.OpenXmlFormats.Wordprocessing.ParagraphItemsChoiceType.fldSimple)
        Next
        Dim ct = d.Document.body.GetPArray(0)
        For i = 0 To bookmarks.Length - 1
            ct.Items.Add(New NPOI.OpenXmlFormats.Wordprocessing.CT_Bookmark With {.name = bookmarks(i), .id = CStr(i)})
            ct.ItemsElementName.Add(NPOI.OpenXmlFormats.Wordprocessing.ParagraphItemsChoiceType.bookmarkStart)
        Next
        Using s = IO.File.Create(file)
            d.Write(s)
        End Using
    End Sub

    Private Shared Function WordText(ByVal file As String, ByRef pictures As Integer) As String
        Using s = IO.File.OpenRead(file)
            Dim d As New NPOI.XWPF.UserModel.XWPFDocument(s)
            pictures = d.AllPictures.Count
            Return String.Join(vbLf, d.Paragraphs.Select(Function(p) p.Text))
        End Using
    End Function

    ' Athlete cards, photo mode: each athlete's card from the template, with the photo found beside the meet file.
    <Fact>
    Public Sub AthleteCardsCarryTheirPhotos()
        Dim file = NewMeet()
        Exec(file, "insert into 器材购买 (使用单位, 姓名, 性别, 身份证号, 运动项目, 证书编号, 代表单位) values (?, ?, ?, ?, ?, ?, ?)", "一中", "张三", "男", "110", "跳远", "Z1", "市队")
        Dim photo = file.Substring(0, file.Length - 4) & "-跳远-110-男-一中.jpg"
        Using b As New Bitmap(20, 30)
            b.Save(photo, Imaging.ImageFormat.Jpeg)
        End Using
        Dim template = Path.Combine(Application.StartupPath, "数码印章-图片.dot")
        Dim output = Path.Combine(Application.StartupPath, "一中-证书整理.doc")
        Try
            WordTemplate(template, "xingming|zhuanyiname|MingCheng|Regunit|zhaopian", {}, "zhaopianpic1", "zhaopianpic2")
            Using f As New DialogCard
                f.Show()
                Assert.Equal("一中", f.ComboBoxGroup.Text)
                f.RadioButton1.Checked = True
                Answering(DialogResult.OK, Sub() f.OK_Button.PerformClick())
            End Using
            Dim pictures As Integer
            Assert.Equal("一中|张三|跳远|市队|", WordText(output, pictures).Trim())
            Assert.Equal(2, pictures)
        Finally
            IO.File.Delete(template)
            IO.File.Delete(output)
            IO.File.Delete(photo)
        End Try
    End Sub

    ' Certificates, merge mode: each merge field of the template gets its own column of the athlete.
    <Fact>
    Public Sub CertificatesAreMergedFromTheirColumns()
        Dim file = NewMeet()
        Exec(file, "insert into 器材购买 (使用单位, 姓名, 性别, 身份证号, 运动项目, 证书编号, 代表单位, 运动员编号) values (?, ?, ?, ?, ?, ?, ?, ?)", "一中", "张三", "男", "110", "跳远", "Z1", "市队", "0101")
        Dim template = Path.Combine(Application.StartupPath, "数码印章.dot")
        Dim output = Path.Combine(Application.StartupPath, "一中-证书整理.doc")
        Try
            WordTemplate(template, "", {"XingMing", "XingBie", "ZhengJianHaoMa", "YunDongXiangMu", "DaiBiaoDanWei", "YunDongYuanBianHao"})
            Using f As New DialogCard
                f.Show()
                Answering(DialogResult.OK, Sub() f.OK_Button.PerformClick())
            End Using
            Assert.Equal("张三|男|110|跳远|市队|0101", String.Join("|", WordText(output, 0).Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)))
        Finally
            IO.File.Delete(template)
            IO.File.Delete(output)
        End Try
    End Sub

    ' Batch result sheets: the individual template is merged with every placing within the chosen rank.
    <Fact>
    Public Sub ResultSheetsAreMergedForThePlacings()
        Dim file = NewMeet()
        For Each r In {({"一中", "甲组", "跳远", "1"}), ({"二中", "甲组", "跳远", "5"})}
            Exec(file, "insert into CJ (sl, ID, bms, xm, xlid, sj, ph, xlfz, rzzt, sex) values (?, ?, ?, ?, ?, ?, ?, ?, ?, ?)", r(0), "1", r(1), r(2), "决赛", "6.5", r(3), False, True, "True")
        Next
        Dim folder = Path.Combine(Application.StartupPath, "模板")
        Dim output = Path.Combine(Application.StartupPath, "简页.doc")
        Directory.CreateDirectory(folder)
        Try
            WordTemplate(Path.Combine(folder, "jz.doc"), "", {"NAME", "BMS", "XM", "XL", "COMEDIALS"})
            Using f As New DialogAllJZH
                f.Show()
                f.NumericUpDown1.Value = 3
                ' After saving it runs winword.exe, which Linux has not: the message tells of it.
                Answering(DialogResult.OK, Sub() f.OK_Button.PerformClick())
            End Using
            Assert.Equal("一中|甲组|跳远|决赛|第1名", String.Join("|", WordText(output, 0).Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)))
        Finally
            Directory.Delete(folder, True)
            IO.File.Delete(output)
        End Try
    End Sub
End Class

' The download and the options dialog leave modal state behind them under Mono, so each runs in a class
' (and so a test host, in .ci/run) of its own.
Public Class PortalDownloadTests
    ' K4: the meet file named in sports.ini is looked up on the portal (the sportlink setting) and saved.
    <Fact>
    Public Sub DownloadSavesTheMeetFile()
        Dim ini = Path.Combine(Application.StartupPath, "sports.ini")
        Dim folder = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(folder)
        Dim requests As New List(Of String)
        Dim server = ImportExportTests.Serve(Function(line) Text.Encoding.UTF8.GetBytes(If(line.Contains("queryfile.aspx"), "7^meet", "MEETDATA")), requests)
        Try
            WriteINI("setting", "sportlink", "http://" & server.LocalEndpoint.ToString() & "/", ini)
            WriteINI("setting", "filename", "F1", ini)
            WriteINI("setting", "Password", "P1", ini)
            WriteINI("setting", "FileDBPath", folder, ini)
            Using f As New file_download
                Answering(DialogResult.OK,
                          Sub()
                              f.Show()
                              ImportExportTests.Until(Function() f.IsDisposed)
                          End Sub)
            End Using
            Assert.Contains("/queryfile.aspx?filename=F1&password=P1", requests(0))
            Assert.Equal("MEETDATA", IO.File.ReadAllText(Path.Combine(folder, "meet.exe")))
        Finally
            server.Stop()
            IO.File.Delete(ini)
            ' The folder stays: Mono's file dialogs remember it as the last folder, and a deleted one stalls them.
            IO.File.Delete(Path.Combine(folder, "meet.exe"))
        End Try
    End Sub
End Class

Public Class OptionsDialogTests
    ' L: the options dialog, opened on the shipped Profile.ini, saves its settings there, takes them up, and shows them when opened again.
    <Fact>
    Public Sub OptionsAreSavedAndShownAgain()
        Dim ini = Shipped("Profile.ini")
        Dim folder = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Try
            Using f As New optionForm
                Answering(DialogResult.OK, Sub() f.Show())
                f.Check_CanTest.Checked = True
                f.Record_Type.Text = "标记A"
                f.TextBox1.Text = folder
                Said.Clear()
                ' The OK of the tab shown first (the three tabs' OK buttons share one handler).
                Answering(DialogResult.OK, Sub() f.Button1.PerformClick())
            End Using
            ' Saved as 开/关, the switches are read back into the settings the program uses, with no error message.
            Assert.DoesNotContain("请检查接口设置对话框选择！", Said)
            Assert.True(ModuleMain.Can_test)
            Using f As New optionForm
                Answering(DialogResult.OK, Sub() f.Show())
                Assert.True(f.Check_CanTest.Checked)
                Assert.Equal({"标记A", folder}, {f.Record_Type.Text, f.TextBox1.Text})
            End Using
        Finally
            IO.File.Delete(ini)
        End Try
    End Sub
End Class
