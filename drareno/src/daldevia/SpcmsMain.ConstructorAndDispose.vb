' Builds the form's designer-created controls when constructed, and releases the designer
' component container when disposed.
Namespace daldevia
Partial Public Class SpcmsMain
    Inherits System.Windows.Forms.Form

    Public changeed As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose call, not during
        ' finalization.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Runs in both cases so the base form always releases its own resources.
        MyBase.Dispose(disposing)
    End Sub

End Class
End Namespace
