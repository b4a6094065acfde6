Imports morfungnet
Imports vJiGl01UUJfXfNWas3.DyyVDbaRvM1YfIq9il
Namespace drareno
Partial Public Class ItemCheck
    Inherits System.Windows.Forms.Form

    Private Sub ButtonOutForm_Click(sender As Object, e As EventArgs) Handles ButtonOutForm.Click
        Dim i As Integer

        If NT888 Then
            Dim findKey, loginKey As String, result As Long
            findKey = KX0HrYNeb(21014)
            result = NT88API.NTFindFirst(findKey)
            If result <> 0 Then
                NT888 = False
            Else
                Dim hardwareId(0 To 32) As Byte
                result = NT88API.NTGetHardwareID(hardwareId(0))
                If result <> 0 Then
                    MsgBox(KX0HrYNeb(21056) & result.ToString, MsgBoxStyle.Critical, KX0HrYNeb(376))
                    NT888 = False
                Else
                    HardCode = ConvertByteArrayToString(hardwareId)
                    loginKey = KX0HrYNeb(21086)
                    result = NT88API.NTLogin(loginKey)
                    HardCode = Trim(ConvertByteArrayToString(hardwareId))
                    Dim lastChar As Integer = Asc(Microsoft.VisualBasic.Right(HardCode, 1))
                    If lastChar = 0 Then
                        HardCode = Microsoft.VisualBasic.Left(HardCode, HardCode.Length - 1)
                    End If
                    Dim checker As New mornet
                    result = NT88API.NTLogin(loginKey)
                    If result <> 0 Then
                        MsgBox(KX0HrYNeb(21154) & result.ToString, MsgBoxStyle.Critical, KX0HrYNeb(376))
                        NT888 = False
                    Else
                        If Not checker.notok(MD5.MD5CODE(HardCode, 16)) Then
                            Dim address, length As Long
                            Dim firstMark, secondMark, value As Integer
                            address = 0
                            length = 1024
                            Dim buffer(0 To 1024) As Byte
                            result = NT88API.NTRead(address, length, buffer(0))
                            firstMark = 0
                            secondMark = 0
                            For i = 0 To 1024
                                value = buffer(i)
                                If value = Asc("#") AndAlso buffer(i + 1) = Asc("#") Then
                                    firstMark = i
                                    Exit For
                                End If
                            Next
                            For i = firstMark + 2 To 1024
                                value = buffer(i)
                                If value = Asc("#") AndAlso buffer(i + 1) = Asc("#") Then
                                    secondMark = i
                                    Exit For
                                End If
                            Next
                            Dim unitBytes(0 To firstMark) As Byte, codeBytes() As Byte, rawText As String, codeLength As Integer
                            For i = 0 To firstMark - 1
                                unitBytes(i) = buffer(i)
                            Next
                            codeLength = secondMark - 3 - firstMark
                            ReDim codeBytes(0 To codeLength)
                            rawText = ""
                            For i = firstMark + 2 To secondMark - 1
                                codeBytes(i - firstMark - 2) = buffer(i)
                                rawText = rawText & Chr(buffer(i))
                            Next i
                            Dim unitText As String = System.Text.Encoding.UTF8.GetString(unitBytes)
                            Dim userLength As Integer, userSteps() As Integer
                            userLength = 15
                            userSteps = {5, 7, 19, 28, 36, 41, 57}
                            Dim codeSteps() As Integer = {23, 35, 54, 79, 151, 162, 168, 179, 193, 237, 251, 264, 321, 347, 362, 377, 412}
                            Dim stepIndex, userCount, codeIndex, codeCount, basePos As Integer
                            Dim userText As String, serial As String, ch As String
                            stepIndex = 0
                            userCount = 0 : codeIndex = 0 : codeCount = 0 : basePos = 32
                            userText = "" : serial = ""
                            For i = 0 To UBound(codeBytes)
                                If i = 24 Then
                                    ch = Mid(rawText, i + 1, 1)
                                    userLength = Asc(ch) - 32
                                ElseIf i = basePos + userSteps(stepIndex) And userCount < userLength Then
                                    ch = Mid(rawText, i + 1, 1)
                                    userText = userText & ch
                                    userCount = userCount + 1 : stepIndex = stepIndex + 1
                                    If stepIndex >= userSteps.Length Then
                                        basePos = i : stepIndex = 0
                                    End If
                                    If userCount >= userLength Then
                                        basePos = i
                                    End If
                                ElseIf userCount >= userLength And i = basePos + codeSteps(codeIndex) And codeCount < 16 Then
                                    ch = Mid(rawText, i + 1, 1)
                                    serial = serial & ch
                                    If serial.Length = 4 Then
                                        serial = serial & KX0HrYNeb(272)
                                    End If
                                    If serial.Length = 9 Then
                                        serial = serial & KX0HrYNeb(272)
                                    End If
                                    If serial.Length = 14 Then
                                        serial = serial & KX0HrYNeb(272)
                                    End If
                                    codeCount = codeCount + 1 : codeIndex = codeIndex + 1
                                End If
                            Next
                            If result <> 0 Then
                                MsgBox(KX0HrYNeb(21184) & result.ToString, MsgBoxStyle.Critical, KX0HrYNeb(376))
                                NT888 = False
                            Else
                                If userText <> HardCode Then
                                    MsgBox(KX0HrYNeb(21216), , KX0HrYNeb(376))
                                    NT888 = False
                                Else
                                    RegUnit = unitText
                                    RegUsername = Trim(HardCode)
                                    lastChar = Asc(Microsoft.VisualBasic.Right(RegUnit, 1))
                                    If lastChar = 0 Then
                                        RegUnit = Microsoft.VisualBasic.Left(RegUnit, RegUnit.Length - 1)
                                    End If
                                    lastChar = 1
                                    lastChar = Asc(Microsoft.VisualBasic.Right(RegUsername, 1))
                                    If lastChar = 0 Then
                                        RegUsername = Microsoft.VisualBasic.Left(RegUsername, RegUsername.Length - 1)
                                    End If
                                    RegUserCode = serial
                                End If
                            End If

                        Else
                            Dim address, length As Long
                            Dim firstMark, secondMark, value As Integer
                            address = 0
                            length = 256
                            Dim buffer(0 To 256) As Byte
                            result = NT88API.NTRead(address, length, buffer(0))
                            firstMark = 0
                            secondMark = 0
                            For i = 0 To 256
                                value = buffer(i)
                                If value = Asc("#") AndAlso buffer(i + 1) = Asc("#") Then
                                    firstMark = i
                                    Exit For
                                End If
                            Next
                            For i = firstMark + 2 To 256
                                value = buffer(i)
                                If value = Asc("#") AndAlso buffer(i + 1) = Asc("#") Then
                                    secondMark = i
                                    Exit For
                                End If
                            Next
                            Dim unitBytes(0 To firstMark) As Byte, codeBytes() As Byte, codeLength As Integer
                            For i = 0 To firstMark - 1
                                unitBytes(i) = buffer(i)
                            Next
                            codeLength = secondMark - 3 - firstMark
                            ReDim codeBytes(0 To codeLength)
                            For i = firstMark + 2 To secondMark - 1
                                codeBytes(i - firstMark - 2) = buffer(i)
                            Next i

                            If result <> 0 Then
                                MsgBox(KX0HrYNeb(21184) & result.ToString, MsgBoxStyle.Critical, KX0HrYNeb(376))
                                NT888 = False
                            Else
                                lastChar = 1
                                RegUnit = Trim(System.Text.Encoding.UTF8.GetString(unitBytes))
                                RegUsername = Trim(HardCode)
                                lastChar = Asc(Microsoft.VisualBasic.Right(RegUnit, 1))
                                If lastChar = 0 Then
                                    RegUnit = Microsoft.VisualBasic.Left(RegUnit, RegUnit.Length - 1)
                                End If
                                lastChar = 1
                                lastChar = Asc(Microsoft.VisualBasic.Right(RegUsername, 1))
                                If lastChar = 0 Then
                                    RegUsername = Microsoft.VisualBasic.Left(RegUsername, RegUsername.Length - 1)
                                End If
                                RegUserCode = Trim(ConvertByteArrayToString(codeBytes)).ToString
                            End If
                        End If
                    End If
                End If
            End If
        End If

        If (NT888 And RegUserCode = MD5.GetCode(RegUnit, RegUsername)) Or RegUserCode = MD5.GetCode32(RegUnit, RegUsername) Then
            Form_proess.Show(Me)
        Else
            MsgBox(KX0HrYNeb(145262), MsgBoxStyle.Information, KX0HrYNeb(376))
        End If
    End Sub

    Private Sub helpToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles helpToolStripMenuItem.Click
        System.Diagnostics.Process.Start(KX0HrYNeb(53790))
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim s As String = Trim(ComboBoxItem.Text)
        If Microsoft.VisualBasic.Left(s, 2) = KX0HrYNeb(134634) Then
            DialogJLBS.ShowDialog()
        Else
            MsgBox(KX0HrYNeb(134728), MsgBoxStyle.Information, KX0HrYNeb(376))
        End If
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        itemchange = True
        Control.CheckForIllegalCrossThreadCalls = False
        ToolStripProgressBar1.Visible = True
        Try
            If t.IsAlive Then
                t.Abort()
            End If
        Catch ex As Exception
        End Try

        t = New Threading.Thread(New Threading.ThreadStart(AddressOf gridshow2))
        t.Start()
    End Sub
End Class
End Namespace
