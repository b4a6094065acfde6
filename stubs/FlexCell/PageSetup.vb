' Stands in for the FlexCell grid control: the print settings of a Grid.
Imports System.Drawing.Printing

Namespace FlexCell

    ''' <summary>Margins are in centimetres.</summary>
    Public Class PageSetup
        Public Property PaperSize As PaperSize = New PaperSize("A4", 827, 1169)
        Public Property LeftMargin As Single = 2
        Public Property RightMargin As Single = 2
        Public Property TopMargin As Single = 2
        Public Property BottomMargin As Single = 2
        Public Property CenterHeader As String = ""
        Public Property CenterFooter As String = ""
        Public Property CenterHorizontally As Boolean
        Public Property DocumentName As String = ""

        Friend Shared Function ToHundredths(cm As Single) As Integer
            Return CInt(cm / 2.54F * 100)
        End Function

        Friend Shared Function ToCm(hundredths As Integer) As Single
            Return CSng(Math.Round(hundredths * 2.54 / 100, 2))
        End Function
    End Class

End Namespace
