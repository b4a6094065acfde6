Imports System.Net
Imports System.Text
Namespace drareno
Public Class file_download
    ''' <summary>
    ''' The WebClient is created in Load, and its progress and completion events drive the rest of
    ''' the form's lifetime.
    ''' </summary>
    Dim myWebClient As WebClient
    Dim filename As String
    ''' <summary>
    ''' Holds the save path the user picked; it is cleared to empty when the download fails or the
    ''' user declines to open it, so after the form closes it is non-empty only for a successful
    ''' download the user chose to open.
    ''' </summary>
    Public Downfilename As String = ""
    Private Const sMsgTitle As String = "提示"
    Private Sub file_download_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        myWebClient = New WebClient()
        AddHandler myWebClient.DownloadFileCompleted, AddressOf DownloadDataCompleted
        AddHandler myWebClient.DownloadProgressChanged, AddressOf ShowDownProgress
        Dim UpdataUrl As String
        Dim files() As String
        Dim inifile As String = Application.StartupPath & "\sports.ini"
        Dim temp1 As String
        Dim temp As String = GetINI("setting", "filename", "", inifile)
        temp1 = GetINI("setting", "Password", "", inifile)
        ' Stored filename and password go to the server as query parameters; escaping keeps
        ' characters such as & or spaces from breaking the query string.
        UpdataUrl = PostData(sportlink & "queryfile.aspx?filename=" & Uri.EscapeDataString(temp) & "&password=" & Uri.EscapeDataString(temp1), "")
        Dim fileurl As String
        ' The reply is read as caret-separated fields: "error^text" reports a failure, otherwise
        ' the first field is sent back as the filename parameter and the second becomes the
        ' display name, so "abc^Tool" suggests saving as Tool.exe.
        files = UpdataUrl.Split(Convert.ToChar("^"))
        ' A reply without a caret, including the empty string PostData returns after an exception,
        ' falls to the Else branch.
        If files.Length > 1 Then
            If files(0).ToLower = "error" Then
                If Not IsDBNull(files(1)) Then
                    MsgBox(files(1), MsgBoxStyle.Critical, sMsgTitle)
                Else
                    MsgBox("查询错误，请检查原因！", MsgBoxStyle.Critical, sMsgTitle)
                End If
                Me.Close()
            Else
                fileurl = sportlink & "uploadfile\Download.aspx?filename=" & Uri.EscapeDataString(files(0)) & "&name=" & Uri.EscapeDataString(files(1))
                filename = files(1) & ".exe"
                Me.LabelName.Text = files(1)
                DownLoadFiles(fileurl, filename)
            End If
        Else
            MsgBox("查询错误，请检查原因！", MsgBoxStyle.Critical, sMsgTitle)
            Me.Close()
        End If

    End Sub
    Private Sub DownLoadFiles(ByVal fileurl As String, ByVal file_name As String)
        Dim inifile As String = Application.StartupPath & "\sports.ini"
        FileDBPath = GetINI("setting", "FileDBPath", "", inifile)
        Dim SaveDownFileDialog As New SaveFileDialog
        SaveDownFileDialog.InitialDirectory = file_name
        ' The dialog suggests the display name plus .exe, opening in the folder read from the
        ' FileDBPath setting.
        SaveDownFileDialog.FileName = file_name
        SaveDownFileDialog.InitialDirectory = FileDBPath
        SaveDownFileDialog.Filter = "可执行程序|*.exe"
        Dim filepath As String
        If SaveDownFileDialog.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            filepath = SaveDownFileDialog.FileName
            Downfilename = filepath
            ' A chosen path equal to OpenFileName is refused rather than overwritten.
            If Downfilename = OpenFileName Then
                MsgBox("自动更新程序不能覆盖当前正在运行的程序文件，请关闭当前程序保证其处于非运行状态！", MsgBoxStyle.Critical, sMsgTitle)
                Me.Close()
            Else
                ' The call returns at once; progress and the result arrive later through the
                ' handlers attached in Load.
                myWebClient.DownloadFileAsync(New Uri(fileurl), filepath)
            End If
        Else
            Me.Close()
        End If
    End Sub
    Private Sub ShowDownProgress(sender As Object, e As DownloadProgressChangedEventArgs)
        ' WebClient may raise progress off the UI thread, so the bar update is marshalled through
        ' Invoke.
        Me.Invoke(New Action(Of Integer)(Sub(ByVal i As Integer) ProgressBar1.Value = i), e.ProgressPercentage)
    End Sub
    Private Sub DownloadDataCompleted(sender As Object, e As System.ComponentModel.AsyncCompletedEventArgs)
        Me.Hide()
        If e.Cancelled OrElse e.Error IsNot Nothing Then
            Downfilename = ""
            MsgBox("文件下载失败！", MsgBoxStyle.Critical, sMsgTitle)
            Me.Close()
            Return
        End If
        ' A MsgBox result of 6 is Yes; any other answer clears Downfilename before the form
        ' closes.
        Dim t As Integer = CInt(MsgBox("文件下载成功，是否马上打开？", MsgBoxStyle.Information + MsgBoxStyle.YesNo, sMsgTitle))
        If t <> 6 Then
            Downfilename = ""
        End If
        Me.Close()
    End Sub
    Public Overloads Shared Function PostData(url As String, data As String) As String
        ' Turning off Expect100Continue sends the body without first waiting for a 100 Continue
        ' reply.
        ServicePointManager.Expect100Continue = False
        Dim request As HttpWebRequest = DirectCast(WebRequest.Create(url), HttpWebRequest)
        request.Method = "POST"
        request.ContentType = "application/x-www-form-urlencoded"
        Dim enc As New UTF8Encoding()
        Dim bys As Byte() = enc.GetBytes(data)
        ' The length is the UTF-8 byte count, not the character count; empty data gives a
        ' zero-length body.
        request.ContentLength = bys.Length
        Try
            Dim newStream As System.IO.Stream = request.GetRequestStream()
            newStream.Write(bys, 0, bys.Length)
            newStream.Close()
            Using resp As WebResponse = request.GetResponse(), sr As New IO.StreamReader(resp.GetResponseStream())
                Dim ss As String = sr.ReadToEnd()
                request.Abort()
                request = Nothing
                Return ss
            End Using
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, sMsgTitle)
            Return ""
        End Try

    End Function
End Class
End Namespace
