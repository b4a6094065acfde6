' A form that runs a TCP message server backed by an OLE DB database file. Incoming client
' messages are routed by prefix to request handlers, and replies go back to the sender's port
' 2346. The operator can also message selected clients, probe whether clients are still reachable,
' and write result rows from the grid into gamelist. Every database call builds its connection
' from connstring plus ModuleMain.OpenFileName, and ClientListBox collects sender IPs that Send
' and the probe later iterate. Closing the window only hides it to the tray; the Exit menu is the
' path that stops the server.
Imports System.IO
Imports System.Net
Imports System.Text.RegularExpressions
Imports drareno

Namespace daldevia
Partial Public Class netserver
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set once the hide-to-tray warning has been shown, so FormClosing shows it at most once until
    ''' Load resets it to False.
    ''' </summary>
    Private msgok As Boolean

    Private HostIp As IPAddress

    Private IPstring As String
    Private serveron As Boolean

    Private Address() As IPAddress

    '比赛文件的连接串前缀
    Private Const connstring As String = ConnStr1

    ''' <summary>
    ''' Returns each gamelist row matching the three keys as nine fields, every field prefixed by
    ''' vbCr, so a non-empty result starts with vbCr and no match gives "". Null columns become "".
    ''' The bt column is selected but not appended.
    ''' </summary>
    Private Function LoadAllGameList(ByVal Gname As String, ByVal Iname As String, ByVal Itype As String)

        Dim gnameget, inameget, itypeget, openget, goalget, gametimeget, userbet1get, userbet2get, userbet3get As String

        Dim x As Integer
        Dim sqlstr1 As String
        Dim dtLoad As System.Data.OleDb.OleDbDataAdapter
        ' Open runs before the Try, so a failed Open propagates to the caller without reaching the
        ' Finally.
        Dim newCon As System.Data.OleDb.OleDbConnection = New System.Data.OleDb.OleDbConnection(connstring & ModuleMain.OpenFileName)
        Dim ds As New System.Data.DataSet
        newCon.Open()
        Try

        sqlstr1 = "select gname,iname,itype,open,goal,gametime,userbet1,userbet2,userbet3,bt From gamelist where iname=? and gname=? and itype=? order by ID asc"
        dtLoad = New System.Data.OleDb.OleDbDataAdapter(sqlstr1, newCon)
        ' OLE DB parameters bind by position, so the add order iname, gname, itype must match the
        ' ? order in the SQL, not the argument order of this function. Nothing arguments bind as
        ' "".
        dtLoad.SelectCommand.Parameters.AddWithValue("?", If(Iname, ""))
        dtLoad.SelectCommand.Parameters.AddWithValue("?", If(Gname, ""))
        dtLoad.SelectCommand.Parameters.AddWithValue("?", If(Itype, ""))
        dtLoad.Fill(ds, "gamelist")
        LoadAllGameList = ""
        For x = 0 To ds.Tables("gamelist").Rows.Count - 1
            If IsDBNull(ds.Tables("gamelist").Rows(x).Item(0)) Then
                gnameget = ""
            Else
                gnameget = ds.Tables("gamelist").Rows(x).Item(0)
            End If
            If IsDBNull(ds.Tables("gamelist").Rows(x).Item(1)) Then
                inameget = ""
            Else
                ' The iname column is converted with IdToName before output, so callers receive
                ' the display name rather than the stored value.
                inameget = ModuleMain.IdToName(ds.Tables("gamelist").Rows(x).Item(1))
            End If

            If IsDBNull(ds.Tables("gamelist").Rows(x).Item(2)) Then
                itypeget = ""
            Else
                itypeget = ds.Tables("gamelist").Rows(x).Item(2)
            End If

            If IsDBNull(ds.Tables("gamelist").Rows(x).Item(3)) Then
                openget = ""
            Else
                openget = ds.Tables("gamelist").Rows(x).Item(3)
            End If

            If IsDBNull(ds.Tables("gamelist").Rows(x).Item(4)) Then
                goalget = ""
            Else
                goalget = ds.Tables("gamelist").Rows(x).Item(4)
            End If

            If IsDBNull(ds.Tables("gamelist").Rows(x).Item(5)) Then
                gametimeget = ""
            Else
                gametimeget = ds.Tables("gamelist").Rows(x).Item(5)
            End If

            If IsDBNull(ds.Tables("gamelist").Rows(x).Item(6)) Then
                userbet1get = ""
            Else
                userbet1get = ds.Tables("gamelist").Rows(x).Item(6)
            End If

            If IsDBNull(ds.Tables("gamelist").Rows(x).Item(7)) Then
                userbet2get = ""
            Else
                userbet2get = ds.Tables("gamelist").Rows(x).Item(7)
            End If

            If IsDBNull(ds.Tables("gamelist").Rows(x).Item(8)) Then userbet3get = "" Else userbet3get = ds.Tables("gamelist").Rows(x).Item(8)
            ' One row such as ("A", x, "H", ...) adds vbCr & "A" & vbCr & IdToName(x) & vbCr & "H"
            ' and so on through userbet3.
            LoadAllGameList = LoadAllGameList & vbCr & gnameget & vbCr & inameget & vbCr & itypeget & vbCr & openget & vbCr & goalget & vbCr & gametimeget & vbCr & userbet1get & vbCr & userbet2get & vbCr & userbet3get

        Next
        Finally
        ' The Finally closes the connection even when Fill or a field conversion throws; the
        ' exception still reaches the caller.
        newCon.Close()
        newCon = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Same flow as LoadAllGameList, with an extra hteam filter, and it returns six vbCr-prefixed
    ''' fields per row; userbet1 is selected but not appended.
    ''' </summary>
    Private Function LoadGameList(ByVal Gname As String, ByVal Iname As String, ByVal Itype As String, ByVal Team As String)
        Dim gnameget, inameget, itypeget, openget, goalget, gametimeget As String

        Dim x As Integer
        Dim sqlstr1 As String
        Dim dtLoad As System.Data.OleDb.OleDbDataAdapter
        Dim newCon As System.Data.OleDb.OleDbConnection = New System.Data.OleDb.OleDbConnection(connstring & ModuleMain.OpenFileName)
        Dim ds As New System.Data.DataSet
        newCon.Open()
        Try

        sqlstr1 = "select gname,iname,itype,open,goal,gametime,userbet1 From gamelist where iname=? and gname=? and itype=? and hteam=? order by ID asc"
        dtLoad = New System.Data.OleDb.OleDbDataAdapter(sqlstr1, newCon)
        dtLoad.SelectCommand.Parameters.AddWithValue("?", If(Iname, ""))
        dtLoad.SelectCommand.Parameters.AddWithValue("?", If(Gname, ""))
        dtLoad.SelectCommand.Parameters.AddWithValue("?", If(Itype, ""))
        ' The fourth positional parameter binds hteam.
        dtLoad.SelectCommand.Parameters.AddWithValue("?", If(Team, ""))
        dtLoad.Fill(ds, "gamelist")
        LoadGameList = ""
        For x = 0 To ds.Tables("gamelist").Rows.Count - 1
            If IsDBNull(ds.Tables("gamelist").Rows(x).Item(0)) Then
                gnameget = ""
            Else
                gnameget = ds.Tables("gamelist").Rows(x).Item(0)
            End If
            If IsDBNull(ds.Tables("gamelist").Rows(x).Item(1)) Then
                inameget = ""
            Else
                inameget = ModuleMain.IdToName(ds.Tables("gamelist").Rows(x).Item(1))
            End If

            If IsDBNull(ds.Tables("gamelist").Rows(x).Item(2)) Then
                itypeget = ""
            Else
                itypeget = ds.Tables("gamelist").Rows(x).Item(2)
            End If

            If IsDBNull(ds.Tables("gamelist").Rows(x).Item(3)) Then
                openget = ""
            Else
                openget = ds.Tables("gamelist").Rows(x).Item(3)
            End If

            If IsDBNull(ds.Tables("gamelist").Rows(x).Item(4)) Then
                goalget = ""
            Else
                goalget = ds.Tables("gamelist").Rows(x).Item(4)
            End If

            If IsDBNull(ds.Tables("gamelist").Rows(x).Item(5)) Then gametimeget = "" Else gametimeget = ds.Tables("gamelist").Rows(x).Item(5)

            LoadGameList = LoadGameList & vbCr & gnameget & vbCr & inameget & vbCr & itypeget & vbCr & openget & vbCr & goalget & vbCr & gametimeget


        Next
        Finally
        newCon.Close()
        newCon = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Parses cjstr as "$"-separated records of id@var@min@tk and adds tk to bet in the matching
    ''' gamelist rows. Returns True only if every record runs without an exception. Records already
    ''' updated before a failure stay written, because each record runs its own update. A failure
    ''' can be a record with fewer than four "@" parts, or a non-numeric tk failing CDbl.
    ''' </summary>
    Private Function savecj(ByVal cjstr As String) As Boolean

        'cjstr format 1@90@123@300$
        'id@var@min@tk
        Try


            Dim cjarr() As String
            cjarr = cjstr.Split("$"c)
            Dim sqlstr, yxstr, cz As String
            sqlstr = ""
            yxstr = ""
            Dim myConn As New System.Data.OleDb.OleDbConnection(connstring & ModuleMain.OpenFileName)
            Dim objdel As System.Data.OleDb.OleDbCommand
            Dim carr() As String
            For Each cz In cjarr
                ' Empty segments, such as the one after a trailing "$", are skipped.
                If cz <> "" Then
                    carr = cz.Split("@"c)
                    ' A record with an empty tk is skipped entirely.
                    If carr(3) <> "" Then
                        yxstr = "id=? "
                        ' An empty var or min is matched against the literal '' instead of a
                        ' parameter, so parameters are added only for non-empty parts. Example
                        ' "1@@123@300": where id=? and var='' and min=?, bound as 300, "1", "123".
                        If carr(1) = "" Then
                            yxstr = yxstr & " and var=''"
                        Else
                            yxstr = yxstr & " and var=? "
                        End If
                        If carr(2) = "" Then
                            yxstr = yxstr & " and min=''"
                        Else
                            yxstr = yxstr & " and min=?"
                        End If
                        ' With an empty id the update has no WHERE clause and adds tk to bet in
                        ' every gamelist row.
                        If carr(0) = "" Then
                            sqlstr = "update gamelist set bet=bet+?"
                        Else
                            sqlstr = "update gamelist set bet=bet+? where " & yxstr
                        End If

                        ' The connection is opened and closed once per record.
                        myConn.Open()
                        Try
                        objdel = New System.Data.OleDb.OleDbCommand(sqlstr, myConn)
                        ' The first parameter is the amount for bet=bet+?; id, var and min follow
                        ' in the WHERE order.
                        objdel.Parameters.AddWithValue("?", CDbl(carr(3)))
                        If carr(0) <> "" Then
                            objdel.Parameters.AddWithValue("?", carr(0))
                            If carr(1) <> "" Then objdel.Parameters.AddWithValue("?", carr(1))
                            If carr(2) <> "" Then objdel.Parameters.AddWithValue("?", carr(2))
                        End If
                        objdel.ExecuteNonQuery()
                        objdel = Nothing
                        Finally
                        myConn.Close()
                        End Try
                    End If


                End If
            Next
            savecj = True


        Catch ex As Exception
            savecj = False
        End Try
    End Function


    ''' <summary>
    ''' Sets the OK result and closes.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub


    ''' <summary>
    ''' Shared by Cancel_Button and Button2.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click, Button2.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' Listens on port 2345; replies and operator messages go out on port 2346 through TCPClient.
    ''' </summary>
    Public WithEvents MyClient As New TCPServer(2345, 10, 1024, 30)

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click, startToolStripMenuItem.Click
        Dim hostname As String
        Dim i As Integer
        ' Guards against a second StartServer call on an already running listener.
        If MyClient.IsServerStart() = True Then
            MsgBox("端口已开始服务需要调试，请关闭程序从打", MsgBoxStyle.Information, "提示")
        Else
            MyClient.StartServer()
            hostname = Dns.GetHostName
            ' Only the first resolved address is kept in HostIp; the full list goes to Address for
            ' the displayed string.
            HostIp = (Dns.GetHostEntry(hostname)).AddressList(0)
            Address = (Dns.GetHostEntry(hostname)).AddressList
            IPstring = ""
            For i = 0 To UBound(Address)
                ' Keeps addresses whose text contains a dot, which drops plain IPv6 forms that use
                ' colons.
                If Regex.IsMatch(Address(i).ToString.Trim, "[.]") Then
                    IPstring = IPstring & "," & Address(i).ToString
                End If
            Next
            ' Sending is enabled only after the server has started.
            SentButton.Enabled = True
            HistoryRichText.AppendText("昆仓服务已开始,请把返水软件IP设置成：" & IPstring & System.Environment.NewLine)
        End If
    End Sub

