' A dialog for picking a start and end date, seeded from the 1_hdw table of the Jet database named
' by OpenFileName. On load it reads the first row's first two columns as the saved range, or falls
' back to today with a three-day span. olddatenum holds that span for the handlers. While
' RadioButton2 is checked, Date2 is locked and kept olddatenum days after Date1; otherwise both
' can be edited.
Imports System.Data.OleDb
Namespace drareno
Public Class SetHDW
    ''' <summary>
    ''' Span of the saved range in days, set on load and used to place Date2 relative to Date1.
    ''' </summary>
    Public olddatenum As Integer = 0
    ' The callers read Date1.Text and Date2.Text once ShowDialog returns; Mono destroys the dialog's
    ' window handles then, and its DateTimePicker reads as empty text without one: they are made again.
    Public Shadows Function ShowDialog() As DialogResult
        ShowDialog = MyBase.ShowDialog()
        Dim pickers() As IntPtr = {Date1.Handle, Date2.Handle}
    End Function
    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        Dim start As Date = CType(Date1.Text, Date)
        Dim over As Date = CType(Date2.Text, Date)
        ' Both ends count: Date1 on day 1 and Date2 on day 60 gives 60 and passes, while day 61
        ' gives 61 and is refused. A reversed range gives zero or less and is caught by the next
        ' check.
        Dim aDate As Integer = DateDiff(DateInterval.DayOfYear, start, over) + 1
        If aDate > 60 Then '只允许60天
            MsgBox("比赛时间太长无法追回！", MsgBoxStyle.Critical, "警告")
            Return
        End If
        If (start <= over) Then
            Dim isok As Integer
            ' With RadioButton1 checked, the dialog closes only on Yes; No leaves it open with no
            ' result set.
            If RadioButton1.Checked = True Then
                isok = MsgBox("你定义的日期与默认日期不一致，会导致球员录入时的日期资料都有变化，无数据显示，而且球员无法追回，而且还会影响其他数据的完整性，无法确定。" & vbCrLf & "你确定要更改吗？", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "警告")
                If isok = vbYes Then
                    Me.DialogResult = System.Windows.Forms.DialogResult.OK
                    Me.Close()
                End If
            Else
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        Else
            MsgBox("起始时间不能小于终止时间！", MsgBoxStyle.Critical, "警告")
            Return
        End If
    End Sub

    Private Sub SetHDW_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim start As Date
        Dim MyConn2 As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & OpenFileName)
        Dim MyDs2 As New DataSet
        MyConn2.Open()
        Try
        Dim MyCmd2 As New OleDbDataAdapter("SELECT * FROM 1_hdw", MyConn2)
        MyCmd2.Fill(MyDs2, "1_hdw")
        Dim word_1 As Integer = MyDs2.Tables.Item("1_hdw").Rows.Count
        ' Only the first row is read, and both of its first two columns must be non-null; an empty
        ' table or a null in either column falls to the default.
        If word_1 > 0 AndAlso (Not IsDBNull(MyDs2.Tables.Item("1_hdw").Rows(0).Item(0))) AndAlso (Not IsDBNull(MyDs2.Tables.Item("1_hdw").Rows(0).Item(1))) Then
            start = CType(MyDs2.Tables.Item("1_hdw").Rows(0).Item(0), Date)
            Dim over As Date = CType(MyDs2.Tables.Item("1_hdw").Rows(0).Item(1), Date)
            olddatenum = DateDiff(DateInterval.DayOfYear, start, over)
            RadioButton2.Enabled = True
            RadioButton1.Enabled = True
        Else
            ' Formatting to a date string and parsing it back drops the time of day from Now.
            start = CType(Format(Now(), "yyyy/MM/dd"), Date)
            RadioButton2.Checked = False
            RadioButton1.Checked = False
            RadioButton2.Enabled = False
            RadioButton1.Enabled = False
            ' Default span: Date2 starts three days after today.
            olddatenum = 3
        End If
        Finally
            MyConn2.Close()
        End Try

        ' The pickers are filled after the connection is closed, from whichever branch set start
        ' and olddatenum.
        Date1.Text = start
        Date2.Text = DateAdd(DateInterval.Day, olddatenum, start)
    End Sub

    Private Sub Date1_ValueChanged(sender As System.Object, e As System.EventArgs) Handles Date1.ValueChanged
        If RadioButton2.Checked Then
            ' A saved range on a single day gives 0, and Date2 then moves to the same day as Date1.
            If olddatenum >= 0 Then
                Date2.Text = DateAdd(DateInterval.Day, olddatenum, CType(Date1.Text, Date))
            End If
        Else
        End If

    End Sub

    Private Sub Date2_ValueChanged(sender As System.Object, e As System.EventArgs) Handles Date2.ValueChanged

    End Sub


    Private Sub RadioButton2_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioButton2.CheckedChanged
        If RadioButton2.Checked Then
            Date1.Enabled = True
            Date2.Enabled = False
            If RadioButton2.Checked Then
                ' Only a positive span moves Date2 here; a zero span leaves it where it is.
                If olddatenum > 0 Then
                    Date2.Text = DateAdd(DateInterval.Day, olddatenum, CType(Date1.Text, Date))
                End If
            End If
        Else
            ' Unchecking RadioButton2 frees both pickers for manual entry.
            Date1.Enabled = True
            Date2.Enabled = True
        End If
    End Sub

    Private Sub RadioButton1_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioButton1.CheckedChanged
        If RadioButton1.Checked Then
            ' Label3 shows only while RadioButton1 is checked, the same choice that makes OK ask
            ' for confirmation.
            Label3.Visible = True
        Else
            Label3.Visible = False
        End If

    End Sub
End Class
End Namespace
