Imports FlexCell
Namespace drareno
Partial Public Class ItemCheck
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Previews the grid on the active tab: tab 1 uses Grid2 and every other tab index uses Grid1.
    ''' Header column 0 and header row 0 are shrunk to zero so they do not appear on the page, then
    ''' set back to 20. The restore lines sit after the Try block, so they still run when the
    ''' preview throws and the error box has been shown.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If TabControl1.SelectedIndex = 1 Then
            Grid2.Column(0).Width = 0
            Grid2.Row(0).Height = 0
            Grid2.PageSetup.CenterHorizontally = True
            Dim ex As Exception
            Try
                Grid2.PrintPreview()
            Catch ex
                MsgBox("Loi", MsgBoxStyle.Critical, "Thong bao")
            End Try
            ' Puts back the 20-unit header sizes on Grid2 whether the preview succeeded or failed.
            Grid2.Column(0).Width = 20
            Grid2.Row(0).Height = 20
        Else
            Grid1.Column(0).Width = 0
            Grid1.Row(0).Height = 0
            Grid1.PageSetup.CenterHorizontally = True
            Dim ex As Exception
            Try
                Grid1.PrintPreview()
            Catch ex
                MsgBox("Loi", MsgBoxStyle.Critical, "Thong bao")
            End Try
            ' Same restore as the Grid2 branch, so Grid1 shows its headers again after the
            ' preview.
            Grid1.Column(0).Width = 20
            Grid1.Row(0).Height = 20
        End If
    End Sub

    ''' <summary>
    ''' Centers the selected cells of the grid on the active tab: tab 1 is Grid2, 2 is Grid3, 3 is
    ''' Grid4, and any other index, including 0, goes to Grid1. The left and right alignment
    ''' handlers below use the same mapping.
    ''' </summary>
    Private Sub ToolStripButton7_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click
        If TabControl1.SelectedIndex = 1 Then
            Grid2.Selection.Alignment = FlexCell.AlignmentEnum.CenterCenter
        ElseIf TabControl1.SelectedIndex = 2 Then
            Grid3.Selection.Alignment = FlexCell.AlignmentEnum.CenterCenter
        ElseIf TabControl1.SelectedIndex = 3 Then
            Grid4.Selection.Alignment = FlexCell.AlignmentEnum.CenterCenter
        Else
            Grid1.Selection.Alignment = FlexCell.AlignmentEnum.CenterCenter
        End If
    End Sub

    ''' <summary>
    ''' Left-aligns the current selection, using the same tab-to-grid mapping as the center button.
    ''' </summary>
    Private Sub ToolStripButton8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton8.Click
        If TabControl1.SelectedIndex = 1 Then
            Grid2.Selection.Alignment = FlexCell.AlignmentEnum.LeftCenter
        ElseIf TabControl1.SelectedIndex = 2 Then
            Grid3.Selection.Alignment = FlexCell.AlignmentEnum.LeftCenter
        ElseIf TabControl1.SelectedIndex = 3 Then
            Grid4.Selection.Alignment = FlexCell.AlignmentEnum.LeftCenter
        Else
            Grid1.Selection.Alignment = FlexCell.AlignmentEnum.LeftCenter
        End If
    End Sub

    ''' <summary>
    ''' Right-aligns the current selection, using the same tab-to-grid mapping as the center button.
    ''' </summary>
    Private Sub ToolStripButton9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton9.Click
        If TabControl1.SelectedIndex = 1 Then
            Grid2.Selection.Alignment = FlexCell.AlignmentEnum.RightCenter
        ElseIf TabControl1.SelectedIndex = 2 Then
            Grid3.Selection.Alignment = FlexCell.AlignmentEnum.RightCenter
        ElseIf TabControl1.SelectedIndex = 3 Then
            Grid4.Selection.Alignment = FlexCell.AlignmentEnum.RightCenter
        Else
            Grid1.Selection.Alignment = FlexCell.AlignmentEnum.RightCenter
        End If
    End Sub


    ''' <summary>
    ''' Toolbar shortcut that passes its sender and args straight to Button2_Click, so header hiding
    ''' and restoring are the same as for the form button.
    ''' </summary>
    Private Sub ToolStripButton11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton11.Click
        Button2_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Sends the button to the menu handler, so the registration gate in mnuExportToExcel_Click
    ''' also applies to this entry point.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        mnuExportToExcel_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Toolbar route to the same gated Excel export.
    ''' </summary>
    Private Sub ToolStripButton12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton12.Click
        mnuExportToExcel_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Has no Handles clause, so it runs only if attached to an event with AddHandler. It makes
    ''' Grid1 fill the form's client area.
    ''' </summary>
    Private Sub frmDemo2_Resize(ByVal sender As Object, ByVal e As System.EventArgs)
        Grid1.Size = Me.ClientSize
    End Sub

    ''' <summary>
    ''' Calls ExportToHTML with an empty path and leaves the output location to the grid control.
    ''' The message appears only when the call returns True.
    ''' </summary>
    Private Sub mnuExportToHTML_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExportToHTML.Click
        If Grid1.ExportToHTML("") Then
            MsgBox("Export to HTML certain! ", MsgBoxStyle.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Allows Excel export of Grid1 only after a registration check. When NT888 is True, it looks
    ''' for the NT88 device, reads its hardware ID, logs in, reads a header block and takes a unit
    ''' name, user name and user code from it. Any failure on the way sets NT888 to False. The check
    ''' at the end then still accepts a RegUserCode that matches MD5.GetCode32, whatever values
    ''' RegUnit, RegUsername and RegUserCode already held.
    ''' </summary>
    Private Sub mnuExportToExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExportToExcel.Click
        If NT888 Then
            Dim vsNTInf As String = "NT88.dll"
            ' A nonzero return from NTFindFirst means no device was found. NT888 is cleared and
            ' all parsing is skipped, so the shared Reg fields are left unchanged.
            Dim NTReturn As Long = NT88API.NTFindFirst(vsNTInf)
            If 0 <> NTReturn Then
                NT888 = False
            Else
                ' The 33-byte buffer is passed by its first element so the native call can fill
                ' it. The ID is then turned into a string with ConvertByteArrayToString.
                Dim abHDD(32) As Byte
                NTReturn = NT88API.NTGetHardwareID(abHDD(0))
                If 0 <> NTReturn Then
                    MsgBox("Doc thong tin loi " & NTReturn.ToString, MsgBoxStyle.Critical, "Thong bao")
                    NT888 = False
                Else
                    HardCode = ConvertByteArrayToString(abHDD)
                    Dim BufPass As String = "<dongle password>"
                    NTReturn = NT88API.NTLogin(BufPass)
                    ' Rebuilds HardCode trimmed. If the last character has code 0, it is removed
                    ' in the next step, so a NUL terminator from the buffer does not take part in
                    ' later comparisons.
                    HardCode = Trim(ConvertByteArrayToString(abHDD))
                    Dim LK As Integer = Asc(Strings.Right(HardCode, 1))
                    If LK = 0 Then
                        HardCode = Strings.Left(HardCode, HardCode.Length - 1)
                    End If

                    Dim MornetSession As morfungnet.mornet = New morfungnet.mornet
                    ' Only this second login's return code decides whether the session continues;
                    ' the result of the first NTLogin call above is overwritten.
                    NTReturn = NT88API.NTLogin(BufPass)
                    If 0 <> NTReturn Then
                        MsgBox("Dang nhap loi " & NTReturn.ToString, MsgBoxStyle.Critical, "Thong bao")
                        NT888 = False
                    ElseIf Not MornetSession.notok(MD5.MD5CODE(HardCode, 16)) Then
                        Dim offsetHead As Long = 0
                        Dim LengthHead As Long = 1024
                        Dim abHead(1024) As Byte
                        ' Reads LengthHead bytes from offset 0 into abHead. The return code is
                        ' checked only at the end, after parsing, so a failed read still passes
                        ' through the loops before its values are thrown away.
                        NTReturn = NT88API.NTRead(offsetHead, LengthHead, abHead(0))
                        Dim i As Integer
                        Dim j1 As Integer = 0
                        Dim j2 As Integer = 0

                        ' Finds the first pair of consecutive 0x23 bytes ('#'), the marker that
                        ' ends the unit name. If there is no pair, j1 stays 0.
                        For i = 0 To 1024
                            If abHead(i) = &H23 Then
                                If abHead(i + 1) = &H23 Then
                                    j1 = i
                                    Exit For
                                End If
                            End If
                        Next i

                        ' Finds the second "##" marker, starting just after the first. GoTo TL
                        ' leaves the loop on a match; without a match j2 stays 0 and control
                        ' reaches TL anyway.
                        For i = j1 + 2 To 1024
                            If abHead(i) = &H23 Then
                                If abHead(i + 1) = &H23 Then
                                    j2 = i
                                    GoTo TL
                                End If
                            End If
                        Next i
TL:
                        ' Dim abTem(j1) gives j1+1 bytes, but only indexes 0 to j1-1 are filled.
                        ' The last byte therefore stays 0, which is the trailing NUL removed from
                        ' RegUnit later.
                        Dim abTem(j1) As Byte
                        For i = 0 To j1 - 1
                            abTem(i) = abHead(i)
                        Next i
                        ' The upper bound is j2-3-j1, so the array holds exactly the bytes between
                        ' the markers. Example: j1=10 and j2=30 give bytes 12 to 29, which is 18
                        ' bytes; Length is 17, and indexes 0 to 17 are 18 slots.
                        Dim Length As Integer = j2 - 3 - j1
                        Dim abTem1(Length) As Byte

                        Dim Temp As String = ""
                        ' Copies the payload into abTem1 and also builds Temp with one Chr per
                        ' byte. Temp's character positions therefore match payload indexes, so
                        ' Mid(Temp, i + 1, 1) in the next loop reads payload byte i, because Mid
                        ' counts from 1.
                        For i = j1 + 2 To j2 - 1
                            abTem1(i - j1 - 2) = abHead(i)
                            Temp = Temp & Chr(abHead(i))
                        Next i
                        ' The unit name is the UTF-8 decoding of the bytes before the first
                        ' marker, including the zero byte at the end.
                        Dim RegUnit2 As String = System.Text.Encoding.UTF8.GetString(abTem)
                        Dim arrNumber() As Integer = {5, 7, 19, 28, 36, 41, 57}
                        Dim arrNumber2() As Integer = {23, 35, 54, 79, 151, 162, 168,
                            179, 193, 237, 251, 264, 321, 347, 362, 377, 412}
                        ' The default count of hardware-code characters to collect. Payload index
                        ' 24 replaces it with that character's code minus 32; for example '/' (47)
                        ' gives 15.
                        Dim iLong As Integer = 15
                        Dim n As Integer = 0
                        Dim n1 As Integer = 0
                        Dim n2 As Integer = 0
                        Dim j3 As Integer = 0
                        Dim v As Integer = 32
                        Dim Temp2 As String = ""
                        Dim RegUserCode2 As String = ""

                        ' Walks the payload in one pass. While fewer than iLong characters are
                        ' collected, it takes the character at v + arrNumber(n) into Temp2; when
                        ' the offset table runs out, v moves to the current index and n starts
                        ' again at 0. When the count is reached, v is set to that index, and the
                        ' characters at v + arrNumber2(n2) form RegUserCode2, up to 16 of them.
                        For i = 0 To UBound(abTem1)
                            If i = 24 Then
                                Dim s As String = Mid(Temp, i + 1, 1)
                                iLong = Asc(s) - 32
                            ElseIf i = v + arrNumber(n) And n1 < iLong Then
                                Dim s As String = Mid(Temp, i + 1, 1)
                                Temp2 = Temp2 & s
                                n1 = n1 + 1
                                n = n + 1
                                If n >= arrNumber.Length Then
                                    v = i
                                    n = 0
                                End If
                                ' Makes the arrNumber2 offsets count from the position of the last
                                ' hardware-code character taken.
                                If n1 >= iLong Then
                                    v = i
                                End If
                            ElseIf n1 >= iLong And i = v + arrNumber2(n2) And j3 < 16 Then
                                Dim s As String = Mid(Temp, i + 1, 1)
                                RegUserCode2 = RegUserCode2 & s
                                ' A dash is added once the code reaches lengths 4, 9 and 14.
                                ' Sixteen characters therefore come out as four groups of four, 19
                                ' characters in total, with no dash at the end.
                                If RegUserCode2.Length = 4 Then
                                    RegUserCode2 = RegUserCode2 & "-"
                                ElseIf RegUserCode2.Length = 9 Then
                                    RegUserCode2 = RegUserCode2 & "-"
                                ElseIf RegUserCode2.Length = 14 Then
                                    RegUserCode2 = RegUserCode2 & "-"
                                End If

                                j3 = j3 + 1
                                n2 = n2 + 1
                            Else
                            End If

                        Next i
                        If NTReturn <> 0 Then
                            MsgBox("Read error " & NTReturn.ToString, MsgBoxStyle.Critical, "Thong bao")
                            NT888 = False
                        Else
                            ' The hardware code embedded in the header must equal the ID read from
                            ' the device. Otherwise the device is treated as not registered.
                            If Temp2 <> HardCode Then
                                MsgBox("Error code! Update please!", MsgBoxStyle.Information, "Thong bao")
                                NT888 = False
                            Else
                                ' The shared Reg fields are set only on this success path, and the
                                ' final gate compares them.
                                RegUnit = RegUnit2
                                RegUsername = Trim(HardCode)


                                ' Removes the NUL left in the last byte of abTem.
                                LK = Asc(Strings.Right(RegUnit, 1))
                                If LK = 0 Then
                                    RegUnit = Strings.Left(RegUnit, RegUnit.Length - 1)
                                End If

                                LK = 1
                                LK = Asc(Strings.Right(RegUsername, 1))
                                If LK = 0 Then
                                    RegUsername = Strings.Left(RegUsername, RegUsername.Length - 1)
                                End If

                                RegUserCode = RegUserCode2
                            End If
                        End If
                    Else
                        ' The 256-byte layout. It uses the same "##" marker search and slicing as
                        ' above, but the user code is the whole payload between the markers, with
                        ' no positional extraction.
                        Dim offsetHead As Long = 0
                        Dim LengthHead As Long = 256
                        Dim abHead(256) As Byte
                        NTReturn = NT88API.NTRead(offsetHead, LengthHead, abHead(0))
                        Dim i As Integer
                        Dim j1 As Integer = 0
                        Dim j2 As Integer = 0
                        For i = 0 To 256
                            If abHead(i) = &H23 Then
                                If abHead(i + 1) = &H23 Then
                                    j1 = i
                                    Exit For
                                End If
                            End If
                        Next i
                        For i = j1 + 2 To 256
                            If abHead(i) = &H23 Then
                                If abHead(i + 1) = &H23 Then
                                    j2 = i
                                    GoTo TL2
                                End If
                            End If
                        Next i
TL2:
                        ' As in the long layout, abTem has one extra zero byte after the unit
                        ' name.
                        Dim abTem(j1) As Byte
                        For i = 0 To j1 - 1
                            abTem(i) = abHead(i)
                        Next i
                        Dim Length As Integer = j2 - 3 - j1
                        Dim abTem1(Length) As Byte
                        For i = j1 + 2 To j2 - 1
                            abTem1(i - j1 - 2) = abHead(i)
                        Next i
                        ' The read result is checked only after slicing. On error, nothing is
                        ' written to the shared fields.
                        If NTReturn <> 0 Then
                            MsgBox("Read error " & NTReturn.ToString, MsgBoxStyle.Critical, "Thong bao")
                            NT888 = False
                        Else
                            LK = 1
                            ' Unlike the long layout, the unit name is trimmed before its trailing
                            ' NUL is checked.
                            RegUnit = Trim(System.Text.Encoding.UTF8.GetString(abTem))
                            RegUsername = Trim(HardCode)

                            LK = Asc(Strings.Right(RegUnit, 1))
                            If LK = 0 Then
                                RegUnit = Strings.Left(RegUnit, RegUnit.Length - 1)
                            End If

                            LK = 1
                            LK = Asc(Strings.Right(RegUsername, 1))
                            If LK = 0 Then
                                RegUsername = Strings.Left(RegUsername, RegUsername.Length - 1)
                            End If

                            ' The user code is taken as the trimmed string form of the payload
                            ' bytes.
                            RegUserCode = Trim(ConvertByteArrayToString(abTem1)).ToString()

                        End If
                    End If
                End If
            End If
        End If
        ' And and Or do not short-circuit here, so GetCode and GetCode32 are both always called.
        ' The GetCode match counts only while NT888 is True. The GetCode32 match allows export
        ' even when the device check cleared NT888.
        If (NT888 = True And RegUserCode = MD5.GetCode(RegUnit, RegUsername)) Or RegUserCode = MD5.GetCode32(RegUnit, RegUsername) Then
            Dim FileName As New SaveFileDialog
            Dim V_Group As String, V_Item As String, V_Type As String

            ' These combo box values are read into locals; the export call below does not use
            ' them.
            V_Group = Trim(ComboBoxGroup.Text)
            V_Item = Trim(ComboBoxItem.Text)
            V_Type = Trim(ComboBoxItemType.Text)

            ' Header column and row are hidden for the export and set back to 20 afterwards, as in
            ' the print paths.
            Grid1.Column(0).Width = 0
            Grid1.Row(0).Height = 0
            ' The empty path leaves file selection to ExportToExcel. The success message appears
            ' only when the call returns True.
            If Grid1.ExportToExcel("", False, False) Then
                MsgBox("Da xuat thanh cong", MsgBoxStyle.Exclamation, "Thong bao")

            End If
            Grid1.Column(0).Width = 20
            Grid1.Row(0).Height = 20
        Else
            ' Shown whenever neither code comparison matched, including when no device was found.
            MsgBox("Ban khong co quyen truy cap ham nay", MsgBoxStyle.Information, "Thong bao")
        End If
    End Sub

    ''' <summary>
    ''' Previews Grid2 on tab 1 and Grid1 otherwise. Unlike Button2_Click, the headers are not
    ''' hidden, so they appear in this preview.
    ''' </summary>
    Private Sub mnuPrintPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrintPreview.Click
        Try
            If TabControl1.SelectedIndex = 1 Then
                Grid2.PrintPreview()
            Else
                Grid1.PrintPreview()
            End If
        Catch ex As Exception
            ' Shows the exception's own message, where Button2_Click shows a fixed text.
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Prints Grid2 on tab 1 and Grid1 otherwise. The header column and row are hidden only for the
    ''' duration of the Print call.
    ''' </summary>
    Private Sub mnuPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrint.Click
        Try
            If TabControl1.SelectedIndex = 1 Then

                Grid2.Column(0).Width = 0
                Grid2.Row(0).Height = 0
                Grid2.Print()
                Grid2.Column(0).Width = 20
                Grid2.Row(0).Height = 20
            Else

                Grid1.Column(0).Width = 0
                Grid1.Row(0).Height = 0
                Grid1.Print()
                Grid1.Column(0).Width = 20
                Grid1.Row(0).Height = 20
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub mnuQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuQuit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Cut, copy and paste act only on Grid1 and Grid2, so on tabs 2 and 3 they act on Grid1's
    ''' selection.
    ''' </summary>
    Private Sub mnuCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCut.Click
        If TabControl1.SelectedIndex = 1 Then
            Grid2.Selection.CutData()
        Else
            Grid1.Selection.CutData()
        End If
    End Sub

    ''' <summary>
    ''' Copies from Grid2 on tab 1 and from Grid1 on every other tab.
    ''' </summary>
    Private Sub mnuCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopy.Click
        If TabControl1.SelectedIndex = 1 Then
            Grid2.Selection.CopyData()
        Else
            Grid1.Selection.CopyData()
        End If
    End Sub

    ''' <summary>
    ''' Pastes into Grid2 on tab 1 and into Grid1 on every other tab.
    ''' </summary>
    Private Sub mnuPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPaste.Click
        If TabControl1.SelectedIndex = 1 Then
            Grid2.Selection.PasteData()
        Else
            Grid1.Selection.PasteData()
        End If
    End Sub

    ''' <summary>
    ''' Handles both the menu item and toolbar button 14, and merges the selection on the grid of
    ''' the active tab. Exceptions from the grid are shown as a message box instead of being thrown
    ''' further.
    ''' </summary>
    Private Sub mnuMerge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMerge.Click, ToolStripButton14.Click
        Try
            If TabControl1.SelectedIndex = 1 Then
                Grid2.Selection.Merge()
            ElseIf TabControl1.SelectedIndex = 2 Then
                Grid3.Selection.Merge()
            ElseIf TabControl1.SelectedIndex = 3 Then
                Grid4.Selection.Merge()
            Else
                Grid1.Selection.Merge()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Unmerges by setting MergeCells to False on the selection, for the menu item and toolbar
    ''' button 17.
    ''' </summary>
    Private Sub mnuUnmerge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUnmerge.Click, ToolStripButton17.Click
        Try
            If TabControl1.SelectedIndex = 1 Then
                Grid2.Selection.MergeCells = False
            ElseIf TabControl1.SelectedIndex = 2 Then
                Grid3.Selection.MergeCells = False
            ElseIf TabControl1.SelectedIndex = 3 Then
                Grid4.Selection.MergeCells = False
            Else
                Grid1.Selection.MergeCells = False
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Clears only cell text in the selection, using the four-grid tab mapping.
    ''' </summary>
    Private Sub mnuCleatText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCleatText.Click
        If TabControl1.SelectedIndex = 1 Then
            Grid2.Selection.ClearText()
        ElseIf TabControl1.SelectedIndex = 2 Then
            Grid3.Selection.ClearText()
        ElseIf TabControl1.SelectedIndex = 3 Then
            Grid4.Selection.ClearText()
        Else
            Grid1.Selection.ClearText()
        End If
    End Sub

    ''' <summary>
    ''' Clears only formatting in the selection, using the four-grid tab mapping.
    ''' </summary>
    Private Sub mnuClearFormat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCleatformat.Click
        If TabControl1.SelectedIndex = 1 Then
            Grid2.Selection.ClearFormat()
        ElseIf TabControl1.SelectedIndex = 2 Then
            Grid3.Selection.ClearFormat()

        ElseIf TabControl1.SelectedIndex = 3 Then
            Grid4.Selection.ClearFormat()
        Else
            Grid1.Selection.ClearFormat()
        End If
    End Sub

    ''' <summary>
    ''' Clears both text and formatting in the selection, using the four-grid tab mapping.
    ''' </summary>
    Private Sub mnuClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCleatAll.Click
        If TabControl1.SelectedIndex = 1 Then
            Grid2.Selection.ClearAll()
        ElseIf TabControl1.SelectedIndex = 2 Then
            Grid3.Selection.ClearAll()

        ElseIf TabControl1.SelectedIndex = 3 Then
            Grid4.Selection.ClearAll()
        Else
            Grid1.Selection.ClearAll()
        End If
    End Sub

    ''' <summary>
    ''' On Grid2, the column 0 text of the first selected row is saved before rows are inserted and
    ''' written back into row irow afterwards, so that row index keeps its column 0 value. The other
    ''' grids insert rows without this step.
    ''' </summary>
    Private Sub mnuInsertRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInsertRow.Click, ToolStripButton16.Click
        If TabControl1.SelectedIndex = 1 Then
            Dim irow As Integer
            Dim sTamDiem As String
            irow = Grid2.Selection.FirstRow
            sTamDiem = Me.Grid2.Cell(irow, 0).Text
            Grid2.Selection.InsertRows()
            Me.Grid2.Cell(irow, 0).Text = sTamDiem 'Chen tam diem
        ElseIf TabControl1.SelectedIndex = 2 Then
            Grid3.Selection.InsertRows()
        ElseIf TabControl1.SelectedIndex = 3 Then
            Grid4.Selection.InsertRows()
        Else
            Grid1.Selection.InsertRows()
        End If
    End Sub


    ''' <summary>
    ''' Inserts columns at the selection of the active tab's grid, for the menu item and toolbar
    ''' button 13.
    ''' </summary>
    Private Sub mnuInsertCol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInsertCol.Click, ToolStripButton13.Click
        If TabControl1.SelectedIndex = 1 Then
            Grid2.Selection.InsertCols()

        ElseIf TabControl1.SelectedIndex = 2 Then
            Grid3.Selection.InsertCols()

        ElseIf TabControl1.SelectedIndex = 3 Then
            Grid4.Selection.InsertCols()
        Else
            Grid1.Selection.InsertCols()
        End If
    End Sub

End Class
End Namespace
