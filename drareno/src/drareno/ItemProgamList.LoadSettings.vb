' Loads the export options of the item program list form from res\win.ini into its controls and
' then, when the shared NT888 flag is set, reads licence data from an NT88API hardware dongle. The
' dongle's hardware ID becomes HardCode, and a block read from dongle memory is split on "##"
' markers into a unit name and a code, which fill the shared RegUnit, RegUsername and RegUserCode
' fields. Any failing dongle call shows a message and clears NT888, so later steps skip the dongle
' branch. The Reg fields are then checked against MD5-derived codes before mornet is called, and
' finally the main form's help text is swapped.
Imports System.Text
Imports System.Runtime.InteropServices
Imports morfungnet
Imports drareno.XlsReader
Imports System.Drawing.Printing

Namespace drareno
Partial Public Class ItemProgamList
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Caption used for every message box raised during loading.
    ''' </summary>
    Private Const msgtitle As String = "提示"

    ''' <summary>
    ''' Settings are read first, so the date check and the dongle logic below can override or follow
    ''' them. The help text is replaced last, after licensing has run.
    ''' </summary>
    Private Sub ItemProgamList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Panel3.Hide()
        Panel5.Show()
        ButtonBack.Hide()

        Dim filename As String
        filename = Application.StartupPath & "\res\win.ini"
        ProgressBar1.Visible = False
        Label14.Visible = False

        ' Each GetINI call reads one key of the SDOPTION section, and the third argument is the
        ' value used when the key is absent.
        NumericUpDown1.Value = GetINI("SDOPTION", "LeaderPhone", 18, filename)
        NumericUpDown2.Value = GetINI("SDOPTION", "sex", 12, filename)
        NumericUpDown5.Value = GetINI("SDOPTION", "Caption", 14, filename)
        NumericUpDown3.Value = GetINI("SDOPTION", "No.", 9, filename)

        NumericUpDown4.Value = GetINI("SDOPTION", "Order", 9, filename)
        ComboBox1.Text = GetINI("SDOPTION", "Excel row height", "20", filename)

        ComboBox2.Text = GetINI("SDOPTION", "Excel Normal font size", "9", filename)
        ComboBox3.Text = GetINI("SDOPTION", "Excel name font size", "9", filename)


        CheckBoxNN.Checked = GetINI("SDOPTION", "show athlete Nname", False, filename)
        CheckBox3.Checked = GetINI("SDOPTION", "showRname", True, filename)
        CheckBox4.Checked = GetINI("SDOPTION", "show athlete Num", True, filename)

        CheckBox5.Checked = GetINI("SDOPTION", "Event sexual", True, filename)

        CheckBox9.Checked = GetINI("SDOPTION", "Event name", True, filename)

        BLeaderPhone.Checked = GetINI("SDOPTION", "Leader Telephone", True, filename)
        CheckBoxSex.Checked = GetINI("SDOPTION", "SexCol", True, filename)
        CheckItemList.Checked = GetINI("SDOPTION", "ItemList", True, filename)
        RadioStyle1.Checked = GetINI("SDOPTION", "Export with old style", True, filename)
        RadioStyle2.Checked = GetINI("SDOPTION", "Export with new style", True, filename)
        RadioStyle2.Checked = GetINI("SDOPTION", "Export with new style", True, filename)
        RadioButton3.Checked = GetINI("SDOPTION", "Export sort from Reg list", True, filename)
        RadioButton4.Checked = GetINI("SDOPTION", "Export sort from Order list", True, filename)
        BLeader.Checked = GetINI("SDOPTION", "head of delegation", True, filename)
        BLeaderPhone.Checked = GetINI("SDOPTION", "Leader Telephone", False, filename)
        BCoach.Checked = GetINI("SDOPTION", "Coadjutor ", False, filename)
        BSafety.Checked = GetINI("SDOPTION", "Student verification", False, filename)
        BSort.Text = GetINI("SDOPTION", "order of", "Order from Group", filename)


        ' When hasNullDateTime reports true, the export sort is forced to follow the registration
        ' list, whatever the ini file said.
        If hasNullDateTime() Then
            RadioButton3.Checked = True
            RadioButton4.Checked = False
        End If
        ' Dongle branch: every failure inside it sets NT888 to False, which also removes the first
        ' alternative of the check below.
        If NT888 Then

            Dim DRV As String
            DRV = "ubdtdr"
            Dim handle As Long
            handle = NT88API.NTFindFirst(DRV)
            If handle <> 0 Then
                NT888 = False
            Else
                ' The array holds 33 bytes (indices 0 to 32) and is passed by its first element,
                ' so the API fills the array in place.
                Dim hid(0 To 32) As Byte
                Dim nRet As Long
                nRet = NT88API.NTGetHardwareID(hid(0))
                If nRet Then
                    MsgBox("NTGetHardwareID Return: " & nRet.ToString, vbCritical, msgtitle)
                    NT888 = False
                Else
                    HardCode = ConvertByteArrayToString(hid)
                    Dim username As String
                    username = "DONGLE_USER_PIN"

                    nRet = NT88API.NTLogin(username)

                    ' The ID is decoded again and trimmed, and a trailing NUL (Asc 0) is dropped
                    ' so it can be compared with text parsed from the dongle.
                    HardCode = Trim(ConvertByteArrayToString(hid))
                    Dim gg As Integer
                    gg = Asc(Microsoft.VisualBasic.Right(HardCode, 1))
                    If gg = 0 Then
                        HardCode = Microsoft.VisualBasic.Left(HardCode, HardCode.Length - 1)
                    End If
                    Dim testNet As morfungnet.mornet = New morfungnet.mornet
                    nRet = NT88API.NTLogin(username)

                    If nRet Then
                        MsgBox("NTLogin Return: " & nRet.ToString, vbCritical, msgtitle)
                        NT888 = False
                    Else

                        ' A 16-character MD5 of HardCode decides which memory layout is parsed: a
                        ' 1024-byte block with scattered characters, or a 256-byte block with a
                        ' plain code.
                        If Not testNet.notok(MD5.MD5CODE(HardCode, 16)) Then

                            Dim nOffset, ReadLen As Long
                            Dim startPos, UnitEndPos, i, ss As Integer
                            Dim buffer(), Unitbuffer(), Databuffer(), buf As Byte
                            Dim Unitdata, Unittext As String
                            nOffset = 0
                            ReadLen = 1024
                            ReDim buffer(1024)
                            nRet = NT88API.NTRead(nOffset, ReadLen, buffer(0))

                            startPos = 0
                            UnitEndPos = 0
                            i = 0
                            ' Finds the first byte pair 35, 35 ("##" in ASCII). Bytes before it
                            ' form the unit name.
                            Do
                                buf = buffer(i)
                                If buf = 35 Then
                                    If buffer(i + 1) = 35 Then
                                        startPos = i
                                        Exit Do
                                    End If
                                End If
                                i = i + 1
                            Loop While i <= 1024
                            ' The second "##" is searched from just after the first. Bytes between
                            ' the two markers are the data section.
                            i = startPos + 2
                            Do While i <= 1024
                                buf = buffer(i)
                                If buf = 35 Then
                                    If buffer(i + 1) = 35 Then
                                        UnitEndPos = i
                                        Exit Do
                                    End If
                                End If
                                i = i + 1
                            Loop

                            ' ReDim gives startPos+1 elements, so the last one stays 0. After
                            ' UTF-8 decoding it becomes the trailing NUL that is stripped later.
                            ReDim Unitbuffer(startPos)
                            For i = 0 To startPos - 1
                                Unitbuffer(i) = buffer(i)
                            Next
                            ' Example: markers at 10 and 50 give data bytes 12 to 49, which is 38
                            ' bytes. ss is 50-3-10 = 37, so Databuffer has indices 0 to 37, which
                            ' is also 38.
                            ss = UnitEndPos - 3 - startPos
                            ReDim Databuffer(ss)

                            Unitdata = ""
                            For i = startPos + 2 To UnitEndPos - 1
                                Databuffer(i - startPos - 2) = buffer(i)
                                Unitdata &= Chr(buffer(i))
                            Next
                            Unittext = Encoding.UTF8.GetString(Unitbuffer)

                            Dim ddd, dddscode As String
                            Dim char_i, char_14, char_l, char_s, char_c, char_n As Integer
                            char_14 = 15
                            Dim b1() As Integer = New Integer() {5, 7, 19, 28, 36, 41, 57}
                            Dim b2() As Integer = New Integer() {23, 35, 54, 79, 151, _
                            162, 168, 179, 193, 237, 251, 264, 321, 347, 362, 377, 412}
                            char_i = 0
                            char_l = 0
                            char_s = 0
                            char_c = 0
                            char_n = 32
                            ddd = ""
                            dddscode = ""
                            ' Two-layer extraction from the data section. Index 24 sets char_14,
                            ' the number of characters the first layer takes. The first layer
                            ' takes characters at char_n + b1(char_i), starting from base 32 and
                            ' moving the base to the current index each time b1 runs out. After
                            ' char_14 characters, the second layer takes up to 16 characters at
                            ' char_n + b2(char_s).
                            For i = 0 To UBound(Databuffer)
                                If i = 24 Then
                                    Dim Stra As String

                                    Stra = Mid(Unitdata, i + 1, 1)
                                    ' char_14 is the character code less 32, giving how many
                                    ' characters ddd must collect.
                                    char_14 = Asc(Stra) - 32
                                ElseIf i = char_n + b1(char_i) And char_l < char_14 Then
                                    Dim Stra As String
                                    Stra = Mid(Unitdata, i + 1, 1)
                                    ddd = ddd + Stra
                                    char_l += 1
                                    char_i += 1
                                    If char_i >= b1.Length Then
                                        '终止第一层处理，记下循环下标
                                        char_n = i
                                        char_i = 0
                                    End If
                                    ' Fixing the base at the index of the last first-layer
                                    ' character makes the b2 offsets relative to it.
                                    If char_l >= char_14 Then
                                        char_n = i
                                    End If
                                ElseIf char_l >= char_14 And i = char_n + b2(char_s) And char_c < 16 Then
                                    Dim Stra As String
                                    Stra = Mid(Unitdata, i + 1, 1)
                                    dddscode = dddscode + Stra
                                    ' Dashes are added after the 4th, 8th and 12th characters. For
                                    ' example, 16 characters become XXXX-XXXX-XXXX-XXXX, 19
                                    ' characters in total.
                                    If dddscode.Length = 4 Then
                                        dddscode = dddscode + "-"
                                    End If
                                    If dddscode.Length = 9 Then
                                        dddscode = dddscode + "-"
                                    End If
                                    If dddscode.Length = 14 Then
                                        dddscode = dddscode + "-"
                                    End If
                                    char_c += 1
                                    char_s += 1
                                Else
                                End If
                            Next

                            ' The NTRead result is only examined here, after parsing. A nonzero
                            ' result disables the dongle and leaves the Reg fields unchanged.
                            If nRet Then
                                MsgBox("NTRead Return: " & nRet.ToString, vbCritical, msgtitle)
                                NT888 = False
                            Else

                                ' The first-layer characters must equal the hardware ID, which
                                ' ties the stored data to this dongle.
                                If Not ddd = HardCode Then
                                    MsgBox("请联系供应商授权book内容!(12)", , msgtitle)
                                    NT888 = False
                                Else
                                    RegUnit = Unittext
                                    RegUsername = Trim(HardCode)
                                    ' Each value has a single trailing NUL removed. Asc on an
                                    ' empty string would raise an error, so both values are
                                    ' assumed non-empty here.
                                    gg = Asc(Microsoft.VisualBasic.Right(RegUnit, 1))
                                    If gg = 0 Then
                                        RegUnit = Microsoft.VisualBasic.Left(RegUnit, RegUnit.Length - 1)
                                    End If
                                    gg = 1
                                    gg = Asc(Microsoft.VisualBasic.Right(RegUsername, 1))
                                    If gg = 0 Then
                                        RegUsername = Microsoft.VisualBasic.Left(RegUsername, RegUsername.Length - 1)
                                    End If

                                    RegUserCode = dddscode
                                End If
                            End If
                        Else
                            ' Plain layout: the same "##" split over a 256-byte read, but the data
                            ' section is taken whole as the registration code.
                            Dim nOffset, ReadLen As Long
                            Dim startPos, UnitEndPos, i As Integer
                            Dim buffer(), Unitbuffer(), Codebuffer(), buf As Byte

                            nOffset = 0
                            ReadLen = 256
                            ReDim buffer(256)
                            nRet = NT88API.NTRead(nOffset, ReadLen, buffer(0))

                            startPos = 0
                            UnitEndPos = 0
                            i = 0
                            Do
                                buf = buffer(i)
                                If buf = 35 Then
                                    If buffer(i + 1) = 35 Then
                                        startPos = i
                                        Exit Do
                                    End If
                                End If
                                i = i + 1
                            Loop While i <= 256
                            i = startPos + 2
                            Do While i <= 256
                                buf = buffer(i)
                                If buf = 35 Then
                                    If buffer(i + 1) = 35 Then
                                        UnitEndPos = i
                                        Exit Do
                                    End If
                                End If
                                i = i + 1
                            Loop
                            ReDim Unitbuffer(startPos)
                            For i = 0 To startPos - 1
                                Unitbuffer(i) = buffer(i)
                            Next

                            Dim Unitlen As Integer
                            ' The same arithmetic as the 1024-byte case: Codebuffer's length
                            ' equals the number of bytes between the markers.
                            Unitlen = UnitEndPos - 3 - startPos
                            ReDim Codebuffer(Unitlen)
                            For i = startPos + 2 To UnitEndPos - 1
                                Codebuffer(i - startPos - 2) = buffer(i)
                            Next
                            If nRet Then
                                MsgBox("NTRead Return: " & nRet.ToString, vbCritical, msgtitle)
                                NT888 = False
                            Else
                                gg = 1
                                ' Here the unit text is trimmed before the trailing-NUL check,
                                ' unlike the 1024-byte branch.
                                RegUnit = Trim(Encoding.UTF8.GetString(Unitbuffer))

                                RegUsername = Trim(HardCode)
                                gg = Asc(Microsoft.VisualBasic.Right(RegUnit, 1))
                                If gg = 0 Then
                                    RegUnit = Microsoft.VisualBasic.Left(RegUnit, RegUnit.Length - 1)
                                End If
                                gg = 1
                                gg = Asc(Microsoft.VisualBasic.Right(RegUsername, 1))
                                If gg = 0 Then
                                    RegUsername = Microsoft.VisualBasic.Left(RegUsername, RegUsername.Length - 1)

                                End If
                                ' The code bytes are converted as they are, without the dash
                                ' formatting used in the other layout.
                                RegUserCode = Trim(ConvertByteArrayToString(Codebuffer)).ToString

                            End If

                        End If
                    End If
                End If
            End If
        End If


        ' Accepted when the dongle is still active and the code matches GetCode, or, with or
        ' without a dongle, when it matches GetCode32. And and Or are not short-circuit in VB, so
        ' both MD5 calls always run.
        If (NT888 And RegUserCode = MD5.GetCode(RegUnit, RegUsername)) Or (RegUserCode = MD5.GetCode32(RegUnit, RegUsername)) Then

            Dim testNet As morfungnet.mornet = New morfungnet.mornet

            ' netok receives the code's 16-character MD5 and the ini path. Only when it returns
            ' False is netmordb called with OpenFileName.
            If Not testNet.netok(MD5.MD5CODE(RegUserCode, 16), Application.StartupPath & "\res\win.ini") Then
                Dim aa As String
                aa = MD5.MD5CODE(RegUserCode, 16)
                testNet.netmordb(OpenFileName)
            End If
        End If
        ' The main form's current help text is kept in oldhelp before it is overwritten.
        oldhelp = SpcmsMain.textboxhelp.Text


        ' The help text describes importing athletes from Excel templates and exporting event
        ' entry lists as .xls or .txt, in old or new template style.
        SpcmsMain.textboxhelp.Text = "导入：根据Excel格式模板批量导入选手(已废弃，由 Athletes/Import)" & vbCrLf & "导出：比赛项目报名表，可按性别或性别组年龄组项目、姓名名单导出，可选老(新)版模板，可选excel格式(.xls),文本格式.txt" & vbCrLf & "更多模板指定udp文件或修改导入,取：udp文件修改，更多模板指定udp文件，另存udp文件，然后修改，udp修改同Excel"

    End Sub


End Class
End Namespace
