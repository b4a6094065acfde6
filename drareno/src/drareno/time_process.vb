' A Windows Forms dialog that edits a date period and six "HH:MM" times, all kept in single-row
' tables of a Jet database opened from OpenFileName. The load handler reads the period from gxsj
' and asks for it through SetHDW when either value is missing. It then fills the six time boxes
' from the tables start, ending, mstart, mending, ostart and oending. Key presses set the ischange
' flag, leaving a box runs checktime on it, and OK writes all six boxes back through timesave only
' when the flag is set. The link reopens SetHDW to change the period, and can also write
' day-mapping rows into delsch.
Imports System.Data.OleDb
Namespace drareno
Public Class time_process
    ''' <summary>
    ''' Dirty flag: cleared on load and set by any key press in a time box or by a confirmed period
    ''' change through the link. OK consults it to choose between saving and returning Cancel.
    ''' </summary>
    Private ischange As Boolean
    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        Dim result As Boolean = checktime(starttime.Text)
        ' Only a dirty form is saved. An untouched form closes with Cancel even when OK is
        ' pressed, so the caller cannot tell that case from the Cancel button.
        If ischange = True Then
            timesave()
            Dim stime As Date
            Dim etime As Date
            stime = Date1.Value
            etime = Date2.Value
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Closes without writing anything. A period change already made through the link stays in the
    ''' database, but that path disables this button.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' Accepts "HH:MM" with the colon at position 3 and exactly two characters on each side, hours
    ''' 0 to 24 and minutes 0 to 59, with hour 24 only as "24:00". For example, "09:30" returns True, while "9:30" returns False
    ''' because its colon is at position 2.
    ''' </summary>
    Private Function checktime(ByVal timestr As String) As Boolean
        Dim check As Integer
        check = InStr(timestr, ":")
        If check <> 3 Then
            Return False
        Else
            Dim hr As String
            Dim min As String
            Dim hrint As Integer
            Dim minint As Integer
            ' check is 3 here, so hr is always the first two characters.
            hr = Microsoft.VisualBasic.Left(timestr, check - 1)
            ' min is everything after the colon, so "12:345" yields "345" and fails the length
            ' test below.
            min = Microsoft.VisualBasic.Right(timestr, Len(timestr) - check)
            If hr.Length <> 2 Then
                Return False
            Else
                If min.Length <> 2 Then
                    Return False
                Else
                    ' Non-numeric text such as "ab:cd" fails here before any range check runs.
                    If Not Integer.TryParse(hr, hrint) OrElse Not Integer.TryParse(min, minint) Then
                        Return False
                    End If
                    ' With hour 24 only zero minutes pass: "24:00" is accepted and "24:30" is
                    ' rejected.
                    If hrint > 24 OrElse (hrint = 24 AndAlso minint > 0) Then
                        Return False
                    Else
                        If minint > 59 Then
                            Return False
                        Else
                            Return True
                        End If
                    End If
                End If
            End If
        End If
    End Function
    Private Sub time_process_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Each method opens its own connection to the file named by OpenFileName and closes it
        ' before returning, so no connection is kept between calls.
        Dim iconn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;" + "Data Source=" + OpenFileName)
        Dim ds As New DataSet
        Dim da As OleDbDataAdapter
        Dim ir As Integer
        Dim DateS1 As Date
        Dim DateS2 As Date
        iconn.Open()
        ' Filling the boxes from the database below does not count as a change; only later key
        ' presses or the link set the flag.
        ischange = False
        da = New OleDbDataAdapter("select stime,etime from gxsj", iconn)
        da.Fill(ds, "ITDATE")
        ir = ds.Tables("ITDATE").Rows.Count
        ' When gxsj has no row at all, this whole block is skipped and the date pickers and time
        ' boxes keep their designer values.
        If ir > 0 Then
            If IsDBNull(ds.Tables("ITDATE").Rows(0).Item(0)) Or IsDBNull(ds.Tables("ITDATE").Rows(0).Item(1)) Then
                ' The control box is hidden so the period prompt can only be answered through its
                ' own buttons, because the form cannot work without a period.
                SetHDW.ControlBox = False
                SetHDW.ShowDialog()
                If SetHDW.DialogResult = Windows.Forms.DialogResult.OK Then
                    DateS1 = SetHDW.Date1.Text
                    DateS2 = SetHDW.Date2.Text
                    ' The old row is deleted before the insert so that gxsj keeps exactly one row.
                    Dim scstr As String = "delete from gxsj"
                    Dim mycom As New OleDbCommand(scstr, iconn)
                    mycom.ExecuteNonQuery()
                    scstr = "insert into gxsj values(?,?)"
                    mycom = New OleDbCommand(scstr, iconn)
                    ' The dates are stored as strings produced by CStr, which follows the current
                    ' culture's date format.
                    mycom.Parameters.AddWithValue("?", CStr(DateS1))
                    mycom.Parameters.AddWithValue("?", CStr(DateS2))
                    mycom.ExecuteNonQuery()
                Else
                    ' Without a period the form shows a warning, closes itself and skips loading
                    ' the times, and the connection is closed before returning.
                    MsgBox("没有设置上下半场起止时间!", vbCritical, "提示!")
                    Me.Close()
                    iconn.Close()
                    Exit Sub
                End If
            Else
                DateS1 = ds.Tables("ITDATE").Rows(0).Item(0)
                DateS2 = ds.Tables("ITDATE").Rows(0).Item(1)
            End If
            Me.Date1.Value = DateS1
            ' The period is shown read-only here; it can only be changed through the link, which
            ' goes through SetHDW.
            Date1.Enabled = False
            Me.Date2.Value = DateS2
            Date2.Enabled = False
            ' Clear empties every table in the set but keeps the ITSTIME table and its columns, so
            ' each later Fill into ITSTIME counts only the rows of the current query.
            ds.Clear()
            da = New OleDbDataAdapter("select time from start", iconn)
            da.Fill(ds, "ITSTIME")
            ir = ds.Tables("ITSTIME").Rows.Count
            If ir > 0 Then
                ' Only the first row is used. A table with no row falls back to "00:00", except
                ' mending, which falls back to "23:59".
                Me.starttime.Text = ds.Tables("ITSTIME").Rows(0).Item(0)
            Else
                Me.starttime.Text = "00:00"
            End If
            ds.Clear()
            da = New OleDbDataAdapter("select time from ending", iconn)
            da.Fill(ds, "ITSTIME")
            ir = ds.Tables("ITSTIME").Rows.Count
            If ir > 0 Then
                Me.endtime.Text = ds.Tables("ITSTIME").Rows(0).Item(0)
            Else
                Me.endtime.Text = "00:00"
            End If

            ds.Clear()
            da = New OleDbDataAdapter("select time from mstart", iconn)
            da.Fill(ds, "ITSTIME")
            ir = ds.Tables("ITSTIME").Rows.Count
            If ir > 0 Then
                Me.Mstarttime.Text = ds.Tables("ITSTIME").Rows(0).Item(0)
            Else
                Me.Mstarttime.Text = "00:00"
            End If
            ds.Clear()
            da = New OleDbDataAdapter("select time from mending", iconn)
            da.Fill(ds, "ITSTIME")
            ir = ds.Tables("ITSTIME").Rows.Count
            If ir > 0 Then
                Me.Mendtime.Text = ds.Tables("ITSTIME").Rows(0).Item(0)
            Else
                Me.Mendtime.Text = "23:59"
            End If
            ds.Clear()
            da = New OleDbDataAdapter("select time from ostart", iconn)
            da.Fill(ds, "ITSTIME")
            ir = ds.Tables("ITSTIME").Rows.Count
            If ir > 0 Then
                Me.Ostarttime.Text = ds.Tables("ITSTIME").Rows(0).Item(0)
            Else
                Me.Ostarttime.Text = "00:00"
            End If
            ds.Clear()
            da = New OleDbDataAdapter("select time from oending", iconn)
            da.Fill(ds, "ITSTIME")
            ir = ds.Tables("ITSTIME").Rows.Count
            If ir > 0 Then
                Me.Oendtime.Text = ds.Tables("ITSTIME").Rows(0).Item(0)
            Else
                Me.Oendtime.Text = "00:00"
            End If
        End If
        ds = Nothing
        da = Nothing
        iconn.Close()
    End Sub
    ''' <summary>
    ''' Writes the six boxes in a fixed order, with the same upsert step for each table. A table
    ''' that already has rows gets an UPDATE with no WHERE clause, which rewrites every row. An
    ''' empty table gets a single INSERT. The text is stored as typed; this method checks no format,
    ''' and only the LostFocus handlers do.
    ''' </summary>
    Private Sub timesave()
        Dim iconn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;" + "Data Source=" + OpenFileName)
        Dim ds As New DataSet
        Dim da As OleDbDataAdapter
        Dim myCom As OleDbCommand
        Dim ir As Integer
        Dim scstr As String
        iconn.Open()
        ' The set is cleared before each Fill so that the row count reflects only the table just
        ' queried.
        ds.Clear()
        da = New OleDbDataAdapter("select time from start", iconn)
        da.Fill(ds, "ITSTIME")
        ir = ds.Tables("ITSTIME").Rows.Count
        If ir > 0 Then
            scstr = "update start set time=?"
        Else
            scstr = "insert into start values(?)"
        End If
        myCom = New OleDbCommand(scstr, iconn)
        ' OleDb binds "?" placeholders by position, so the one parameter fills the single
        ' placeholder in either the UPDATE or the INSERT.
        myCom.Parameters.AddWithValue("?", Me.starttime.Text)
        myCom.ExecuteNonQuery()

        ds.Clear()
        da = New OleDbDataAdapter("select time from ending", iconn)
        da.Fill(ds, "ITSTIME")
        ir = ds.Tables("ITSTIME").Rows.Count
        If ir > 0 Then
            scstr = "update ending set time=?"
        Else
            scstr = "insert into ending values(?)"
        End If
        myCom = New OleDbCommand(scstr, iconn)
        myCom.Parameters.AddWithValue("?", Me.endtime.Text)
        myCom.ExecuteNonQuery()

        ds.Clear()
        da = New OleDbDataAdapter("select time from mstart", iconn)
        da.Fill(ds, "ITSTIME")
        ir = ds.Tables("ITSTIME").Rows.Count
        If ir > 0 Then
            scstr = "update mstart set time=?"
        Else
            scstr = "insert into mstart values(?)"
        End If
        myCom = New OleDbCommand(scstr, iconn)
        myCom.Parameters.AddWithValue("?", Me.Mstarttime.Text)
        myCom.ExecuteNonQuery()

        ds.Clear()
        da = New OleDbDataAdapter("select time from mending", iconn)
        da.Fill(ds, "ITSTIME")
        ir = ds.Tables("ITSTIME").Rows.Count
        If ir > 0 Then
            scstr = "update mending set time=?"
        Else
            scstr = "insert into mending values(?)"
        End If
        myCom = New OleDbCommand(scstr, iconn)
        myCom.Parameters.AddWithValue("?", Me.Mendtime.Text)
        myCom.ExecuteNonQuery()

        ds.Clear()
        da = New OleDbDataAdapter("select time from ostart", iconn)
        da.Fill(ds, "ITSTIME")
        ir = ds.Tables("ITSTIME").Rows.Count
        If ir > 0 Then
            scstr = "update ostart set time=?"
        Else
            scstr = "insert into ostart values(?)"
        End If
        myCom = New OleDbCommand(scstr, iconn)
        myCom.Parameters.AddWithValue("?", Me.Ostarttime.Text)
        myCom.ExecuteNonQuery()

        ds.Clear()
        da = New OleDbDataAdapter("select time from oending", iconn)
        da.Fill(ds, "ITSTIME")
        ir = ds.Tables("ITSTIME").Rows.Count
        If ir > 0 Then
            scstr = "update oending set time=?"
        Else
            scstr = "insert into oending values(?)"
        End If
        myCom = New OleDbCommand(scstr, iconn)
        myCom.Parameters.AddWithValue("?", Me.Oendtime.Text)
        myCom.ExecuteNonQuery()
        ' Only the last command and adapter objects are disposed here; earlier ones were replaced
        ' by new objects as each table was handled.
        myCom.Dispose()
        ds.Dispose()
        da.Dispose()

        iconn.Close()

    End Sub
    ''' <summary>
    ''' Reopens the period prompt with its control box shown so it can be dismissed. On OK the form
    ''' is marked dirty and the new period is stored.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        SetHDW.ControlBox = True
        SetHDW.ShowDialog()
        If SetHDW.DialogResult = Windows.Forms.DialogResult.OK Then
            ischange = True
            Dim DateS1 As String
            Dim DateS2 As String
            Dim iconn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;" + "Data Source=" + OpenFileName)
            ' With RadioButton1 checked, only the gxsj row is replaced and no delsch rows are
            ' written.
            If SetHDW.RadioButton1.Checked Then
                iconn.Open()
                Dim scstr As String = "delete from gxsj"
                Dim mycom As New OleDbCommand(scstr, iconn)
                mycom.ExecuteNonQuery()
                iconn.Close()
                DateS1 = SetHDW.Date1.Text
                DateS2 = SetHDW.Date2.Text
                scstr = "insert into gxsj values(?,?)"
                iconn.Open()
                mycom = New OleDbCommand(scstr, iconn)
                mycom.Parameters.AddWithValue("?", DateS1)
                mycom.Parameters.AddWithValue("?", DateS2)
                mycom.ExecuteNonQuery()
                iconn.Close()
            Else
                ' Otherwise the old period is read first, because the day mapping below is built
                ' from the old start date. If gxsj has no complete row, nothing is written at all.
                Dim tstr As String
                tstr = "select stime,etime from gxsj"
                Dim ds As New DataSet
                iconn.Open()
                Dim da As New OleDbDataAdapter(tstr, iconn)
                da.Fill(ds, "ITDATE")
                Dim ir As Integer = ds.Tables("ITDATE").Rows.Count
                If ir > 0 AndAlso Not IsDBNull(ds.Tables("ITDATE").Rows(0).Item(0)) AndAlso Not IsDBNull(ds.Tables("ITDATE").Rows(0).Item(1)) Then
                    Dim sourcestime As String
                    Dim sourceetime As String
                    ' The dates pass through String variables, so CDate later parses text produced
                    ' in the current culture's format.
                    sourcestime = CDate(ds.Tables("ITDATE").Rows(0).Item(0))
                    sourceetime = CDate(ds.Tables("ITDATE").Rows(0).Item(1))
                    ds = Nothing
                    da = Nothing
                    DateS1 = SetHDW.Date1.Text
                    DateS2 = SetHDW.Date2.Text
                    ' The old start was read first so the shift rows can be built from it; the
                    ' old gxsj row is then replaced.
                    Dim scstr As String = "delete from gxsj"
                    Dim mycom As New OleDbCommand(scstr, iconn)
                    mycom.ExecuteNonQuery()
                    scstr = "insert into gxsj values(?,?)"
                    mycom = New OleDbCommand(scstr, iconn)
                    mycom.Parameters.AddWithValue("?", DateS1)
                    mycom.Parameters.AddWithValue("?", DateS2)
                    mycom.ExecuteNonQuery()
                    Dim ld As Long
                    ' ld is the number of days from the new start to the new end; the loops below
                    ' run it plus one times, once per day of the new period.
                    ld = DateDiff(DateInterval.DayOfYear, CDate(DateS1), CDate(DateS2))
                    Dim ls As Long
                    ' ls is the day offset from the new start to the old start, and its sign picks
                    ' the loop direction. When ls is zero, no delsch rows are written.
                    ls = DateDiff(DateInterval.DayOfYear, CDate(DateS1), CDate(sourcestime))
                    If ls < 0 Then
                        ' Each pass pairs day i of the new period with day i counted from the old
                        ' start. For example, with a new start D, a new end D+2 and an old start
                        ' D-3, ld is 2 and ls is -3. Rows are then inserted for (D+2, D-1), (D+1,
                        ' D-2) and (D, D-3), in that order.
                        For i As Integer = ld To 0 Step -1
                            Dim sstime As String
                            Dim eetime As String
                            sstime = Format(DateAdd(DateInterval.Day, i, CDate(DateS1)), "yyyy-MM-dd")
                            eetime = Format(DateAdd(DateInterval.Day, i, CDate(sourcestime)), "yyyy-MM-dd")
                            scstr = "insert into delsch values(?,?)"
                            mycom = New OleDbCommand(scstr, iconn)
                            mycom.Parameters.AddWithValue("?", sstime)
                            mycom.Parameters.AddWithValue("?", eetime)
                            mycom.ExecuteNonQuery()
                        Next
                    ElseIf ls > 0 Then
                        ' When the old start is later than the new one, the same pairs are
                        ' inserted in ascending order from i = 0.
                        For i As Integer = 0 To ld
                            Dim sstime As String
                            Dim eetime As String
                            sstime = Format(DateAdd(DateInterval.Day, i, CDate(DateS1)), "yyyy-MM-dd")
                            eetime = Format(DateAdd(DateInterval.Day, i, CDate(sourcestime)), "yyyy-MM-dd")
                            scstr = "insert into delsch values(?,?)"
                            mycom = New OleDbCommand(scstr, iconn)
                            mycom.Parameters.AddWithValue("?", sstime)
                            mycom.Parameters.AddWithValue("?", eetime)
                            mycom.ExecuteNonQuery()
                        Next
                    End If
                    mycom = Nothing
                    iconn.Close()
                End If
            End If
            ' Once the period has changed, Cancel is disabled and DialogResult is set to OK, so
            ' the caller sees an accepted dialog.
            Me.Cancel_Button.Enabled = False
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        End If
    End Sub

    ''' <summary>
    ''' Despite its name, this handler is wired to KeyPress on all six time boxes. Any key,
    ''' including one that leaves the text unchanged, marks the form dirty.
    ''' </summary>
    Private Sub endtime_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Oendtime.KeyPress, Ostarttime.KeyPress, Mendtime.KeyPress, Mstarttime.KeyPress, endtime.KeyPress, starttime.KeyPress
        ischange = True
    End Sub
    ''' <summary>
    ''' Replace turns each middle-dot character into the digit "0" before checking. On a bad format
    ''' the user is warned and focus goes back to the box.
    ''' </summary>
    Private Sub starttime_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles starttime.LostFocus
        starttime.Text = Replace(starttime.Text, "·", 0)
        Dim result As Boolean = checktime(starttime.Text)
        If result = False Then
            MsgBox("时间格式不正确", MsgBoxStyle.Information, "提示!")
            starttime.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Same normalize-and-check step as for starttime, applied to endtime.
    ''' </summary>
    Private Sub endtime_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles endtime.LostFocus
        endtime.Text = Replace(endtime.Text, "·", 0)
        Dim result As Boolean = checktime(endtime.Text)
        If result = False Then
            MsgBox("时间格式不正确", MsgBoxStyle.Information, "提示!")
            endtime.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Same normalize-and-check step, applied to Mstarttime.
    ''' </summary>
    Private Sub Mstarttime_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Mstarttime.LostFocus
        Mstarttime.Text = Replace(Mstarttime.Text, "·", 0)
        Dim result As Boolean = checktime(Mstarttime.Text)
        If result = False Then
            MsgBox("时间格式不正确", MsgBoxStyle.Information, "提示!")
            Mstarttime.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Same normalize-and-check step, applied to Mendtime.
    ''' </summary>
    Private Sub Mendtime_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Mendtime.LostFocus
        Mendtime.Text = Replace(Mendtime.Text, "·", 0)
        Dim result As Boolean = checktime(Mendtime.Text)
        If result = False Then
            MsgBox("时间格式不正确", MsgBoxStyle.Information, "提示!")
            Mendtime.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Same normalize-and-check step, applied to Ostarttime.
    ''' </summary>
    Private Sub Ostarttime_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Ostarttime.LostFocus
        Ostarttime.Text = Replace(Ostarttime.Text, "·", 0)
        Dim result As Boolean = checktime(Ostarttime.Text)
        If result = False Then
            MsgBox("时间格式不正确", MsgBoxStyle.Information, "提示!")
            Ostarttime.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Same normalize-and-check step, applied to Oendtime, the last of the six boxes that timesave
    ''' writes.
    ''' </summary>
    Private Sub Oendtime_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Oendtime.LostFocus
        Oendtime.Text = Replace(Oendtime.Text, "·", 0)
        Dim result As Boolean = checktime(Oendtime.Text)
        If result = False Then
            MsgBox("时间格式不正确", MsgBoxStyle.Information, "提示!")
            Oendtime.Focus()
        End If
    End Sub

End Class
End Namespace
