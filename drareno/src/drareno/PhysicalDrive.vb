Imports System.Runtime.InteropServices
Namespace drareno
Public Class PhysicalDrive
#Region " Private Structs "
    <StructLayout(LayoutKind.Sequential)> Friend Structure IDEREGS
        Public bFeaturesReg As Byte     ' Used for specifying SMART "commands".
        Public bSectorCountReg As Byte  ' IDE sector count register
        Public bSectorNumberReg As Byte ' IDE sector number register
        Public bCylLowReg As Byte       ' IDE low order cylinder value
        Public bCylHighReg As Byte      ' IDE high order cylinder value
        Public bDriveHeadReg As Byte    ' IDE drive/head register
        Public bCommandReg As Byte      ' Actual IDE command.
        Public bReserved As Byte        ' reserved for future use.  Must be zero.
    End Structure

    <StructLayout(LayoutKind.Sequential)> Friend Structure SENDCMDINPARAMS
        Public cBufferSize As Integer                    ' Buffer size in bytes 
        Public irDriveRegs As IDEREGS                    ' Structure with drive register values.
        Public bDriveNumber As Byte                      ' Physical drive number to send command to (0,1,2,3).
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=3)> _
        Public bReserved() As Byte                       ' bReserved[3] Reserved for future expansion.
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=4)> _
        Public dwReserved() As Integer                   ' dwReserved[4] For future use.
        Public bBuffer As Byte                           ' Buffer of arbitrary length in which to store the data read from the drive.
    End Structure

    <StructLayout(LayoutKind.Sequential)> Friend Structure DRIVERSTATUS
        Public bDriverError As Byte                      '  Error code from driver, or 0 if no error.
        Public bIDEStatus As Byte                        '  Contents of IDE Error register. Only valid when bDriverError is SMART_IDE_ERROR.
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=2)> _
        Public bReserved() As Byte                       '  bReserved[2] Reserved for future expansion.
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=2)> _
        Public dwReserved() As Integer                   '  dwReserved[2] Reserved for future expansion.
    End Structure

    <StructLayout(LayoutKind.Sequential)> Friend Structure SENDCMDOUTPARAMS
        Public cBufferSize As Integer                       ' Size of bBuffer in bytes
        Public DriverStatus As DRIVERSTATUS                 ' Driver status structure.
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=512 + 1)> _
        Public bBuffer() As Byte                            ' bBuffer[1] Buffer of arbitrary length in which to store the data read from the  drive.
    End Structure

    <StructLayout(LayoutKind.Sequential)> Friend Structure GETVERSIONOUTPARAMS
        Public bVersion As Byte              ' Binary driver version.
        Public bRevision As Byte             ' Binary driver revision.
        Public bReserved As Byte             ' Not used.
        Public bIDEDeviceMap As Byte         ' Bit map of IDE devices.
        Public fCapabilities As Integer      ' Bit mask of driver capabilities.
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=4)> _
        Public dwReserved() As Integer       ' For future use.
    End Structure
#End Region

#Region " Private Consts "
    ' IOCTL commands
    Const DFP_GET_VERSION As Integer = &H74080
    Const DFP_RECEIVE_DRIVE_DATA As Integer = &H7C088

    ' GetVersionOutParams.bIDEDeviceMap
    Const IDE_ATAPI_IDENTIFY As Integer = &HA1  ' Returns ID sector for ATAPI.
    Const IDE_ATA_IDENTIFY As Integer = &HEC    ' Returns ID sector for ATA.
#End Region

