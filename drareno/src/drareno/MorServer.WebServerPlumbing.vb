Imports System.IO
Imports System.IO.Directory
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading
Imports System.Security.Cryptography
Imports Aspose.BarCode
Namespace drareno
Partial Public Class MorServer
    Inherits System.Windows.Forms.Form

    Public Sub FindAndOpenWindow(ByVal Title As String)
        Dim ClassName As String = Nothing
        Dim Handle As IntPtr = FindWindow(ClassName, Title)
        If Handle.Equals(IntPtr.Zero) <> True Then
            Dim IconMode As Boolean = IsIconic(Handle)
            If IconMode <> True Then
                SetForegroundWindow(Handle)
                NotifyIcon1.Visible = False
            Else
                OpenIcon(Handle)
            End If
        End If
    End Sub

    Private Sub MorServer_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        e.Cancel = True
        NotifyIcon1.Visible = True
        Me.Hide()
        If msgok = False Then
            MsgBox("软件很棒，建议您不要关闭，可以最小化在后台服务器运行，需要使用时双击运行图标来打开.", MsgBoxStyle.Exclamation, "提示")
            msgok = True
        End If
    End Sub

    Private Sub showoolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles showoolStripMenuItem.Click

        Dim strclassname As String = "MorServer"
        Me.Show()
        FindAndOpenWindow(strclassname)

    End Sub


    Private Sub NotifyIcon1_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles NotifyIcon1.MouseDoubleClick
        Dim strclassname As String = "MorServer"
        If e.Button = Windows.Forms.MouseButtons.Left Then '// 双击鼠标左键
            Me.Show()
            FindAndOpenWindow(strclassname)
        End If
        If e.Button = Windows.Forms.MouseButtons.Right Then '// 单击鼠标右键

        End If
    End Sub

    Private Sub MorServer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Grid1.Rows = 1
        Grid1.Cols = 9
        msgok = False
        Grid1.Cell(0, 1).Text = "接收时间"
        Grid1.Cell(0, 2).Text = "用户编号"
        Grid1.Cell(0, 3).Text = "查询剩余"
        Grid1.Cell(0, 4).Text = "下载"
        Grid1.Cell(0, 5).Text = "回传"
        Grid1.Cell(0, 6).Text = "IP地址"
        Grid1.Cell(0, 7).Text = "工作站编号"
        Grid1.Cell(0, 8).Text = "操作"
        Grid1.Column(1).Width = 100
        Grid1.Column(2).Width = 100
        Grid1.Column(3).Width = 80
        Grid1.Column(4).Width = 40
        Grid1.Column(5).Width = 40
        Grid1.Column(6).Width = 120
        Grid1.Column(7).Width = 80
        Grid1.Column(8).Width = 80
        xdoc = XDocument.Load("system.xml")
        ServerPort.Text = xdoc.Element("system").Element("server").Element("port").Value
    End Sub


    Private Function GetMimeType(ByVal extention As String) As String
        ' 文件格式对照獲取


        For Each elem In xdoc.Element("system").Element("mimetypes").Elements("type")
            If elem.Element("extension").Value = extention Then
                Return elem.Element("mime").Value
            End If
        Next

        Return "text/html"
    End Function

    Private Function Get_DefaultPage(ByVal serverFolder As String) As String
        ' 获取默认页顺序
        For Each elem In xdoc.Element("system").Element("defaultpages").Elements("page")


            If IO.File.Exists(serverFolder & "\" & elem.Value) Then
                Return elem.Value
            End If

        Next
        Return ""

    End Function


    Private Sub SendData(ByVal data As Byte(), ByRef sockets As _
          Socket)
        ' 信息发送
        If HistoryRichText.TextLength + 100 >= HistoryRichText.MaxLength Then
            '清空历史Log
            HistoryRichText.Clear()
            show_Server_Info(serverInfo)
        End If
        Dim comp_data_len As Integer = 0
        Try
            If sockets.Connected Then
                If (comp_data_len = sockets.Send(data, data.Length, SocketFlags.None)) = -1 Then
                    HistoryRichText.AppendText("发送数据失败" & vbCrLf)
                End If
            Else
                HistoryRichText.AppendText("客户端Socket断开" & vbCrLf)
            End If

        Catch ex As Exception
            HistoryRichText.AppendText("发送数据异常：" & ex.Message)
        End Try

    End Sub

    Private Sub Show_code(str As String)
        Dim codeString As String = str
        Dim generator As Aspose.BarCode.BarCodeBuilder = New Aspose.BarCode.BarCodeBuilder()
        generator.SymbologyType = Aspose.BarCode.Symbology.QR ' Set the symbology
        generator.QRErrorLevel = Aspose.BarCode.QRErrorLevel.LevelH ' set error correction level to H


        generator.CodeText = codeString ' Set the code text
        generator.CodeLocation = Aspose.BarCode.CodeLocation.None
        Dim img As Image
        Dim ms = New IO.MemoryStream()
        generator.Save(ms, Aspose.BarCode.BarCodeImageFormat.Jpeg)
        ms.Position = 0
        img = Image.FromStream(ms)
        Clipboard.SetImage(img)


        HistoryRichText.Paste()


    End Sub

    Private Sub SendData(ByVal data As String, ByRef sockets As _
               Socket)
        ' 信息发送转换
        SendData((Encoding.Default.GetBytes(data)), sockets)

    End Sub

    Private Sub SendHeader(ByVal SERVER_PROTOCOL As String, ByVal MimeType As _
              String, ByVal totalBytes As Integer, ByVal statusCode As String, _
              ByRef sockets As Socket)
        ' HEADER 信息发送端口
        Dim headers As New StringBuilder
        Dim buf As Byte()

        If MimeType = "" Then MimeType = "text/html"


        headers.AppendLine(SERVER_PROTOCOL & " " & statusCode)
        headers.AppendLine("Server: " & SERVER_NAME)
        headers.AppendLine("Content-Type: " & MimeType)
        headers.AppendLine("")
        buf = Encoding.Default.GetBytes(headers.ToString)
        headers.Clear()

        SendData(buf, sockets)
    End Sub

    Private Function GetCgiData(ByVal cgiFile As String, ByVal QUERY_STRING As _
              String, ByVal ext As String, ByVal remote_address As String, ByVal SERVER_PROTOCOL As String, ByVal REFERER As String, ByVal REQUESTED_METHOD As String, ByVal USER_AGENT As String, ByVal request As String) As String

        ' 动态 CGI 调用 php-cgi.exe 处理数据并返回
        Dim p As New Process
        Dim filename As String
        Dim result As String

        If ext = ".php" Then

            p.StartInfo.FileName = xdoc.Element("system").Element("interpreters").Element("php").Value & "\php-cgi.exe"
            If IO.File.Exists(p.StartInfo.FileName) = False Then
                Return errorMessage
            End If

            p.StartInfo.Arguments = "-n -f """ & cgiFile & """ """ & Replace(QUERY_STRING, """", "") & """"
        Else
            p.StartInfo.FileName = cgiFile
            p.StartInfo.Arguments = QuoteArgument(QUERY_STRING)
        End If

        filename = cgiFile.Substring(cgiFile.LastIndexOf("\"c) + 1)

        p.StartInfo.EnvironmentVariables.Add("REMOTE_ADDR", remote_address.ToString)
        p.StartInfo.EnvironmentVariables.Add("SCRIPT_NAME", filename)
        p.StartInfo.EnvironmentVariables.Add("HTTP_USER_AGENT", USER_AGENT)
        p.StartInfo.EnvironmentVariables.Add("REQUEST_METHOD", REQUESTED_METHOD)
        p.StartInfo.EnvironmentVariables.Add("HTTP_REFERER", REFERER)
        p.StartInfo.EnvironmentVariables.Add("SERVER_PROTOCOL", SERVER_PROTOCOL)
        p.StartInfo.EnvironmentVariables.Add("Request", request)
        p.StartInfo.UseShellExecute = False
        p.StartInfo.RedirectStandardOutput = True
        p.StartInfo.RedirectStandardInput = True
        p.StartInfo.CreateNoWindow = True
        result = ""
        p.Start()
        p.StandardInput.Close()
        result = p.StandardOutput.ReadToEnd
        p.Close()
        p.Dispose()
        Return result


    End Function

    Private Shared Function QuoteArgument(ByVal value As String) As String
        If String.IsNullOrEmpty(value) Then Return String.Empty
        Dim sb As New StringBuilder("""")
        Dim backslashes As Integer = 0
        For Each c As Char In value
            If c = "\"c Then
                backslashes += 1
            ElseIf c = """"c Then
                sb.Append("\"c, backslashes * 2 + 1)
                sb.Append(c)
                backslashes = 0
            Else
                sb.Append("\"c, backslashes)
                sb.Append(c)
                backslashes = 0
            End If
        Next
        sb.Append("\"c, backslashes * 2)
        sb.Append(""""c)
        Return sb.ToString()
    End Function

    Private Sub StartListen()

        Try

            While True
                ' 模拟线程启动端口
                Dim s As Socket = myListener.AcceptSocket
                Dim thClient As New Thread(AddressOf HttpThread)
                thClient.Start(s)
            End While

        Catch ex As Exception
            HistoryRichText.AppendText(ex.Message)

        End Try

    End Sub

    Private Sub web_show()

        Dim passcode, passwords, SystemStartupPath As String
        Dim retstr As String
        Dim ret As [Object]
        Dim result As Byte()
        Try


            SystemStartupPath = Application.StartupPath & "\Registry.dat" '获取软件安装目录

            passcode = GetINI("SystemSetup", "Passcode", "", SystemStartupPath) '从注册表文件中获取授权密码

            passwords = GetINI("SystemSetup", "Passwords", "", SystemStartupPath) '获取密钥

            If passcode <> "" And passwords <> "" Then
                Dim cstrf As String
                cstrf = passcode & "+" & passwords
                retstr = PostData("http://www.register.example/registerCheck.php", "passwordstr=" & cstrf)


                ret = New [Object]

                ret = New SHA384Managed()
                Dim temp As String = ""

                Dim buffer As Byte() = Encoding.UTF8.GetBytes(Format(Now(), "yyyyMMdd"))

                result = ret.ComputeHash(buffer)

                If InStr(retstr, Convert.ToBase64String(result)) > 0 Then
                    WebOK = True
                Else
                    WebOK = False
                End If
            Else
                WebOK = False
            End If

        Catch ex As Exception
            WebOK = False
        End Try

    End Sub

End Class
End Namespace
