' Stands in for the module mrodefunc (hidden-string helper lcs and the connection prefix dbprovider), which is missing here.
' lcs decodes nothing and puts no plain text in the place of a hidden string: it returns a stable
' token made from its argument (the same argument always gives the same token).
' Numeric ids give "S" & id, as every numeric hidden-string helper does, so one id is one token.
' dbprovider is no hidden string: it is the Jet prefix that the callers put before a file name.
Friend Module mrodefunc
    Public Const dbprovider As String = drareno.ConnStr1

    Public Function lcs(ByVal id As Integer) As String
        Return "S" & id
    End Function
End Module
