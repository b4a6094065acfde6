' A dialog that shows every distinct unit from the class table of the Jet database at OpenFileName
' next to its stored part value, and saves the user's edits to a part table. On load it checks the
' database schema for a part table, records the result in havepart, and fills the grid through
' Get_All_Class and Get_part. On OK it creates the part table if havepart is False, then inserts
' or updates one record for each grid row. The havepart flag must be set by the load step before
' Get_part or the OK handler run.
Imports System.Data.OleDb
Namespace drareno
Public Class Unit_pastern
    ''' <summary>
    ''' True once a table named part is known to exist; Get_part relies on it to skip querying a
    ''' missing table.
    ''' </summary>
    Dim havepart As Boolean
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim thisconn As New OleDbConnection("Provider=Microsoft.jet.oledb.4.0;Data Source=" & OpenFileName)
        Dim i As Integer
        Dim unit1 As String '父部
        Dim unit2 As String '子部
        Dim connstr As String
        Dim createsql As String
        Dim ocmd As OleDbCommand
        Dim sql As String
        Dim ds As DataSet
        Dim da As OleDbDataAdapter
        Dim readr As Integer

        ' Setting havepart afterwards means the table is created only once per dialog session.
        If havepart = False Then
            connstr = "Provider=Microsoft.jet.oledb.4.0;Data Source=" & OpenFileName
            createsql = "create table part(unit varchar(50),part varchar(255))"
            thisconn.Open()
            ocmd = New OleDbCommand(createsql, thisconn)
            ocmd.ExecuteNonQuery()
            ocmd = Nothing
            thisconn.Close()
            havepart = True
        End If
        ' Row 0 is the header, so data rows start at 1; column 1 holds the unit and column 2 its
        ' part.
        For i = 1 To Grid1.Rows - 1 Step 1
            unit1 = Grid1.Cell(i, 1).Text
            unit2 = Grid1.Cell(i, 2).Text
            ' Each row opens its own connection, and the Finally block closes it even if a command
            ' throws.
            thisconn = New OleDbConnection("Provider=Microsoft.jet.oledb.4.0;Data Source=" & OpenFileName)
            thisconn.Open()
            Try
            sql = "select part from part where unit=?"
            da = New OleDbDataAdapter(sql, thisconn)
            da.SelectCommand.Parameters.AddWithValue("@unit", unit1)
            ds = New DataSet
            da.Fill(ds, "class")
            readr = ds.Tables("class").Rows.Count
            ' A unit with no stored record gets an insert and an existing one gets an update, so
            ' each unit keeps a single record through this dialog.
            If readr < 1 Then
                If unit2 <> "" Then
                    sql = "insert into part values(?,?)"
                Else
                    ' A blank part is inserted as NULL, which leaves only the unit placeholder, so
                    ' only one parameter is added below.
                    sql = "insert into part values(?,null)"
                End If
                Dim xcmd As New OleDbCommand(sql, thisconn)
                xcmd.Parameters.AddWithValue("@unit", unit1)
                If unit2 <> "" Then xcmd.Parameters.AddWithValue("@part", unit2)
                xcmd.ExecuteNonQuery()
            Else
                If unit2 <> "" Then
                    sql = "update part set part=? where unit=?"
                Else
                    ' On update a blank part is stored as an empty string rather than NULL;
                    ' Get_part returns "" for both.
                    sql = "update part set part=" & "''" & " where unit=?"
                End If
                Dim xcmd As New OleDbCommand(sql, thisconn)
                ' OleDb binds ? placeholders by position, so part must be added before unit to
                ' match the SQL.
                If unit2 <> "" Then xcmd.Parameters.AddWithValue("@part", unit2)
                xcmd.Parameters.AddWithValue("@unit", unit1)
                xcmd.ExecuteNonQuery()
            End If
            Finally
            thisconn.Close()
            End Try
        Next i
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    ''' <summary>
    ''' Builds a comma-wrapped list without duplicates: units A, B, A give ",A,B,". Matching
    ''' ",unit," keeps a name such as A from matching inside AB.
    ''' </summary>
    Private Function Get_All_Class() As String '返回已有的所有类别，不足为“”
        Dim thisconn As New OleDbConnection("Provider=Microsoft.jet.oledb.4.0;Data Source=" & OpenFileName)
        thisconn.Open()
        Dim rsr As String
        Dim i As Integer
        Dim sql As String = "select unit from class"
        Dim da As New OleDbDataAdapter(sql, thisconn)
        Dim ds As New DataSet
        da.Fill(ds, "class")
        thisconn.Close()
        i = ds.Tables("class").Rows.Count
        If i > 0 Then
            rsr = ","
            For k As Integer = 0 To i - 1 Step 1
                Dim unit As String = ds.Tables("class").Rows(k).Item(0)
                If InStr(rsr, "," & unit & ",") < 1 Then rsr = rsr & unit & ","
            Next
            Get_All_Class = rsr
        Else
            Get_All_Class = ""
        End If
        da.Dispose()
        ds.Dispose()
    End Function
    ''' <summary>
    ''' Returns the part of the first matching record, or "" when the table is absent, no record
    ''' matches, or the value is NULL.
    ''' </summary>
    Private Function Get_part(ByVal unitname As String) As String
        If havepart = True Then
            Dim thisconn As New OleDbConnection("Provider=Microsoft.jet.oledb.4.0;Data Source=" & OpenFileName)
            Dim i As Integer
            thisconn.Open()
            Dim sql As String = "select part from part" & " where unit=?"
            Dim da As New OleDbDataAdapter(sql, thisconn)
            da.SelectCommand.Parameters.AddWithValue("@unit", unitname)
            Dim ds As New DataSet
            Try
                da.Fill(ds, "class")
            Finally
                thisconn.Close()
            End Try
            i = ds.Tables("class").Rows.Count
            If i > 0 Then
                If Not IsDBNull(ds.Tables("class").Rows(0).Item(0)) Then
                    Get_part = ds.Tables("class").Rows(0).Item(0)
                Else
                    Get_part = ""
                End If
            Else
                Get_part = ""
            End If
            da.Dispose()
            ds.Dispose()
        Else
            Get_part = ""
        End If

    End Function
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    '加载后
    Private Sub Unit_pastern_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim thisconn As New OleDbConnection("Provider=Microsoft.jet.oledb.4.0;Data Source=" & OpenFileName)
        thisconn.Open()
        ' The "TABLE" restriction limits the schema rows to user tables.
        Dim schemaTable As DataTable = thisconn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})
        Dim row As DataRow
        havepart = False
        For Each row In schemaTable.Rows
            If row("TABLE_NAME") = "part" Then '表名
                havepart = True
                Exit For
            End If
        Next
        thisconn.Close()
        ' Resetting to one row clears old data rows and keeps only the header.
        Grid1.Rows = 1
        Grid1.Cols = 3
        Grid1.Cell(0, 1).Text = "名称"
        Grid1.Cell(0, 2).Text = "对应部"
        '列出所有已有的单元
        Dim allclass As String = Get_All_Class()
        ' Splitting ",A,B," gives "", "A", "B", "", and the empty entries are skipped below.
        Dim array1() As String = Split(allclass, ",")
        For i As Integer = 0 To UBound(array1) Step 1
            ' Chr(9) separates the cells, so "A" & tab & part fills columns 1 and 2 of the new
            ' row.
            If array1(i) <> "" Then Grid1.AddItem(array1(i) & Chr(9) & Get_part(array1(i)), True)
        Next
    End Sub
End Class
End Namespace