#Region "Server"
    Private Sub NetServer_Disposed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Disposed

    End Sub
#End Region

#Region "Receive"
    ''' <summary>
    ''' 收到站点的消息: 记下站点地址, 按消息头交给请求函数, 回复发到站点的 2346 端口。
    ''' "10JRC" 开头是 loadgameCg, 另外三种消息头就是 loadgameJZ, loadGametable, UserLogin 自己去掉的那一段;
    ''' 别的消息进消息列表 (taskmsg)。
    ''' </summary>
    Private Sub MyClient_DataArrival(ByVal ClientIP As String, ByVal Data As String) Handles MyClient.DataArrival
        ' Any exception from a handler is written to the history with the client IP, so one bad
        ' message is logged rather than escaping the event.
        Try
            ' Each sender is listed once; this list drives SentButton_Click and Button4_Click.
            If Not ClientListBox.Items.Contains(ClientIP) Then ClientListBox.Items.Add(ClientIP)
            ' The first matching prefix wins, so the order of these tests decides routing.
            If Data.StartsWith("10JRC") Then
                sendmessage(ClientIP, loadgameCg(Data))
            ElseIf Data.StartsWith(GetStringEncrypt("ubFPue2oWC6WpObUEQe5o8OyZbKraQJs3RWvOyO1TH2u7vVj0j6vCqUd431Yg+euZHIPMNQBPH21Fc3De4ag3u0wRtcQbD61zrPuXBaVtAs=")) Then
                sendmessage(ClientIP, loadgameJZ(Data))
            ElseIf Data.StartsWith(GetStringEncrypt("O/BOHIYNwwVcD6N9zBnNDZfEoyC9WGm0aR6ryiRd+P8=")) Then
                sendmessage(ClientIP, loadGametable(Data))
            ElseIf Data.StartsWith(GetStringEncrypt("lfNv1XwSt41qKq+JVbZqgA==")) Then
                ' UserLogin gets the IP and does not go through sendmessage here.
                UserLogin(ClientIP, Data)
            Else
                taskmsg(ClientIP, Data)
            End If
        Catch ex As Exception
            HistoryRichText.AppendText(ClientIP & "：" & ex.Message & System.Environment.NewLine)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' 断线提示: 逐个连接站点列表里的站点 (2346 端口), 连不上的在消息列表里用红字提示。
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim s As String
        For Each str As Object In ClientListBox.Items
            s = str
            Try
                ' A probe only connects and closes. An IOException marks the site as disconnected,
                ' while other exception types leave the handler.
                MytoClient = New TCPClient(s, 2346, 1024, 30)
                MytoClient.ConnectHost()
                MytoClient.Close()
            Catch ex As IOException
                HistoryRichText.SelectionColor = Color.Red
                HistoryRichText.AppendText(s & " 已断线" & System.Environment.NewLine)
            End Try
        Next
        ' The colour is reset after the loop so later history text is black.
        HistoryRichText.SelectionColor = Color.Black
    End Sub

    ''' <summary>
    ''' 保存: 把选中行第6列的成绩用 savecj 写入, 第8列记下结果 (同 taskmsg)。
    ''' </summary>
    Private Sub ButtonSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSave.Click
        Dim i, l_row_first, l_row_last As Integer
        ' Row 0 is the header row set in Load, so a selection starting at row 0 is treated as no
        ' selection.
        l_row_first = Grid1.Selection.FirstRow
        l_row_last = Grid1.Selection.LastRow
        If l_row_first > 0 Then
            For i = l_row_first To l_row_last
                ' Column 6 holds the result string given to savecj; column 8 shows the outcome,
                ' and a successful row is coloured Coral.
                If savecj(Grid1.Cell(i, 6).Text) Then
                    Grid1.Cell(i, 8).Text = "成绩写入成功"
                    Grid1.Range(i, 1, i, 8).BackColor = Color.Coral
                Else
                    Grid1.Cell(i, 8).Text = "成绩写入失败"
                    Grid1.Range(i, 1, i, 8).BackColor = Color.White
                End If
            Next
        Else
            MsgBox("您没有选中任何记录", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "提示")
        End If
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        ' Because FormClosing cancels every close, this is the path that stops the listener and
        ' disposes the form.
        If MsgBox("确定关闭集成服务吗?", vbQuestion + vbYesNo, "提示") = vbYes Then
            MyClient.StopServer()
            NotifyIcon1.Dispose()
            Me.Dispose()
        End If
    End Sub

    Private Sub showoolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles showoolStripMenuItem.Click, NotifyIcon1.DoubleClick
        Me.Show()
        ' Brings the window forward by its title after showing it.
        FindAndOpenWindow(Me.Text)
    End Sub

