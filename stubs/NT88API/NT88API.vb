' Stand-in for the NT88API USB dongle API: no dongle is ever attached here, so every call fails.
' NTFindFirst finds no device, and the calls that need an opened device return the same error
' and leave the caller's buffer as it was, so the code takes its no-dongle path.
Public Module NT88API

    ' Non-zero: no dongle found (every caller treats any non-zero result as failure).
    Private Const NoDevice As Integer = 1

    Public Function NTFindFirst(ByVal productName As String) As Integer
        Return NoDevice
    End Function

    Public Function NTGetHardwareID(ByRef hardwareId As Byte) As Integer
        Return NoDevice
    End Function

    Public Function NTLogin(ByVal password As String) As Integer
        Return NoDevice
    End Function

    Public Function NTRead(ByVal address As Long, ByVal length As Long, ByRef buffer As Byte) As Integer
        Return NoDevice
    End Function

    Public Function NTCheckLicense(ByVal moduleId As Integer) As Integer
        Return NoDevice
    End Function

End Module
