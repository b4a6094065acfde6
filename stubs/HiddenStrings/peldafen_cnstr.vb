' Stands in for the hidden-string table peldafen_cnstr (a lookup by number), which is missing here.
' It decodes nothing and puts no plain text in the place of a hidden string: it returns a stable
' token made from its argument (the same argument always gives the same token).
' Numeric ids give "S" & id, as every numeric hidden-string helper does, so one id is one token.
Friend Module Hidden_peldafen_cnstr
    Public Function peldafen_cnstr(ByVal id As Integer) As String
        Return "S" & id
    End Function
End Module
