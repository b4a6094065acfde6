' Sums working time between two dates and times, and provides a dialog whose OK and Cancel buttons
' set the dialog result before closing. alltimecost reads the shared values date1, date2,
' starttime and endtime, plus the morning and afternoon session bounds mstarttime, mendtime,
' ostarttime and oendtime. It combines a partial first day, a partial last day and whole days in
' between, using timecomp for ordering and timeSubtim for differences. Those values must be set
' before alltimecost is called, and its result is in whatever unit timeSubtim returns.
Imports FlexCell
Imports Microsoft.VisualBasic.DateAndTime
Imports System.Threading
Imports System.Media
Imports drareno.time_class
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.VisualBasic.FileIO.FileSystem

Namespace drareno
Partial Public Class time_view
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents so that handler methods such as OK_Button_Click can attach through
    ''' Handles clauses.
    ''' </summary>
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents Grid1 As FlexCell.Grid
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents MaskedTextBox2 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents MaskedTextBox1 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents Tool_DEL As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Tool_Move As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Tool_Help As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Tool_Add As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Tool_Edit_A As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LabelItemMove As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Tool_Edit_S As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ButtonAuto As System.Windows.Forms.Button
    Friend WithEvents MoveFMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents Labelgroup As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents LabelItem As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents LabelType As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents LabelAunum As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents LabelTcost As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Labelline As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.TextBox

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' The result is set before closing so that a caller that opened the form with ShowDialog
        ' can read OK.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Reports Cancel to a ShowDialog caller, mirroring the OK path.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


    ''' <summary>
    ''' Returns first-day time plus last-day time plus one full day's length for each day strictly
    ''' between date1 and date2.
    ''' </summary>
    Public Function alltimecost() As Integer
        Dim alltimer As Integer = 0
        ' Inclusive count of calendar days: date1 on Jan 1 and date2 on Jan 3 give DateDiff 2, so
        ' numdate is 3.
        Dim numdate As Integer = DateDiff(DateInterval.DayOfYear, date1, date2) - 0 + 1
        Dim PP As Integer
        ' First day: when timecomp(starttime, mendtime) holds, the rest of the morning and the
        ' whole afternoon session are counted; otherwise only the afternoon from the later of
        ' starttime and ostarttime.
        If timecomp(starttime, mendtime) Then
            alltimer += timeSubtim(mendtime, starttime) '上午时间段
            alltimer += timeSubtim(oendtime, ostarttime) '中午时间段
        Else
            ' If starttime falls before the afternoon session, the whole afternoon counts; if it
            ' falls inside the session, time from starttime to oendtime counts; if it falls after,
            ' nothing is added for the first day.
            If timecomp(starttime, ostarttime) Then
                alltimer += timeSubtim(oendtime, ostarttime)
            ElseIf timecomp(starttime, oendtime) Then
                alltimer += timeSubtim(oendtime, starttime)
            End If
        End If
        ' Last day: when timecomp(ostarttime, endtime) holds, the whole morning and the afternoon
        ' up to endtime are counted; otherwise only the morning up to the earlier of endtime and mendtime.
        If timecomp(ostarttime, endtime) Then
            alltimer += timeSubtim(mendtime, mstarttime) '上午时间段
            alltimer += timeSubtim(endtime, ostarttime) '中午时间段
        Else
            ' If endtime falls before mendtime, the morning counts from mstarttime to endtime; if
            ' it falls between the sessions, the whole morning counts.
            If timecomp(endtime, mendtime) Then
                alltimer += timeSubtim(endtime, mstarttime)
            Else
                alltimer += timeSubtim(mendtime, mstarttime)
            End If
        End If
        ' Length of one full working day, the morning session plus the afternoon session.
        PP = timeSubtim(mendtime, mstarttime) + timeSubtim(oendtime, ostarttime)
        ' The middle days number numdate - 2, so numdate 3 adds one PP and numdate 2 adds none.
        ' When date1 equals date2, numdate is 1 and one PP is subtracted from the first-day and
        ' last-day parts, which both describe that same day.
        alltimer += PP * (numdate - 2)
        Return alltimer
    End Function

End Class
End Namespace