#Region "Send"
    Private Sub SentButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SentButton.Click
        Dim s As String = ""
        If MessageText.Text.Trim() = "" Then
            MsgBox("信息不能为空", MsgBoxStyle.Information, "提示")
            Exit Sub
        End If
        If ClientListBox.SelectedItems.Count = 0 Then
            MsgBox("请先选择客户端", MsgBoxStyle.Information, "提示")
            Exit Sub
        End If
        Dim str As Object

        For Each str In ClientListBox.SelectedItems
            ' Each selected client gets its own connect, send and close; an IOException for one is
            ' logged and the loop moves on.
            s = str           'Getting the IP address from Listbox

            Try
                'Connecting with Client 


                MytoClient = New TCPClient(s, 2346, 1024, 30)

                ' The trimmed text is sent as UTF-16 (Encoding.Unicode) bytes, so the receiver
                ' must decode it the same way.
                MytoClient.ConnectHost()

                'Sending Unicode Data MessageText
                MytoClient.SendData(System.Text.Encoding.Unicode.GetBytes(MessageText.Text.Trim()))

                'Close MytoClient Connection
                MytoClient.Close()
            Catch ex As IOException


                HistoryRichText.SelectionColor = Color.Red

                HistoryRichText.AppendText("没有客户连结请回本菜单的：返水网址地址设置帮助" & System.Environment.NewLine)

            End Try
        Next

        'Text projection to HistoryRichText
        HistoryRichText.SelectionColor = Color.Blue
        ' The history entry is written once after the loop, whether or not any send failed, and it
        ' shows the untrimmed text.
        HistoryRichText.AppendText("管理员" & "：" & System.Environment.NewLine)
        HistoryRichText.SelectionColor = Color.Black
        HistoryRichText.AppendText(MessageText.Text & System.Environment.NewLine)

        'Again ScrollBar set to Last Line
        HistoryRichText.ScrollToCaret()

        'Clear MessageTextboxvalue
        MessageText.Clear()

        'by default focus is to MessageText Textbox
        MessageText.Focus()

    End Sub
