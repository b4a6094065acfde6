Namespace drareno
''' <summary>
''' 名次校验：保存成绩（Itemprocess，isAll = False）或重排全能名次（AllItemFS，isAll = True）之前
''' 请用户核对当前项目的成绩和名次；按确定返回 OK，调用者随后提交或重排。
''' </summary>
Public Class ItemProMCJY
    ''' <summary>调用者在 ShowDialog 前设置：True 为全能项目（AllItem_Name），False 为单项。</summary>
    Public isAll As Boolean

    Private Sub ItemProMCJY_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim item As String
        If isAll Then
            item = GroupName & AllItem_Name
        Else
            item = GroupName & ItemName & ItemSequence
        End If
        Label1.Text = "请核对 " & item & " 的成绩和名次。" & vbCrLf & "确认无误后按确定保存并重新排列名次。"
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
End Namespace
