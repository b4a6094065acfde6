' Clicking Button5 marks an item change, shows the progress bar, stops any running worker and
' starts gridshow3 on a new thread.
Imports System.Threading
Namespace drareno
Partial Public Class ItemCheck
    Inherits System.Windows.Forms.Form

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        itemchange = True
        Control.CheckForIllegalCrossThreadCalls = False
        ToolStripProgressBar1.Visible = True

        ' Exceptions from checking or aborting are discarded, so a new thread is started either
        ' way.
        Try
            If t.IsAlive Then
                t.Abort()
            End If
        Catch ex As Exception

        End Try
        t = New Thread(AddressOf gridshow3)
        t.Start()


    End Sub
End Class
End Namespace
