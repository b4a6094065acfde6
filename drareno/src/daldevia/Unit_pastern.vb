' A dialog that pairs each distinct unit name from single_sign_stable with a free-text division
' and stores the pairs in single_sports_unit_pastern, in the Access file at
' ModuleMain.OpenFileName. On load it checks the schema for that table and sets havepart. It then
' fills the grid with one row per unit name, plus any stored division fetched through Get_part. OK
' creates the table if havepart is still false, then writes every grid row; each method opens and
' closes its own Jet connection to the same file.
Imports System.Data.OleDb
Imports FlexCell


Namespace daldevia
Public Class Unit_pastern
    ''' <summary>
    ''' True once single_sports_unit_pastern is known to exist, either from the load-time schema
    ''' check or after OK creates it; Get_part returns "" while it is false, so it never queries a
    ''' missing table.
    ''' </summary>
    Dim havepart As Boolean

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim myConnection As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + ModuleMain.OpenFileName)
        Dim i As Integer
        Dim cellvalue, cellvalue1 As String
        Dim rs_temp As OleDbDataAdapter
        Dim ds_temp As DataSet
        Dim sql As String

        ' The table is created before the row loop, so the select and insert below always find it;
        ' pastern_head is the primary key, allowing one division per unit name.
        If Not havepart Then

            Dim filename As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + ModuleMain.OpenFileName
            Dim sqls As String = "CREATE TABLE single_sports_unit_pastern (pastern_head TEXT(50) NOT NULL, pastern_body TEXT(50) NOT NULL, PRIMARY KEY (pastern_head))"
            myConnection.Open()
            Dim cmd As OleDbCommand = New OleDbCommand(sqls, myConnection)
            cmd.ExecuteNonQuery()
            cmd = Nothing
            myConnection.Close()
            havepart = True
        End If

       
        ' Row 0 holds the headers, so data rows run from 1 to Rows - 1, with the name in column 1
        ' and the division in column 2.
        For i = 1 To Grid1.Rows - 1

            cellvalue = Grid1.Cell(i, 1).Text
            cellvalue1 = Grid1.Cell(i, 2).Text
            myConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + ModuleMain.OpenFileName)
            myConnection.Open()
            Try
            sql = "select pastern_body from single_sports_unit_pastern where pastern_head=?"
            rs_temp = New OleDbDataAdapter(sql, myConnection)
            rs_temp.SelectCommand.Parameters.AddWithValue("@pastern_head", cellvalue)
            ds_temp = New DataSet
            rs_temp.Fill(ds_temp, "Info")

            ' No stored row for this name means insert, otherwise update, so saving the same grid
            ' twice does not hit the primary key.
            If ds_temp.Tables("Info").Rows.Count < 1 Then
                If cellvalue1 <> "" Then
                    sql = "insert into single_sports_unit_pastern(pastern_head,pastern_body) values(?,?)"
                Else
                    ' An empty division is written as the literal '' instead of a parameter, so
                    ' only one placeholder is left and only one value is bound.
                    sql = "insert into single_sports_unit_pastern(pastern_head,pastern_body) values(?,'')"
                End If

                Dim cmd As OleDbCommand = New OleDbCommand(sql, myConnection)
                cmd.Parameters.AddWithValue("@pastern_head", cellvalue)
                If cellvalue1 <> "" Then cmd.Parameters.AddWithValue("@pastern_body", cellvalue1)
                cmd.ExecuteNonQuery()
            Else
                If cellvalue1 <> "" Then
                    sql = "update single_sports_unit_pastern set pastern_body=? where pastern_head=?"
                Else
                    sql = "update single_sports_unit_pastern set pastern_body='' " + "  where pastern_head=?"
                End If

                Dim cmd1 As OleDbCommand = New OleDbCommand(sql, myConnection)
                ' OleDb binds ? placeholders by position, not by the @ names, so the body must be
                ' added before the head to match "set pastern_body=? where pastern_head=?".
                If cellvalue1 <> "" Then cmd1.Parameters.AddWithValue("@pastern_body", cellvalue1)
                cmd1.Parameters.AddWithValue("@pastern_head", cellvalue)
                cmd1.ExecuteNonQuery()
            End If
            Finally
            myConnection.Close()
            End Try
        Next

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Builds a chr(13)-delimited list with a leading and trailing chr(13): for example, the names
    ''' A and B give chr(13) A chr(13) B chr(13). It returns "" when no rows are found.
    ''' </summary>
    Private Function Get_All_Class() As String
        Dim con As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + ModuleMain.OpenFileName)
        con.Open()
        Dim strsql = "select distinct single_sign_stable.unitname from single_sign_stable "
        Dim da As OleDbDataAdapter = New OleDbDataAdapter(strsql, con)
        Dim ds As DataSet = New DataSet()
        da.Fill(ds, "Info")
        con.Close()
        Dim rnum As Integer = ds.Tables("Info").Rows.Count
        Dim i As Integer
        Dim str As String
        If rnum > 0 Then
            Dim restr As String = chr(13)
            For i = 0 To rnum - 1
                Dim tmpval As String = ds.Tables("Info").Rows(i)(0)
                ' Searching with chr(13) on both sides matches whole names only, so "A" is not
                ' mistaken for a part of "AB".
                If InStr(restr, chr(13) + tmpval + chr(13)) < 1 Then restr = restr + tmpval + chr(13)
            Next
            str = restr

        Else
            str = ""
        End If

        da.Dispose()
        ds.Dispose()

        Return str
    End Function


    ''' <summary>
    ''' Returns the stored division for unitname, or "" when the table is absent, no row matches, or
    ''' the value is DBNull.
    ''' </summary>
    Private Function Get_part(ByVal unitname As String) As String
        Dim str As String
        If havepart Then
            Dim myConnection As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + ModuleMain.OpenFileName)
            Dim rs_temp As OleDbDataAdapter
            Dim ds_temp As DataSet
            Dim sql As String
            Dim rc As Integer
            myConnection.Open()
            sql = "select pastern_body from single_sports_unit_pastern where pastern_head=?"
            rs_temp = New OleDbDataAdapter(sql, myConnection)
            rs_temp.SelectCommand.Parameters.AddWithValue("@pastern_head", unitname)
            ds_temp = New DataSet
            Try
                rs_temp.Fill(ds_temp, "Info")
            Finally
                myConnection.Close()
            End Try
            rc = ds_temp.Tables("Info").Rows.Count

            If rc > 0 Then
                If Not IsDBNull(ds_temp.Tables("Info").Rows(0)(0)) Then
                    str = ds_temp.Tables("Info").Rows(0)(0)
                Else
                    str = ""
                End If

            Else

                str = ""
            End If
            rs_temp.Dispose()
            ds_temp.Dispose()
        Else
            str = ""
        End If

        Return str
    End Function





    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Unit_pastern_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim myConnection As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + ModuleMain.OpenFileName)
        myConnection.Open()
        ' The restriction array limits the schema rows to entries whose type is TABLE.
        Dim tables As DataTable = myConnection.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})
        Dim row As DataRow
        havepart = False
        For Each row In tables.Rows
            If row.Item("Table_Name") = "single_sports_unit_pastern" Then
                havepart = True
                Exit For
            End If
        Next
        myConnection.Close()

        ' Resetting to one row keeps only the header, so OK_Button_Click later sees just the rows
        ' added below.
        Grid1.Rows = 1
        Grid1.Cols = 3
        Grid1.Cell(0, 1).Text = "单位名"
        Grid1.Cell(0, 2).Text = "单位分部"
        Dim all As String = Get_All_Class()
        Dim sArray = Split(all, chr(13))
        Dim i As Integer
        ' Split leaves empty first and last elements because of the outer chr(13) characters; the
        ' check below skips them.
        For i = 0 To UBound(sArray)
            If sArray(i) <> "" Then
                Grid1.AddItem(sArray(i) + chr(9) + Get_part(sArray(i)), True)
            End If
        Next
    End Sub
End Class
End Namespace
