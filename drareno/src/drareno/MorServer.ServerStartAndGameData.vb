' Starts a TCP server from the form and answers two kinds of game-data requests from an OLE DB
' database file named by OpenFileName. StartButton_Click loads system.xml, writes the entered port
' back into it, fills the shared error-page strings, starts the listener and threadls, then hands
' each local address to show_Server_Info. loadgameCg and loadgameJZ split a request into group,
' user name and content, and look up a ranking ID into the shared field ItemLQMC. They then call
' getcj or getJZ; getJZ reads that field, so the lookup must come first. sendmessage wraps a reply
' as an HTML response on a socket.
Imports System.Net.Sockets
Imports System.Text
Imports System.Net
Imports System.Threading.Thread
Imports System.Data.OleDb
Imports System.Text.RegularExpressions
Imports System.Threading
Imports System.Xml
Imports System.Web
Imports drareno.ModuleMain
Namespace drareno
Partial Public Class MorServer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Percent-decodes request text, turning escaped bytes into characters with code page 936;
    ''' UrlDecode also turns plus signs into spaces.
    ''' </summary>
    Private Function un_code(ByVal strText As String) As String
        Return HttpUtility.UrlDecode(strText, System.Text.Encoding.GetEncoding(936))
    End Function
    Private Sub sendmessage(ByVal msg As String, ByVal sockets As Socket)
        Dim response As Byte() = Encoding.UTF8.GetBytes(msg)
        ' The length is counted from the UTF-8 bytes, not from the string, so the header matches
        ' what SendData writes: "中a" is two characters but four bytes.
        Dim contentLength As Double = response.Length
        '发送响应报头、响应数据
        Call SendHeader("peldafen", "", contentLength, "text/html", sockets)
        Call SendData(response, sockets)
    End Sub
    Private Sub StartButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartButton.Click, startToolStripMenuItem.Click
        Try
            Dim ipadr As IPAddress()
            Dim myip As IPAddress
            Dim strhostname, stringl As String
            Dim i, PortNumber As Integer
            '-----------检查服务器端口是否打开
            web_show()
            Dim t1 = New Thread(New ThreadStart(AddressOf web_show))
            t1.Start()
            '-------------------
            xdoc = XDocument.Load("system.xml") '读取服务器配置文件
            errorMessage = "<HTML><HEAD><TITLE>What you said cause an error</TITLE></HEAD><BODY><P>The server encountered an error while processing your request.</P></BODY></HTML>" & vbCrLf
            badRequest = "<HTML><HEAD><TITLE>What you said is a bad request</TITLE></HEAD><BODY><P>Your browser sent a GET message that What said might understand.</P></BODY></HTML>" & vbCrLf
            errAlert = "<script language='javascript' type='text/javascript'>alert('WEB端登陆密码错误');location.href='Login.html';</script>" & vbCrLf
            ' Assigning the text to an Integer converts it. A non-numeric entry throws here and
            ' the Catch prints the message, so nothing after this line runs and the button stays
            ' enabled.
            PortNumber = ServerPort.Text '检查有无端口号
            xdoc.Element("system").Element("server").Element("port").Value = ServerPort.Text '写端口号到文件中
            SERVER_NAME = xdoc.Element("system").Element("ServerName").Value
            serverRoot = Application.StartupPath + "\Server"
            ' Turns off cross-thread checks for all controls, so controls can be changed from
            ' threads other than the UI thread without raising an exception.
            Control.CheckForIllegalCrossThreadCalls = False
            ' The port is saved before the listener starts, so a port that fails to bind is still
            ' written to system.xml.
            xdoc.Save("system.xml")
            ' Listens on every local interface at the entered port; if Start throws, for example
            ' because the port is taken, the error lands in the Catch.
            myListener = New TcpListener(IPAddress.Any, PortNumber) '在端口号进行侦听
            myListener.Start()
            threadls.Start()
            '获取本地主机名
            strhostname = Dns.GetHostName
            myip = Dns.GetHostEntry(strhostname).AddressList(0)
            ipadr = Dns.GetHostEntry(strhostname).AddressList
            stringl = ""
            ' Builds a list where each kept address is preceded by ";", so two addresses A and B
            ' give ";A;B"; show_Server_Info later skips the leading empty item.
            For i = 0 To UBound(ipadr)
                '查找出IP地址
                If Regex.IsMatch(ipadr(i).ToString().Trim(), "(\d+)\.(\d+)\.(\d+)\.(\d+)") Then
                    stringl = stringl + ";" + ipadr(i).ToString
                End If
            Next i
            serverInfo = stringl
            Call show_Server_Info(serverInfo)
            ' Reached only when every step above succeeded, so a failed start leaves the button
            ' usable for another try.
            StartButton.Enabled = False
        Catch ex As Exception
            HistoryRichText.AppendText(ex.Message)
        End Try
        ' Runs after both success and error, ending the history line.
        HistoryRichText.AppendText(vbCrLf)
    End Sub
    ''' <summary>
    ''' IPstring is untyped and is used as the ";"-joined list built in StartButton_Click.
    ''' </summary>
    Private Sub show_Server_Info(ByVal IPstring)
        Dim ipstring1 As String()
        Dim stringl, stringl1 As String
        Dim i As Integer
        stringl = "你的服务器的IP地址：" & IPstring
        stringl = stringl & ",监听端口为"
        HistoryRichText.AppendText(stringl)
        ipstring1 = IPstring.Split(";")
        For i = 0 To UBound(ipstring1)
            ' Skips the empty item produced by the leading ";" and by any doubled separators.
            If (ipstring1(i) <> "") Then
                stringl1 = "你的WEB端的账号密码是: " & ipstring1(i) & ":" & ServerPort.Text & "/login.html" '输出WEB端登陆地址
                Call Show_code(stringl1)
                HistoryRichText.AppendText(vbCrLf)
            End If
        Next i
    End Sub
    '------------------------------------
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Dim result As Integer
        result = MsgBox("确定关闭麻将服务器吗?", vbQuestion + vbYesNo, "提示")
        ' 6 is the value MsgBox returns for Yes.
        If result = 6 Then
            ' From here on, any failing call is skipped, so an error from Stop or Abort, for
            ' example when the server was never started, still lets the icon and the form be
            ' disposed.
            On Error Resume Next
            myListener.Stop()
            threadls.Abort()
            NotifyIcon1.Dispose()
            Me.Dispose()
        End If
    End Sub

    Private Function loadgameCg(ByVal msg As String)
        Dim gameinfo As Object
        ' Turns the request into "#"-separated fields: "GetCgGamedata2;bob-1;run" becomes
        ' "2#bob-1#run", which gives group "2", user "bob-1" and content "run". With fewer than
        ' three fields, the later use of index 2 throws.
        msg = msg.Replace("GetCgGamedata", "")
        msg = msg.Replace(";gid=0", "")
        msg = msg.Replace(";gid", "#")
        msg = msg.Replace(";", "#")

        Dim UserInfoArray As String()
        UserInfoArray = msg.Split("#")
        Dim conn As OleDbConnection
        Dim odDr As OleDbDataAdapter
        Dim ds As DataSet
        conn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & OpenFileName)
        ds = New DataSet
        conn.Open()
        ' Val makes the group numeric, so "2" gives 2 and a non-numeric group gives 0. Quotes in
        ' the name are doubled so they stay inside the SQL literal.
        odDr = New OleDbDataAdapter("select * from 排名表 where 用户名='" & Replace(UserInfoArray(1), "'", "''") & "' and 用户分组=" & Val(UserInfoArray(0)) & "", conn)
        odDr.Fill(ds, "bbs")
        Dim fivecount As Integer = ds.Tables("bbs").Rows.Count
        ' Default kept when neither lookup finds a row; getJZ reads this shared field afterwards.
        ItemLQMC = 6
        '取内容
        If fivecount > 0 Then
            ' An exact name match takes the first column of the first row.
            ItemLQMC = ds.Tables("bbs").Rows(0).Item(0)
            ds.Clear()
        Else
            ' When the user name has no "-", the whole name is used as the prefix.
            Dim LeftStr As String = If(InStr(UserInfoArray(1), "-") > 0, Strings.Left(UserInfoArray(1), InStr(UserInfoArray(1), "-") - 1), UserInfoArray(1))
            Dim RightStr As String = Microsoft.VisualBasic.Right(ItemName, Len(ItemName) - InStr(ItemName, "-"))
            ' Second try with the name part before the first "-", so "bob-1" gives "bob". A match
            ' here takes the third column instead of the first.
            odDr = New OleDbDataAdapter("select * from 排名表 where 用户名='" & Replace(LeftStr, "'", "''") & "' and 用户分组=" & Val(UserInfoArray(0)) & "", conn)
            odDr.Fill(ds, "bbs")
            fivecount = ds.Tables("bbs").Rows.Count
            If fivecount > 0 Then
                ItemLQMC = ds.Tables("bbs").Rows(0).Item(2)
            End If
            ds.Clear()
        End If
        conn.Close()
        gameinfo = getcj(UserInfoArray(0), UserInfoArray(1), UserInfoArray(2))
        ' An empty result is returned as a lone "#".
        If gameinfo = "" Then
            gameinfo = "#"
        Else
            ' With fields 2, bob-1, run and result X, this yields
            ' "GetCgGamedata2bob-1run;gid=#;2bob-1run#X"; the three fields are joined with no
            ' separator.
            gameinfo = "GetCgGamedata" + UserInfoArray(0) + UserInfoArray(1) + UserInfoArray(2) + ";gid=" + "#" + ";" + UserInfoArray(0) + UserInfoArray(1) + UserInfoArray(2) + "#" & gameinfo
        End If
        Return gameinfo

    End Function
    ''' <summary>
    ''' Same parsing and ranking lookup as loadgameCg, but for "CheckCgGamedata" requests, with the
    ''' rows fetched through getJZ.
    ''' </summary>
    Private Function loadgameJZ(ByVal msg As String)
        Dim gameinfo As Object
        msg = msg.Replace("CheckCgGamedata", "")
        msg = msg.Replace(";gid=0", "")
        msg = msg.Replace(";gid", "#")
        msg = msg.Replace(";", "#")

        Dim UserInfoArray As String()
        UserInfoArray = msg.Split("#")
        Dim conn As OleDbConnection
        Dim odDr As OleDbDataAdapter
        Dim ds As DataSet
        conn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & OpenFileName)
        ds = New DataSet
        conn.Open()
        odDr = New OleDbDataAdapter("select * from 排名表 where 用户名='" & Replace(UserInfoArray(1), "'", "''") & "' and 用户分组=" & Val(UserInfoArray(0)) & "", conn)
        odDr.Fill(ds, "bbs")
        Dim fivecount As Integer = ds.Tables("bbs").Rows.Count
        ItemLQMC = 6
        '取内容
        If fivecount > 0 Then
            ItemLQMC = ds.Tables("bbs").Rows(0).Item(0)
            ds.Clear()
        Else
            Dim LeftStr As String = If(InStr(UserInfoArray(1), "-") > 0, Strings.Left(UserInfoArray(1), InStr(UserInfoArray(1), "-") - 1), UserInfoArray(1))
            Dim RightStr As String = Microsoft.VisualBasic.Right(ItemName, Len(ItemName) - InStr(ItemName, "-"))
            odDr = New OleDbDataAdapter("select * from 排名表 where 用户名='" & Replace(LeftStr, "'", "''") & "' and 用户分组=" & Val(UserInfoArray(0)) & "", conn)
            odDr.Fill(ds, "bbs")
            fivecount = ds.Tables("bbs").Rows.Count
            If fivecount > 0 Then
                ItemLQMC = ds.Tables("bbs").Rows(0).Item(2)
            End If
            ds.Clear()
        End If
        conn.Close()
        gameinfo = getJZ(UserInfoArray(0), UserInfoArray(1), UserInfoArray(2))
        If gameinfo = "" Then
            gameinfo = "#"
        Else
            ' With fields 2, bob-1, run and result X, this yields "CheckCgGamedata2bob-1run$t=#X".
            gameinfo = "CheckCgGamedata" + UserInfoArray(0) + UserInfoArray(1) + UserInfoArray(2) + "$t=" + "#" & gameinfo
        End If
        Return gameinfo

    End Function
    ''' <summary>
    ''' Returns one record for each kept row of 体育数据, each made of ten "#"-separated fields and
    ''' ending in "$". When no row is found or kept, it returns an empty string.
    ''' </summary>
    Private Function getJZ(ByVal Gname As String, ByVal Iname As String, ByVal Itype As String) As String
        Dim Hname, Vname, LRTime, Table, SportType, SportItem, LRStr, MyCgStr, DecCj, RegionUnit As String
        Dim i As Integer
        Dim SqlStr, SportifoStr As String
        Dim DecStr As String = ""
        Dim MyOleDbConn As OleDbConnection = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & OpenFileName)
        Dim ds As DataSet = New DataSet
        MyOleDbConn.Open()
        ' Filters by user, numeric group, content and the ItemLQMC set by the caller's ranking
        ' lookup. ItemLQMC is inserted unquoted, as a number.
        SqlStr = "SELECT * FROM 体育数据 WHERE 用户名='" & Replace(Iname, "'", "''") & "' and 用户分组=" & Val(Gname) & " and 内容='" & Replace(Itype, "'", "''") & "' and ID=" & ItemLQMC & ""
        SportifoStr = Get_ItemCJGS(Iname, Gname)
        Dim cmd As New OleDbDataAdapter(SqlStr, MyOleDbConn)
        cmd.Fill(ds, "bbs")
        For i = 0 To ds.Tables("bbs").Rows.Count - 1
            ' Each NULL column becomes an empty string, so a record keeps all ten positions even
            ' when data is missing.
            If IsDBNull(ds.Tables("bbs").Rows(i).Item(0)) = True Then
                Table = ""
            Else
                Table = ds.Tables("bbs").Rows(i).Item(0)
            End If
            If IsDBNull(ds.Tables("bbs").Rows(i).Item(1)) = True Then
                LRTime = ""
            Else
                LRTime = IdToName(ds.Tables("bbs").Rows(i).Item(1))
            End If
            ' Sportifo and RegUnit are shared fields, so every record carries the same value in
            ' these two positions.
            SportItem = Sportifo
            If IsDBNull(ds.Tables("bbs").Rows(i).Item(2)) = True Then
                SportType = ""
            Else
                SportType = ds.Tables("bbs").Rows(i).Item(2)
            End If
            If IsDBNull(ds.Tables("bbs").Rows(i).Item(3)) = True Then
                Hname = ""
            Else
                Hname = ds.Tables("bbs").Rows(i).Item(3)
            End If
            If IsDBNull(ds.Tables("bbs").Rows(i).Item(4)) = True Then
                Vname = ""
            Else
                Vname = ds.Tables("bbs").Rows(i).Item(4)
            End If
            If IsDBNull(ds.Tables("bbs").Rows(i).Item(5)) = True Then
                LRStr = ""
            Else
                LRStr = dec_cj_num(SportifoStr, ds.Tables("bbs").Rows(i).Item(5), True)
            End If
            If IsDBNull(ds.Tables("bbs").Rows(i).Item(6)) = True Then
                MyCgStr = ""
            Else
                MyCgStr = ds.Tables("bbs").Rows(i).Item(6)
            End If
            RegionUnit = RegUnit
            If IsDBNull(ds.Tables("bbs").Rows(i).Item(7)) = True Then
                DecCj = ""
            Else
                DecCj = ds.Tables("bbs").Rows(i).Item(7)
            End If
            ' Rows whose column 3 is empty or NULL are left out entirely.
            If Hname <> "" Then
                DecStr = DecStr + Table + "#" + LRTime + "#" + SportItem + "#" + SportType + "#" + Hname + "#" + Vname + "#" + LRStr + "#" + MyCgStr + "#" + RegionUnit + "#" + DecCj + "$"
            End If
        Next i
        MyOleDbConn.Close()
        MyOleDbConn = Nothing
        Return DecStr
    End Function
End Class
End Namespace
