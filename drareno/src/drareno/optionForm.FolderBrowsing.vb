' Lets the options form fill four path boxes through the Windows shell folder-browse dialog, and
' handles the form's smaller input events. Each browse handler builds a BROWSEINFO and copies it
' to unmanaged memory. It then runs SHBrowseForFolder, turns the returned item-ID list into a
' path, and stores that path both in its own text box and in initpath. initpath is both the
' required starting folder and the result, so each successful pick becomes the starting point of
' the next one, across all four buttons. The fields pnt, BIptr and pIdl are reset at the start of
' every handler and released before it returns.
Imports Microsoft.VisualBasic
Imports System.Runtime.InteropServices


Namespace drareno
Partial Public Class optionForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Field order must stay as it is, because StructureToPtr copies these fields in sequence into
    ''' the block that SHBrowseForFolder reads; lpfn is marshaled as a function pointer to the
    ''' delegate.
    ''' </summary>
    Private Structure BROWSEINFO
        Dim hOwner As Int32
        Dim pidlRoot As Int32
        Dim pszDisplayName As String
        Dim lpszTitle As String
        Dim ulFlags As Int32
        Dim lpfn As fbCallBack
        Dim lParam As Int32
        Dim iImage As Int32
    End Structure
    ''' <summary>
    ''' BrowseCallBackProc must match this signature so that AddressOf can produce the delegate
    ''' stored in lpfn.
    ''' </summary>
    Private Delegate Function fbCallBack(ByVal hWnd As Int32, ByVal uMsg As Int32, ByVal lParam As Int32, ByVal lpData As Int32) As Int32

    ''' <summary>
    ''' Fills TextBox1. Button10, Button11 and Button13 repeat these steps for TextBox2, TextBox3
    ''' and TextBox4, and only the dialog title differs.
    ''' </summary>
    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        pnt = IntPtr.Zero
        BIptr = IntPtr.Zero
        pIdl = 0
        Dim BI As New BROWSEINFO
        Try
            ' The dialog starts from initpath, so a missing folder stops here with a message; the
            ' Finally block still runs on this exit and on the later Exit Sub.
            If My.Computer.FileSystem.DirectoryExists(initpath) = False Then
                MsgBox(initpath & "不存在", MsgBoxStyle.OkOnly)
                Exit Sub
            End If
            BI.hOwner = Me.Handle

            ' Reserves 260 characters for the display name that the dialog writes back.
            BI.pszDisplayName = Space(260)
            BI.lpszTitle = "选择指定文件夹"
            BI.ulFlags = &H1
            BI.lpfn = AddressOf BrowseCallBackProc
            ' The ANSI copy of initpath goes into lParam so the dialog passes it to
            ' BrowseCallBackProc as lpData; it must stay allocated until the dialog closes, which
            ' is why it is freed only in Finally.
            pnt = Runtime.InteropServices.Marshal.StringToHGlobalAnsi(initpath)
            BI.lParam = pnt
            Dim chtr As String = ""
            BIptr = Marshal.AllocHGlobal(Marshal.SizeOf(BI))
            ' fDeleteOld is False because BIptr was just allocated and holds no earlier structure
            ' whose strings would need releasing.
            Marshal.StructureToPtr(BI, BIptr, False)
            pIdl = SHBrowseForFolder(BIptr)
            ' Frees the strings that StructureToPtr allocated inside the unmanaged copy; the block
            ' BIptr itself is freed in Finally.
            Marshal.DestroyStructure(BIptr, GetType(BROWSEINFO))
            ' Keeps the callback delegate reachable until the dialog has returned, so the garbage
            ' collector cannot reclaim it while native code may still call it.
            GC.KeepAlive(BI.lpfn)
            ' Zero means the dialog was cancelled, so the text box and initpath keep their old
            ' values.
            If pIdl = 0 Then
                Exit Sub
            End If
            Dim dd As New System.Text.StringBuilder(260)
            ' Writes the file-system path of the chosen item into dd, which is sized for 260
            ' characters.
            SHGetPathFromIDList(pIdl, dd)
            chtr = dd.ToString
            TextBox1.Text = chtr
            initpath = chtr
            ' The item-ID list is released only after its path has been read; on the cancel path
            ' nothing was returned, so there is nothing to free.
            Marshal.FreeCoTaskMem(pIdl)
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            Marshal.FreeHGlobal(BIptr)
            Marshal.FreeHGlobal(pnt)
        End Try
    End Sub
    ''' <summary>
    ''' Invoked by the dialog. For message 1 and message 2 it sends a message back to the dialog
    ''' window hWnd, carrying lpData, the pointer to the initpath copy; for every message it returns
    ''' 0.
    ''' </summary>
    Public Function BrowseCallBackProc(ByVal hWnd As Int32, ByVal uMsg As Int32, ByVal lParam As Int32, ByVal lpData As Int32) As Int32
        Try
            Select Case uMsg
                Case 1
                    SendMessage(hWnd, &H466, &H1, lpData)
                Case 2
                    SendMessage(hWnd, &H464, &H0, lpData)
            End Select
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    '数据库
    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        pnt = IntPtr.Zero
        BIptr = IntPtr.Zero
        pIdl = 0
        Dim BI As New BROWSEINFO
        Try
            If My.Computer.FileSystem.DirectoryExists(initpath) = False Then
                MsgBox(initpath & "不存在", MsgBoxStyle.OkOnly)
                Exit Sub
            End If
            BI.hOwner = Me.Handle

            BI.pszDisplayName = Space(260)
            BI.lpszTitle = "选择数据库文件"
            BI.ulFlags = &H1
            BI.lpfn = AddressOf BrowseCallBackProc
            pnt = Runtime.InteropServices.Marshal.StringToHGlobalAnsi(initpath)
            BI.lParam = pnt
            Dim chtr As String = ""
            BIptr = Marshal.AllocHGlobal(Marshal.SizeOf(BI))
            Marshal.StructureToPtr(BI, BIptr, False)
            pIdl = SHBrowseForFolder(BIptr)
            Marshal.DestroyStructure(BIptr, GetType(BROWSEINFO))
            GC.KeepAlive(BI.lpfn)
            If pIdl = 0 Then
                Exit Sub
            End If
            Dim dd As New System.Text.StringBuilder(260)
            SHGetPathFromIDList(pIdl, dd)
            chtr = dd.ToString
            TextBox2.Text = chtr
            initpath = chtr
            Marshal.FreeCoTaskMem(pIdl)
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            Marshal.FreeHGlobal(BIptr)
            Marshal.FreeHGlobal(pnt)
        End Try
    End Sub
    '样本编号
    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        pnt = IntPtr.Zero
        BIptr = IntPtr.Zero
        pIdl = 0
        Dim BI As New BROWSEINFO
        Try
            If My.Computer.FileSystem.DirectoryExists(initpath) = False Then
                MsgBox(initpath & "不存在", MsgBoxStyle.OkOnly)
                Exit Sub
            End If
            BI.hOwner = Me.Handle

            BI.pszDisplayName = Space(260)
            BI.lpszTitle = "选择样本编码文件"
            BI.ulFlags = &H1
            BI.lpfn = AddressOf BrowseCallBackProc
            pnt = Runtime.InteropServices.Marshal.StringToHGlobalAnsi(initpath)
            BI.lParam = pnt
            Dim chtr As String = ""
            BIptr = Marshal.AllocHGlobal(Marshal.SizeOf(BI))
            Marshal.StructureToPtr(BI, BIptr, False)
            pIdl = SHBrowseForFolder(BIptr)
            Marshal.DestroyStructure(BIptr, GetType(BROWSEINFO))
            GC.KeepAlive(BI.lpfn)
            If pIdl = 0 Then
                Exit Sub
            End If
            Dim dd As New System.Text.StringBuilder(260)
            SHGetPathFromIDList(pIdl, dd)
            chtr = dd.ToString
            TextBox3.Text = chtr
            initpath = chtr
            Marshal.FreeCoTaskMem(pIdl)
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            Marshal.FreeHGlobal(BIptr)
            Marshal.FreeHGlobal(pnt)
        End Try
    End Sub

    '重置终端
    Private Sub Button12_Click(sender As Object, e As EventArgs) Handles Button12.Click
        ' With On Error Resume Next, a key that is missing or cannot be deleted is skipped, and
        ' the rest of the reset still runs.
        On Error Resume Next
        My.Computer.Registry.ClassesRoot.DeleteSubKeyTree("SPCMS")
        My.Computer.Registry.LocalMachine.DeleteSubKeyTree("SOFTWARE\xua")
        ' Tries numbered subkeys 0 to 10 one at a time after the whole tree; any subkey already
        ' removed with its parent raises an error that is ignored.
        For i = 0 To 10
            My.Computer.Registry.LocalMachine.DeleteSubKeyTree("SOFTWARE\xua\" & i)
        Next
        ' Replaces every item of the main form's menu with the single reset entry, which is all
        ' the current session shows until the user logs in again.
        SpcmsMain.MenuStrip1.DropDownItems.Clear()
        SpcmsMain.MenuStrip1.DropDownItems.Add("终端重置")
        MsgBox("终端已重置,请退出本软件，并重新登入！", MsgBoxStyle.Information, "操作提示")
    End Sub

    '短信中心
    Private Sub Button13_Click(sender As Object, e As EventArgs) Handles Button13.Click
        pnt = IntPtr.Zero
        BIptr = IntPtr.Zero
        pIdl = 0
        Dim BI As New BROWSEINFO
        Try
            If My.Computer.FileSystem.DirectoryExists(initpath) = False Then
                MsgBox(initpath & "不存在", MsgBoxStyle.OkOnly)
                Exit Sub
            End If
            BI.hOwner = Me.Handle

            BI.pszDisplayName = Space(260)
            BI.lpszTitle = "选择短信中心文件"
            BI.ulFlags = &H1
            BI.lpfn = AddressOf BrowseCallBackProc
            pnt = Runtime.InteropServices.Marshal.StringToHGlobalAnsi(initpath)
            BI.lParam = pnt
            Dim chtr As String = ""
            BIptr = Marshal.AllocHGlobal(Marshal.SizeOf(BI))
            Marshal.StructureToPtr(BI, BIptr, False)
            pIdl = SHBrowseForFolder(BIptr)
            Marshal.DestroyStructure(BIptr, GetType(BROWSEINFO))
            GC.KeepAlive(BI.lpfn)
            If pIdl = 0 Then
                Exit Sub
            End If
            Dim dd As New System.Text.StringBuilder(260)
            SHGetPathFromIDList(pIdl, dd)
            chtr = dd.ToString
            TextBox4.Text = chtr
            initpath = chtr
            Marshal.FreeCoTaskMem(pIdl)
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            Marshal.FreeHGlobal(BIptr)
            Marshal.FreeHGlobal(pnt)
        End Try
    End Sub
    Private Sub js_mode_SelectedIndexChanged(sender As Object, e As EventArgs) Handles js_mode.SelectedIndexChanged
    End Sub

    Private Sub js_mode_TextChanged(sender As Object, e As EventArgs) Handles js_mode.TextChanged
        ' Label12 describes how counts are made for the chosen mode; any other text clears it.
        If Me.js_mode.Text = "每条纪录" Then
            Me.Label12.Text = "按照每条纪录计_次数"
        ElseIf Me.js_mode.Text = "每天" Then
            Me.Label12.Text = "每_按照每天计_次数"
        Else
            Label12.Text = ""
        End If
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' Opens Login51YDH modally, so the options form waits until that dialog closes.
        Dim c1 As New Login51YDH
        c1.ShowDialog()
    End Sub

    Private Sub Record_Type_LostFocus(sender As Object, e As EventArgs) Handles Record_Type.LostFocus
        ' Turns full-width and enumeration commas into ASCII commas when the box loses focus; for
        ' example, "A，B、C" becomes "A,B,C".
        Record_Type.Text = Replace(Record_Type.Text, "，", ",")
        Record_Type.Text = Replace(Record_Type.Text, "、", ",")
    End Sub

    Private Sub Promotion1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Promotion1.SelectedIndexChanged
        ' Only the percentage mode shows Promotion_num1; any other choice relabels the field as an
        ' amount and hides that control.
        If Me.Promotion1.Text = "按照金额百分比%" Then
            Me.Labelp1.Text = "提成百分比:"
            Promotion_num1.Show()
        Else
            Me.Labelp1.Text = "提成金额:"
            Promotion_num1.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Applies the same rule as Promotion1 to the second group of controls.
    ''' </summary>
    Private Sub Promotion2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Promotion2.SelectedIndexChanged
        If Me.Promotion2.Text = "按照金额百分比%" Then
            Me.Labelp2.Text = "提成百分比:"
            Promotion_num2.Show()
        Else
            Me.Labelp2.Text = "提成金额:"
            Promotion_num2.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Applies the same rule as Promotion1 to the third group of controls.
    ''' </summary>
    Private Sub Promotion3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Promotion3.SelectedIndexChanged
        If Me.Promotion3.Text = "按照金额百分比%" Then
            Me.Labelp3.Text = "提成百分比:"
            Promotion_num3.Show()
        Else
            Me.Labelp3.Text = "提成金额:"
            Promotion_num3.Hide()
        End If
    End Sub

End Class
End Namespace
