Namespace drareno
Public Class ageset
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Label8 is shared with the age tab, so whichever tab's control changed last decides the
    ''' summary line.
    ''' </summary>
    Private Sub dates2_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimeM2.ValueChanged, DateTimeM1.ValueChanged, DateTimeW2.ValueChanged, DateTimeW1.ValueChanged
        ' When both divisions have the same birth-date limits, the summary shows one pair instead
        ' of four.
        ' Fields are joined with "," as the group cell's reader splits them, and dates carry no comma.
        If DateTimeM1.Value = DateTimeW1.Value And DateTimeM2.Value = DateTimeW2.Value Then
            Label8.Text = Format(DateTimeM1.Value, "yyyy-MM-dd") & "," & Format(DateTimeM2.Value, "yyyy-MM-dd")
        Else
            Label8.Text = Format(DateTimeM1.Value, "yyyy-MM-dd") & "," & Format(DateTimeM2.Value, "yyyy-MM-dd") & "," & Format(DateTimeW1.Value, "yyyy-MM-dd") & "," & Format(DateTimeW2.Value, "yyyy-MM-dd")
        End If
    End Sub

    Private Sub dates1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dates.ValueChanged, Num1.ValueChanged, Num2.ValueChanged, Num3.ValueChanged, Num4.ValueChanged
        ' Equal age ranges collapse the same way, e.g. 10 to 16 for both gives "date,10加16".
        If Num1.Value = Num3.Value And Num2.Value = Num4.Value Then
            Label8.Text = Format(dates.Value, "yyyy-MM-dd") & "," & Num1.Value & "加" & Num2.Value
        Else
            Label8.Text = Format(dates.Value, "yyyy-MM-dd") & "," & Num1.Value & "加" & Num2.Value & "," & Num3.Value & "加" & Num4.Value
        End If
    End Sub
End Class
End Namespace
