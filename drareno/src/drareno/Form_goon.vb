Namespace drareno
Public Class Form_goon
    Inherits ProgressForm
End Class
End Namespace
