Namespace drareno
''' <summary>
''' Registration dialog that decides between a hardware-key mode (flag NT888) and a file-based
''' registration, and fills the shared RegUnit, RegUsername and RegUserCode values. On load it
''' probes the key through NT88API, reads a block of its memory, splits it at "##" markers and, on
''' one path, pulls a machine code and a dashed registration code from fixed positions. Without a
''' key it shows Panel1 with the saved unit name and a machine code hashed from the board and disk
''' serials. Button1 runs the same extraction over a chosen .msc file and keeps the results in the
''' two fields. OK_Button then checks those results against MD5.GetCode32 and writes or resets the
''' INI entries.
''' </summary>
Public Class MySoft

    ''' <summary>
    ''' Dashed registration code extracted by Button1 and read by OK_Button_Click; the load handler
    ''' declares its own locals with this name and does not touch this field.
    ''' </summary>
    Dim regcode As String
    ''' <summary>
    ''' Machine code extracted by Button1 from the chosen .msc file and compared with TextBox2.
    ''' </summary>
    Dim michinecode As String

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Registration is edited only in the non-key path; with NT888 set, the dialog just closes
        ' with OK.
        If NT888 = False Then
            ' Both fields must be filled; otherwise nothing is written, but the dialog still
            ' returns OK.
            If TextBox1.Text <> "" And TextBox2.Text <> "" Then
                ' TextBox1 holds the unit name, TextBox2 the machine hash computed at load, and
                ' regcode whatever Button1 last extracted.
                If regcode = MD5.GetCode32(TextBox1.Text, TextBox2.Text) Then
                    Try
                        Dim sExePath As String = Application.StartupPath + "\longestin.ini"
                        ' The unit name is stored encrypted (mode 1) and then read back through
                        ' Decrypt, so RegUnit reflects what actually landed in the INI.
                        WriteINI("Setting", "Reinfo", MD5.Encrypt(TextBox1.Text, 1), sExePath)
                        MsgBox("输入用户信息成功!", MsgBoxStyle.Information, "")
                        RegUnit = MD5.Decrypt(GetINI("Setting", "Reinfo", "", sExePath), 1)
                        RegUsername = TextBox2.Text
                        ' RegUserCode comes from the "Rere" key, which this branch reads but does
                        ' not write.
                        RegUserCode = GetINI("Setting", "Rere", "", sExePath)
                    Catch ex As Exception
                        MsgBox("软件运行出现异常!", MsgBoxStyle.Information, "")
                    End Try
                Else
                    Try
                        Dim sExePath As String = Application.StartupPath + "\longestin.ini"
                        MsgBox("输入的硬件设备号或软件序列号不匹配!", MsgBoxStyle.Information, "")
                        ' On mismatch, all three shared values and the INI entries are reset to
                        ' the marker "NODATA", so an earlier registration does not persist.
                        RegUnit = "NODATA"
                        RegUsername = "NODATA"
                        RegUserCode = "NODATA"
                        WriteINI("Setting", "Reinfo", MD5.Encrypt(RegUnit, 1), sExePath)
                        WriteINI("Setting", "Rsinfo", MD5.Encrypt(RegUsername, 1), sExePath)
                        ' "Rere" is written as plain text, unlike the two encrypted entries above.
                        WriteINI("Setting", "Rere", RegUserCode, sExePath)
                    Catch ex As Exception
                        MsgBox("软件运行出现异常!", MsgBoxStyle.Information, "")
                    End Try
                End If
            End If
        End If
        ' OK is returned in every branch, including mismatches, exceptions and empty fields.
        DialogResult = DialogResult.OK
        Close()
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    Private Sub MySoft_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both panels start hidden; one of them is shown once the key probe has settled NT888.
        Panel1.Hide()
        Panel2.Hide()
        Try
            Dim filename As String = "nt15504.x00"
            ' Any nonzero status from this or a later NT88API call sets NT888 to False and shows
            ' the error code.
            Dim returnedvaluel As Long = NT88API.NTFindFirst(filename)
            If 0 <> returnedvaluel Then
                NT888 = False
            Else
                ' A 33-byte buffer is passed by its first element so the API can fill it in place.
                Dim x(32) As Byte
                returnedvaluel = NT88API.NTGetHardwareID(x(0))
                If 0 <> returnedvaluel Then
                    MsgBox("获取许可硬件序列号出错，错误代码为：" & returnedvaluel.ToString, MsgBoxStyle.Critical, "")
                    NT888 = False
                Else
                    HardCode = ConvertByteArrayToString(x)
                    Dim currVersion As String = "LST06072006"
                    returnedvaluel = NT88API.NTLogin(currVersion)
                    ' The ID comes from a fixed-size buffer, so it is trimmed and one trailing
                    ' zero character is dropped.
                    HardCode = Trim(ConvertByteArrayToString(x))
                    If Asc(Strings.Right(HardCode, 1)) = 0 Then HardCode = Strings.Left(HardCode, HardCode.Length - 1)
                    Dim mornet As New morfungnet.mornet
                    ' Only this second login's status is checked.
                    returnedvaluel = NT88API.NTLogin(currVersion)
                    If 0 <> returnedvaluel Then
                        MsgBox("登录许可时出现错误！错误代码为：" & returnedvaluel.ToString, MsgBoxStyle.Critical, "")
                        NT888 = False
                    Else
                        ' mornet.notok chooses the reader. When it returns False, 1024 bytes are
                        ' read and decoded with the step tables; otherwise 256 bytes are read and
                        ' the text between the markers is used directly.
                        If Not mornet.notok(MD5.MD5CODE(HardCode, 16)) Then
                            Dim offset As Long = 0
                            Dim numRead As Long = 1024
                            Dim bfs(1024) As Byte
                            returnedvaluel = NT88API.NTRead(CInt(offset), CInt(numRead), bfs(0))
                            Dim start3 As Integer = 0
                            Dim last3 As Integer = 0
                            Dim i As Integer = 0
                            Dim v As Integer = 0
                            Dim ch As String
                            ' Finds the first "##" pair (byte 35 twice); start3 stays 0 if none is
                            ' found.
                            For i = 0 To 1024
                                v = bfs(i)
                                If v = 35 Then
                                    If bfs(i + 1) = 35 Then
                                        start3 = i
                                        Exit For
                                    End If
                                End If
                            Next
                            ' The second marker is searched after the first. For example, bytes
                            ' "AB##xyz##" give start3 = 2 and last3 = 7.
                            For i = start3 + 2 To 1024
                                v = bfs(i)
                                If v = 35 Then
                                    If bfs(i + 1) = 35 Then
                                        last3 = i
                                        Exit For
                                    End If
                                End If
                            Next
                            Dim ou(start3 + 1 - 1) As Byte
                            For i = 0 To start3 - 1
                                ou(i) = bfs(i)
                            Next
                            ' With start3 = 2 and last3 = 7, len is 2. output then has three
                            ' elements, and the loop copies indices 4..6, which is "xyz".
                            Dim len As Integer = last3 - 3 - start3
                            Dim output(len - 1 + 1) As Byte
                            Dim dd As String = ""
                            For i = start3 + 2 To last3 - 1
                                output(i - start3 - 2) = bfs(i)
                                ' dd keeps the payload as a string so Mid can index it by
                                ' position.
                                dd = dd & Chr(bfs(i))
                            Next

                            Dim michinebyte As String = System.Text.Encoding.UTF8.GetString(ou)
                            ' state is the number of machine-code characters; it stays 15 until
                            ' position 24 is read.
                            Dim state As Integer = 15
                            ' Positions are taken as last1 plus these offsets, each offset added
                            ' to the same base rather than to the previous pick.
                            Dim step1 As Integer() = New Integer(6) {5, 7, 19, 28, 36, 41, 57}
                            Dim step2 As Integer() = New Integer(16) {23, 35, 54, 79, 151, 162, 168, 179, 193, 237, 251, 264, 321, 347, 362, 377, 412}

                            Dim current1 As Integer = 0
                            Dim current2 As Integer = 0
                            Dim current3 As Integer = 0
                            Dim current4 As Integer = 0
                            Dim last1 As Integer = 32
                            Dim michinecode As String = ""
                            Dim regcode As String = ""

                            ' Index 24 holds the count as a character code minus 32; for example
                            ' '/' (47) gives 15. With last1 = 32, machine-code characters are
                            ' taken at 37, 39, 51, 60, 68, 73 and 89. After the seventh pick,
                            ' last1 becomes 89 and the offsets restart from there.
                            For i = 0 To UBound(output)
                                If i = 24 Then
                                    ch = Mid(dd, i + 1, 1)
                                    state = Asc(ch) - 32
                                ElseIf i = last1 + step1(current1) And current2 < state Then
                                    ch = Mid(dd, i + 1, 1)
                                    michinecode = michinecode & ch
                                    current2 = current2 + 1
                                    current1 = current1 + 1
                                    If current1 >= step1.Length Then
                                        last1 = i
                                        current1 = 0
                                    End If
                                    ' Once state characters are collected, the last picked index
                                    ' becomes the base for step2, which selects at most 16
                                    ' registration characters.
                                    If current2 >= state Then last1 = i
                                ElseIf current2 >= state And i = last1 + step2(current3) And current4 < 16 Then
                                    ch = Mid(dd, i + 1, 1)
                                    regcode = regcode & ch
                                    ' A dash follows every fourth character, giving the form
                                    ' XXXX-XXXX-XXXX-XXXX (19 characters).
                                    If regcode.Length = 4 Then regcode = regcode & "-"
                                    If regcode.Length = 9 Then regcode = regcode & "-"
                                    If regcode.Length = 14 Then regcode = regcode & "-"
                                    current4 = current4 + 1
                                    current3 = current3 + 1
                                Else

                                End If
                            Next


                            ' returnedvaluel here is the NTRead status; the decoding loop does not
                            ' change it.
                            If returnedvaluel <> 0 Then
                                MsgBox("获取用户许可USERID时出现错误！错误代码为：" & returnedvaluel.ToString, MsgBoxStyle.Critical, "")
                                NT888 = False
                            Else
                                ' The machine code embedded in the key must equal the hardware ID
                                ' read above.
                                If michinecode <> HardCode Then
                                    MsgBox("输入的硬件设备号或软件序列号不匹配!", MsgBoxStyle.Information, "")
                                    NT888 = False
                                Else
                                    ' RegUnit is the text before the first marker, and RegUsername
                                    ' is the hardware ID.
                                    RegUnit = michinebyte
                                    RegUsername = Trim(HardCode)
                                    If Asc(Strings.Right(RegUnit, 1)) = 0 Then RegUnit = Strings.Left(RegUnit, RegUnit.Length - 1)
                                    If Asc(Strings.Right(RegUsername, 1)) = 0 Then RegUsername = Strings.Left(RegUsername, RegUsername.Length - 1)
                                    RegUserCode = regcode
                                End If

                            End If
                        Else

                            ' Alternate reader: same marker slicing over 256 bytes, without the
                            ' position walk.
                            Dim offset As Long = 0
                            Dim numRead As Long = 256
                            Dim bfs(256) As Byte
                            returnedvaluel = NT88API.NTRead(CInt(offset), CInt(numRead), bfs(0))
                            Dim start3 As Integer = 0
                            Dim last3 As Integer = 0
                            Dim i As Integer = 0
                            Dim v As Integer = 0
                            For i = 0 To 256
                                v = bfs(i)
                                If v = 35 Then
                                    If bfs(i + 1) = 35 Then
                                        start3 = i
                                        Exit For
                                    End If
                                End If
                            Next
                            For i = start3 + 2 To 256
                                v = bfs(i)
                                If v = 35 Then
                                    If bfs(i + 1) = 35 Then
                                        last3 = i
                                        Exit For
                                    End If
                                End If
                            Next
                            Dim ou(start3 + 1 - 1) As Byte
                            For i = 0 To start3 - 1
                                ou(i) = bfs(i)
                            Next
                            Dim len As Integer = last3 - 3 - start3
                            Dim output(len - 1 + 1) As Byte
                            For i = start3 + 2 To last3 - 1
                                output(i - start3 - 2) = bfs(i)
                            Next
                            If returnedvaluel <> 0 Then
                                MsgBox("获取用户许可USERID时出现错误！错误代码为：" & returnedvaluel.ToString, MsgBoxStyle.Critical, "")
                                NT888 = False
                            Else
                                RegUnit = Trim(System.Text.Encoding.UTF8.GetString(ou))
                                RegUsername = Trim(HardCode)
                                If Asc(Strings.Right(RegUnit, 1)) = 0 Then RegUnit = Strings.Left(RegUnit, RegUnit.Length - 1)
                                If Asc(Strings.Right(RegUsername, 1)) = 0 Then RegUsername = Strings.Left(RegUsername, RegUsername.Length - 1)
                                ' Here the whole payload between the markers becomes RegUserCode.
                                RegUserCode = Trim(ConvertByteArrayToString(output)).ToString
                            End If
                        End If

                    End If

                End If
            End If

            ' Without a key, the dialog restores the saved unit name from the INI and computes
            ' this machine's code for TextBox2.
            If NT888 = False Then
                Dim sExePath As String = Application.StartupPath + "\longestin.ini"
                TextBox1.Text = MD5.Decrypt(GetINI("Setting", "Reinfo", "", sExePath), 1)

                Dim aObject As New Management.ManagementObjectSearcher("Select * From Win32_BaseBoard ")
                Dim ram As String = ""
                ' If several baseboards are returned, the last serial wins; with none, the serial
                ' stays empty.
                For Each mco As Management.ManagementObject In aObject.Get()
                    ram = mco("SerialNumber")
                Next
                ' The result is a 16-character MD5 of the two 32-character MD5s of the board
                ' serial and of drive 0's serial. Button1 and OK compare against this value.
                TextBox2.Text = MD5.MD5CODE(MD5.MD5CODE(ram, 32) + MD5.MD5CODE(PhysicalDrive.GetSerialNumber(0), 32), 16)
                Panel2.Hide()
                Panel1.Show()
            Else
                Panel1.Hide()
                Panel2.Show()
                TextBox1.Text = RegUnit
            End If

            If NT888 = False Then
                ' NT888 is False in this branch, so only the GetCode32 test decides. The link is
                ' hidden when the stored code matches.
                If (NT888 And RegUserCode = MD5.GetCode(RegUnit, RegUsername)) Or (RegUserCode = MD5.GetCode32(RegUnit, RegUsername)) Then
                    LinkLabel1.Hide()
                Else
                    LinkLabel1.Show()
                End If
            Else
                LinkLabel1.Hide()
            End If
        Catch ex As Exception
            ' Any exception shows one generic message, and the panels stay however far setup got.
            MsgBox("软件运行出现异常!", MsgBoxStyle.Information, "")
        End Try
    End Sub


    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' Opens the help page through mshta without waiting for it to finish.
        Shell("mshta \http://www.vendor-help.example/help.htm", AppWinStyle.MinimizedFocus, False, -1)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim bf As New OpenFileDialog
        bf.Filter = "*.msc|*.msc"
        bf.ShowDialog(Me)

        ' Cancelling the dialog leaves FileName empty and leads to the mismatch message below.
        If bf.FileName <> "" Then
            Dim fs As New System.IO.FileStream(bf.FileName, IO.FileMode.Open)
            Dim output As New System.IO.BinaryReader(fs, System.Text.Encoding.Unicode)
            Dim state As Integer = 15
            Dim michinebyte = output.ReadString()
            Dim step1 As Integer() = New Integer(6) {5, 7, 19, 28, 36, 41, 57}
            Dim step2 As Integer() = New Integer(16) {23, 35, 54, 79, 151, 162, 168, 179, 193, 237, 251, 264, 321, 347, 362, 377, 412}

            Dim current1 As Integer = 0
            Dim current2 As Integer = 0
            Dim current3 As Integer = 0
            Dim current4 As Integer = 0
            Dim last1 As Integer = 32
            Dim michinecode As String = ""
            Dim regcode As String = ""
            ' This is the same position walk as at load, over a fixed range of 0..760. Mid returns
            ' an empty string past the end, so a short file yields shorter codes.
            For i = 0 To 760
                Dim v As String
                If i = 24 Then
                    v = Mid(michinebyte, i + 1, 1)
                    state = Asc(v) - 32
                ElseIf i = last1 + step1(current1) And current2 < state Then
                    v = Mid(michinebyte, i + 1, 1)
                    michinecode = michinecode & v
                    current2 = current2 + 1
                    current1 = current1 + 1
                    If current1 >= step1.Length Then
                        last1 = i
                        current1 = 0
                    End If
                    If current2 >= state Then last1 = i
                ElseIf current2 >= state And i = last1 + step2(current3) And current4 < 16 Then

                    v = Mid(michinebyte, i + 1, 1)
                    regcode = regcode & v

                    If regcode.Length = 4 Then regcode = regcode & "-"
                    If regcode.Length = 9 Then regcode = regcode & "-"
                    If regcode.Length = 14 Then regcode = regcode & "-"

                    current4 = current4 + 1
                    current3 = current3 + 1
                Else

                End If
            Next
            output.Close()
            fs.Close()

            ' Results are kept in the fields so that OK_Button_Click can check them again.
            Me.michinecode = michinecode
            Me.regcode = regcode

            ' The file's machine code must equal this computer's hash, and its registration code
            ' must equal GetCode32 of the unit name and that hash.
            If Me.michinecode = TextBox2.Text Then

                If Me.regcode = MD5.GetCode32(TextBox1.Text, TextBox2.Text) Then
                    ' The accepted file is copied as longestin.msc in the startup folder,
                    ' replacing any earlier copy.
                    Dim bfn2 As New System.IO.FileStream(Application.StartupPath + "\longestin.msc", IO.FileMode.Create)
                    Dim fw As New System.IO.BinaryWriter(bfn2, System.Text.Encoding.Unicode)
                    fw.Write(michinebyte)
                    fw.Close()
                    bfn2.Close()

                    Dim sExePath As String = Application.StartupPath + "\longestin.ini"
                    ' Only the unit name is stored, encrypted the same way as in OK_Button_Click;
                    ' a registration-code mismatch shows no message.
                    WriteINI("Setting", "Reinfo", MD5.Encrypt(TextBox1.Text, 1), sExePath)
                    MsgBox("输入用户信息成功!", MsgBoxStyle.Information, "")

                Else

                End If

            Else
                ' A machine-code mismatch rejects the file and changes no stored data.
                MsgBox("输入硬件设备号不匹配,请检查硬件设备号!", MsgBoxStyle.Information, "")
            End If

        Else
            MsgBox("输入硬件设备号不匹配,请检查硬件设备号!", MsgBoxStyle.Information, "")
        End If

    End Sub
End Class
End Namespace
