' Runs one ASP.NET request for a page in a new application domain rooted at serverRoot, then
' returns the rendered output as a string.
Imports System.Web
Imports System.Web.Hosting

Namespace drareno
Public Class Host
    Inherits MarshalByRefObject

    Private Function ProcessFile(ByVal filename As String, ByVal query_string As String) As String
        Dim writer As IO.StringWriter = New IO.StringWriter()
        Dim wr As HttpWorkerRequest = New SimpleWorkerRequest(filename, query_string, writer)
        HttpRuntime.ProcessRequest(wr)
        Return writer.ToString()
    End Function

    Public Function CreateHost(ByVal filename As String, ByVal serverRoot As String, ByVal query_string As String) As String
        ' The result is a proxy into the new domain, which inheriting MarshalByRefObject allows,
        ' so ProcessFile runs there under the "/" virtual root.
        Dim newhost As Host = CType(ApplicationHost.CreateApplicationHost(GetType(Host), "/", serverRoot), Host)
        Return newhost.ProcessFile(filename, query_string)
    End Function

End Class
End Namespace
