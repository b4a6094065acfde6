' Stands in for the hidden-string helper GetStringEncrypt, which is missing here.
' It decodes nothing and puts no plain text in the place of a hidden string: it returns a stable
' token made from its argument (the same argument always gives the same token).
' Its argument is a scrambled text; the token is "E" & that argument, unchanged.
Friend Module Hidden_GetStringEncrypt
    Public Function GetStringEncrypt(ByVal hidden As String) As String
        Return "E" & hidden
    End Function
End Module
