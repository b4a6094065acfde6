Namespace drareno
''' <summary>
''' 运动员照片上传：调用者从表格行传入 sexcode、groupcade、unitcode、namecode，
''' 选择的照片以 JPEG 存到运动会文件旁边，文件名与 DialogCard 找证书照片的方式相同：
''' 运动会文件名（去掉扩展名）-组别-单位-性别-姓名（去掉“-”和“。”）.jpg。
''' </summary>
Public Class Photo
    Public sexcode As String = ""
    Public groupcade As String = ""
    Public unitcode As String = ""
    Public namecode As String = ""
    Dim NewImage As Image

    Private Sub Photo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LabelInfo.Text = "姓名：" & namecode & vbCrLf & "性别：" & sexcode & vbCrLf & "组别：" & groupcade & vbCrLf & "单位：" & unitcode
        NewImage = Nothing
        PictureBox1.Image = Nothing
        ' 已有照片时先显示出来（读入内存，不占用文件，便于覆盖）。
        Dim f As String = PhotoFile()
        If IO.File.Exists(f) Then
            PictureBox1.Image = LoadImage(f)
        End If
    End Sub

    Private Sub ButtonOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOpen.Click
        Dim dlg As New OpenFileDialog
        dlg.Filter = "图片文件(*.jpg;*.jpeg;*.bmp;*.png;*.gif)|*.jpg;*.jpeg;*.bmp;*.png;*.gif"
        If dlg.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            Try
                NewImage = LoadImage(dlg.FileName)
                PictureBox1.Image = NewImage
            Catch ex As Exception
                MsgBox("不能读取该图片：" & ex.Message, MsgBoxStyle.Exclamation, "提示")
            End Try
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If NewImage Is Nothing Then
            MsgBox("请先选择照片！", MsgBoxStyle.Information, "提示")
            Exit Sub
        End If
        Try
            SavePhoto(NewImage)
        Catch ex As Exception
            MsgBox("照片保存出错：" & ex.Message, MsgBoxStyle.Exclamation, "提示")
            Exit Sub
        End Try
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>该运动员照片的文件名。</summary>
    Friend Function PhotoFile() As String
        Dim pic As String = namecode.Replace("-", "").Replace("。", "")
        Return Microsoft.VisualBasic.Left(OpenFileName, Len(OpenFileName) - 4) & "-" & groupcade & "-" & unitcode & "-" & sexcode & "-" & pic & ".jpg"
    End Function

    Friend Sub SavePhoto(ByVal img As Image)
        img.Save(PhotoFile(), System.Drawing.Imaging.ImageFormat.Jpeg)
    End Sub

    Private Shared Function LoadImage(ByVal file As String) As Image
        Using ms As New IO.MemoryStream(IO.File.ReadAllBytes(file))
            Return New Bitmap(Image.FromStream(ms))
        End Using
    End Function
End Class
End Namespace
