' Renames units, items and groups across the tables of the Jet (Access) database named by
' OpenFileName, and looks up single unit fields by code. Each method opens its own OleDb
' connection, runs parameterized statements with positional ? markers, and closes the connection.
' No method uses a transaction, so an exception partway through leaves the earlier updates
' committed. isonlynum can check that a unit code is free before replace_aunum changes it in
' UnitData. The rename routines carry one old value into every table that stores it, narrowed to
' one group when ProUnitItem is set.
Imports System.Data.OleDb
Imports System.Security.Cryptography
Imports Peldafen.MfComputer

Namespace drareno
Partial Public Class SpcmsMain

    ''' <summary>
    ''' Returns True when no UnitData row has ucode equal to new_num. A non-empty changeid excludes
    ''' that row from the search, so keeping a unit's own code passes: with changeid "U1" and
    ''' new_num "U1" the query can match nothing, and the result is True.
    ''' </summary>
    Private Function isonlynum(ByVal changeid As String, ByVal new_num As String) As Boolean
        Dim ADOXConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + OpenFileName)
        Dim thecount As String
        Dim sql As String

        Dim ds As DataSet = New DataSet
        If changeid = "" Then
            sql = "SELECT ucode FROM UnitData where ucode=?"
        Else
            sql = "SELECT ucode FROM UnitData where ucode=? and ucode<>?"
        End If
        ADOXConnection.Open()
        Dim DataAdapter As New System.Data.OleDb.OleDbDataAdapter(sql, ADOXConnection)
        DataAdapter.SelectCommand.Parameters.AddWithValue("@new_num", new_num)
        If changeid <> "" Then DataAdapter.SelectCommand.Parameters.AddWithValue("@changeid", changeid)
        DataAdapter.Fill(ds, "temp")
        ' thecount is a String holding the row count, and the comparison below converts it back to
        ' a number.
        thecount = ds.Tables("temp").Rows.Count

        If thecount > 0 Then
            isonlynum = False
        Else
            isonlynum = True
        End If

        ADOXConnection.Close()
        DataAdapter.Dispose()
        ds.Dispose()
    End Function

    ''' <summary>
    ''' Rewrites the unit code in UnitData only. Every row whose ucode equals changeid takes
    ''' new_num, and other tables holding the code are not touched here.
    ''' </summary>
    Private Sub replace_aunum(ByVal changeid As String, ByVal new_num As String)
        Dim cmd As OleDbCommand
        Dim ADOXConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + OpenFileName)
        ADOXConnection.Open()
        Dim sql As String

        sql = "update UnitData set ucode=? where ucode=?"
        cmd = New OleDbCommand(sql, ADOXConnection)
        ' Parameters bind by position, not by name, so they are added in the order of the ?
        ' markers: the new value first, then the old one.
        cmd.Parameters.AddWithValue("@new_num", new_num)
        cmd.Parameters.AddWithValue("@changeid", changeid)
        cmd.ExecuteNonQuery()

        cmd = Nothing
        ADOXConnection.Close()
    End Sub


    ''' <summary>
    ''' Renames a unit in UnitData.UnitName and carries the new value into ItemData.Ucode,
    ''' UsubUnit.UCODE1 and UnitrankType.ucode. With ProUnitItem set, each update is limited to one
    ''' group; otherwise it applies across all groups.
    ''' </summary>
    Private Sub replace_Unit_TABLE(ByVal old_Uname As String, ByVal new_Uname As String, ByVal gname As String)
        Dim cmd As OleDbCommand
        Dim ADOXConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + OpenFileName)
        ADOXConnection.Open()
        Dim sql As String

        If ProUnitItem Then
            sql = "update UnitData set UnitName=? where UnitName=? and gname=?"
        Else
            sql = "update UnitData set UnitName=? where UnitName=?"
        End If
        cmd = New OleDbCommand(sql, ADOXConnection)
        cmd.Parameters.AddWithValue("@new_Uname", new_Uname)
        cmd.Parameters.AddWithValue("@old_Uname", old_Uname)
        If ProUnitItem Then cmd.Parameters.AddWithValue("@gname", gname)
        cmd.ExecuteNonQuery()

        If ProUnitItem Then
            ' In Jet SQL, AND binds tighter than OR, so the OR is bracketed for the group filter to
            ' apply to both the Ucode and the UNAME tests.
            sql = "update ItemData set Ucode=? where (Ucode=? or UNAME=?) and gname=?"
        Else
            ' An item row matches if either its Ucode or its UNAME equals the old name, so
            ' old_Uname is bound twice, once for each marker.
            sql = "update ItemData set Ucode=? where Ucode=? or UNAME=?"
        End If
        cmd = New OleDbCommand(sql, ADOXConnection)
        cmd.Parameters.AddWithValue("@new_Uname", new_Uname)
        cmd.Parameters.AddWithValue("@old_Uname", old_Uname)
        cmd.Parameters.AddWithValue("@old_Uname2", old_Uname)
        If ProUnitItem Then cmd.Parameters.AddWithValue("@gname", gname)
        cmd.ExecuteNonQuery()

        Dim gt As String = ""
        If ProUnitItem Then
            ' UsubUnit is filtered by the value from get_full_sex_group rather than by gname
            ' itself, unlike the other three tables.
            gt = get_full_sex_group(gname)
            sql = "update UsubUnit set UCODE1=? where UCODE1=? and gname=?"
        Else
            sql = "update UsubUnit set UCODE1=? where UCODE1=?"
        End If
        cmd = New OleDbCommand(sql, ADOXConnection)
        cmd.Parameters.AddWithValue("@new_Uname", new_Uname)
        cmd.Parameters.AddWithValue("@old_Uname", old_Uname)
        If ProUnitItem Then cmd.Parameters.AddWithValue("@gname", gt)
        cmd.ExecuteNonQuery()

        ' Any exception from the UnitrankType update is caught and dropped, so the three earlier
        ' updates stand and the connection is still closed below.
        Try
            If ProUnitItem Then
                sql = "update UnitrankType set ucode=? where ucode=? and gname=?"
            Else
                sql = "update UnitrankType set ucode=? where ucode=?"
            End If
            cmd = New OleDbCommand(sql, ADOXConnection)
            cmd.Parameters.AddWithValue("@new_Uname", new_Uname)
            cmd.Parameters.AddWithValue("@old_Uname", old_Uname)
            If ProUnitItem Then cmd.Parameters.AddWithValue("@gname", gname)
            cmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        ADOXConnection.Close()
        cmd = Nothing
    End Sub

    ''' <summary>
    ''' Replaces an item name inside the comma-separated Groups and Grade fields of ItemData and the
    ''' ITEM3 lists of GroupItem. I_type decides how ItemData is changed: the "標準格式" type edits the
    ''' matching list entry in place, and any other type overwrites both fields with new_Iname
    ''' outright.
    ''' </summary>
    Private Sub replace_Item_TABLE(ByVal old_Iname As String, ByVal new_Iname As String, ByVal Gname As String, ByVal I_type As String)
        Dim cmd As OleDbCommand
        Dim fullsex As String, Bgname As String, newcont As String
        Dim ADOXConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + OpenFileName)
        ADOXConnection.Open()

        Dim ds As DataSet = New DataSet
        Dim dataadapter As OleDb.OleDbDataAdapter
        Dim pkid As String, Groups As String, Units As String, unitA As String
        Dim i As Integer, j As Integer
        Dim sql As String

        If I_type = "標準格式" Then
            sql = "select PKid,Groups from ItemData where ItemName=? and gname=?"
            dataadapter = New OleDb.OleDbDataAdapter(sql, ADOXConnection)
            dataadapter.SelectCommand.Parameters.AddWithValue("@old_Iname", old_Iname)
            dataadapter.SelectCommand.Parameters.AddWithValue("@Gname", Gname)
            dataadapter.Fill(ds, "temp")
            i = ds.Tables("temp").Rows.Count - 1

            For j = 0 To i
                pkid = ds.Tables("temp").Rows(j).Item("PKid")
                Units = ds.Tables("temp").Rows(j).Item("Groups")
                ' A leading comma lets the first entry match ",old,", and Substring(1) drops that
                ' comma again. For example, "A,B,C" with old "A" and new "X" becomes ",A,B,C",
                ' then ",X,B,C", then "X,B,C".
                unitA = ("," + Units).Replace("," + old_Iname + ",", "," + new_Iname + ",").Substring(1)

                sql = "update ItemData set Groups=? where PKid=?"
                cmd = New OleDbCommand(sql, ADOXConnection)
                cmd.Parameters.AddWithValue("@Groups", unitA)
                cmd.Parameters.AddWithValue("@PKid", pkid)
                cmd.ExecuteNonQuery()
            Next

            ' Clear empties the rows, so the second Fill into "temp" does not append to the first
            ' result set.
            ds.Clear()

            sql = "select PKid,Groups,Grade from ItemData where ItemName=? and gname=?"
            dataadapter = New OleDb.OleDbDataAdapter(sql, ADOXConnection)
            dataadapter.SelectCommand.Parameters.AddWithValue("@old_Iname", old_Iname)
            dataadapter.SelectCommand.Parameters.AddWithValue("@Gname", Gname)
            dataadapter.Fill(ds, "temp")
            i = ds.Tables("temp").Rows.Count - 1

            For j = 0 To i
                pkid = ds.Tables("temp").Rows(j).Item("PKid")
                Units = ds.Tables("temp").Rows(j).Item("Grade")
                unitA = ("," + Units).Replace("," + old_Iname + ",", "," + new_Iname + ",").Substring(1)

                sql = "update ItemData set Grade=? where PKid=?"
                cmd = New OleDbCommand(sql, ADOXConnection)
                cmd.Parameters.AddWithValue("@Grade", unitA)
                cmd.Parameters.AddWithValue("@PKid", pkid)
                cmd.ExecuteNonQuery()
            Next
        Else
            ' Every matching row in the group gets Groups and Grade set to the bare new name,
            ' replacing whatever list they held.
            sql = "update ItemData set Groups=? where ItemName=? and gname=?"
            cmd = New OleDbCommand(sql, ADOXConnection)
            cmd.Parameters.AddWithValue("@new_Iname", new_Iname)
            cmd.Parameters.AddWithValue("@old_Iname", old_Iname)
            cmd.Parameters.AddWithValue("@Gname", Gname)
            cmd.ExecuteNonQuery()
            sql = "update ItemData set Grade=? where ItemName=? and gname=?"
            cmd = New OleDbCommand(sql, ADOXConnection)
            cmd.Parameters.AddWithValue("@new_Iname", new_Iname)
            cmd.Parameters.AddWithValue("@old_Iname", old_Iname)
            cmd.Parameters.AddWithValue("@Gname", Gname)
            cmd.ExecuteNonQuery()
        End If

        ' GroupItem rows are keyed by the sex and big-group values derived from Gname, not by
        ' Gname itself.
        fullsex = getsex(Gname)
        Bgname = getBigGroup(Gname)

        sql = "select PKid,ITEM3 from GroupItem where SEX=? and Gname=? and ItemName=?"
        ds.Clear()
        dataadapter = New OleDb.OleDbDataAdapter(sql, ADOXConnection)
        dataadapter.SelectCommand.Parameters.AddWithValue("@SEX", fullsex)
        dataadapter.SelectCommand.Parameters.AddWithValue("@Gname", Bgname)
        dataadapter.SelectCommand.Parameters.AddWithValue("@ItemName", old_Iname)
        dataadapter.Fill(ds, "temp")
        Dim counts = ds.Tables("temp").Rows.Count
        Dim pkid2 As String, ITEM3 As String
        For i = 0 To counts - 1
            ' Rows with a null ITEM3 are skipped and left unchanged.
            If Not IsDBNull(ds.Tables("temp").Rows(i).Item("ITEM3")) Then
                pkid2 = ds.Tables("temp").Rows(i).Item("PKid")
                ' Commas are added at both ends so the first and last entries can match ",old,". For
                ' example, "X,A" becomes ",X,A,", then "X,C,", and the trim below gives "X,C".
                ITEM3 = "," & ds.Tables("temp").Rows(i).Item("ITEM3") & ","
                ITEM3 = ITEM3.Replace("," + old_Iname + ",", "," + new_Iname + ",").Substring(1)

                ' Removes the trailing comma added above. An empty ITEM3 becomes ",," and then
                ' ",", whose length of 1 fails the guard, so "," is written back.
                If ITEM3.Length > 2 And Strings.Right(ITEM3, 1) = "," Then ITEM3 = Strings.Left(ITEM3, ITEM3.Length - 1)

                ' Replace does not reuse a comma it has already consumed, so adjacent repeats are
                ' missed on the first pass. For "A,A,A" with old "A" and new "X", the first pass
                ' gives "X,A,X" and this second pass gives "X,X,X". Other item types get only the
                ' first pass.
                If I_type = "標準格式" Then ITEM3 = ITEM3.Replace("," + old_Iname + ",", "," + new_Iname + ",")

                sql = "update GroupItem set ITEM3=? where PKid=?"
                cmd = New OleDbCommand(sql, ADOXConnection)
                cmd.Parameters.AddWithValue("@ITEM3", ITEM3)
                cmd.Parameters.AddWithValue("@PKid", pkid2)
                cmd.ExecuteNonQuery()
            End If
        Next
        ADOXConnection.Close()
        cmd = Nothing

    End Sub

    ''' <summary>
    ''' Renames a group in GroupItem, CrossGroup and EventList using the parts that
    ''' get_full_sex_group returns for the old and new names. It then renames the group in GroupDiv,
    ''' and in UnitData when ProUnitItem is set, using the plain names.
    ''' </summary>
    Private Sub replace_Group_TABLE(ByVal old_gname As String, ByVal new_gname As String)
        Dim fullgsex = get_full_sex_group(old_gname)
        Dim tmp() As String = fullgsex.Split(",")
        Dim tmp1() As String = get_full_sex_group(new_gname).Split(",")
        Dim cmd As OleDbCommand
        Dim sql As String, i As Integer
        Dim ADOXConnection = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + OpenFileName)
        ADOXConnection.Open()
        ' Parts are paired by position, so tmp1 is indexed with tmp's bounds and needs at least as
        ' many parts. A pair with either part empty is skipped for all three tables.
        For i = 0 To UBound(tmp)
            If tmp(i) <> "" And tmp1(i) <> "" Then
                sql = "update GroupItem set gname=? where gname=?"
                cmd = New OleDbCommand(sql, ADOXConnection)
                cmd.Parameters.AddWithValue("@new_gname", tmp1(i))
                cmd.Parameters.AddWithValue("@old_gname", tmp(i))
                cmd.ExecuteNonQuery()
                sql = "update CrossGroup set Gname=? where gname=?"
                cmd = New OleDbCommand(sql, ADOXConnection)
                cmd.Parameters.AddWithValue("@new_gname", tmp1(i))
                cmd.Parameters.AddWithValue("@old_gname", tmp(i))
                cmd.ExecuteNonQuery()
                sql = "update EventList set Gname=? where gname=?"
                cmd = New OleDbCommand(sql, ADOXConnection)
                cmd.Parameters.AddWithValue("@new_gname", tmp1(i))
                cmd.Parameters.AddWithValue("@old_gname", tmp(i))
                cmd.ExecuteNonQuery()
            End If
        Next
        ' ggname holds the plain group name, so it is renamed once, outside the loop.
        sql = "update GroupDiv set ggname=? where ggname=?"
        cmd = New OleDbCommand(sql, ADOXConnection)
        cmd.Parameters.AddWithValue("@new_gname", new_gname)
        cmd.Parameters.AddWithValue("@old_gname", old_gname)
        cmd.ExecuteNonQuery()
        If ProUnitItem Then
            sql = "update UnitData set gname=? where gname=?"
            cmd = New OleDbCommand(sql, ADOXConnection)
            cmd.Parameters.AddWithValue("@new_gname", new_gname)
            cmd.Parameters.AddWithValue("@old_gname", old_gname)
            cmd.ExecuteNonQuery()
        End If
        ADOXConnection.Close()
        cmd = Nothing
    End Sub

    ''' <summary>
    ''' Returns the UnitName of the first UnitData row whose ucode equals id, or "" when id is
    ''' empty, nothing matches, or the field is null. No return type is declared, so the result is
    ''' an Object holding the stored field value.
    ''' </summary>
    Public Function get_Uname(ByVal id As String)
        Dim ADOXConnection As OleDbConnection
        Dim DataAdapter As OleDbDataAdapter
        Dim DataSet As DataSet

        If id <> "" Then
            ADOXConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + OpenFileName)
            DataSet = New DataSet
            ADOXConnection.Open()
            DataAdapter = New OleDbDataAdapter("SELECT UnitName FROM UnitData where ucode=?", ADOXConnection)
            DataAdapter.SelectCommand.Parameters.AddWithValue("@ucode", id)
            DataAdapter.Fill(DataSet, "unittable")
            ADOXConnection.Close()
            Dim cu As String = ""
            ' Only the first matching row is read. The connection is already closed at this point
            ' because Fill has copied the rows into the DataSet.
            If DataSet.Tables("unittable").Rows.Count > 0 Then
                If IsDBNull(DataSet.Tables("unittable").Rows(0).Item("UnitName")) Then
                    Return ""
                Else
                    Return DataSet.Tables("unittable").Rows(0).Item("UnitName")
                End If
            Else : Return ""
            End If
        Else
            Return ""
        End If

    End Function


    ''' <summary>
    ''' Performs the same lookup as get_Uname but reads PermanentArea instead of UnitName, returning
    ''' "" in the same cases: an empty id, no match, or a null field.
    ''' </summary>
    Public Function get_Isc(ByVal id As String)
        Dim ADOXConnection As OleDbConnection
        Dim DataAdapter As OleDbDataAdapter
        Dim DataSet As DataSet

        If id <> "" Then
            ADOXConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + OpenFileName)
            DataSet = New DataSet
            ADOXConnection.Open()
            DataAdapter = New OleDbDataAdapter("SELECT PermanentArea FROM UnitData where ucode=?", ADOXConnection)
            DataAdapter.SelectCommand.Parameters.AddWithValue("@ucode", id)
            DataAdapter.Fill(DataSet, "unittable")
            ADOXConnection.Close()
            Dim cu As String = ""
            If DataSet.Tables("unittable").Rows.Count > 0 Then
                If IsDBNull(DataSet.Tables("unittable").Rows(0).Item("PermanentArea")) Then
                    Return ""
                Else
                    Return DataSet.Tables("unittable").Rows(0).Item("PermanentArea")
                End If
            Else : Return ""
            End If
        Else
            Return ""
        End If
    End Function


End Class

End Namespace
