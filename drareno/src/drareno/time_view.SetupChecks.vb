' Runs setup checks against a database reached through OLE DB, with each method opening its own
' connection from ModuleMain's connection string plus file name. load_time reads the begin and end
' dates from dates, asks SetHDW for them and rewrites the table when either is null, then loads
' six time strings from times into the public fields. process_sc and item_referee count rows in
' itembasic, sc_price and baseinfo to decide whether to show SetItem, ItemTimecost or
' referee_Dialog. A declined dialog sets LoadGoon to False and closes the form.
Imports System.Data.OleDb
Namespace drareno
Partial Public Class time_view
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Begin and end dates from the first row of dates, set by load_time; they keep their default
    ''' when dates has no rows.
    ''' </summary>
    Public date1, date2 As Date

    ''' <summary>
    ''' Time strings set by load_time. The times queries run only when dates has rows, so with an
    ''' empty dates table these keep their earlier values.
    ''' </summary>
    Public starttime As String
    Public endtime As String
    Public mstarttime As String
    Public mendtime As String
    Public ostarttime As String
    Public oendtime As String
    ''' <summary>
    ''' Set to 0, which is False, whenever a setup dialog is declined, just before the form closes.
    ''' </summary>
    Dim LoadGoon As Boolean
    Private Sub load_time()
        Dim i As Integer
        Dim conn As OleDbConnection
        Dim ds As DataSet
        Dim oleDA As OleDbDataAdapter
        Dim sqlString As String
        ds = New DataSet
        conn = New OleDbConnection(ModuleMain.pConnectionString & ModuleMain.OpenFileName)
        conn.Open()
        Dim d1, d2 As Date

        oleDA = New OleDbDataAdapter("select begindate,enddate from dates", conn)
        oleDA.Fill(ds, "dates")
        i = ds.Tables("dates").Rows.Count
        If i > 0 Then
            ' A null in either column counts as missing. The control box is hidden, so SetHDW can
            ' be left only through its own buttons.
            If IsDBNull(ds.Tables("dates").Rows(0).Item(0)) Or IsDBNull(ds.Tables("dates").Rows(0).Item(1)) Then
                SetHDW.ControlBox = 0
                SetHDW.ShowDialog()
                If SetHDW.DialogResult = Windows.Forms.DialogResult.OK Then
                    ' CType parses the text by the current culture. Text that is not a date throws
                    ' here, before the dates table is changed.
                    d1 = CType(SetHDW.Date1.Text, Date)
                    d2 = CType(SetHDW.Date2.Text, Date)
                    ' The table is emptied before one row is inserted, so a later load finds these
                    ' dates as row 0.
                    sqlString = "Delete From Dates"
                    Dim cmd = New OleDbCommand(sqlString, conn)
                    cmd.ExecuteNonQuery()
                    sqlString = "Insert Into dates (begindate,enddate) values(?,?)"
                    cmd = New OleDbCommand(sqlString, conn)
                    ' OLE DB binds each ? by position, so d1 must be added before d2 to match
                    ' begindate, enddate.
                    cmd.Parameters.AddWithValue("?", d1)
                    cmd.Parameters.AddWithValue("?", d2)
                    cmd.ExecuteNonQuery()
                Else
                    MsgBox("缺少必要参数! 建议先设置参数再录入数据 !", MsgBoxStyle.Critical, "beldatix") '"Missing Parameters"
                    ' Close does not leave this method. The lines below still run: date1 and date2
                    ' receive the default dates held in d1 and d2, and the times are still read.
                    LoadGoon = 0
                    Me.Close()
                End If
            Else
                d1 = CType(ds.Tables("dates").Rows(0).Item(0), Date)
                d2 = CType(ds.Tables("dates").Rows(0).Item(1), Date)
            End If
            date1 = d1
            date2 = d2
            ' Clear removes rows from every table in ds but keeps the tables, so the fills below
            ' reuse this DataSet.
            ds.Clear()

            'get start time or end time  
            oleDA = New OleDbDataAdapter("select begintime from times", conn)
            oleDA.Fill(ds, "times")
            i = ds.Tables("times").Rows.Count
            ' Each time comes from the first row of times only; the literal after Else is used
            ' when times has no rows.
            ' Each fill adds its column to the one "times" table, so each value is read by name.
            If i > 0 Then starttime = ds.Tables("times").Rows(0).Item(0) Else starttime = "necsitys"
            ds.Clear()
            oleDA = New OleDbDataAdapter("select endtime from times", conn)
            oleDA.Fill(ds, "times")
            i = ds.Tables("times").Rows.Count
            If i > 0 Then endtime = ds.Tables("times").Rows(0).Item("endtime") Else endtime = "sat 17:30"
            ds.Clear()
            oleDA = New OleDbDataAdapter("select mbegintime from times", conn)
            oleDA.Fill(ds, "times")
            i = ds.Tables("times").Rows.Count
            If i > 0 Then mstarttime = ds.Tables("times").Rows(0).Item("mbegintime") Else mstarttime = "necsitys"
            ds.Clear()
            oleDA = New OleDbDataAdapter("select mendtime from times", conn)
            oleDA.Fill(ds, "times")
            i = ds.Tables("times").Rows.Count
            If i > 0 Then mendtime = ds.Tables("times").Rows(0).Item("mendtime") Else mendtime = "sun 11:30"
            ds.Clear()
            oleDA = New OleDbDataAdapter("select obegintime from times", conn)
            oleDA.Fill(ds, "times")
            i = ds.Tables("times").Rows.Count
            If i > 0 Then ostarttime = ds.Tables("times").Rows(0).Item("obegintime") Else ostarttime = "sun 13:30"
            ds.Clear()
            oleDA = New OleDbDataAdapter("select oendtime from times", conn)
            oleDA.Fill(ds, "times")
            i = ds.Tables("times").Rows.Count
            If i > 0 Then oendtime = ds.Tables("times").Rows(0).Item("oendtime") Else oendtime = "sat 17:30"
        End If

        ds = Nothing
        oleDA = Nothing
        conn.Close()
    End Sub
    ''' <summary>
    ''' Shows SetItem when itembasic has rows. Otherwise it shows SetItem only if sc_price has rows,
    ''' then ItemTimecost after OK. With both tables empty, no dialog appears and LoadGoon is
    ''' unchanged.
    ''' </summary>
    Private Sub process_sc()
        Dim i As Integer

        Dim ds As DataSet
        Dim oleDA As OleDbDataAdapter
        Dim conn As OleDbConnection
        conn = New OleDbConnection(ModuleMain.pConnectionString & ModuleMain.OpenFileName)


        ds = New DataSet
        conn.Open()
        oleDA = New OleDbDataAdapter("select * from itembasic", conn)
        oleDA.Fill(ds, "itembasic")
        i = ds.Tables("itembasic").Rows.Count
        ' The count is read from the filled DataSet, so the connection is needed only during Fill.
        ' The branch below reopens it for the second query.
        conn.Close()
        If i > 0 Then
            SetItem.ShowDialog()
            ' The OK branch is empty; only a non-OK result matters here, and it ends loading.
            If SetItem.DialogResult = Windows.Forms.DialogResult.OK Then
            Else
                LoadGoon = 0
                Me.Close()
            End If
        Else
            conn.Open()
            ds.Clear()
            oleDA = New OleDbDataAdapter("select * from sc_price", conn)
            oleDA.Fill(ds, "sc_price")
            i = ds.Tables("sc_price").Rows.Count
            conn.Close()
            If i > 0 Then
                SetItem.ShowDialog()
                If SetItem.DialogResult = Windows.Forms.DialogResult.OK Then
                    ItemTimecost.ShowDialog()
                Else
                    LoadGoon = 0
                    Me.Close()
                End If
            End If
        End If
        ds.Dispose()
        oleDA.Dispose()
    End Sub

    ''' <summary>
    ''' Shows referee_Dialog when itembasic or baseinfo is empty. Only Cancel stops loading; other
    ''' results let loading continue.
    ''' </summary>
    Private Sub item_referee()
        Dim i, j As Integer
        Dim conn As OleDbConnection
        Dim ds As DataSet
        Dim oleDA As OleDbDataAdapter


        conn = New OleDbConnection(ModuleMain.pConnectionString & ModuleMain.OpenFileName)
        ds = New DataSet

        ' conn is not opened in this method. Fill opens and closes a closed connection by itself
        ' for each query.
        oleDA = New OleDbDataAdapter("select * from itembasic", conn)
        oleDA.Fill(ds, "itembasic")
        i = ds.Tables("itembasic").Rows.Count
        oleDA = New OleDbDataAdapter("select * from baseinfo", conn)
        oleDA.Fill(ds, "baseinfo")
        j = ds.Tables("baseinfo").Rows.Count
        ' Or evaluates both counts. For example, i = 3 and j = 0 still shows the dialog.
        If i < 1 Or j < 1 Then
            referee_Dialog.ShowDialog()
            If referee_Dialog.DialogResult = Windows.Forms.DialogResult.Cancel Then
                LoadGoon = 0
                Me.Close()
            End If
        Else
        End If
        conn.Close()

        ds.Dispose()
        oleDA.Dispose()
    End Sub
End Class
End Namespace
