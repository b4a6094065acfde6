' Runs the main form's startup: it checks that a companion executable exists, shows the options
' dialog once, checks the running program's file name and size, and then works out the
' registration. Registration comes from a USB hardware key through NT88API when one answers.
' Otherwise it comes from Notice.INI and RegUser.key, tied to this machine's disk serial numbers.
' Either way it ends in RegUnit, RegUsername and RegUserCode, which are checked against an
' MD5-derived code and reset to "unregistered" placeholders on mismatch. After that the form reads
' XPData.INI settings into shared fields and puts the panels, toolbar buttons and Grid1 into their
' starting state.
Imports System
Imports System.IO
Imports System.Management
Imports System.Data
Imports System.Runtime.InteropServices

Imports morfungnet

Imports FlexCell
Imports Aspose.Words

Namespace drareno
Partial Public Class SpcmsMain

    ''' <summary>
    ''' The registration fields are filled before the status label and the settings are touched. If
    ''' the companion executable is missing, the form closes and none of that runs, but x, y and
    ''' setTag still do.
    ''' </summary>
    Private Sub Explorer1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Everything below, except the final size recording, depends on this file sitting beside
        ' the running program.
        If (IsFileExists(Application.StartupPath & "\农业科研小区试验生物统计服务系统.EXE")) = True Then

            A_Name = "CJSlotGameSet"
            S_Name = "CJSlotOptionInit3"
            ' An empty registry value under A_Name/S_Name marks a first run. Writing today's date
            ' afterwards means optionForm is shown modally only once per user profile.
            Dim settUSER1 As String = GetSetting(A_Name, S_Name, "CJSlotURLTag", "")
            If settUSER1 = "" Then
                optionForm.ShowInTaskbar = True
                optionForm.ShowDialog()
                SaveSetting(A_Name, S_Name, "CJSlotURLTag", CStr(Now.Date))
            End If

            '校验程序文件是不是被破坏过，栏位意思一看就明白:CJSlotPath 当前程序路径 CJSlotExe 需要校验的程序名字 CJSlotFileLen 需要校验的程序文件长度
            Dim CJSlotPath As String = System.Diagnostics.Process.GetCurrentProcess.MainModule.FileName
            ' The running module's name and full path are both read, so that a renamed or resized
            ' executable fails the checks below.
            Dim CJSlotExe As String = System.Diagnostics.Process.GetCurrentProcess.MainModule.ModuleName
            Dim CJSlotFileFull As System.IO.FileInfo = My.Computer.FileSystem.GetFileInfo(CJSlotPath)
            ' The length in bytes of the executable on disk, compared with one fixed expected
            ' size.
            Dim CJSlotFileLen As Long = CJSlotFileFull.Length
            '修改成2009-12-23，以前是 CJSlotFileLen Is 2975744，以后勿改字样，方便查找
            If CJSlotExe <> "sports.exe" Then
                ' Me.Close is requested on either mismatch, but the method keeps running, so the
                ' licensing block below still executes.
                MsgBox("程序文件被非法修改！你不能正常使用本软件！" & vbCrLf & "如有疑问请联系软件供应商：www.vendor.example", MsgBoxStyle.Critical, "程序完整性校验")
                Me.Close()
            ElseIf CJSlotFileLen <> 3563520 Then
                MsgBox("程序文件被非法修改！你不能正常使用本软件！" & vbCrLf & "如有疑问请联系软件供应商：www.vendor.example", MsgBoxStyle.Critical, "程序完整性校验")
                Me.Close()
            End If

            ' Any exception thrown anywhere in the key and licence checks lands in the single
            ' Catch below. The Reg* fields then keep whatever values they held when it was thrown.
            Try
                MenuStrip.Location = New Point(0, 0)
                ToolStrip.Location = New Point(3, 24)

                '判断加密狗是否存在
                Dim productcode As String = "sddcjdk"

                ' A non-zero return from any NT88API call is treated as failure. Failure clears
                ' NT888, which sends control to the INI/key-file fallback further down.
                Dim NT88success As Long = NT88API.NTFindFirst(productcode)
                If 0 <> NT88success Then
                    NT888 = False
                Else
                    ' Holds 33 bytes for the hardware ID. The bytes come back NUL-terminated, so
                    ' the last character of the converted string may be chr(0).
                    Dim VChar(32) As Byte
                    NT88success = NT88API.NTGetHardwareID(VChar(0))
                    If 0 <> NT88success Then
                        MsgBox("读取硬件序列号发生错误，错误代码为：" + NT88success.ToString, MsgBoxStyle.Critical, "错误")
                        NT888 = False
                    Else

                        ' Trim does not strip chr(0), which is why the last character is tested
                        ' separately. Only one trailing NUL is removed.
                        HardCode = Trim(ConvertByteArrayToString(VChar))
                        'VChar中接收到的字符串为Cstring格式，以&H00结尾，要将其去掉
                        Dim asciicode As Integer
                        asciicode = Asc(Microsoft.VisualBasic.Strings.Right(HardCode, 1))
                        If asciicode = 0 Then
                            '最后的字符是零，则判定为Cstring结尾，需截断
                            HardCode = Microsoft.VisualBasic.Strings.Left(HardCode, HardCode.Length - 1)
                        End If

                        Dim pToMN As New mornet

                        Dim password As String = "YOUR_DONGLE_PASSWORD"

                        '用户登入，多用户隔离模式。
                        NT88success = NT88API.NTLogin(password)
                        ' The key's memory is read only after a successful login. A failed login
                        ' leaves NT888 False.
                        If 0 <> NT88success Then
                            MsgBox("登入时发生错误，错误代码为：" + NT88success.ToString, MsgBoxStyle.Critical, "错误")
                            NT888 = False
                        Else

                            Dim Addr As Long, Length As Long

                            If Not pToMN.notok(MD5.MD5CODE(HardCode, 16)) Then

                                Addr = 0
                                ' ReadBuf2 is declared with upper bound 1024, so it has 1025
                                ' elements. NTRead fills the first 1024 from address 0.
                                Length = 1024
                                Dim ReadBuf2(1024) As Byte
                                NT88success = NT88API.NTRead(Addr, Length, ReadBuf2(0))

                                Dim shijian As Integer = 0
                                Dim gouhao As Integer = 0
                                Dim iii As Integer
                                Dim asciiValue As Integer

                                ' Finds the first pair of consecutive bytes equal to 35 ('#'). Its
                                ' index, shijian, is the length of the unit-name field that starts
                                ' at byte 0. If no pair is found, shijian stays 0.
                                For iii = 0 To 1024
                                    asciiValue = ReadBuf2(iii)
                                    If asciiValue = 35 Then
                                        If ReadBuf2(iii + 1) = 35 Then
                                            shijian = iii
                                            Exit For
                                        End If
                                    End If
                                Next

                                ' The second field starts right after the first "##" and runs to
                                ' the next "##". For example, with markers at 10 and 40, the field
                                ' is bytes 12..39 and gouhao is 40.
                                iii = shijian + 2

                                Do While (iii <= 1024)
                                    asciiValue = ReadBuf2(iii)
                                    If asciiValue = 35 Then
                                        If ReadBuf2(iii + 1) = 35 Then
                                            gouhao = iii
                                            Exit Do
                                        End If
                                    End If
                                    iii = iii + 1
                                Loop

                                ' Unit1 has shijian+1 elements, but only indices 0..shijian-1 are
                                ' copied. The last byte stays 0, which is why RegUnit later gets a
                                ' trailing NUL stripped.
                                Dim Unit1(shijian) As Byte
                                For iii = 0 To shijian - 1
                                    Unit1(iii) = ReadBuf2(iii)
                                Next

                                ' With shijian=10 and gouhao=40, abc2 is 27, so Username1 has 28
                                ' elements, exactly matching the 28 bytes copied from 12..39.
                                Dim abc2 As Integer = gouhao - 3 - shijian
                                Dim Username1(abc2) As Byte

                                Dim tempname As String = ""
                                For iii = shijian + 2 To gouhao - 1
                                    Username1(iii - shijian - 2) = ReadBuf2(iii)
                                    tempname = tempname + Chr(ReadBuf2(iii))
                                Next

                                ' The unit name is taken as UTF-8. The second field is kept
                                ' byte-by-byte in tempname through Chr.
                                Dim unittemp As String = System.Text.Encoding.UTF8.GetString(Unit1)

                                '读取明文
                                Dim fhc As Integer = 15
                                ' The offsets in Line7 and Line17 are added to the moving base cc
                                ' to pick scattered positions out of tempname. Everything at other
                                ' positions is ignored.
                                Dim Line7() As Integer = {5, 7, 19, 28, 36, 41, 57}
                                Dim Line17() As Integer = {23, 35, 54, 79, 151, 162, 168, 179, 193, 237, 251, 264, 321, 347, 362, 377, 412}

                                Dim idline7 As Integer = 0
                                Dim ii As Integer = 0
                                Dim idline17 As Integer = 0
                                Dim ii2 As Integer = 0
                                ' cc starts at 32. Line7 offsets are not cumulative within a
                                ' cycle: the first seven picks are at 37, 39, 51, 60, 68, 73 and
                                ' 89 (0-based). After the seventh pick, cc becomes 89 and the next
                                ' cycle picks at 94, 96 and so on.
                                Dim cc As Integer = 32
                                Dim tempchar As String
                                Dim tempdata As String = ""
                                Dim tempstring As String = ""

                                For iii = 0 To UBound(Username1)
                                    ' Position 24 holds the count of characters to extract, stored
                                    ' as that count plus 32. For example, '/' (47) gives fhc = 15.
                                    ' Mid is 1-based, hence iii + 1.
                                    If iii = 24 Then
                                        tempchar = Mid(tempname, iii + 1, 1)
                                        fhc = Asc(tempchar) - 32
                                    ElseIf iii = cc + Line7(idline7) And ii < fhc Then
                                        tempchar = Mid(tempname, iii + 1, 1)
                                        tempdata = tempdata + tempchar
                                        ii = ii + 1
                                        idline7 = idline7 + 1
                                        If (idline7 >= Line7.Length) Then
                                            cc = iii
                                            idline7 = 0
                                        End If
                                        If (ii >= fhc) Then
                                            cc = iii
                                        End If
                                    ElseIf ii >= fhc And iii = cc + Line17(idline17) And ii2 < 16 Then
                                        tempchar = Mid(tempname, iii + 1, 1)
                                        tempstring = tempstring + tempchar
                                        ' Dashes are inserted after the 4th, 8th and 12th
                                        ' characters, so 16 characters format as
                                        ' XXXX-XXXX-XXXX-XXXX.
                                        If tempstring.Length = 4 Then
                                            tempstring = tempstring + "-"
                                        End If
                                        If tempstring.Length = 9 Then
                                            tempstring = tempstring + "-"
                                        End If
                                        If tempstring.Length = 14 Then
                                            tempstring = tempstring + "-"
                                        End If
                                        ii2 = ii2 + 1
                                        idline17 = idline17 + 1
                                    Else

                                    End If
                                Next

                                ' NT88success here is the result of the NTRead above. The hidden
                                ' ID must equal the ID just read from the key before any
                                ' registration values are accepted.
                                If (NT88success <> 0) Then
                                    MsgBox("登入时发生错误，错误代码为：" + NT88success.ToString, MsgBoxStyle.Critical, "错误")
                                    NT888 = False
                                ElseIf (tempdata <> HardCode) Then
                                    MsgBox("加密狗明码不一致！", MsgBoxStyle.Critical, "错误")
                                    NT888 = False
                                Else
                                    ' On success the unit comes from the key and the user name is
                                    ' the hardware ID. The formatted code is kept for the final
                                    ' check against MD5.GetCode.
                                    RegUnit = unittemp
                                    RegUsername = Trim(HardCode)
                                    'VChar中接收到的字符串为Cstring格式，以&H00结尾，要将其去掉
                                    asciicode = Asc(Microsoft.VisualBasic.Strings.Right(RegUnit, 1))
                                    If asciicode = 0 Then
                                        '最后的字符是零，则判定为Cstring结尾，需截断
                                        RegUnit = Microsoft.VisualBasic.Strings.Left(RegUnit, RegUnit.Length - 1)
                                    End If


                                    'VChar中接收到的字符串为Cstring格式，以&H00结尾，要将其去掉
                                    asciicode = 1
                                    asciicode = Asc(Microsoft.VisualBasic.Strings.Right(RegUsername, 1))
                                    If asciicode = 0 Then
                                        '最后的字符是零，则判定为Cstring结尾，需截断
                                        RegUsername = Microsoft.VisualBasic.Strings.Left(RegUsername, RegUsername.Length - 1)
                                    End If
                                    RegUserCode = tempstring
                                End If
                            Else
                                ' In this layout the same "##" markers split a 256-byte block, and
                                ' the code field is used as-is, with no position scrambling.
                                ' ReadBuf1 has 257 elements.
                                Addr = 0
                                Length = 256
                                Dim ReadBuf1(256) As Byte
                                NT88success = NT88API.NTRead(Addr, Length, ReadBuf1(0))

                                Dim tempshijianhao1 As String = MD5.MD5CODE(HardCode, 16)

                                Dim shijian As Integer = 0
                                Dim gouhao As Integer = 0
                                Dim iii As Integer
                                Dim asciiValue As Integer

                                For iii = 0 To 256
                                    asciiValue = ReadBuf1(iii)
                                    If asciiValue = 35 Then
                                        If ReadBuf1(iii + 1) = 35 Then
                                            shijian = iii
                                            Exit For
                                        End If
                                    End If
                                Next

                                iii = shijian + 2

                                Do While (iii <= 256)
                                    asciiValue = ReadBuf1(iii)
                                    If asciiValue = 35 Then
                                        If ReadBuf1(iii + 1) = 35 Then
                                            gouhao = iii
                                            Exit Do
                                        End If
                                    End If
                                    iii = iii + 1
                                Loop

                                ' As in the 1024-byte case, Unit1 is one byte longer than the
                                ' copied data, leaving a trailing 0 that is stripped below.
                                Dim Unit1(shijian) As Byte
                                For iii = 0 To shijian - 1
                                    Unit1(iii) = ReadBuf1(iii)
                                Next

                                Dim abc2 As Integer = gouhao - 3 - shijian
                                Dim Username1(abc2) As Byte

                                For iii = shijian + 2 To gouhao - 1
                                    Username1(iii - shijian - 2) = ReadBuf1(iii)
                                Next
                                If (NT88success <> 0) Then
                                    MsgBox("登入时发生错误，错误代码为：" + NT88success.ToString, MsgBoxStyle.Critical, "错误")
                                    NT888 = False
                                Else
                                    asciicode = 1
                                    ' Unlike the first branch, RegUserCode is the second field
                                    ' converted directly. No hidden copy of the ID is compared
                                    ' here.
                                    RegUnit = Trim(System.Text.Encoding.UTF8.GetString(Unit1))
                                    RegUsername = Trim(HardCode)
                                    'VChar中接收到的字符串为Cstring格式，以&H00结尾，要将其去掉
                                    asciicode = Asc(Microsoft.VisualBasic.Strings.Right(RegUnit, 1))
                                    If asciicode = 0 Then
                                        '最后的字符是零，则判定为Cstring结尾，需截断
                                        RegUnit = Microsoft.VisualBasic.Strings.Left(RegUnit, RegUnit.Length - 1)
                                    End If


                                    'VChar中接收到的字符串为Cstring格式，以&H00结尾，要将其去掉
                                    asciicode = 1
                                    asciicode = Asc(Microsoft.VisualBasic.Strings.Right(RegUsername, 1))
                                    If asciicode = 0 Then
                                        '最后的字符是零，则判定为Cstring结尾，需截断
                                        RegUsername = Microsoft.VisualBasic.Strings.Left(RegUsername, RegUsername.Length - 1)
                                    End If
                                    RegUserCode = Trim(ConvertByteArrayToString(Username1)).ToString
                                End If
                            End If
                        End If
                    End If
                End If

                '读取注册信息
                If NT888 = False Then
                    ' Fallback when no key answered or any key step failed. The licence then
                    ' depends on files in the program folder.
                    Dim sRegFilePath As String
                    sRegFilePath = Application.StartupPath & "\Notice.INI"
                    ' Without Notice.INI the placeholders mark the user as unregistered, and the
                    ' GetCode32 check is skipped.
                    If Not System.IO.File.Exists(sRegFilePath) Then
                        RegUnit = "未注册用户"
                        RegUsername = "未注册"
                        RegUserCode = "NO Code"
                    Else
                        ' The unit name is stored encrypted in the RegUser entry of the Notice
                        ' section and decrypted with MD5.Decrypt.
                        RegUnit = MD5.Decrypt(GetINI("Notice", "RegUser", "", sRegFilePath), 1)
                        ' Queries WMI for drive C:. The loop keeps the last VolumeSerialNumber
                        ' returned, and ZBPan stays empty if none is returned.
                        Dim OpSys As New System.Management.ManagementObjectSearcher("SELECT * FROM Win32_LogicalDisk WHERE DeviceID = 'C:'")
                        Dim ZBPan As String = ""
                        ' Iterate over the disks that we got.
                        For Each Disk As ManagementObject In OpSys.Get
                            ' Show the volume serial number.
                            ZBPan = Disk.Item("VolumeSerialNumber")
                        Next Disk

                        ' Binds the licence to this machine. It takes the 32-argument hashes of
                        ' the C: volume serial and of physical drive 0's serial, concatenates
                        ' them, and hashes the result again with argument 16.
                        RegUsername = MD5.MD5CODE(MD5.MD5CODE(ZBPan, 32) & MD5.MD5CODE(PhysicalDrive.GetSerialNumber(0), 32), 16)

                        '读取文件
                        If File.Exists(Application.StartupPath & "\RegUser.key") Then
                            ' RegUser.key starts with one length-prefixed string, read with
                            ' BinaryReader.ReadString using UTF-16 encoding. If the file is
                            ' absent, RegUserCode keeps its earlier value into the check below.
                            Dim fs As New FileStream(Application.StartupPath & "\RegUser.key", FileMode.Open)
                            Dim br As New BinaryReader(fs, System.Text.Encoding.Unicode)

                            Dim fhc As Integer = 15
                            ' tempdata here is the whole scrambled file text. The roles are
                            ' swapped from the key branch: tempname receives the hidden name and
                            ' tempstring the code.
                            Dim tempdata As String = br.ReadString

                            Dim Line7() As Integer = {5, 7, 19, 28, 36, 41, 57}
                            Dim Line17() As Integer = {23, 35, 54, 79, 151, 162, 168, 179, 193, 237, 251, 264, 321, 347, 362, 377, 412}

                            Dim idline7 As Integer = 0
                            Dim ii As Integer = 0
                            Dim idline17 As Integer = 0
                            Dim ii2 As Integer = 0
                            Dim cc As Integer = 32
                            Dim tempchar As String
                            Dim tempname As String = ""
                            Dim tempstring As String = ""

                            ' Same position scheme as the key branch, but over a fixed 0..760
                            ' range. Mid returns an empty string past the end of tempdata.
                            For iii = 0 To 760
                                If iii = 24 Then
                                    tempchar = Mid(tempdata, iii + 1, 1)
                                    fhc = Asc(tempchar) - 32
                                ElseIf iii = cc + Line7(idline7) And ii < fhc Then
                                    tempchar = Mid(tempdata, iii + 1, 1)
                                    tempname = tempname + tempchar
                                    ii = ii + 1
                                    idline7 = idline7 + 1
                                    If (idline7 >= Line7.Length) Then
                                        cc = iii
                                        idline7 = 0
                                    End If
                                    If (ii >= fhc) Then
                                        cc = iii
                                    End If
                                ElseIf ii >= fhc And iii = cc + Line17(idline17) And ii2 < 16 Then
                                    tempchar = Mid(tempdata, iii + 1, 1)
                                    tempstring = tempstring + tempchar
                                    If tempstring.Length = 4 Then
                                        tempstring = tempstring + "-"
                                    End If
                                    If tempstring.Length = 9 Then
                                        tempstring = tempstring + "-"
                                    End If
                                    If tempstring.Length = 14 Then
                                        tempstring = tempstring + "-"
                                    End If
                                    ii2 = ii2 + 1
                                    idline17 = idline17 + 1
                                Else

                                End If
                            Next

                            br.Close()
                            fs.Close()
                            ' The code is accepted only if the name hidden in the file equals this
                            ' machine's disk-derived name, so a key file copied to another machine
                            ' yields "NO Code".
                            If RegUsername = tempname Then
                                RegUserCode = tempstring
                            Else
                                RegUserCode = "NO Code"
                            End If
                        End If

                        ' The file-based code must match MD5.GetCode32 of unit and name. The
                        ' key-based path below uses MD5.GetCode instead.
                        If RegUserCode <> MD5.GetCode32(RegUnit, RegUsername) Then
                            RegUnit = "未注册用户"
                            RegUsername = "未注册"
                            RegUserCode = "NO Code"
                        End If
                    End If
                Else
                    ' Reached only while NT888 is not False, meaning every key step succeeded and
                    ' set the Reg* fields.
                    If RegUserCode <> MD5.GetCode(RegUnit, RegUsername) Then
                        RegUnit = "未注册用户"
                        RegUsername = "未注册"
                        RegUserCode = "NO Code"
                    End If

                End If
            Catch ex As Exception
                ' The message is shown, but loading continues, so an unregistered or partly filled
                ' registration still reaches the status bar.
                MsgBox("系统文件被非法修改或加密狗设置错误，你不能正常使用本软件！", MsgBoxStyle.Critical, "错误")
            End Try


            ' Shows the registered unit, or the unregistered placeholder, in the status bar.
            ToolStripStatusLabel6.Text = "注册用户" & RegUnit


            Dim INIPATH As String
            INIPATH = Application.StartupPath & "\XPData.INI"
            ' The third argument of GetINI is the default used when the key is absent. The results
            ' are assigned to shared fields used elsewhere in the form.
            Can_CheckNum = GetINI("SysSetting", "Can_CheckNum", True, INIPATH)
            WelcomeStr = GetINI("SysSetting", "Can_Welcome", "", INIPATH)

            ConJYLQ = GetINI("SysSetting", "Can_JYLQ", True, INIPATH)
            RecordWay = GetINI("SysSetting", "RecordWay", "", INIPATH)
            RecordType = GetINI("SysSetting", "RecordType", "HH:mm:ss", INIPATH)
            timeJG = GetINI("SysSetting", "timeJG", 5, INIPATH)
            Can_test = GetINI("SysSetting", "Can_test", False, INIPATH)
            setPart = GetINI("SysSetting", "setPart", False, INIPATH)
            Dim DefaultCJPerson As Boolean = CBool(GetINI("SysSetting", "DefaultCJPerson", False, INIPATH))
            cjto51ydh.Checked = DefaultCJPerson
            Try
                ' If js_paodao cannot be converted, the default 1 is written back to XPData.INI
                ' and read again, which repairs a bad value on disk.
                js_paodao = GetINI("SysSetting", "js_paodao", 1, INIPATH)
            Catch ex As Exception
                WriteINI("SysSetting", "js_paodao", 1, INIPATH)
                js_paodao = GetINI("SysSetting", "js_paodao", 1, INIPATH)
            End Try

            ' ProUnitItemNEW is True only for that exact Type string in the Notice section.
            If GetINI("Notice", "Type", "", INIPATH) = "ProUnitItemNEW" Then
                ProUnitItemNEW = True
            Else
                ProUnitItemNEW = False
            End If
            ' The stored value 1 maximises the form and 2 minimises it. Anything else, including
            ' the current WindowState used as the default, gives a normal window. The key is read
            ' up to twice.
            If GetINI("SysSetting", "WindowState", WindowState, INIPATH) = 1 Then
                Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
            ElseIf GetINI("SysSetting", "WindowState", WindowState, INIPATH) = 2 Then
                Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
            Else
                Me.WindowState = System.Windows.Forms.FormWindowState.Normal
            End If
            PressYSDJ = GetINI("SysSetting", "PressYSDJ", "", INIPATH)
            PressYSPJL = GetINI("SysSetting", "PressYSPJL", "", INIPATH)
            NowRecord = GetINI("SysSetting", "NowRecord", False, INIPATH)
            HmsSeting = GetINI("SysSetting", "HmsSeting", False, INIPATH)
            FileDBPath = GetINI("Notice", "FilePath", "", INIPATH)
            table_vertical.Checked = CBool(GetINI("SysSetting", "table_vertical", False, INIPATH))
            SYSItemName_LF = GetINI("Notice", "SYSItemName_LF", "", INIPATH)
            FileOUTEXCEL = GetINI("Notice", "FileOUTEXCEL", "", INIPATH)
            FileINEXCEL = GetINI("Notice", "FileINEXCEL", "", INIPATH)
            FileBackPath = GetINI("Notice", "FileBackPath", "", INIPATH)
            BackAuto = GetINI("Notice", "BackAuto", True, INIPATH)
            ' Int truncates the stored MaxRFile value. A missing key gives 5.
            MaxRFiles = Int(GetINI("Notice", "MaxRFile", "5", INIPATH))
            FormLock()

            MyMxd.Dock = DockStyle.Fill
            MyMsz.Dock = DockStyle.Fill

            Me.ToolStripButtonQN.Visible = False
            Me.panelFZ.Visible = False

            MyMxd.Visible = False
            MyMsz.Visible = False

            Panel1.Enabled = False
            Panel2.Enabled = False
            Panel3.Enabled = False
            Panel4.Enabled = False
            Panel5.Enabled = False

            PanelJL.Visible = False
            PanelJXTJ.Visible = False
            PanelBJCX.Visible = False

            Grid1.Locked = False
            Grid1.NullText = ""

            Me.ToolStripButtonToExcel.Enabled = False
            Me.ToolStripButtonsave.Visible = False

            changeed = False


            Me.SaveToolStripMenuItem.Enabled = False
            Me.ButtonSave.Enabled = False

            Me.ToolStripButtonDel.Enabled = False

            PanelCJ.Visible = False
            PanelClass.Visible = False
            Me.ToolStripButton4.Enabled = False

            Me.findToolStripMenuItem.Visible = False

            ' Grid1's look and behaviour are set in code here rather than kept from the designer,
            ' including the alternating row colours and Enter moving to the right.
            Grid1.DisplayFocusRect = True
            Grid1.DrawMode = DrawModeEnum.Fast
            Grid1.ExtendLastCol = True
            Grid1.EnterKeyMoveTo = MoveToEnum.Right
            Grid1.BorderStyle = CType(1, BorderStyleEnum)
            Grid1.FixedRowColStyle = FixedRowColStyleEnum.Flat
            Grid1.BackColorFixed = Color.FromArgb(90, 158, 214)
            Grid1.BackColorFixedSel = Color.FromArgb(110, 180, 230)
            Grid1.BackColorBkg = Color.FromArgb(220, 220, 220)
            Grid1.BackColor1 = Color.FromArgb(231, 235, 247)
            Grid1.BackColor2 = Color.FromArgb(239, 243, 255)

            Grid1.AllowUserPaste = ClipboardDataEnum.All
            Grid1.CellBorderColorFixed = Color.Black
            Grid1.GridColor = Color.FromArgb(148, 190, 231)

            ' The recent-files list is read only after MaxRFiles has been loaded above. FormLock
            ' is called again after all the panels and buttons have been reset.
            ReadRecentFiles()
            FormLock()
            Call showlabel(1)

            '显示欢迎画面
            If WelcomeStr = True Then
                ' WelcomeStr holds the raw INI text, and the welcome screen is shown only when it
                ' converts to True.
                Welcome.Show(Me)
            End If
        Else
            ' Without the companion executable the form closes at once, with no licence or
            ' settings work.
            Me.Close()
        End If
        ' The form's size at load is stored in x and y, and setTag(Me) is called in both branches,
        ' even after a close has been requested.
        x = Me.Width
        y = Me.Height
        setTag(Me)
    End Sub


End Class
End Namespace
