Namespace drareno
Public Class Mpross
    Inherits ProgressForm
End Class
End Namespace
