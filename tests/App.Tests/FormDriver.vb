Imports System.Windows.Forms

' Drives the program's forms as a user would under Xvfb: a job's message boxes and modal dialogs are
' answered (closed with the given result) so that a test is not held by them; their texts are kept.
Module FormDriver
    Public Shown As New List(Of String)
    Public Said As New List(Of String)
    ' The file that an accepted file dialog is given (Nothing: none typed).
    Public TypedFile As String

    ' A form's default instance (My.Forms), as the program's own code reaches it.
    Function DefaultForm(Of T As Form)() As T
        Dim forms = GetType(T).Assembly.GetType("My.MyProject").GetProperty("Forms", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic).GetValue(Nothing)
        Return CType(forms.GetType().GetProperty(GetType(T).Name).GetValue(forms), T)
    End Function

    Sub Answering(ByVal answer As DialogResult, ByVal job As Action)
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               ' Only the newest modal window is answered: one that another opened waits for its child.
                               For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal).Reverse().Take(1).ToList()
                                   If f.Modal Then
                                       Shown.Add(f.Text & "|" & String.Join("|", f.Controls.Cast(Of Control)().Select(Function(c) c.Text)))
                                       ' Mono's message box draws its text: it is kept in Said.
                                       Dim text = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                       If text IsNot Nothing Then Said.Add(CStr(text.GetValue(f)))
                                       ' Mono's file dialogs are forms whose result is set by their Save/Open button.
                                       If answer = DialogResult.OK AndAlso f.GetType().DeclaringType Is GetType(CommonDialog) Then
                                           ' The file name typed first, in the box that takes one.
                                           If TypedFile IsNot Nothing Then f.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = TypedFile
                                           f.AcceptButton.PerformClick()
                                       Else
                                           f.DialogResult = answer
                                       End If
                                   End If
                               Next
                           End Sub
        t.Start()
        Try
            job()
        Finally
            t.Stop()
            t.Dispose()
        End Try
    End Sub
End Module
