' Shows a dialog for choosing a date range of at most 60 days, and sets DialogResult.OK only when
' the range is valid. On load it reads the first row of 辅助点设置表 from the Jet database at
' OpenFileName to prefill both date fields and to set olddatenum, the stored span in days. That
' span links the handlers: while RadioButton2 is checked, Date2 is locked and follows Date1 by the
' same span. RadioButton1 shows Label3 and adds a confirmation prompt before OK closes the form.
Namespace daldevia
Public Class SetHDW
    ''' <summary>
    ''' Day span between the stored start and end dates, not counting the start day; Load sets it,
    ''' and the Date1 and RadioButton2 handlers reuse it.
    ''' </summary>
    Public olddatenum As Integer = 0
    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        Dim startDate, endDate As Date
        Dim diffnum As Integer
        startDate = Date1.Text
        endDate = Date2.Text
        ' Inclusive day count: Jan 1 to Mar 1 of a non-leap year gives 59 + 1 = 60 and passes,
        ' while Jan 1 to Mar 2 gives 61 and is rejected.
        diffnum = DateDiff(DateInterval.DayOfYear, startDate, endDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 1
        If diffnum > 60 Then '不能超过60天

            MsgBox("一次不能超过60天！", MsgBoxStyle.Critical, "不能完成操作")
            Exit Sub
        End If

        ' A reversed range gives a zero or negative count, so it passes the 60-day test and is
        ' caught here instead.
        If startDate <= endDate Then
            If RadioButton1.Checked Then
                Dim sp As Integer
                sp = MsgBox("一个模板中多次使用辅助点设置功能，可能会破坏原来已经设定好的线路，是否继续进行该操作？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "不能完成操作")
                ' Answering No leaves the dialog open without setting DialogResult.
                If sp = MsgBoxResult.Yes Then
                    Me.DialogResult = System.Windows.Forms.DialogResult.OK
                    Me.Close()
                End If
            Else
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        Else
            MsgBox("时间段选择不对，后一个日期应大于前一个日期，请检查并改正。", MsgBoxStyle.Critical, "不能完成操作")
        End If

    End Sub

    Private Sub SetHDW_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim oleconn As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + OpenFileName)
        Dim oleds As New DataSet
        Dim oleda As OleDb.OleDbDataAdapter
        Dim i As Integer
        Dim startDate, endDate As Date
        oleconn.Open()
        Try
        oleda = New OleDb.OleDbDataAdapter("select 起始地址,终止地址 from 辅助点设置表", oleconn)
        oleda.Fill(oleds, "辅助点设置表")
        i = oleds.Tables("辅助点设置表").Rows.Count
        ' Prefill needs at least one row with both columns non-null; otherwise the defaults below
        ' apply.
        If i > 0 AndAlso IsDBNull(oleds.Tables("辅助点设置表").Rows(0).Item(0)) = False AndAlso IsDBNull(oleds.Tables("辅助点设置表").Rows(0).Item(1)) = False Then
            startDate = oleds.Tables("辅助点设置表").Rows(0).Item(0)
            endDate = oleds.Tables("辅助点设置表").Rows(0).Item(1)
            olddatenum = DateDiff(DateInterval.DayOfYear, startDate, endDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
            RadioButton2.Enabled = True
            RadioButton1.Enabled = True
        Else
            ' The default range is today through three days later, with both radio buttons cleared
            ' and disabled.
            startDate = Year(Now) & "/" & Month(Now) & "/" & Microsoft.VisualBasic.Day(Now)
            RadioButton2.Checked = False
            RadioButton1.Checked = False
            RadioButton2.Enabled = False
            RadioButton1.Enabled = False
            olddatenum = 3
        End If

        Finally
            ' Finally closes the connection even if the query or Fill throws.
            oleconn.Close()
        End Try

        Me.Date1.Text = startDate
        Me.Date2.Text = DateAdd(DateInterval.Day, olddatenum, startDate)
    End Sub

    Private Sub Date1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Date1.ValueChanged
        If RadioButton2.Checked Then
            ' Adding the span keeps the stored length: with span 3, picking the 10th of a month
            ' sets Date2 to the 13th.
            If olddatenum >= 0 Then
                Me.Date2.Text = DateAdd(DateInterval.Day, olddatenum, Me.Date1.Text)
            End If

        Else

        End If
    End Sub

    Private Sub Date2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Date2.ValueChanged

    End Sub

    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        If RadioButton2.Checked Then
            Date1.Enabled = True
            Date2.Enabled = False
            If RadioButton2.Checked Then
                ' Only a positive span is applied here, so a stored same-day range leaves Date2
                ' unchanged.
                If olddatenum > 0 Then
                    Me.Date2.Text = DateAdd(DateInterval.Day, olddatenum, Me.Date1.Text)
                End If

            End If
        Else
            Date1.Enabled = True
            Date2.Enabled = True
        End If
    End Sub

    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        If RadioButton1.Checked Then
            Me.Label3.Visible = True
        Else
            Me.Label3.Visible = False
        End If
    End Sub
End Class
End Namespace
