Namespace drareno
Public Class process_bar
    Inherits ProgressForm
End Class
End Namespace
