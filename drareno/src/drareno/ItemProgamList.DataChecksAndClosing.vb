' Read-only checks against the Access database at OpenFileName back the form's validation: each
' function opens its own connection, fills a throwaway DataSet with offending rows and turns the
' row count into a Boolean. The invalidation handler uses the meet-name check to close the form
' when that data is incomplete.
Imports System.Data.OleDb

Namespace drareno
Partial Public Class ItemProgamList
    Inherits System.Windows.Forms.Form

    Private Function hasNullDateTime() As Boolean
        Dim Adapter As OleDbDataAdapter
        Dim conn As OleDbConnection
        conn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & OpenFileName)
        Dim ds As DataSet = New DataSet
        ' Timetable rows without a day (Programe.DayNumber) or a start time (TimeList.TimeFrom).
        Dim SQL As String = "SELECT TimeList.ProgScatherNo FROM TimeList LEFT JOIN Programe ON TimeList.ProgScatherNo = Programe.ProgFrom WHERE Programe.DayNumber IS NULL OR Programe.DayNumber = ? OR TimeList.TimeFrom IS NULL OR TimeList.TimeFrom = ?"
        ds.Clear()

        Dim Recount As Integer
        Adapter = New OleDbDataAdapter(SQL, conn)
        ' OleDb binds "?" markers by position, so these two empty strings fill the DayNumber and
        ' TimeFrom comparisons in that order; the LEFT JOIN also returns timetable rows with no
        ' matching Programe row, since their DayNumber comes back null.
        Adapter.SelectCommand.Parameters.AddWithValue("?", "")
        Adapter.SelectCommand.Parameters.AddWithValue("?", "")
        Adapter.Fill(ds, "选手")
        Recount = ds.Tables("选手").Rows.Count
        ' A single offending row is enough to return True.
        If Recount > 0 Then hasNullDateTime = True Else hasNullDateTime = False
        conn.Close()
        ds.Dispose()
        Adapter.Dispose()
    End Function

    Private Function hasScOK() As Boolean
        Dim Adapter As OleDbDataAdapter
        Dim conn As OleDbConnection
        conn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & OpenFileName)
        Dim ds As DataSet = New DataSet
        ' Meet rows without a meet name.
        Dim SQL As String = "SELECT Sportifo FROM sportifo WHERE Sportifo IS NULL OR Sportifo = ?"
        ds.Clear()

        Dim Recount As Integer
        Adapter = New OleDbDataAdapter(SQL, conn)
        Adapter.SelectCommand.Parameters.AddWithValue("?", "")
        Adapter.Fill(ds, "选手")
        Recount = ds.Tables("选手").Rows.Count
        ' The sense is inverted here: True means no nameless row was found, which includes an
        ' empty sportifo table.
        If Recount > 0 Then hasScOK = False Else hasScOK = True
        conn.Close()
        ds.Dispose()
        Adapter.Dispose()
    End Function

    Private Sub ItemProgamList_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Any exception is discarded, so the form still finishes closing.
        Try
            t.Abort()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub ItemProgamList_Invalidated(ByVal sender As Object, ByVal e As System.Windows.Forms.InvalidateEventArgs)
        ' Each invalidation re-runs the database query before deciding whether to close.
        If hasScOK() = False Then
            MsgBox("请输入比赛名称！", MsgBoxStyle.Critical, "警告")
            Me.Close()
            Exit Sub
        End If
    End Sub

End Class
End Namespace
