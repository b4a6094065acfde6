Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Text
Imports Xunit
Imports drareno

' The LAN servers: MorServer (the web server form, its pages and users) and daldevia's
' netserver (the TCP server on 2345 that replies on 2346). Everything talks to 127.0.0.1 only.
' StartButton_Click runs the licence check web_show, which posts to a web address only when
' Registry.dat beside the program holds a pass code; the unregistered start has none, so the
' check ends with WebOK False and no call goes out (the tests assert that state first).
Public Class ServerTests
    Shared ReadOnly Dir As String = Application.StartupPath

    Shared Sub New()
        ModuleMain.NT888 = False
        ModuleMain.RegUnit = "未注册用户"
        ModuleMain.RegUsername = "未注册"
        ModuleMain.RegUserCode = "NO Code"
    End Sub

    ' A database file the job opens beside the program (under the test host, the host's own folder),
    ' placed fresh from the test output; the test removes it after.
    Private Shared Function Beside(ByVal name As String) As String
        Dim target = Path.Combine(Dir, name)
        Directory.CreateDirectory(Path.GetDirectoryName(target))
        File.Copy(Path.Combine(Path.GetDirectoryName(GetType(ServerTests).Assembly.Location), name), target, True)
        Return target
    End Function

    Private Shared Function Run(ByVal target As Object, ByVal name As String, ParamArray args() As Object) As Object
        Return target.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(target, args)
    End Function

    Private Shared Function Query(ByVal file As String, ByVal sql As String, ParamArray values() As Object) As Object
        Using cn As New OleDb.OleDbConnection("provider=microsoft.jet.oledb.4.0;data source=" & file)
            cn.Open()
            Using cmd As New OleDb.OleDbCommand(sql, cn)
                For Each v In values
                    cmd.Parameters.AddWithValue("?", v)
                Next
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    Private Shared Function FreePort() As Integer
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Dim port = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        Return port
    End Function

    Private Shared Function Ask(ByVal port As Integer, ByVal request As String) As String
        Using c As New TcpClient("127.0.0.1", port)
            c.ReceiveTimeout = 5000
            Dim s = c.GetStream()
            Dim b = Encoding.ASCII.GetBytes(request)
            s.Write(b, 0, b.Length)
            Return New StreamReader(s, Encoding.Default).ReadToEnd()
        End Using
    End Function

    ' Start and stop: the shipped system.xml's port shows; the port typed in the form is saved to
    ' system.xml and served; Exit (answered Yes) stops the listener.
    <Fact>
    Public Sub StartServesThePortAndExitStopsIt()
        Assert.Equal("", ModuleMain.GetINI("SystemSetup", "Passcode", "", Dir & "\Registry.dat"))
        Dim work = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(work)
        Dim saved = Environment.CurrentDirectory
        Environment.CurrentDirectory = work
        Try
            File.Copy(Path.Combine(Path.GetDirectoryName(GetType(ServerTests).Assembly.Location), "system.xml"), "system.xml")
            Dim f As New MorServer()
            f.Show()
            Assert.Equal("246", f.ServerPort.Text)
            Dim port = FreePort()
            f.ServerPort.Text = CStr(port)
            f.StartButton.PerformClick()

            Assert.False(f.StartButton.Enabled)
            Assert.False(ModuleMain.WebOK)
            Assert.Equal(CStr(port), XDocument.Load("system.xml").Element("system").Element("server").Element("port").Value)
            Assert.Contains("bad request", Ask(port, "GET / HTTP/1.1" & vbCrLf & vbCrLf))

            FormDriver.Answering(DialogResult.Yes, Sub() f.ExitToolStripMenuItem.PerformClick())
            Assert.True(f.IsDisposed)
            Assert.Throws(Of SocketException)(Sub() Ask(port, "GET / HTTP/1.1" & vbCrLf & vbCrLf))
        Finally
            Environment.CurrentDirectory = saved
            Directory.Delete(work, True)
        End Try
    End Sub

    ' The tray's "show window": the window shows again and FindWindow (a Nothing class name) finds
    ' no other.
    <Fact>
    Public Sub TrayShowWindowShowsTheServer()
        Using f As New MorServer()
            f.Show()
            f.Hide()
            f.showoolStripMenuItem.PerformClick()
            Assert.True(f.Visible)
        End Using
    End Sub

    ' The QR code of the address: for each server address the start lists, show_Server_Info puts a QR
    ' image of "ip:port/login.html" on the clipboard and pastes it into the log. Mono's X11 clipboard
    ' serves no image to a reader (its selection handler leaves image requests unanswered, so
    ' Clipboard.GetImage gives Nothing and the paste adds nothing): the image is read where Mono holds it.
    <Fact>
    Public Sub StartLogShowsTheLoginAddressAsAQRCode()
        Clipboard.Clear()
        Using f As New MorServer()
            f.ServerPort.Text = "8086"
            Run(f, "show_Server_Info", ";127.0.0.1")
        End Using
        Dim held = GetType(Form).Assembly.GetType("System.Windows.Forms.XplatUIX11").GetField("Clipboard", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing)
        Dim img = CType(held.GetType().GetMethod("GetImage").Invoke(held, Nothing), Bitmap)
        Assert.Equal("你的WEB端的账号密码是: 127.0.0.1:8086/login.html", New ZXing.BarcodeReader().Decode(img).Text)
    End Sub

    ' Saving results: each selected row's record "id@var@min@amount$" adds the amount to the matching
    ' gamelist row of the meet file.
    <Fact>
    Public Sub MorServerSavesTheSelectedResultsToTheMeet()
        Dim meet = MeetFile.NewMeet()
        MeetFile.Exec(meet, "insert into gamelist (id, var, min, bet) values ('1', '90', '123', 5)")
        Using f As New MorServer()
            f.Show()
            f.Grid1.Rows = 2
            f.Grid1.Cols = 9
            f.Grid1.Cell(1, 6).Text = "1@90@123@300$"
            f.Grid1.Range(1, 1, 1, 1).SelectCells()
            FormDriver.Answering(DialogResult.OK, Sub() Run(f, "ButtonSave_Click", f.ButtonSave, EventArgs.Empty))
            Assert.Equal("ok", f.Grid1.Cell(1, 8).Text)
        End Using
        Assert.Equal(305.0, CDbl(Query(meet, "select bet from gamelist where id='1'")))
    End Sub

    ' Log in: CheckUser("name@password") looks the user up in dat\mormsg.mdb and answers "user"+id,
    ' or "0000" for a wrong password.
    <Fact>
    Public Sub LoginAnswersTheUserIdOrRefuses()
        Dim db = Beside("dat/mormsg.mdb")
        MeetFile.Exec(db, "insert into userTable (userid, username, password) values (?, ?, ?)", "7", "t12user", "pw")
        Try
            Using f As New MorServer()
                Assert.Equal("user7", Run(f, "CheckUser", "t12user@pw"))
                Assert.Equal("0000", Run(f, "CheckUser", "t12user@bad"))
            End Using
        Finally
            File.Delete(db)
        End Try
    End Sub

    ' The result page lists the games of a group/item/round: a game without a result shows its
    ' first team, one with a result shows its markers and the result in red. (A second team whose au
    ' id is found throws: IdToName calls GetOleDbString, which nothing holds.)
    <Fact>
    Public Sub ResultPageListsTheGames()
        Dim meet = MeetFile.NewMeet()
        MeetFile.Exec(meet, "insert into sp_game (team1, team2, gtype, iname, itype, gdate, gtime, team) values ('Red', '12', 'G', 'I', 'T', '1', '1', 'Red')")
        MeetFile.Exec(meet, "insert into sp_game (team1, team2, iresult, id, gtype, iname, itype, gdate, gtime, team) values ('Blue', '12', '2:1', '7', 'G', 'I', 'T', '1', '2', 'Blue')")
        Using f As New MorServer()
            Assert.Equal(" Red- <font color=orange></font><br>  -<font color=green> [7]- </font> <font color=orange><font color=red>2:1</font><br> ",
                         Run(f, "Show_webMatchResult", "G", "I", "T"))
        End Using
    End Sub

    ' The top-score feed: a level whose game lacks a team or a score is not sent, and with no other level
    ' the feed answers that there is none.
    <Fact>
    Public Sub TopScoreWithNoCompleteGameAnswersNone()
        Dim meet = MeetFile.NewMeet()
        MeetFile.Exec(meet, "insert into toplevel (Level, c1) values ('1', 'Red')")
        Using f As New MorServer()
            Assert.Equal("eeeeeeeeee", Run(f, "load_top_Score"))
        End Using
    End Sub

    ' The time-setting page lists each play time of gameTime.
    <Fact>
    Public Sub TimeSetPageListsThePlayTimes()
        Dim meet = MeetFile.NewMeet()
        MeetFile.Exec(meet, "insert into gameTime (datemonth, dateweek, dateday, playTime) values ('1', '2', '3', '4')")
        Using f As New MorServer()
            Assert.Equal("<item id='' >----請選擇時間----</item>1,2,3,4,<br>", Run(f, "getItemTimeSet"))
        End Using
    End Sub

    ' The result-entry page's list: today's games of one team, in date/time order.
    <Fact>
    Public Sub ResultEntryPageListsTheTeamsGames()
        Dim meet = MeetFile.NewMeet()
        MeetFile.Exec(meet, "insert into sp_game (team1, team2, gtype, iname, itype, gdate, gtime, team) values ('Red', 'Blue', 'G', '100', 'T', '2', '', 'Red')")
        MeetFile.Exec(meet, "insert into sp_game (team1, team2, gtype, iname, itype, gdate, gtime, team) values ('Red', 'Gold', 'G', '100', 'T', '1', '', 'Red')")
        MeetFile.Exec(meet, "insert into sp_game (team1, team2, gtype, iname, itype, gdate, gtime, team) values ('Gold', 'Blue', 'G', '100', 'T', '1', '', 'Gold')")
        Using f As New MorServer()
            Assert.Equal("<cig>1**Red*Gold*100*Red<cig>2**Red*Blue*100*Red", Run(f, "LoadGameList", "G", "100", "T", "Red"))
        End Using
    End Sub

    ' The server's users: a password changed in UserSet's grid lands in sports.mdb Users.
    <Fact>
    Public Sub UserSetSavesTheEditedUser()
        Dim db = Beside("sports.mdb")
        MeetFile.Exec(db, "insert into Users (c1, c2, c3) values (?, ?, ?)", "t12user", "old", "记分员")
        Try
            Using f As New UserSet()
                f.Show()
                Dim row = Enumerable.Range(1, f.Grid_referee.Rows - 1).First(Function(r) f.Grid_referee.Cell(r, 2).Text = "t12user")
                f.Grid_referee.Cell(row, 3).Text = "new"
                FormDriver.Answering(DialogResult.OK, Sub() f.OK_Button.PerformClick())
            End Using
            Assert.Equal("new", Query(db, "select c2 from Users where c1=?", "t12user"))
        Finally
            File.Delete(db)
        End Try
    End Sub

    ' netserver, started once and again after a test has closed it.
    Shared net As daldevia.netserver

    Private Shared Function StartedNetserver() As daldevia.netserver
        If net Is Nothing OrElse net.IsDisposed Then
            net = New daldevia.netserver()
            net.Show()
            Run(net, "Button1_Click", net, EventArgs.Empty)
        End If
        Return net
    End Function

    Private Shared Sub SendTo2345(ByVal msg As String)
        Using c As New TcpClient("127.0.0.1", 2345)
            Dim b = Encoding.Unicode.GetBytes(msg)
            c.GetStream().Write(b, 0, b.Length)
        End Using
    End Sub

    ' netserver's tray: "show window" shows it again; Exit (answered Yes) closes it and its port.
    <Fact>
    Public Sub NetserverTrayShowsAndExitStopsThePort()
        Dim f = StartedNetserver()
        f.Hide()
        f.showoolStripMenuItem.PerformClick()
        Assert.True(f.Visible)
        FormDriver.Answering(DialogResult.Yes, Sub() f.ExitToolStripMenuItem.PerformClick())
        Assert.True(f.IsDisposed)
        Assert.Throws(Of SocketException)(Sub() SendTo2345("r1"))
    End Sub

    ' netserver answers a "10JRC" request with the itemcj rows its request function reads,
    ' sent back to the asking station on port 2346.
    <Fact>
    Public Sub NetserverAnswersWithTheRequestedResults()
        Dim meet = MeetFile.NewMeet()
        MeetFile.Exec(meet, "create table race_3 (lq INTEGER, number TEXT)")
        MeetFile.Exec(meet, "insert into race_3 values (6, '12')")
        MeetFile.Exec(meet, "insert into itemcj values ('race_3', '12', 'A', '6', '1.5', 'H1')")
        Dim reply As New Net.Sockets.TcpListener(IPAddress.Loopback, 2346)
        reply.Start()
        Try
            StartedNetserver()
            SendTo2345("10JRC12#race_3#A")
            Dim t = reply.AcceptTcpClientAsync()
            For i = 1 To 100
                If t.Wait(50) Then Exit For
                Application.DoEvents()
            Next
            Assert.True(t.IsCompleted)
            Using c = t.Result
                c.ReceiveTimeout = 5000
                Dim text = New StreamReader(c.GetStream(), Encoding.Unicode).ReadToEnd()
                Assert.StartsWith("10JRC12race_3A#12race_3A#H", text)
            End Using
        Finally
            reply.Stop()
        End Try
    End Sub

    ' Posting a result: a station's message whose fifth line is "id@var@min@amount$", with "save"
    ' ticked, adds the amount to the matching gamelist row of the meet file.
    <Fact>
    Public Sub NetserverSavesAPostedResultToTheMeet()
        Dim meet = MeetFile.NewMeet()
        MeetFile.Exec(meet, "insert into gamelist (id, var, min, bet) values ('1', '90', '123', 5)")
        Dim f = StartedNetserver()
        f.CheckBoxSave.Checked = True
        Try
            SendTo2345("r1" & vbCrLf & "u" & vbCrLf & "p" & vbCrLf & "l" & vbCrLf & "1@90@123@300$")
            For i = 1 To 100
                If CDbl(Query(meet, "select bet from gamelist where id='1'")) <> 5 Then Exit For
                Application.DoEvents()
                Threading.Thread.Sleep(50)
            Next
            Assert.Equal(305.0, CDbl(Query(meet, "select bet from gamelist where id='1'")))
        Finally
            f.CheckBoxSave.Checked = False
        End Try
    End Sub
End Class
