Namespace daldevia
Partial Public Class ItemCheck

    Dim all_A4_px As Integer

    ''' <summary>
    ''' Starts True, unlike the other fields, which begin at their type defaults.
    ''' </summary>
    Dim itemchange As Boolean = True
    Dim ItemName As String
    Dim all_mpp_itme As String
    Dim hz_JSMB As Boolean
    Dim hz_MCMB As Boolean

    ''' <summary>
    ''' Builds the designer-defined controls via InitializeComponent.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
End Namespace
