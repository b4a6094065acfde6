' Creates a new meet database and makes it the open file. An INI flag decides whether a sport-mode
' dialog must be confirmed first, and a second INI value sets whether new item fields are used.
' Once a save path is chosen, success updates shared state and the menu, unlocks the form, and
' shows two dialogs in turn; failure locks the form.
Imports System.Data
Imports System.Data.OleDb
Imports System.Text
Imports System.Management
Namespace drareno
Partial Public Class SpcmsMain
    Inherits System.Windows.Forms.Form

    Public Sub NewFile_Click()
        Dim ll As Boolean
        Dim SaveFileName As String
        ' Both GetINI reads below use this INI path under the startup folder.
        Dim FileOpenstr As String = Application.StartupPath & ClsEncry.GetString(151, 158, 183, 130, 144, 169, 141, 158)
        ' The default of True means a missing key still shows the sport-mode dialog.
        ll = GetINI(ClsEncry.GetString(157, 143, 128, 144, 145, 151, 155, 169), ClsEncry.GetString(129, 168, 145, 143, 125, 169, 156, 143, 154, 157, 139, 140, 169), CStr(True), FileOpenstr)  '数据自动初始化
        If ll Then
            Dim sptform As New Dialog_sportmode
            sptform.ShowDialog()
            ' Any result other than OK cancels before a file is asked for or created.
            If Not sptform.DialogResult = Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If
        End If

        ' The result is only staged in ProUnitItemNEW; ProUnitItem takes it after creation
        ' succeeds, so a cancel or failure leaves ProUnitItem unchanged.
        If GetINI(ClsEncry.GetString(157, 143, 128, 144, 145, 151, 155, 169), ClsEncry.GetString(158, 147, 128, 130, 143, 165, 145, 156), "", FileOpenstr) = ClsEncry.GetString(152, 155, 137) Then  '是否增加新的字段
            ProUnitItemNEW = True
        Else
            ProUnitItemNEW = False
        End If

        '//-------------------------(new && save)--------------------------//
        Dim NewsaveDialog As New SaveFileDialog
        NewsaveDialog.Title = ClsEncry.GetString(158, 143, 143, 126, 154, 151, 156, 139, 151, 150, 156, 160, 151, 154, 159)
        NewsaveDialog.InitialDirectory = FileDBPath
        NewsaveDialog.Filter = ClsEncry.GetString(179, 183, 121, 180, 173, 123, 144, 185, 143, 139, 156)
        NewsaveDialog.ShowDialog(Me)
        SaveFileName = NewsaveDialog.FileName

        ' The dialog result is not checked, so an empty name is what ends the method on cancel.
        If Not SaveFileName = "" Then
            Dim cltb As Boolean = CreateDatabase(SaveFileName)
            If cltb Then
                OpenFileName = SaveFileName
                FilesTomenu(SaveFileName)
                MsgBox(ClsEncry.GetString(151, 186, 148, 159, 144, 154, 144, 169, 143, 169, 126, 128, 152, 130, 168, 165, 148, 159, 145, 186, 151, 154, 156) & SaveFileName, MsgBoxStyle.Information, ClsEncry.GetString(180, 173, 126))


                form_process_opened = False

                ProUnitItem = ProUnitItemNEW
                ItemName_LF = SYSItemName_LF

                ' The form is unlocked before SetItemAL and then LoadOldSteded are shown modally.
                Call FormUNLock()
                SetItemAL.ShowDialog()
                LoadOldSteded.ShowDialog()

                Exit Sub
            Else
                MsgBox(SaveFileName & ClsEncry.GetString(131, 141, 148, 159, 144, 154, 144, 169, 143, 169, 126, 128, 152, 130, 168, 165, 148, 159, 145, 186, 151, 154, 156), MsgBoxStyle.Information, ClsEncry.GetString(180, 173, 126))
                ' On failure OpenFileName keeps its earlier value while the form is locked.
                Call FormLock()
                Exit Sub
            End If
        Else
            Exit Sub
        End If
    End Sub
End Class
End Namespace
