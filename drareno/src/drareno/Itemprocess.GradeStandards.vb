' Builds the grade-standard table for the current group and item. It queries a standards row from
' the Access database under the startup path, then picks six scores either from a per-group table
' in the open file or from an INI fallback. GridDJ is filled with six rows, each pairing a
' formatted standard with its score. GeadeBList drives the work and calls installGread whenever
' the per-group score string is missing, empty or too short. Results are left in GridDJ, in
' Thisgrade.A (scores) and in Thisgrade.B (formatted standards), so callers read those after the
' call, with GroupName, ItemName, ItemSJGS and OpenFileName set beforehand.
Imports System.Data.OleDb
Imports VB = Hidden_Itemprocess_VB

Namespace drareno
Partial Public Class Itemprocess
    Inherits System.Windows.Forms.Form
    ' 与 Itemprocess.RecordList 相同：含 "+" 或 "-" 的成绩先经 get_cj_num、dec_cj_num 还原
    Private Const KeyChar1 As String = "+"
    Private Const KeyChar2 As String = "-"

    ''' <summary>
    ''' Does nothing when GroupName is empty. GridDJ keeps only its first row and Thisgrade.B stays
    ''' empty when getsex returns neither recognised value, no standards row is found, or ItemSJGS
    ''' is empty; Thisgrade.A is written only on the full path. Exceptions from the queries reach
    ''' the caller after the Finally block closes the connections.
    ''' </summary>
    Private Sub GeadeBList()
        Dim num As Integer
        Dim no_wh As Boolean
        Dim inipath As String
        Dim sexstr As String
        Dim conn As OleDbConnection
        Dim str1 As String
        Dim myset1 As DataSet
        Dim oda1 As OleDbDataAdapter
        Dim cjhead1 As String
        Dim ms_32 As String
        Dim ms_30 As String
        Dim ms_25 As String
        Dim ms_20 As String
        Dim ms_15 As String
        Dim ms_10 As String
        Dim MSArray As String()
        Dim tmpMS As String
        Dim tmp1_32 As String
        Dim tmp1_30 As String
        Dim tmp1_25 As String
        Dim tmp1_20 As String
        Dim tmp1_15 As String
        Dim tmp1_10 As String
        Dim conn2 As OleDbConnection
        Dim myTable As DataTable
        Dim myRow As DataRow
        Dim count As Integer
        Dim oda2 As OleDbDataAdapter
        Dim myset2 As DataSet
        Dim str2 As String
        Dim msset2 As String
        Dim MSYZArray As String()
        Dim tmpMS_32 As String
        Dim tmpMS_30 As String
        Dim tmpMS_25 As String
        Dim tmpMS_20 As String
        Dim tmpMS_15 As String
        Dim tmpMS_10 As String
        If GroupName <> "" Then
            inipath = Application.StartupPath & VB.inisjgs
            ' The INI flag chooses which query fragment goes into the first standards query; the
            ' retry below drops that fragment entirely.
            no_wh = GetINI(VB.ini_section, VB.ini_key1, False, inipath)
            If no_wh Then
                str1 = VB.str_zcb
            Else
                str1 = VB.str_zcb_zb
            End If
            ' Clearing the grid and Thisgrade.B before any lookup means an early exit shows no
            ' standards left over from a previous group.
            GridDJ.Rows = 1
            num = 0
            inipath = Application.StartupPath & VB.acc_path
            conn = New OleDbConnection(VB.odbcconn & inipath)
            sexstr = getsex(GroupName)
            Thisgrade.B = ""
            If sexstr = VB.sex_1 Or sexstr = VB.sex_2 Then
              Try
                myset1 = New DataSet
                conn.Open()
                cjhead1 = VB.cj_head1 & sexstr & VB.cj_head2 & ItemName & VB.cj_head3 & str1 & VB.cj_head4
                myset1 = New DataSet
                oda1 = New OleDbDataAdapter(cjhead1, conn)
                oda1.Fill(myset1, VB.table)
                num = myset1.Tables(VB.table).Rows.Count
                ' When the narrower query returns no rows, it is repeated without str1; since the
                ' table is still empty at that point, the rows come only from this broader query.
                If num < 1 Then
                    cjhead1 = VB.cj_head1 & sexstr & VB.cj_head2 & ItemName & VB.cj_head4
                    oda1 = New OleDbDataAdapter(cjhead1, conn)
                    oda1.Fill(myset1, VB.table)
                End If
                num = myset1.Tables(VB.table).Rows.Count
                conn.Close()
                ' Only the first returned row is used below, and its columns 2 to 7 supply the six
                ' values shown in the grid.
                If num >= 1 And ItemSJGS <> "" Then
                    conn2 = New OleDbConnection(VB.odbcconn & OpenFileName)
                    conn2.Open()
                    ' Lists the tables of type VB.table_type in the open file and sets count to 1
                    ' if VB.tname is among them, so the per-group query is never run against a
                    ' table that is not there.
                    myTable = conn2.GetOleDbSchemaTable(System.Data.OleDb.OleDbSchemaGuid.Tables, New [Object]() {Nothing, Nothing, Nothing, VB.table_type})
                    count = 0
                    For Each myRow In myTable.Rows
                        If myRow(VB.tname_field) = VB.tname Then
                            count = 1
                            Exit For
                        End If
                    Next
                    conn2.Close()
                    If count = 1 Then
                        myset2 = New DataSet
                        str2 = VB.str_select & GroupName & VB.tname1
                        conn2.Open()
                        oda2 = New OleDbDataAdapter(str2, conn2)
                        oda2.Fill(myset2, VB.tname_table)
                        ' count is reused here as the number of matching rows.
                        count = myset2.Tables(VB.tname_table).Rows.Count
                        If count > 0 Then
                            If IsDBNull(myset2.Tables(VB.tname_table).Rows(0)(VB.ms_fields)) Then
                                msset2 = installGread()
                            Else
                                tmpMS = myset2.Tables(VB.tname_table).Rows(0)(VB.ms_fields)
                                If tmpMS = "" Then
                                    msset2 = installGread()
                                Else
                                    ' A stored score string is used only if it splits on "#" into
                                    ' at least six parts; a null, empty or shorter value falls
                                    ' back to installGread.
                                    MSYZArray = Split(tmpMS, "#")
                                    If MSYZArray.Length < 6 Then
                                        msset2 = installGread()
                                    Else
                                        msset2 = tmpMS
                                    End If
                                End If
                            End If
                        Else
                            msset2 = installGread()
                        End If
                        conn2.Close()
                    Else
                        msset2 = installGread()
                    End If
                    ' Each of the six scores is taken from its position when numeric, else
                    ' replaced by a fixed default. For example, "40#35#a#20#15#10" gives 40, 35,
                    ' 20, 20, 15, 10, because position 2 fails IsNumeric and takes its default of
                    ' 20.
                    MSArray = Split(msset2, "#")
                    If IsNumeric(MSArray(0)) = True Then
                        ms_32 = MSArray(0)
                    Else
                        ms_32 = 30
                    End If
                    If IsNumeric(MSArray(1)) = True Then
                        ms_30 = MSArray(1)
                    Else
                        ms_30 = 25
                    End If
                    If IsNumeric(MSArray(2)) = True Then
                        ms_25 = MSArray(2)
                    Else
                        ms_25 = 20
                    End If
                    If IsNumeric(MSArray(3)) = True Then
                        ms_20 = MSArray(3)
                    Else
                        ms_20 = 15
                    End If
                    If IsNumeric(MSArray(4)) = True Then
                        ms_15 = MSArray(4)
                    Else
                        ms_15 = 10
                    End If
                    If IsNumeric(MSArray(5)) = True Then
                        ms_10 = MSArray(5)
                    Else
                        ms_10 = 5
                    End If
                    ' Each standard column is handled the same way. A null becomes an empty cell,
                    ' and a value containing "+" or "-" is first reduced by get_cj_num and decoded
                    ' by dec_cj_num for ItemSJGS. The result is then formatted by keyGridpress for
                    ' the same ItemSJGS.
                    If IsDBNull(myset1.Tables(VB.table).Rows(0)(2)) Then
                        tmp1_32 = ""
                    Else
                        If InStr(myset1.Tables(VB.table).Rows(0)(2), KeyChar1) > 0 Or _
                        InStr(myset1.Tables(VB.table).Rows(0)(2), KeyChar2) > 0 Then
                            tmpMS_32 = get_cj_num(myset1.Tables(VB.table).Rows(0)(2))
                            tmpMS_32 = dec_cj_num(ItemSJGS, tmpMS_32, True)
                        Else
                            tmpMS_32 = myset1.Tables(VB.table).Rows(0)(2)
                        End If
                        tmp1_32 = keyGridpress(tmpMS_32, ItemSJGS, True)
                    End If
                    If IsDBNull(myset1.Tables(VB.table).Rows(0)(3)) Then
                        tmp1_30 = ""
                    Else
                        If InStr(myset1.Tables(VB.table).Rows(0)(3), KeyChar1) > 0 Or _
                        InStr(myset1.Tables(VB.table).Rows(0)(3), KeyChar2) > 0 Then
                            tmpMS_30 = get_cj_num(myset1.Tables(VB.table).Rows(0)(3))
                            tmpMS_30 = dec_cj_num(ItemSJGS, tmpMS_30, True)
                        Else
                            tmpMS_30 = myset1.Tables(VB.table).Rows(0)(3)
                        End If
                        tmp1_30 = keyGridpress(tmpMS_30, ItemSJGS, True)
                    End If
                    If IsDBNull(myset1.Tables(VB.table).Rows(0)(4)) Then
                        tmp1_25 = ""
                    Else
                        If InStr(myset1.Tables(VB.table).Rows(0)(4), KeyChar1) > 0 Or _
                        InStr(myset1.Tables(VB.table).Rows(0)(4), KeyChar2) > 0 Then
                            tmpMS_25 = get_cj_num(myset1.Tables(VB.table).Rows(0)(4))
                            tmpMS_25 = dec_cj_num(ItemSJGS, tmpMS_25, True)
                        Else
                            tmpMS_25 = myset1.Tables(VB.table).Rows(0)(4)
                        End If
                        tmp1_25 = keyGridpress(tmpMS_25, ItemSJGS, True)
                    End If
                    If IsDBNull(myset1.Tables(VB.table).Rows(0)(5)) Then
                        tmp1_20 = ""
                    Else
                        If InStr(myset1.Tables(VB.table).Rows(0)(5), KeyChar1) > 0 Or _
                        InStr(myset1.Tables(VB.table).Rows(0)(5), KeyChar2) > 0 Then
                            tmpMS_20 = get_cj_num(myset1.Tables(VB.table).Rows(0)(5))
                            tmpMS_20 = dec_cj_num(ItemSJGS, tmpMS_20, True)
                        Else
                            tmpMS_20 = myset1.Tables(VB.table).Rows(0)(5)
                        End If
                        tmp1_20 = keyGridpress(tmpMS_20, ItemSJGS, True)
                    End If
                    If IsDBNull(myset1.Tables(VB.table).Rows(0)(6)) Then
                        tmp1_15 = ""
                    Else
                        If InStr(myset1.Tables(VB.table).Rows(0)(6), KeyChar1) > 0 Or _
                        InStr(myset1.Tables(VB.table).Rows(0)(6), KeyChar2) > 0 Then
                            tmpMS_15 = get_cj_num(myset1.Tables(VB.table).Rows(0)(6))
                            tmpMS_15 = dec_cj_num(ItemSJGS, tmpMS_15, True)
                        Else
                            tmpMS_15 = myset1.Tables(VB.table).Rows(0)(6)
                        End If
                        tmp1_15 = keyGridpress(tmpMS_15, ItemSJGS, True)
                    End If
                    If IsDBNull(myset1.Tables(VB.table).Rows(0)(7)) Then
                        tmp1_10 = ""
                    Else
                        If InStr(myset1.Tables(VB.table).Rows(0)(7), KeyChar1) > 0 Or _
                        InStr(myset1.Tables(VB.table).Rows(0)(7), KeyChar2) > 0 Then
                            tmpMS_10 = get_cj_num(myset1.Tables(VB.table).Rows(0)(7))
                            tmpMS_10 = dec_cj_num(ItemSJGS, tmpMS_10, True)
                        Else
                            tmpMS_10 = myset1.Tables(VB.table).Rows(0)(7)
                        End If
                        tmp1_10 = keyGridpress(tmpMS_10, ItemSJGS, True)
                    End If
                    ' Resets to the first row again and appends six rows in fixed order, each
                    ' built from a label in VB, the formatted standard, a separator and the score.
                    With GridDJ
                        .Rows = 1
                        .AddItem(VB.t_32 & tmp1_32 & VB.table_addtext & ms_32, True)
                        .AddItem(VB.t_30 & tmp1_30 & VB.table_addtext & ms_30, True)
                        .AddItem(VB.t_25 & tmp1_25 & VB.table_addtext & ms_25, True)
                        .AddItem(VB.t_20 & tmp1_20 & VB.table_addtext & ms_20, True)
                        .AddItem(VB.t_15 & tmp1_15 & VB.table_addtext & ms_15, True)
                        .AddItem(VB.t_10 & tmp1_10 & VB.table_addtext & ms_10, True)
                    End With
                    ' Both strings list the six values in the same order, joined by
                    ' VB.table_jgadd, so position n of Thisgrade.A is the score for the standard
                    ' at position n of Thisgrade.B.
                    Thisgrade.A = ms_32 & VB.table_jgadd & ms_30 & VB.table_jgadd & ms_25 & VB.table_jgadd & ms_20 & VB.table_jgadd & ms_15 & VB.table_jgadd & ms_10
                    Thisgrade.B = tmp1_32 & VB.table_jgadd & tmp1_30 & VB.table_jgadd & tmp1_25 & VB.table_jgadd & tmp1_20 & VB.table_jgadd & tmp1_15 & VB.table_jgadd & tmp1_10
                End If
              Finally
                ' conn is closed again here in case an exception came before the earlier Close;
                ' conn2 is still Nothing unless the per-group lookup was reached.
                conn.Close()
                If conn2 IsNot Nothing Then conn2.Close()
              End Try
            End If
        End If
    End Sub
    ''' <summary>
    ''' Builds the fallback score string from six keys of the INI file under the startup directory,
    ''' reading each with an empty default. It joins them with VB.table_jgadd in the same order
    ''' GeadeBList reads them back. A missing key leaves an empty element, which fails IsNumeric in
    ''' GeadeBList and takes that position's default.
    ''' </summary>
    Private Function installGread() As String
        Dim m1_32 As String
        Dim m1_30 As String
        Dim m1_25 As String
        Dim m1_20 As String
        Dim m1_15 As String
        Dim m1_10 As String
        Dim Txt_Path As String
        Txt_Path = Application.StartupPath & VB.table_ini
        m1_32 = GetINI(VB.table_name, VB.m_32, "", Txt_Path)
        m1_30 = GetINI(VB.table_name, VB.m_30, "", Txt_Path)
        m1_25 = GetINI(VB.table_name, VB.m_25, "", Txt_Path)
        m1_20 = GetINI(VB.table_name, VB.m_20, "", Txt_Path)
        m1_15 = GetINI(VB.table_name, VB.m_15, "", Txt_Path)
        m1_10 = GetINI(VB.table_name, VB.m_10, "", Txt_Path)
        Return m1_32 & VB.table_jgadd & m1_30 & VB.table_jgadd & m1_25 & VB.table_jgadd & m1_20 & VB.table_jgadd & m1_15 & VB.table_jgadd & m1_10
    End Function

End Class
End Namespace
