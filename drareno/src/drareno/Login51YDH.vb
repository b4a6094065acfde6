Imports System.Net
Imports System.IO
Imports System.Text

Namespace drareno
Public Class Login51YDH
    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click
        Dim weblogin, read_ini, aap, app As String
        Dim Arr As Integer

        If pass_word.Text <> "" And user_name.Text <> "" Then
            weblogin = PostData(sportlink & "get_key.php?borrow_username=" & user_name.Text & "&pass_word=" & pass_word.Text, "")
            read_ini = Application.StartupPath & "\sports.ini"
            WriteINI("borrow_infs", "user_name", "", read_ini)
            WriteINI("borrow_infs", "pass_word", "", read_ini)
            WebOK = False
            If InStr(weblogin, "undefined文件不存在") > 0 Then
                MsgBox("51Y.DH 体育平台未找到你的服务，也许你的服务已经失效了。", vbCritical, "警告")
                GoTo exit_button
            End If

            If InStr(weblogin, "Data connect Error") > 0 Then
                MsgBox("网络错误，请重新再试。", vbCritical, "警告")
                GoTo exit_button
            End If

            If InStr(weblogin, "What are you doing!") > 0 Then
                MsgBox("你的账号被加入黑名单，请与管理员联系。", vbCritical, "警告")
                GoTo exit_button
            End If

            If InStr(weblogin, "The application version is too low") > 0 Then
                MsgBox("运行程序版本太低，请到安装光盘根目录运行补丁程序。", vbCritical, "警告")
                GoTo exit_button
            End If

            If InStr(weblogin, "The application version is too low") > 0 Then
                MsgBox("运行程序版本太低，请到安装光盘根目录运行补丁程序。", vbCritical, "警告")
                GoTo exit_button
            End If

            If InStr(weblogin, "The server error,/%username%/が無効です。") > 0 Then
                MsgBox("你的账号不存在，请与管理员联系。", vbCritical, "警告")
                GoTo exit_button
            End If

            Arr = InStr(weblogin, "|")
            If Arr > 0 Then
                aap = Strings.Left(weblogin, Arr - 1)
                app = Strings.Right(weblogin, weblogin.Length - Arr)
                read_ini = Application.StartupPath & "\sports.ini"
                WriteINI("borrow_infs", "user_name", aap, read_ini)
                WriteINI("borrow_infs", "pass_word", app, read_ini)
                MsgBox("51Y.DH 体育平台登录成功，正在跳转，请稍等...", vbInformation, "警告")
                web_show()
            Else
                MsgBox("参数传输错误，请重新再试。", vbCritical, "警告")
                GoTo exit_button
            End If
        Else
            MsgBox("登陆信息不能为空。", vbCritical, "警告")
        End If
exit_button:
        Me.Close()
    End Sub


    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    Private Sub web_show()
        Dim weblogin, read_ini As String
        Dim username, password As String

        read_ini = Application.StartupPath & "\sports.ini"
        username = GetINI("borrow_infs", "user_name", "", read_ini)
        password = GetINI("borrow_infs", "pass_word", "", read_ini)

        If username <> "" And password <> "" Then
            weblogin = PostData(sportlink & "borrow_member_login.php", "user_name=" + username + "|" + password)
            Dim tmp_pwd As New Object
            Dim Byte4() As Byte
            tmp_pwd = New System.Security.Cryptography.SHA384Managed
            Dim tmp_fwd As String
            tmp_fwd = ""
            Byte4 = System.Text.Encoding.UTF8.GetBytes(Format(Now, "YYYYMMDDHH"))
            Dim ChkData() As Byte = tmp_pwd.ComputeHash(Byte4)
            If InStr(weblogin, Convert.ToBase64String(ChkData)) > 0 Then
                WebOK = True
                Exit Sub
            End If
        End If
        WebOK = False
    End Sub

    Public Shared Function PostData(ByVal url As String, ByVal data As String) As String
        Dim sData As String
        Dim req As System.Net.HttpWebRequest
        System.Net.ServicePointManager.Expect100Continue = False
        req = System.Net.WebRequest.Create(url)
        req.Method = "POST"
        req.ContentType = "application/x-www-form-urlencoded"
        Dim enc As New System.Text.UTF8Encoding()
        Dim bys() As Byte = enc.GetBytes(data)
        req.ContentLength = bys.Length
        Dim newStream As System.IO.Stream = req.GetRequestStream()
        newStream.Write(bys, 0, bys.Length)
        newStream.Close()
        Try
            Dim sr As New System.IO.StreamReader(req.GetResponse.GetResponseStream)
            sData = sr.ReadToEnd
            req.Abort()
            req = Nothing
        Catch ex As Exception
            MsgBox(ex.Message, vbCritical, "系统错误!")
            sData = ""
        End Try
        PostData = sData
        Return sData
    End Function

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        goto51ydh("http://www.platform.example")
    End Sub

    Private Sub LogoPictureBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LogoPictureBox.Click
        goto51ydh("http://www.platform.example")
    End Sub
End Class
End Namespace
