Imports System.Windows.Forms

' Drives the program's forms as a user would under Xvfb: a job's message boxes and modal dialogs are
' answered (closed with the given result) so that a test is not held by them; their texts are kept.
Module FormDriver
    Public Shown As New List(Of String)

    Sub Answering(ByVal answer As DialogResult, ByVal job As Action)
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                   If f.Modal Then
                                       Shown.Add(f.Text & "|" & String.Join("|", f.Controls.Cast(Of Control)().Select(Function(c) c.Text)))
                                       f.DialogResult = answer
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
