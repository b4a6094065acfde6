' Stands in for the hidden-string helper ClsEncry.GetString, which is missing here.
' It decodes nothing and puts no plain text in the place of a hidden string: it returns a stable
' token made from its argument (the same argument always gives the same token).
' Its argument is a list of numbers; the token is "C" & the numbers joined by ".".
Friend NotInheritable Class ClsEncry
    Public Shared Function GetString(ByVal ParamArray codes() As Integer) As String
        Return "C" & String.Join(".", codes)
    End Function
End Class