#End Region


    Private Sub netserver_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Cancelling the close keeps the server running; the window is hidden and the tray icon
        ' shown instead.
        e.Cancel = True
        NotifyIcon1.Visible = True
        Me.Hide()
        If Not msgok Then
            MsgBox("启动后把本软件用最小化！不能关闭哦！", MsgBoxStyle.Exclamation, "提示")
            msgok = True
        End If
    End Sub


    Private Sub NetServer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        NotifyIcon1.Visible = False
        serveron = False
        ' One header row and nine columns; column 0 is left unlabelled, and ButtonSave_Click
        ' relies on column 6 (time) and column 8 (status).
        Grid1.Rows = 1
        Grid1.Cols = 9
        msgok = False
        Grid1.Cell(0, 1).Text = "房间号"
        Grid1.Cell(0, 2).Text = "帐号"
        Grid1.Cell(0, 3).Text = "密码"
        Grid1.Cell(0, 4).Text = "联盟"
        Grid1.Cell(0, 5).Text = "盘口"
        Grid1.Cell(0, 6).Text = "时间"
        Grid1.Cell(0, 7).Text = "上下线"
        Grid1.Cell(0, 8).Text = "状态"

        Grid1.Column(1).Width = 100
        Grid1.Column(2).Width = 100
        Grid1.Column(3).Width = 80
        Grid1.Column(4).Width = 40
        Grid1.Column(5).Width = 40
        Grid1.Column(6).Width = 120
        Grid1.Column(7).Width = 80
        Grid1.Column(8).Width = 80

        ' GridUser starts with only its header row and five columns, and column 0 is unlabelled.
        GridUser.Rows = 1
        GridUser.Cols = 5
        GridUser.Cell(0, 1).Text = "帐号"
        GridUser.Cell(0, 2).Text = "金额"
        GridUser.Cell(0, 3).Text = "最大赔率"
        GridUser.Cell(0, 4).Text = "是否开赏"
    End Sub


End Class
End Namespace
