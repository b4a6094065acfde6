' Finds the best stored result for the current item and group among the IdTable rows and writes it
' into the class table as the record holder, using an Access database opened through the ACE OLEDB
' provider. NewRecord builds the project and group keys, reads the candidate rows and ranks them
' with JLCL. It then either inserts or updates one class row for the whole group or, when
' ItemRecord holds pipe-separated entries, checks each entry's stored record and writes per entry.
' Each parameterised statement is bound through AddTextParameters, so each value list must follow
' the order of the ? markers in its SQL. The connection is opened and closed around each step
' rather than held for the whole method.
Imports System.Data.OleDb

Namespace drareno
Partial Public Class Itemprocess
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Does nothing unless the item sequence is "h" or "(6-2-2)×2" or PressYSPJL is set; mmDS is
    ''' reused throughout, with "inc" holding candidate rows and "classtable" and "classtable2"
    ''' holding class lookups.
    ''' </summary>
    Private Sub NewRecord()


        Dim tmprg1 As String
        Dim tmprg2 As String
        Dim tmprg3 As String
        Dim aa As Integer
        Dim bb As Integer
        Dim cc As Integer
        Dim dd As Integer
        Dim tmpj As String
        Dim tmpc As String
        Dim yfz As String
        Dim tmpbjz1 As String
        Dim tmpffbdb As System.Data.OleDb.OleDbDataAdapter
        Dim tmpconn As System.Data.OleDb.OleDbConnection
        Dim mmDS As System.Data.DataSet
        Dim tmpsql As String
        Dim tmpAddSql As String
        Dim tmpyqzy() As String
        Dim tmpyqcz() As String
        Dim tmpyqmx() As String
        Dim tmpyqzb() As String
        Dim tmpIdpd As String
        Dim intsj1 As Integer
        Dim tmpczcl As System.Data.OleDb.OleDbCommand
        Dim czclMyCommand As System.Data.OleDb.OleDbCommand
        Dim tmpzy As Integer
        Dim tmpcz As String
        Dim tmpmx As String
        Dim tmpzb As String
        Dim updjbcl As System.Data.OleDb.OleDbCommand
        Dim addmyCommand As System.Data.OleDb.OleDbCommand
        Dim czhj As String
        Dim czsx As String

        If ModuleMain.ItemSequence = "h" Or ModuleMain.ItemSequence = "(6-2-2)×2" Or ModuleMain.PressYSPJL Then


            tmpAddSql = getJLRecord(ModuleMain.GroupName)
            ' tmprg1 becomes the GroupAllName key and the stem of the ordering column: under
            ' RecordWay "yz" it comes from getsextem applied to the group name, otherwise it is
            ' the group name itself.
            If ModuleMain.RecordWay = "yz" Then tmprg1 = ModuleMain.getsextem(ModuleMain.GroupName) Else tmprg1 = ModuleMain.GroupName '（性别体重的）

            If ModuleMain.isAllItem Then

                ' For a combined item name the project key is the text after the first underscore:
                ' "A_B" has length 3 and the underscore at position 2, so Right takes 1 character,
                ' "B". With no underscore InStr gives 0 and the whole name is kept.
                tmprg3 = Microsoft.VisualBasic.Right(ModuleMain.ItemName, Microsoft.VisualBasic.Len(ModuleMain.ItemName) - Microsoft.VisualBasic.InStr(ModuleMain.ItemName, "_"))

            Else

                tmprg3 = ModuleMain.ItemName

            End If

            ' Value written to the mysql column by the single-group path below.
            intsj1 = 5

            tmpconn = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & ModuleMain.OpenFileName)

            mmDS = New DataSet


            tmpc = ""

            ' The ordering column is assembled from group and sequence names, e.g. RecordWay not
            ' "yz", PressYSPJL off, group "G" and sequence "h" give "order by _GBSh desc"; only
            ' rows whose item column is non-empty are read. These names go straight into the SQL
            ' text, so they must form valid column names.
            If ModuleMain.RecordWay = "yz" Then
                If ModuleMain.PressYSPJL Then
                    tmpsql = "select * from IdTable where " & ModuleMain.ItemName & "<>''  order by _" & tmprg1 & " Desc"
                Else
                    tmpsql = "select * from IdTable where " & ModuleMain.ItemName & "<>''  order by _" & tmprg1 & "" & ModuleMain.ItemSequence & " Desc"
                End If

            Else
                If ModuleMain.PressYSPJL Then
                    tmpsql = "select * from IdTable where " & ModuleMain.ItemName & "<>''  order by _" & ModuleMain.GroupName & "BSJL desc"
                Else
                    tmpsql = "select * from IdTable where " & ModuleMain.ItemName & "<>''  order by _" & ModuleMain.GroupName & "BS" & ModuleMain.ItemSequence & " desc"
                End If
            End If

            tmpconn.Open()
            tmpffbdb = New System.Data.OleDb.OleDbDataAdapter(tmpsql, tmpconn)
            ' Columns 0, 1 and 2 of each "inc" row are used below, with column 2 as the result and
            ' column 1 passed to IdToName.
            tmpffbdb.Fill(mmDS, "inc")
            aa = mmDS.Tables("inc").Rows.Count
            tmpconn.Close()




            ' The four lists are read in parallel by index, so ItemRecordFS, ItemRecordJB and
            ' ItemRecordZB need at least as many entries as ItemRecord; an empty string splits
            ' into one empty entry.
            tmpyqmx = ItemRecord.Split("|")
            tmpyqzy = ItemRecordFS.Split("|")
            tmpyqcz = ItemRecordJB.Split("|")
            tmpyqzb = ItemRecordZB.Split("|")


            tmpbjz1 = ""
            tmpj = ""

            ' The first row in sort order seeds the current best; with no rows tmpc stays empty
            ' and nothing is written below.
            If aa > 0 Then

                tmpc = mmDS.Tables("inc").Rows(0).Item(2)
                tmpbjz1 = mmDS.Tables("inc").Rows(0).Item(1)
                tmpj = mmDS.Tables("inc").Rows(0).Item(0)

            End If

            For dd = 0 To (aa - 1)

                ' JLCL compares the row's result with the current best, with ItemPXFS "1" choosing
                ' the flag passed as its third argument; a row replaces the best only when JLCL
                ' returns True, and all three fields are taken from that same row.
                If JLCL(mmDS.Tables("inc").Rows(dd).Item(2), tmpc, IIf(ItemPXFS = "1", True, False)) Then
                    tmpc = mmDS.Tables("inc").Rows(dd).Item(2)
                    tmpbjz1 = mmDS.Tables("inc").Rows(dd).Item(1)
                    tmpj = mmDS.Tables("inc").Rows(dd).Item(0)
                End If

            Next


            ' An empty ItemRecord means one class row for the whole group, keyed by project, group
            ' and sport type; otherwise each pipe entry is handled with its own group and id.
            If ModuleMain.ItemRecord = "" Then
                tmpconn.Open()
                Try
                If tmpc <> "" Then
                    tmpsql = "select * from class where ProjectName=? and GroupAllName=? and  SportsType=?"
                    tmpffbdb = New System.Data.OleDb.OleDbDataAdapter(tmpsql, tmpconn)
                    AddTextParameters(tmpffbdb.SelectCommand, tmprg3, tmprg1, Sport_Type)
                    tmpffbdb.Fill(mmDS, "classtable")
                    ' Fill appends to an existing table, which is why classtable is cleared after
                    ' each use; otherwise cc would also count rows from earlier lookups.
                    cc = mmDS.Tables("classtable").Rows.Count

                    If cc < 1 Then
                        yfz = "insert into class (ProjectName,GroupAllName,SportsType,BJ_ID,BJ_JBID,cj," & _
                        "lrsj,gsf,mysql) values(" & _
                        "?,?,?,?,?," & _
                        "?,?,?,?)"

                        tmpczcl = New System.Data.OleDb.OleDbCommand(yfz, tmpconn)
                        ' Values follow the ? order of the insert: project, group, sport type, the
                        ' holder name from IdToName, the column-0 value as BJ_JBID, the result
                        ' converted by dec_cj_num with the ItemSJGS format, the current time as
                        ' yyyy-MM-dd HH:mm:ss, Sportifo, and intsj1.
                        AddTextParameters(tmpczcl, tmprg3, tmprg1, Sport_Type, ModuleMain.IdToName(tmpbjz1), tmpj, _
                        ModuleKey_Convert.dec_cj_num(ModuleMain.ItemSJGS, tmpc, False), Format(Now, "yyyy-MM-dd HH:mm:ss"), Sportifo, intsj1)
                        tmpczcl.ExecuteNonQuery()
                    Else

                        yfz = "update class set BJ_ID =?,BJ_JBID=?,cj=?" & _
                        ",lrsj=?,gsf=?,mysql=?" & _
                        " where ProjectName=? and GroupAllName=? and  SportsType=?"
                        updjbcl = New System.Data.OleDb.OleDbCommand(yfz, tmpconn)
                        ' The update binds the same six values first, then the three key values
                        ' for its WHERE clause, matching the ? order.
                        AddTextParameters(updjbcl, IdToName(tmpbjz1), tmpj, ModuleKey_Convert.dec_cj_num(ModuleMain.ItemSJGS, tmpc, False), _
                        Format(Now, "yyyy-MM-dd HH:mm:ss"), Sportifo, intsj1, tmprg3, tmprg1, Sport_Type)
                        updjbcl.ExecuteNonQuery()
                    End If
                    mmDS.Tables("classtable").Clear()
                    ' Clearing the whole DataSet also empties "inc", which no longer matters
                    ' because the best row is already held in tmpc, tmpbjz1 and tmpj.
                    mmDS.Clear()
                End If
                Finally
                ' Finally closes the connection even when a statement throws; the exception still
                ' reaches the caller.
                tmpconn.Close()
                End Try

            Else

                If tmpc <> "" Then
                    For dd = 0 To tmpyqmx.Length - 1

                        ' Empty entries, such as the middle one in "a||b", are skipped.
                        If tmpyqmx(dd) <> "" Then
                            tmpIdpd = tmpyqmx(dd)
                            czhj = ModuleMain.ItemRecord
                            tmpzb = tmpyqzb(dd)
                            ' czsx is the record currently stored for this entry, fetched by
                            ' getYSJL and converted by keyGridpress with the ItemSJGS format so
                            ' JLCL can compare it with tmpc.
                            czsx = ModuleKey_Convert.keyGridpress(getYSJL(tmprg3, tmpzb, tmpyqcz(dd)), ModuleMain.ItemSJGS, True)

                            ' When JLCL ranks the new best above the stored record, the entry's
                            ' class row, found by project, entry group and BJ_JBID, is inserted or
                            ' overwritten with the best row, using the entry's FS value as mysql.
                            If JLCL(tmpc, czsx, IIf(ItemPXFS = "1", True, False)) Then
                                tmpconn.Open()
                                Try
                                tmpsql = "select * from class where ProjectName=? and GroupAllName=? and BJ_JBID=?"
                                tmpffbdb = New System.Data.OleDb.OleDbDataAdapter(tmpsql, tmpconn)
                                AddTextParameters(tmpffbdb.SelectCommand, tmprg3, tmpzb, tmpyqcz(dd))
                                tmpffbdb.Fill(mmDS, "classtable")
                                cc = mmDS.Tables("classtable").Rows.Count
                                If cc < 1 Then
                                    yfz = "insert into class (ProjectName,GroupAllName,SportsType,BJ_ID,BJ_JBID,cj," + _
                                    "lrsj,gsf,mysql) values(" + _
                                    "?,?,?,?,?," + _
                                    "?,?,?,?)"

                                    tmpczcl = New System.Data.OleDb.OleDbCommand(yfz, tmpconn)
                                    AddTextParameters(tmpczcl, tmprg3, tmpzb, tmpyqcz(dd), ModuleMain.IdToName(tmpbjz1), tmpj, _
                                    ModuleKey_Convert.dec_cj_num(ModuleMain.ItemSJGS, tmpc, False), Format(Now, "yyyy-MM-dd HH:mm:ss"), Sportifo, tmpyqzy(dd))
                                    tmpczcl.ExecuteNonQuery()
                                Else


                                    yfz = "update class set BJ_ID =?,BJ_JBID=?,cj=?" + _
                                    ",lrsj=?,gsf=?,mysql=?" + _
                                    " where ProjectName=? and GroupAllName=? and BJ_JBID=?"
                                    czclMyCommand = New System.Data.OleDb.OleDbCommand(yfz, tmpconn)
                                    AddTextParameters(czclMyCommand, IdToName(tmpbjz1), tmpj, ModuleKey_Convert.dec_cj_num(ModuleMain.ItemSJGS, tmpc, False), _
                                    Format(Now, "yyyy-MM-dd HH:mm:ss"), Sportifo, tmpyqzy(dd), tmprg3, tmpzb, tmpyqcz(dd))
                                    czclMyCommand.ExecuteNonQuery()
                                End If
                                mmDS.Tables("classtable").Clear()
                                Finally
                                tmpconn.Close()
                                End Try
                            Else
                                ' Otherwise the stored rows for this entry are reloaded and
                                ' written back one at a time; their columns 4 to 9 feed BJ_ID,
                                ' BJ_JBID, cj, lrsj, gsf and mysql.
                                tmpconn.Open()
                                Try
                                tmpsql = "select * from class where ProjectName=? and GroupAllName=? and BJ_JBID=?"
                                tmpffbdb = New System.Data.OleDb.OleDbDataAdapter(tmpsql, tmpconn)
                                AddTextParameters(tmpffbdb.SelectCommand, tmprg3, tmpzb, tmpyqcz(dd))
                                tmpffbdb.Fill(mmDS, "classtable2")

                                ' With no matching rows tmpzy is -1, so the loop below does not
                                ' run.
                                tmpzy = (mmDS.Tables("classtable2").Rows.Count - 1)
                                Finally
                                tmpconn.Close()
                                End Try

                                For bb = 0 To tmpzy

                                    ' DBNull text columns become empty strings and a DBNull column
                                    ' 9 becomes 1, so these bound values are never DBNull.
                                    If Not IsDBNull(mmDS.Tables("classtable2").Rows(bb).Item(4)) Then
                                        ' tmprg1 is reused here as BJ_ID text; in this branch each
                                        ' entry takes its group from tmpzb, so the earlier group
                                        ' key is not read again.
                                        tmprg1 = mmDS.Tables("classtable2").Rows(bb).Item(4)
                                    Else
                                        tmprg1 = ""
                                    End If
                                    If Not IsDBNull(mmDS.Tables("classtable2").Rows(bb).Item(5)) Then
                                        tmprg2 = mmDS.Tables("classtable2").Rows(bb).Item(5)
                                    Else
                                        tmprg2 = ""
                                    End If

                                    If Not IsDBNull(mmDS.Tables("classtable2").Rows(bb).Item(7)) Then
                                        tmpcz = mmDS.Tables("classtable2").Rows(bb).Item(7)
                                    Else
                                        tmpcz = ""
                                    End If

                                    If Not IsDBNull(mmDS.Tables("classtable2").Rows(bb).Item(8)) Then
                                        tmpmx = mmDS.Tables("classtable2").Rows(bb).Item(8)
                                    Else
                                        tmpmx = ""
                                    End If

                                    If Not IsDBNull(mmDS.Tables("classtable2").Rows(bb).Item(9)) Then
                                        intsj1 = mmDS.Tables("classtable2").Rows(bb).Item(9)
                                    Else
                                        intsj1 = CInt("1")
                                    End If

                                    tmpconn.Open()
                                    Try
                                    ' This lookup matches ItemSeq rather than BJ_JBID, binding the
                                    ' entry's JB value to it, and the insert and update below use
                                    ' the same key.
                                    tmpsql = "select * from class where ProjectName=? and GroupAllName=? and ItemSeq=?"
                                    tmpffbdb = New System.Data.OleDb.OleDbDataAdapter(tmpsql, tmpconn)
                                    AddTextParameters(tmpffbdb.SelectCommand, tmprg3, tmpzb, tmpyqcz(dd))
                                    tmpffbdb.Fill(mmDS, "classtable")
                                    cc = mmDS.Tables("classtable").Rows.Count
                                    If cc < 1 Then
                                        yfz = "insert into class (ProjectName,GroupAllName,SportsType,BJ_ID,BJ_JBID,cj," & _
                                        "lrsj,gsf,mysql) values(" & _
                                        "?,?,?,?,?," & _
                                        "?,?,?,?)"

                                        tmpczcl = New System.Data.OleDb.OleDbCommand(yfz, tmpconn)
                                        ' Column 6 passes through keyGridpress with False, the
                                        ' opposite flag from the conversion used for czsx.
                                        AddTextParameters(tmpczcl, tmprg3, tmpzb, tmpyqcz(dd), tmprg1, tmprg2, _
                                        ModuleKey_Convert.keyGridpress(mmDS.Tables("classtable2").Rows(bb).Item(6), ModuleMain.ItemSJGS, False), tmpcz, tmpmx, intsj1)
                                        tmpczcl.ExecuteNonQuery()
                                    Else

                                        yfz = "update class set BJ_ID =?,BJ_JBID=?,cj=?" & _
                                        ",lrsj=?,gsf=?,mysql=?" & _
                                        " where ProjectName=? and GroupAllName=? and  ItemSeq=?"
                                        addmyCommand = New System.Data.OleDb.OleDbCommand(yfz, tmpconn)
                                        AddTextParameters(addmyCommand, tmprg1, tmprg2, ModuleKey_Convert.keyGridpress(mmDS.Tables("classtable2").Rows(bb).Item(6), ModuleMain.ItemSJGS, False), _
                                        tmpcz, tmpmx, intsj1, tmprg3, tmpzb, tmpyqcz(dd))
                                        addmyCommand.ExecuteNonQuery()
                                    End If
                                    ' Cleared per row so the next row's count starts from zero.
                                    mmDS.Tables("classtable").Clear()
                                    Finally
                                    tmpconn.Close()
                                    End Try


                                Next
                                ' Emptied so the next entry's Fill does not add to this entry's
                                ' rows.
                                mmDS.Tables("classtable2").Clear()
                            End If
                        End If
                    Next
                End If
            End If
            mmDS.Clear()

        End If

    End Sub

    ''' <summary>
    ''' Adds one OleDb parameter per value, in the order given; OleDb binds by position, so the "?"
    ''' name is irrelevant and only the order links each value to its marker.
    ''' </summary>
    Private Shared Sub AddTextParameters(ByVal cmd As OleDbCommand, ByVal ParamArray values() As Object)
        For Each value As Object In values
            ' Each value is bound as text: Nothing becomes "" and an Integer such as 5 becomes
            ' "5".
            Dim text As String = "" & value
            cmd.Parameters.AddWithValue("?", text)
        Next
    End Sub


End Class
End Namespace
