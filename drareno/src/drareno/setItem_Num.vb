' A dialog for editing fifteen counts (J1 to J12 and QN1 to QN3) and five "same" flags, which it
' saves to the 数据 section of config.ini when OK is pressed. On load, the counts come from num_str
' if it has at least 15 comma-separated fields; in that case every flag is cleared and every field
' is editable. Otherwise the counts and flags come from the INI file. Each flag ties two fields to
' a leading one: J1 drives J5 and J9, J2 drives J6 and J10, J3 drives J7 and J11, J4 drives J8 and
' J12, and QN1 drives QN2 and QN3. While a flag is checked, its two fields are copied from the
' leader and disabled, and the leader's ValueChanged handler keeps them in step.
Namespace drareno
Public Class setItem_Num
    ''' <summary>
    ''' Comma-separated list of 15 counts (as the group's cell holds them) in the order J1 to J12,
    ''' then QN1 to QN3. If it is Nothing, has no "," or has fewer than 15 fields, the INI file is
    ''' used instead.
    ''' </summary>
    Public num_str As String '接收传递过来的数据
    ''' <summary>
    ''' Saves every count and flag, whether they were filled from num_str or from the INI. Disabled
    ''' fields are saved with their copied values, so the file always ends up holding all fifteen
    ''' counts.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Insert code to set properties and fields of the form here.  
        ' See the How to Transfer Information from Forms topic at...
        ' ms-help://MS.VSCC.v90/MS.MSDNQTR.v90.chs/dv_fxfund/html/c207f1a6-fa96-40c3-b7cd-094cb57b07fd.htm
        ' for more information.
        Dim path As String = (System.Windows.Forms.Application.StartupPath + "\config.ini")
        ' These key names must match the ones read in load_setNum; if only one side is renamed,
        ' that value silently loads as the default of 10.
        ModuleMain.WriteINI("数据", "Num_J1", Num_J1.Value, path)
        ModuleMain.WriteINI("数据", "Num_J2", Num_J2.Value, path)
        ModuleMain.WriteINI("数据", "Num_J3", Num_J3.Value, path)
        ModuleMain.WriteINI("数据", "Num_J4", Num_J4.Value, path)
        ModuleMain.WriteINI("数据", "Num_J5", Num_J5.Value, path)
        ModuleMain.WriteINI("数据", "Num_J6", Num_J6.Value, path)
        ModuleMain.WriteINI("数据", "Num_J7", Num_J7.Value, path)
        ModuleMain.WriteINI("数据", "Num_J8", Num_J8.Value, path)
        ModuleMain.WriteINI("数据", "Num_J9", Num_J9.Value, path)
        ModuleMain.WriteINI("数据", "Num_J10", Num_J10.Value, path)
        ModuleMain.WriteINI("数据", "Num_J11", Num_J11.Value, path)
        ModuleMain.WriteINI("数据", "Num_J12", Num_J12.Value, path)
        ModuleMain.WriteINI("数据", "Num_QN1", Num_QN1.Value, path)
        ModuleMain.WriteINI("数据", "Num_QN2", Num_QN2.Value, path)
        ModuleMain.WriteINI("数据", "Num_QN3", Num_QN3.Value, path)

        ' load_setNum treats any text other than "Y" as unchecked, so "N" is only the convention
        ' used here.
        If Same_J.Checked = True Then
            ModuleMain.WriteINI("数据", "Same_J", "Y", path)
        Else
            ModuleMain.WriteINI("数据", "Same_J", "N", path)
        End If
        If Same_T.Checked = True Then
            ModuleMain.WriteINI("数据", "Same_T", "Y", path)
        Else
            ModuleMain.WriteINI("数据", "Same_T", "N", path)
        End If
        If Same_TT.Checked = True Then
            ModuleMain.WriteINI("数据", "Same_TT", "Y", path)
        Else
            ModuleMain.WriteINI("数据", "Same_TT", "N", path)
        End If
        If Same_TJ.Checked = True Then
            ModuleMain.WriteINI("数据", "Same_TJ", "Y", path)
        Else
            ModuleMain.WriteINI("数据", "Same_TJ", "N", path)
        End If
        If Same_QN.Checked = True Then
            ModuleMain.WriteINI("数据", "Same_QN", "Y", path)
        Else
            ModuleMain.WriteINI("数据", "Same_QN", "N", path)
        End If

        ' The dialog closes with OK only after all twenty keys have been written.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    ''' <summary>
    ''' Nothing is written here, so the INI keeps its earlier values even if the user changed
    ''' fields.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub setItem_Num_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A single value with no comma, such as "5", also falls back to the INI, even though it is
        ' a number.
        If InStr(num_str, ",") > 0 Then
            Dim numArray() As String = Split(num_str, ",")
            Dim N As Integer = numArray.Length

            ' Fields after the fifteenth are ignored: "1,2,…,15,99" fills J1 through QN3 and drops
            ' 99. A string with only 14 fields goes to the INI path instead.
            If N >= 15 Then
                ' Int converts the text and rounds down, so "7.9" gives 7. Text that is not a
                ' number throws, and so does a result outside the control's Minimum and Maximum;
                ' either exception is raised inside Load.
                Me.Num_J1.Value = Int(numArray(0))
                Me.Num_J2.Value = Int(numArray(1))
                Me.Num_J3.Value = Int(numArray(2))
                Me.Num_J4.Value = Int(numArray(3))
                ' The following fields are assigned only after their leaders. If a flag is still
                ' checked at this point, the leader's ValueChanged handler has just copied into
                ' J5, J9 and the others, and these lines overwrite that copy with the values
                ' passed in.
                Me.Num_J5.Value = Int(numArray(4))
                Me.Num_J6.Value = Int(numArray(5))
                Me.Num_J7.Value = Int(numArray(6))
                Me.Num_J8.Value = Int(numArray(7))
                Me.Num_J9.Value = Int(numArray(8))
                Me.Num_J10.Value = Int(numArray(9))
                Me.Num_J11.Value = Int(numArray(10))
                Me.Num_J12.Value = Int(numArray(11))
                Me.Num_QN1.Value = Int(numArray(12))
                Me.Num_QN2.Value = Int(numArray(13))
                Me.Num_QN3.Value = Int(numArray(14))

                ' Clearing the flags keeps the passed counts independent of each other. For any
                ' box that was checked, its CheckedChanged handler fires and re-enables that box's
                ' fields without changing their values.
                Me.Same_J.Checked = False
                Me.Same_T.Checked = False
                Me.Same_TT.Checked = False
                Me.Same_TJ.Checked = False
                Me.Same_QN.Checked = False

                ' The fields are enabled explicitly because a box that was already unchecked
                ' raises no CheckedChanged. J1 to J4 and QN1 are never disabled anywhere, so they
                ' are not listed.
                Me.Num_J5.Enabled = True
                Me.Num_J6.Enabled = True
                Me.Num_J7.Enabled = True
                Me.Num_J8.Enabled = True
                Me.Num_J9.Enabled = True
                Me.Num_J10.Enabled = True
                Me.Num_J11.Enabled = True
                Me.Num_J12.Enabled = True
                Me.Num_QN2.Enabled = True
                Me.Num_QN3.Enabled = True
            Else
                Call load_setNum()
            End If
        Else
            Call load_setNum()
        End If

    End Sub

    ''' <summary>
    ''' Missing keys fall back to 10 and missing flags to "Y". So with no config file, every count
    ''' is 10 and every following field is locked to its leader.
    ''' </summary>
    Private Sub load_setNum()
        Dim path As String = (System.Windows.Forms.Application.StartupPath + "\config.ini")

        ' The counts are set before the flags are read. The flag blocks below then copy each
        ' leader onto its fields, so any stored value for a following field is replaced whenever
        ' its flag is "Y".
        Me.Num_J1.Value = ModuleMain.GetINI("数据", "Num_J1", 10, path)
        Me.Num_J2.Value = ModuleMain.GetINI("数据", "Num_J2", 10, path)
        Me.Num_J3.Value = ModuleMain.GetINI("数据", "Num_J3", 10, path)
        Me.Num_J4.Value = ModuleMain.GetINI("数据", "Num_J4", 10, path)
        Me.Num_J5.Value = ModuleMain.GetINI("数据", "Num_J5", 10, path)
        Me.Num_J6.Value = ModuleMain.GetINI("数据", "Num_J6", 10, path)
        Me.Num_J7.Value = ModuleMain.GetINI("数据", "Num_J7", 10, path)
        Me.Num_J8.Value = ModuleMain.GetINI("数据", "Num_J8", 10, path)
        Me.Num_J9.Value = ModuleMain.GetINI("数据", "Num_J9", 10, path)
        Me.Num_J10.Value = ModuleMain.GetINI("数据", "Num_J10", 10, path)
        Me.Num_J11.Value = ModuleMain.GetINI("数据", "Num_J11", 10, path)
        Me.Num_J12.Value = ModuleMain.GetINI("数据", "Num_J12", 10, path)
        Me.Num_QN1.Value = ModuleMain.GetINI("数据", "Num_QN1", 10, path)
        Me.Num_QN2.Value = ModuleMain.GetINI("数据", "Num_QN2", 10, path)
        Me.Num_QN3.Value = ModuleMain.GetINI("数据", "Num_QN3", 10, path)

        ' Only an exact "Y" checks the box; "y", or any other text, leaves it unchecked.
        If ModuleMain.GetINI("数据", "Same_J", "Y", path) = "Y" Then
            Me.Same_J.Checked = True
        Else
            Me.Same_J.Checked = False
        End If
        If ModuleMain.GetINI("数据", "Same_T", "Y", path) = "Y" Then
            Me.Same_T.Checked = True
        Else
            Me.Same_T.Checked = False
        End If
        If ModuleMain.GetINI("数据", "Same_TT", "Y", path) = "Y" Then
            Me.Same_TT.Checked = True
        Else
            Me.Same_TT.Checked = False
        End If
        If ModuleMain.GetINI("数据", "Same_TJ", "Y", path) = "Y" Then
            Me.Same_TJ.Checked = True
        Else
            Me.Same_TJ.Checked = False
        End If
        If ModuleMain.GetINI("数据", "Same_QN", "Y", path) = "Y" Then
            Me.Same_QN.Checked = True
        Else
            Me.Same_QN.Checked = False
        End If

        ' These blocks repeat the CheckedChanged handlers' work because setting Checked to the
        ' value it already has raises no event. Example: J1 = 12 with Same_J "Y" gives J5 = J9 =
        ' 12, both disabled.
        If Me.Same_J.Checked = True Then
            Me.Num_J5.Value = Me.Num_J1.Value
            Me.Num_J9.Value = Me.Num_J1.Value
            Me.Num_J5.Enabled = False
            Me.Num_J9.Enabled = False
        Else
            Me.Num_J5.Enabled = True
            Me.Num_J9.Enabled = True
        End If

        If Me.Same_T.Checked = True Then
            Me.Num_J6.Value = Me.Num_J2.Value
            Me.Num_J10.Value = Me.Num_J2.Value
            Me.Num_J6.Enabled = False
            Me.Num_J10.Enabled = False
        Else
            Me.Num_J6.Enabled = True
            Me.Num_J11.Enabled = True
        End If

        If Me.Same_TT.Checked = True Then
            Me.Num_J8.Value = Me.Num_J4.Value
            Me.Num_J12.Value = Me.Num_J4.Value
            Me.Num_J8.Enabled = False
            Me.Num_J12.Enabled = False
        Else
            Me.Num_J8.Enabled = True
            Me.Num_J12.Enabled = True
        End If

        If Me.Same_TJ.Checked = True Then
            Me.Num_J7.Value = Me.Num_J3.Value
            Me.Num_J11.Value = Me.Num_J3.Value
            Me.Num_J7.Enabled = False
            Me.Num_J11.Enabled = False
        Else
            Me.Num_J7.Enabled = True
            Me.Num_J11.Enabled = True
        End If

        If Me.Same_QN.Checked = True Then
            Me.Num_QN2.Value = Me.Num_QN1.Value
            Me.Num_QN3.Value = Me.Num_QN1.Value
            Me.Num_QN2.Enabled = False
            Me.Num_QN3.Enabled = False
        Else
            Me.Num_QN2.Enabled = True
            Me.Num_QN3.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Runs when the user toggles the box and when Load changes it. Unchecking only re-enables the
    ''' two fields; they keep the copied values until the user edits them.
    ''' </summary>
    Private Sub Same_J_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Same_J.CheckedChanged
        If Me.Same_J.Checked = True Then
            Me.Num_J5.Value = Me.Num_J1.Value
            Me.Num_J9.Value = Me.Num_J1.Value
            Me.Num_J5.Enabled = False
            Me.Num_J9.Enabled = False
        Else
            Me.Num_J5.Enabled = True
            Me.Num_J9.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Checking copies J2 into J6 and J10 and disables them; unchecking re-enables both.
    ''' </summary>
    Private Sub Same_T_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Same_T.CheckedChanged
        If Me.Same_T.Checked = True Then
            Me.Num_J6.Value = Me.Num_J2.Value
            Me.Num_J10.Value = Me.Num_J2.Value
            Me.Num_J6.Enabled = False
            Me.Num_J10.Enabled = False
        Else
            Me.Num_J6.Enabled = True
            Me.Num_J10.Enabled = True
        End If
    End Sub

    Private Sub Same_TT_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Same_TT.CheckedChanged
        If Me.Same_TT.Checked = True Then
            Me.Num_J8.Value = Me.Num_J4.Value
            Me.Num_J12.Value = Me.Num_J4.Value
            Me.Num_J8.Enabled = False
            Me.Num_J12.Enabled = False
        Else
            Me.Num_J8.Enabled = True
            Me.Num_J12.Enabled = True
        End If
    End Sub

    Private Sub Same_TJ_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Same_TJ.CheckedChanged
        If Me.Same_TJ.Checked = True Then
            Me.Num_J7.Value = Me.Num_J3.Value
            Me.Num_J11.Value = Me.Num_J3.Value
            Me.Num_J7.Enabled = False
            Me.Num_J11.Enabled = False
        Else
            Me.Num_J7.Enabled = True
            Me.Num_J11.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Only the leading fields have these handlers, so editing an enabled following field never
    ''' flows back to its leader. Setting Value to the value it already has raises no ValueChanged,
    ''' so the copies stop there.
    ''' </summary>
    Private Sub Num_J1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Num_J1.ValueChanged
        If Me.Same_J.Checked = True Then
            Me.Num_J5.Value = Me.Num_J1.Value
            Me.Num_J9.Value = Me.Num_J1.Value
        End If
    End Sub

    Private Sub Num_J2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Num_J2.ValueChanged
        If Me.Same_T.Checked = True Then
            Me.Num_J6.Value = Me.Num_J2.Value
            Me.Num_J10.Value = Me.Num_J2.Value
        End If
    End Sub

    ''' <summary>
    ''' J3 is paired with the Same_TJ flag, not Same_T; the same is true of J4 and Same_TT.
    ''' </summary>
    Private Sub Num_J3_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Num_J3.ValueChanged
        If Me.Same_TJ.Checked = True Then
            Me.Num_J7.Value = Me.Num_J3.Value
            Me.Num_J11.Value = Me.Num_J3.Value
        End If
    End Sub

    Private Sub Num_J4_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Num_J4.ValueChanged
        If Me.Same_TT.Checked = True Then
            Me.Num_J8.Value = Me.Num_J4.Value
            Me.Num_J12.Value = Me.Num_J4.Value
        End If
    End Sub

    ''' <summary>
    ''' Same rule as for the J flags: QN1 leads, and QN2 and QN3 follow it and are locked while this
    ''' box is checked.
    ''' </summary>
    Private Sub Same_QN_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Same_QN.CheckedChanged
        If Me.Same_QN.Checked = True Then
            Me.Num_QN2.Value = Me.Num_QN1.Value
            Me.Num_QN3.Value = Me.Num_QN1.Value
            Me.Num_QN2.Enabled = False
            Me.Num_QN3.Enabled = False
        Else
            Me.Num_QN2.Enabled = True
            Me.Num_QN3.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Keeps QN2 and QN3 equal to QN1 while the user changes it with Same_QN checked.
    ''' </summary>
    Private Sub Num_QN1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Num_QN1.ValueChanged
        If Me.Same_QN.Checked = True Then
            Me.Num_QN2.Value = Me.Num_QN1.Value
            Me.Num_QN3.Value = Me.Num_QN1.Value
        End If
    End Sub

End Class
End Namespace
