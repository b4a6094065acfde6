' Handles the toolbar and menu commands of a form whose tab control shows several FlexCell grids,
' sending each command to the grid that belongs to the selected tab. Some handlers map tabs 1 to 3
' to Grid2 to Grid4, while others tell apart only tab 1 (Grid2) and fall back to Grid1 for every
' other tab. Printing, preview and Excel export shrink header column 0 and row 0 to zero size and
' then set them back to 20. Excel export is gated by a licence check that reads a hardware ID and
' a data package through NT88API and fills the shared RegUnit, RegUsername and RegUserCode values;
' export runs only when RegUserCode matches a code derived from the other two. Several buttons
' just forward to other handlers, so changing a target handler changes every caller.
Option Strict Off
Option Explicit On

Imports FlexCell

Imports System.Runtime.InteropServices

Imports System.Management

Namespace daldevia
Partial Public Class ItemCheck
    Inherits System.Windows.Forms.Form

#Region "--------Methods"

    ''' <summary>
    ''' Only tab 1 previews Grid2; every other index, including tabs 2 and 3, previews Grid1. The
    ''' header sizes are restored after the Try block, so they come back even when PrintPreview
    ''' raises.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If TabControl1.SelectedIndex = 1 Then
            With Grid2
                ' Zero width and height keep column 0 and row 0 out of the preview; they are later
                ' set to a fixed 20, not to whatever size they had before.
                .Column(0).Width = 0S
                .Row(0).Height = 0S
                .PageSetup.CenterHorizontally = True
                Try
                    .PrintPreview()
                Catch ex As Exception
                    MsgBox("Không thể xem trước trang in.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "THÔNG BÁO")
                End Try
                .Column(0).Width = 20S
                .Row(0).Height = 20S
            End With
        Else
            With Grid1
                .Column(0).Width = 0S
                .Row(0).Height = 0S
                .PageSetup.CenterHorizontally = True
                Try
                    .PrintPreview()
                Catch ex As Exception
                    MsgBox("Không thể xem trước trang in.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "THÔNG BÁO")
                End Try
                .Column(0).Width = 20S
                .Row(0).Height = 20S
            End With
        End If
    End Sub


    ''' <summary>
    ''' Select Case True runs the first Case whose expression is true: tabs 1, 2 and 3 go to Grid2,
    ''' Grid3 and Grid4, and any other index, such as 0 or -1 when no tab is selected, goes to
    ''' Grid1.
    ''' </summary>
    Private Sub ToolStripButton7_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Select Case True
            Case TabControl1.SelectedIndex = 1
                Grid2.Selection.Alignment = FlexCell.AlignmentEnum.LeftCenter
            Case TabControl1.SelectedIndex = 2
                Grid3.Selection.Alignment = FlexCell.AlignmentEnum.LeftCenter
            Case TabControl1.SelectedIndex = 3
                Grid4.Selection.Alignment = FlexCell.AlignmentEnum.LeftCenter
            Case Else
                Grid1.Selection.Alignment = FlexCell.AlignmentEnum.LeftCenter
        End Select
    End Sub

    ''' <summary>
    ''' Same tab-to-grid mapping as the left-align handler, applying centre alignment to the current
    ''' selection.
    ''' </summary>
    Private Sub ToolStripButton8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Select Case True
            Case TabControl1.SelectedIndex = 1
                Grid2.Selection.Alignment = FlexCell.AlignmentEnum.CenterCenter
            Case TabControl1.SelectedIndex = 2
                Grid3.Selection.Alignment = FlexCell.AlignmentEnum.CenterCenter
            Case TabControl1.SelectedIndex = 3
                Grid4.Selection.Alignment = FlexCell.AlignmentEnum.CenterCenter
            Case Else
                Grid1.Selection.Alignment = FlexCell.AlignmentEnum.CenterCenter
        End Select
    End Sub

    ''' <summary>
    ''' Same tab-to-grid mapping again, applying right alignment.
    ''' </summary>
    Private Sub ToolStripButton9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Select Case True
            Case TabControl1.SelectedIndex = 1
                Grid2.Selection.Alignment = FlexCell.AlignmentEnum.RightCenter
            Case TabControl1.SelectedIndex = 2
                Grid3.Selection.Alignment = FlexCell.AlignmentEnum.RightCenter
            Case TabControl1.SelectedIndex = 3
                Grid4.Selection.Alignment = FlexCell.AlignmentEnum.RightCenter
            Case Else
                Grid1.Selection.Alignment = FlexCell.AlignmentEnum.RightCenter
        End Select
    End Sub

    ''' <summary>
    ''' Shares Button2_Click, so it also hides the headers during preview and maps only tab 1 to
    ''' Grid2.
    ''' </summary>
    Private Sub ToolStripButton11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Button2_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Forwards to the Excel export, so this button goes through the same licence check.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        mnuExportToExcel_Click(sender, e)
    End Sub


    ''' <summary>
    ''' Also forwards to the Excel export and its licence check.
    ''' </summary>
    Private Sub ToolStripButton12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        mnuExportToExcel_Click(sender, e)
    End Sub


    ''' <summary>
    ''' Sizes Grid1 to the whole client area whatever tab is selected; the other grids are not
    ''' resized here.
    ''' </summary>
    Private Sub frmDemo2_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Grid1.Size = Me.ClientSize
    End Sub

    Private Sub mnuExportToHTML_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The message appears only when ExportToHTML returns True; a False return gives no
        ' feedback.
        If Grid1.ExportToHTML("") Then
            MsgBox("Đã xuất dữ liệu ra HTML.", MsgBoxStyle.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Runs the licence check first, then exports Grid1 to Excel with its headers hidden. The grid
    ''' is always Grid1, whatever tab is selected.
    ''' </summary>
    Private Sub mnuExportToExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim endCheckLeft As Integer
        Dim i As Integer
        Dim strItem As String
        Dim strChar As String
        Dim iTemp As Integer
        Dim ToaDo As Integer
        Dim rl_Phanhoi() As Integer
        Dim rl_pavot() As Integer
        Dim one As Integer
        Dim two As Integer
        Dim second As Integer
        Dim weight As Integer

        ' The check runs only while the shared NT888 flag is True. Every failure path sets it to
        ' False, which skips the remaining steps here and also makes the final gate refuse export
        ' on this call and on later calls.
        If NT888 Then
            Dim saddress As String = "HKEY_LOCAL_MACHINE\hardware\Description\System\CentralProcessor\0"
            Dim param As Long = NT88API.NTFindFirst(saddress)
            ' A nonzero return clears NT888 without any message, unlike the later failures, which
            ' show the error code.
            If 0 <> param Then
                NT888 = False
            Else
                Dim IDforPC(0 To 32) As Byte
                ' The element is passed so the call can fill the whole 33-element buffer (indices
                ' 0 to 32) starting from its first byte.
                param = NT88API.NTGetHardwareID(IDforPC(0))
                If 0 <> param Then
                    MsgBox("System Call Failed, error =" & param.ToString, MsgBoxStyle.Critical, "THÔNG BÁO")
                    NT888 = False
                Else
                    HardCode = ConvertByteArrayToString(IDforPC)
                    Dim pKeyStr As String = "<NT88_LOGIN_PASSWORD>"
                    Dim result As Long = NT88API.NTLogin(pKeyStr)
                    HardCode = Trim(ConvertByteArrayToString(IDforPC))
                    ' If the converted ID ends in a character with code 0, exactly one such
                    ' trailing character is dropped; more than one would remain.
                    endCheckLeft = Asc(Strings.Right(HardCode, 1))
                    If endCheckLeft = 0 Then HardCode = Strings.Left(HardCode, HardCode.Length - 1)

                    Dim m As New morfungnet.mornet
                    result = NT88API.NTLogin(pKeyStr)
                    ' Only the result of this second NTLogin is checked, because it overwrites the
                    ' earlier one.
                    If 0 <> result Then
                        MsgBox("System Call Failed, error =" & result.ToString, MsgBoxStyle.Critical, "THÔNG BÁO")
                        NT888 = False
                    Else
                        ' The outcome of m.notok on the MD5 code of HardCode chooses between two
                        ' package layouts: this branch de-interleaves scrambled fields from a
                        ' 1025-element buffer and compares them with HardCode, while the Else
                        ' branch takes the fields as they are.
                        If Not m.notok(MD5.MD5CODE(HardCode, 16)) Then


                            Dim ui64PackageStartSecID As Long = 0
                            Dim ui64PackageLen As Long = 1024

                            ' Declared 0 To 1024, so the buffer has 1025 elements, one more than
                            ' the 1024 bytes requested.
                            Dim pReadPkgData(1024) As Byte
                            result = NT88API.NTRead(ui64PackageStartSecID, ui64PackageLen, pReadPkgData(0)) '//从安全区域读出数据
                            Dim pos11 As Integer = 0
                            Dim pos21 As Integer = 0
                            ' Finds the first pair of adjacent bytes that both equal 35 and marks
                            ' where the first delimiter starts; if no pair exists, pos11 stays 0.
                            For i = 0 To 1024
                                If pReadPkgData(i) = 35 Then
                                    If pReadPkgData(i + 1) = 35 Then
                                        pos11 = i
                                        Exit For
                                    End If
                                End If
                            Next
                            ' The second delimiter search starts just past the first pair, so the
                            ' two delimiters can never overlap.
                            For i = pos11 + 2 To 1024
                                If pReadPkgData(i) = 35 Then
                                    If pReadPkgData(i + 1) = 35 Then
                                        pos21 = i
                                        Exit For
                                    End If
                                End If
                            Next i
                            ' With bounds 0 To pos11 the array has pos11+1 elements, but only
                            ' pos11 bytes are copied. For pos11=5, bytes 0-4 are copied and
                            ' element 5 stays 0, which is why RegUnit later has a trailing code-0
                            ' character removed.
                            Dim rl_Phanhoi1(0 To pos11) As Byte
                            For i = 0 To pos11 - 1
                                rl_Phanhoi1(i) = pReadPkgData(i)

                            Next i
                            ' The bytes between the delimiters run from pos11+2 to pos21-1, which
                            ' is pos21-pos11-2 bytes; an upper bound of pos21-3-pos11 gives
                            ' exactly that many. For pos11=5 and pos21=40, bytes 7-39 fill indices
                            ' 0-32.
                            Dim int_Pavot As Integer = pos21 - 3 - pos11
                            Dim rl_pavot1(0 To int_Pavot) As Byte
                            Dim strmo As String = ""
                            For i = pos11 + 2 To pos21 - 1
                                rl_pavot1(i - pos11 - 2) = pReadPkgData(i)
                                ' strmo holds the same bytes as characters so Mid can index them
                                ' below; Mid is 1-based, hence i+1 in the loop.
                                strmo = strmo + Chr(pReadPkgData(i))
                            Next

                            ' The field before the first delimiter becomes the unit name, decoded
                            ' as UTF-8.
                            Dim strUnit As String = System.Text.Encoding.UTF8.GetString(rl_Phanhoi1)
                            ' These variables drive the de-interleave: one is how many characters
                            ' go to strItem (it can be replaced at index 24), ToaDo is the base
                            ' offset, two and weight index the two offset tables, second counts
                            ' strItem characters and iTemp counts strItem10 characters.
                            one = 15
                            rl_pavot = {5, 7, 19, 28, 36, 41, 57}
                            rl_Phanhoi = {23, 35, 54, 79, 151, 162, 168, 179, 193, 237, 251, 264, 321, 347, 362, 377, 412}
                            two = 0
                            second = 0
                            weight = 0
                            iTemp = 0
                            ToaDo = 32
                            strItem = ""
                            Dim strItem10 As String = ""
                            For i = 0 To UBound(rl_pavot1)
                                ' Index 24 comes first in the ElseIf chain, so its character is
                                ' never taken into either field. Instead its code minus 32 becomes
                                ' the character count for strItem.
                                If i = 24 Then
                                    strChar = Mid(strmo, i + 1, 1)
                                    one = Asc(strChar) - 32
                                ElseIf i = ToaDo + rl_pavot(two) And second < (one) Then
                                    strChar = Mid(strmo, i + 1, 1)
                                    strItem = strItem + strChar
                                    second = second + 1
                                    two = two + 1
                                    If two >= rl_pavot.Length Then
                                        ToaDo = i
                                        two = 0
                                    End If
                                    ' When the last strItem character is taken, ToaDo freezes at
                                    ' that index, and the second field's offsets are measured from
                                    ' there.
                                    If second >= one Then
                                        ToaDo = i
                                    End If
                                ElseIf second >= one And i = ToaDo + rl_Phanhoi(weight) And iTemp < 16 Then

                                    strChar = Mid(strmo, i + 1, 1)
                                    strItem10 = strItem10 + strChar
                                    ' Dashes are added once the length reaches 4, 9 and 14, so 16
                                    ' characters become four groups of four, 19 characters in all,
                                    ' such as ABCD-EFGH-IJKL-MNOP.
                                    If strItem10.Length = 4 Then
                                        strItem10 = strItem10 + "-"
                                    End If
                                    If strItem10.Length = 9 Then
                                        strItem10 = strItem10 + "-"
                                    End If
                                    If strItem10.Length = 14 Then
                                        strItem10 = strItem10 + "-"
                                    End If
                                    iTemp = iTemp + 1
                                    weight = weight + 1

                                Else

                                End If

                            Next

                            ' result still holds the NTRead return here, so a failed read is
                            ' reported only after the parsing above has run.
                            If result <> 0 Then
                                MsgBox("System Call Failed, error =" & result.ToString, MsgBoxStyle.Critical, "THÔNG BÁO")
                                NT888 = False
                            Else
                                ' The hidden field must equal HardCode exactly; only then are the
                                ' registration values set.
                                If strItem <> HardCode Then
                                    MsgBox("Không đúng mã chương trình hoặc bản quyền", MsgBoxStyle.Critical, "THÔNG BÁO")
                                    NT888 = False
                                Else
                                    RegUnit = strUnit
                                    RegUsername = Trim(HardCode)
                                    ' Removes the code-0 character that comes from the extra array
                                    ' element after UTF-8 decoding.
                                    endCheckLeft = Asc(Strings.Right(RegUnit, 1))
                                    If endCheckLeft = 0 Then RegUnit = Strings.Left(RegUnit, RegUnit.Length - 1)
                                    endCheckLeft = 1
                                    endCheckLeft = Asc(Strings.Right(RegUsername, 1))
                                    If endCheckLeft = 0 Then RegUsername = Strings.Left(RegUsername, RegUsername.Length - 1)

                                    ' The dashed 19-character code becomes the registration code
                                    ' checked by the final gate.
                                    RegUserCode = strItem10
                                End If

                            End If

                        Else
                            'tiến hành đọc ra số seri
                            Dim ui64PackageStartSecID1 As Long = 0
                            ' The second layout reads a 257-element buffer (0 To 256) and uses the
                            ' same pair-of-35 delimiter scan as above.
                            Dim ui64PackageLen1 As Long = 256

                            Dim pReadPkgData1(256) As Byte
                            result = NT88API.NTRead(ui64PackageStartSecID1, ui64PackageLen1, pReadPkgData1(0)) '//从安全区域读出数据


                            Dim pos11 As Integer = 0
                            Dim pos21 As Integer = 0
                            For i = 0 To 256
                                If pReadPkgData1(i) = 35 Then
                                    If pReadPkgData1(i + 1) = 35 Then
                                        pos11 = i
                                        Exit For
                                    End If
                                End If
                            Next
                            For i = pos11 + 2 To 256
                                If pReadPkgData1(i) = 35 Then
                                    If pReadPkgData1(i + 1) = 35 Then
                                        pos21 = i
                                        Exit For
                                    End If
                                End If
                            Next i
                            ' As above, this array is one element longer than the bytes copied, so
                            ' its last element stays 0.
                            Dim rl_Phanhoi1(0 To pos11) As Byte

                            For i = 0 To pos11 - 1
                                rl_Phanhoi1(i) = pReadPkgData1(i)

                            Next i
                            ' Same bound arithmetic as the first layout: the array holds exactly
                            ' the bytes between the two delimiters.
                            Dim int_Pavot As Integer = pos21 - 3 - pos11
                            Dim rl_pavot1(0 To int_Pavot) As Byte
                            For i = pos11 + 2 To pos21 - 1
                                rl_pavot1(i - pos11 - 2) = pReadPkgData1(i)

                            Next
                            If result <> 0 Then
                                MsgBox("System Call Failed, error =" & result.ToString, MsgBoxStyle.Critical, "THÔNG BÁO")
                                NT888 = False
                            Else
                                endCheckLeft = 1
                                ' Trim removes only spaces, so the code-0 character from the extra
                                ' element survives it and is dropped two lines later.
                                RegUnit = Trim(System.Text.Encoding.UTF8.GetString(rl_Phanhoi1))

                                RegUsername = Trim(HardCode)
                                endCheckLeft = Asc(Strings.Right(RegUnit, 1))
                                If endCheckLeft = 0 Then RegUnit = Strings.Left(RegUnit, RegUnit.Length - 1)
                                endCheckLeft = 1
                                endCheckLeft = Asc(Strings.Right(RegUsername, 1))
                                If endCheckLeft = 0 Then RegUsername = Strings.Left(RegUsername, RegUsername.Length - 1)

                                ' In this layout the whole field between the delimiters becomes
                                ' the registration code, with no comparison against HardCode.
                                RegUserCode = Trim(ConvertByteArrayToString(rl_pavot1)).ToString

                            End If
                        End If
                    End If
                End If
            End If




        End If

        ' AndAlso skips both MD5 computations when NT888 is False. RegUserCode passes if it
        ' matches either GetCode or GetCode32 of RegUnit and RegUsername, which are shared values
        ' set here or earlier.
        If NT888 = True AndAlso (RegUserCode = MD5.GetCode(RegUnit, RegUsername) OrElse RegUserCode = MD5.GetCode32(RegUnit, RegUsername)) Then
            Dim saveFileDialog1 As New SaveFileDialog()
            Dim strGroup As String = Trim(ComboBoxGroup.Text)
            Dim strItem3 As String = Trim(ComboBoxItem.Text)
            Dim strType As String = Trim(ComboBoxItemType.Text)

            With Grid1
                .Column(0).Width = 0S
                .Row(0).Height = 0S
                ' As with the HTML export, the success message depends on the Boolean that
                ' ExportToExcel returns.
                If .ExportToExcel("", False, False) Then
                    MsgBox("Đã xuất dữ liệu ra Excel.", MsgBoxStyle.Exclamation, "THÔNG BÁO")
                End If
                .Column(0).Width = 20S

                .Row(0).Height = 20S
            End With
        Else
            MsgBox("Chức năng này cần có bản quyền hợp lệ.", MsgBoxStyle.Information, "THÔNG BÁO")
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Unlike Button2_Click, this preview leaves column 0 and row 0 visible and does not set
    ''' horizontal centring.
    ''' </summary>
    Private Sub mnuPrintPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If TabControl1.SelectedIndex = 1 Then
                Grid2.PrintPreview()
            Else
                Grid1.PrintPreview()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Prints Grid2 for tab 1 and Grid1 for any other tab, hiding the headers for the print call
    ''' only; errors are shown with the exception text.
    ''' </summary>
    Private Sub mnuPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try

            If TabControl1.SelectedIndex = 1 Then
                Grid2.Column(0).Width = 0S
                Grid2.Row(0).Height = 0S
                Grid2.Print()
                Grid2.Column(0).Width = 20S
                Grid2.Row(0).Height = 20S
            Else
                Grid1.Column(0).Width = 0S
                Grid1.Row(0).Height = 0S
                Grid1.Print()
                Grid1.Column(0).Width = 20S
                Grid1.Row(0).Height = 20S

            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)

        End Try
    End Sub

    Private Sub mnuQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub mnuCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' Cut, copy and paste tell apart only tab 1, so tabs 2 and 3 act on Grid1's selection.
        If TabControl1.SelectedIndex = 1 Then
            Grid2.Selection.CutData()
        Else
            Grid1.Selection.CutData()
        End If
    End Sub

    Private Sub mnuCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If TabControl1.SelectedIndex = 1 Then
            Grid2.Selection.CopyData()
        Else
            Grid1.Selection.CopyData()
        End If

    End Sub

    Private Sub mnuPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If TabControl1.SelectedIndex = 1 Then
            Grid2.Selection.PasteData()
        Else
            Grid1.Selection.PasteData()
        End If
    End Sub

    ''' <summary>
    ''' Merge covers all four grids; any exception from Merge is shown as a message instead of
    ''' propagating.
    ''' </summary>
    Private Sub mnuMerge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Select Case True
                Case TabControl1.SelectedIndex = 1

                    Grid2.Selection.Merge()
                Case TabControl1.SelectedIndex = 2
                    Grid3.Selection.Merge()
                Case TabControl1.SelectedIndex = 3
                    Grid4.Selection.Merge()

                Case Else
                    Grid1.Selection.Merge()
            End Select
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Unmerging clears MergeCells on the selection, with the same tab mapping and error handling
    ''' as merging.
    ''' </summary>
    Private Sub mnuUnmerge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Select Case True
                Case TabControl1.SelectedIndex = 1
                    Grid2.Selection.MergeCells = False
                Case TabControl1.SelectedIndex = 2
                    Grid3.Selection.MergeCells = False
                Case TabControl1.SelectedIndex = 3
                    Grid4.Selection.MergeCells = False
                Case Else
                    Grid1.Selection.MergeCells = False
            End Select
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' The three clear handlers have no Try, so an exception from the grid propagates out of the
    ''' click handler.
    ''' </summary>
    Private Sub mnuCleatText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Select Case True
            Case TabControl1.SelectedIndex = 1
                Grid2.Selection.ClearText()
            Case TabControl1.SelectedIndex = 2
                Grid3.Selection.ClearText()
            Case TabControl1.SelectedIndex = 3
                Grid4.Selection.ClearText()
            Case Else
                Grid1.Selection.ClearText()
        End Select

    End Sub

    Private Sub mnuClearFormat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Select Case True
            Case TabControl1.SelectedIndex = 1
                Grid2.Selection.ClearFormat()
            Case TabControl1.SelectedIndex = 2
                Grid3.Selection.ClearFormat()
            Case TabControl1.SelectedIndex = 3
                Grid4.Selection.ClearFormat()
            Case Else
                Grid1.Selection.ClearFormat()
        End Select

    End Sub
    Private Sub mnuClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Select Case True
            Case TabControl1.SelectedIndex = 1
                Grid2.Selection.ClearAll()
            Case TabControl1.SelectedIndex = 2
                Grid3.Selection.ClearAll()
            Case TabControl1.SelectedIndex = 3
                Grid4.Selection.ClearAll()
            Case Else
                Grid1.Selection.ClearAll()
        End Select
    End Sub

    ''' <summary>
    ''' On tab 1, the column 0 text of the first selected row is saved before InsertRows and written
    ''' back to that row index afterwards, so whichever row is at index i after the insert carries
    ''' that text. The other grids insert without this step.
    ''' </summary>
    Private Sub mnuInsertRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Select Case True
            Case TabControl1.SelectedIndex = 1
                Dim i As Integer = Grid2.Selection.FirstRow
                Dim strContext As String = Grid2.Cell(i, 0).Text
                Grid2.Selection.InsertRows()
                Grid2.Cell(i, 0).Text = strContext
            Case TabControl1.SelectedIndex = 2
                Grid3.Selection.InsertRows()
            Case TabControl1.SelectedIndex = 3
                Grid4.Selection.InsertRows()
            Case Else
                Grid1.Selection.InsertRows()
        End Select

    End Sub

    ''' <summary>
    ''' Inserts columns at the selection of the grid chosen by the same four-way tab mapping.
    ''' </summary>
    Private Sub mnuInsertCol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Select Case True
            Case TabControl1.SelectedIndex = 1
                Grid2.Selection.InsertCols()
            Case TabControl1.SelectedIndex = 2
                Grid3.Selection.InsertCols()
            Case TabControl1.SelectedIndex = 3
                Grid4.Selection.InsertCols()
            Case Else
                Grid1.Selection.InsertCols()
        End Select

    End Sub

#End Region

End Class
End Namespace
