Namespace drareno
    ' 读取程序资源 (My.Resources) 中的字符串
    Public NotInheritable Class ResxReader
        Public Shared Function getString(ByVal name As String) As String
            Return My.Resources.ResourceManager.GetString(name, My.Resources.Culture)
        End Function
    End Class
End Namespace