#Region " Win API Functions "
    <DllImport("kernel32.dll")> _
    Private Shared Function CreateFile( _
            ByVal lpFileName As String, _
            ByVal dwDesiredAccess As Integer, _
            ByVal dwShareMode As Integer, _
            ByVal lpSecurityAttributes As Integer, _
            ByVal dwCreationDisposition As Integer, _
            ByVal dwFlagsAndAttributes As Integer, _
            ByVal hTemplateFile As Integer) As Integer
    End Function

    <DllImport("kernel32.dll")> _
    Private Shared Function DeviceIoControl( _
            ByVal hDevice As Integer, _
            ByVal dwIoControlCode As Integer, _
            ByVal lpInBuffer As Integer, _
            ByVal nInBufferSize As Integer, _
            ByRef lpOutBuffer As GETVERSIONOUTPARAMS, _
            ByVal nOutBufferSize As Integer, _
            ByRef lpbytesReturned As Integer, _
            ByVal lpOverlapped As Integer) As Integer
    End Function

    <DllImport("kernel32.dll")> _
    Private Shared Function DeviceIoControl( _
            ByVal hDevice As Integer, _
            ByVal dwIoControlCode As Integer, _
            ByRef lpInBuffer As SENDCMDINPARAMS, _
            ByVal nInBufferSize As Integer, _
            ByRef lpOutBuffer As SENDCMDOUTPARAMS, _
            ByVal nOutBufferSize As Integer, _
            ByRef lpbytesReturned As Integer, _
            ByVal lpOverlapped As Integer) As Integer
    End Function

    <DllImport("kernel32.dll", SetLastError:=True)> _
    Private Shared Function CloseHandle(ByVal hObject As Integer) As Integer
    End Function
#End Region

    Public Shared Function GetSerialNumber(ByVal id As Byte) As String

        Dim osVersion As OperatingSystem = Environment.OSVersion

        If osVersion.Platform <> PlatformID.Win32NT Then
            Throw New NotSupportedException("方法只能在Win2000, Win XP版本下運行.")
        End If

        If osVersion.Version.Major < 5 Then
            Throw New NotSupportedException("方法只能在Win2000, Win XP版本下運行.")
        End If

        Return Read(id)

    End Function

    Private Shared Function Read(ByVal drive As Byte) As String
        Dim BytesReturned As Integer
        Dim deviceName As String = "" & "\\.\PhysicalDrive" & drive.ToString
        ' check the status
        Dim hDevice As Integer = CreateFile(deviceName, &HC0000000, 3, 0, 3, 0, 0)
        If hDevice = -1 Then
            Return ""
        End If

        Dim versionOutParams As New GETVERSIONOUTPARAMS
        BytesReturned = 0
        ' First, we need to get all attached device status
        If DeviceIoControl(hDevice, DFP_GET_VERSION, 0, 0, versionOutParams, Marshal.SizeOf(versionOutParams), BytesReturned, 0) = 0 Then
            CloseHandle(hDevice)
            Return ""
        End If

        If versionOutParams.bIDEDeviceMap <= 0 Then
            CloseHandle(hDevice)
            Return ""
        End If

        Dim cmdInParams As New SENDCMDINPARAMS
        ' for the special drive mapped, we must use another command
        Dim bIDCmd As Byte = IIf((versionOutParams.bIDEDeviceMap >> (drive And 7) And &H10) <> 0, IDE_ATAPI_IDENTIFY, IDE_ATA_IDENTIFY)

        Dim cmdOutParams As New SENDCMDOUTPARAMS
        ' Set up data structures for IDENTIFY command.
        cmdInParams.cBufferSize = 512
        cmdInParams.bDriveNumber = drive
        cmdInParams.irDriveRegs.bFeaturesReg = 0
        cmdInParams.irDriveRegs.bSectorCountReg = 1
        cmdInParams.irDriveRegs.bCylLowReg = 0
        cmdInParams.irDriveRegs.bCylHighReg = 0
        cmdInParams.irDriveRegs.bDriveHeadReg = 160 Or ((drive And 1) << 4)
        cmdInParams.irDriveRegs.bCommandReg = bIDCmd

        ' Now, we have got all structures filled, and then get the devices' serial number
        If DeviceIoControl(hDevice, DFP_RECEIVE_DRIVE_DATA, cmdInParams, Marshal.SizeOf(cmdInParams), cmdOutParams, Marshal.SizeOf(cmdOutParams), BytesReturned, 0) Then
            ' Data in buffer must be converted.  The serial number takes up
            ' positions 10-19 in the identify sector (buffer).
            ' Since the data are in reversed order, we have to convert them.
            ' For more information, see the ATA specifications.
            Dim sb As New System.Text.StringBuilder
            Dim i As Integer = 20
            Do While i < 39
                sb.Append(ChrW(cmdOutParams.bBuffer(i + 1)))
                sb.Append(ChrW(cmdOutParams.bBuffer(i)))
                i += 2
            Loop
            CloseHandle(hDevice)
            ' Clean the string, or return it directly.
            Return sb.ToString.Trim()
        End If
        CloseHandle(hDevice)
        Return ""
    End Function
End Class
End Namespace
