Imports peldafen
Imports Aspose.Cells
Imports System.Web.HttpUtility
Namespace drareno
Partial Public Class Etiming
    Inherits System.Windows.Forms.Form

    '登记成绩
    Private Sub fpdb_writespotrscore(ByVal dbname As String, ByVal GID As Integer, ByVal sex As Integer, ByVal sort As String, ByVal prop As Integer, ByVal Item As String, ByVal allnum As Integer, ByVal allItem As String, ByVal Layer As Integer, ByVal grp As Integer, ByVal Nowgroup As String, ByVal allGrp As Integer)

        If dbname = "" Then
            MsgBox(My.Resources.strtmp186662, MsgBoxStyle.Critical, My.Resources.strtmp376)
            Exit Sub
        End If
        If GID = -1 Then
            MsgBox(My.Resources.strtmp186682, MsgBoxStyle.Critical, My.Resources.strtmp376)
            Exit Sub
        End If

        Dim allGrpwhere As String = allgrps(allGrp, grp)

        Dim counteam As String
        If allItem <> "" Then
            counteam = Item & My.Resources.strtmp272 & allItem
        Else
            counteam = Item
        End If

        Dim dbtable1 As String
        If Layer = 0 Then
            dbtable1 = My.Resources.strtmp188962
        ElseIf Layer = 2 Then
            dbtable1 = My.Resources.strtmp188996
        ElseIf Layer = 3 Then
            dbtable1 = My.Resources.strtmp189032
        Else
            dbtable1 = My.Resources.strtmp189086
        End If


        Dim conn1 As New OleDb.OleDbConnection(My.Resources.strtmp1444 & OpenFileName)
        Dim SQL1 As String = My.Resources.strtmp189126 & Nowgroup & My.Resources.strtmp51944 & counteam & My.Resources.strtmp189300 & dbtable1 & My.Resources.strtmp189316 & allGrpwhere & My.Resources.strtmp96648
        Dim oledbdata1 As New DataSet
        conn1.Open()
        Dim odapter1 As New OleDb.OleDbDataAdapter(SQL1, conn1)
        odapter1.Fill(oledbdata1, My.Resources.strtmp1806)
        If oledbdata1.Tables(My.Resources.strtmp1806).Rows.Count > 0 Then
            Dim conn1ac As New OleDb.OleDbConnection(My.Resources.strtmp1444 & dbname)
            conn1ac.Open()

            Dim aunum As Integer     '轮次号码
            Dim grpname, project As String
            Dim recordnum As Integer

            For i As Integer = 0 To oledbdata1.Tables(My.Resources.strtmp1806).Rows.Count - 1
                Try
                    If IsDBNull(oledbdata1.Tables(My.Resources.strtmp1806).Rows(i).Item(0)) Then
                        aunum = maxaunum + oledbdata1.Tables(My.Resources.strtmp1806).Rows(i).Item(1)
                    ElseIf InStr(oledbdata1.Tables(My.Resources.strtmp1806).Rows(i).Item(0), My.Resources.strtmp2732) > 0 Then
                        aunum = maxaunum + oledbdata1.Tables(My.Resources.strtmp1806).Rows(i).Item(1)
                    Else
                        aunum = oledbdata1.Tables(My.Resources.strtmp1806).Rows(i).Item(0)
                    End If
                Catch ex As Exception
                    aunum = 0
                    MsgBox(My.Resources.strtmp189356, MsgBoxStyle.Critical, My.Resources.strtmp376)
                    conn1ac.Close()
                    conn1.Close()
                    Exit Sub
                End Try

                grpname = IdToName(oledbdata1.Tables(My.Resources.strtmp1806).Rows(i).Item(1))
                project = oledbdata1.Tables(My.Resources.strtmp1806).Rows(i).Item(2)
                recordnum = oledbdata1.Tables(My.Resources.strtmp1806).Rows(i).Item(3)
                '查询是否有
                If allItem = "" Then
                    SQL1 = My.Resources.strtmp189430 & Item & My.Resources.strtmp186950 & GID & My.Resources.strtmp188486 & sort & My.Resources.strtmp188512 & sex & My.Resources.strtmp188538 & grp & My.Resources.strtmp189512 & prop & My.Resources.strtmp188562 & Layer & My.Resources.strtmp189538 & grpname & My.Resources.strtmp189564 & project & My.Resources.strtmp700
                Else
                    SQL1 = My.Resources.strtmp189430 & Item & My.Resources.strtmp186950 & GID & My.Resources.strtmp188486 & sort & My.Resources.strtmp188512 & sex & My.Resources.strtmp188588 & allItem & My.Resources.strtmp188618 & grp & My.Resources.strtmp189600 & prop & My.Resources.strtmp188562 & Layer & My.Resources.strtmp189538 & grpname & My.Resources.strtmp189564 & project & My.Resources.strtmp700
                End If

                Dim oledbdata1ac As New DataSet
                Dim odapter1ac As New OleDb.OleDbDataAdapter(SQL1, conn1ac)
                oledbdata1ac.Clear()
                odapter1ac.Fill(oledbdata1ac, My.Resources.strtmp1806)
                If oledbdata1ac.Tables(My.Resources.strtmp1806).Rows.Count < 1 Then
                    Dim SQLdbs1 As String
                    SQLdbs1 = My.Resources.strtmp189624
                    If allItem = "" Then
                        SQLdbs1 = SQLdbs1 & My.Resources.strtmp55232 & GID & My.Resources.strtmp188876 & sex & My.Resources.strtmp2774 & sort & My.Resources.strtmp4062 & prop & My.Resources.strtmp2774 & Item & My.Resources.strtmp4062 & allnum & My.Resources.strtmp188886 & Layer & My.Resources.strtmp2732 & grp & My.Resources.strtmp2732 & recordnum & My.Resources.strtmp2732 & aunum & My.Resources.strtmp2774 & grpname & My.Resources.strtmp56526 & project & My.Resources.strtmp60722
                    Else
                        SQLdbs1 = SQLdbs1 & My.Resources.strtmp55232 & GID & My.Resources.strtmp188876 & sex & My.Resources.strtmp2774 & sort & My.Resources.strtmp4062 & prop & My.Resources.strtmp2774 & Item & My.Resources.strtmp4062 & allnum & My.Resources.strtmp2774 & allItem & My.Resources.strtmp4062 & Layer & My.Resources.strtmp2732 & grp & My.Resources.strtmp2732 & recordnum & My.Resources.strtmp2732 & aunum & My.Resources.strtmp2774 & grpname & My.Resources.strtmp56526 & project & My.Resources.strtmp60722
                    End If

                    Dim cmd As New OleDb.OleDbCommand(SQLdbs1, conn1ac)
                    cmd.ExecuteNonQuery()
                End If
            Next
            conn1ac.Close()

        End If
        conn1.Close()
    End Sub
    Private Sub fpdb_writeSort(ByVal dbname As String, ByVal GID As Integer)

        If dbname = "" Then
            MsgBox(My.Resources.strtmp186662, MsgBoxStyle.Critical, My.Resources.strtmp376)
            Exit Sub
        End If
        If GID = -1 Then
            MsgBox(My.Resources.strtmp186682, MsgBoxStyle.Critical, My.Resources.strtmp376)
            Exit Sub
        End If

        Labelmsg.Text = My.Resources.strtmp189864
        Panel2.Refresh()

        Dim conn As New OleDb.OleDbConnection(My.Resources.strtmp1444 & OpenFileName)
        Dim Sqladb As String = My.Resources.strtmp189886
        Dim oledbdata As New DataSet
        conn.Open()
        Dim odapter1 As New OleDb.OleDbDataAdapter(Sqladb, conn)
        conn.Close()
        odapter1.Fill(oledbdata, My.Resources.strtmp186832)
        If oledbdata.Tables(My.Resources.strtmp186832).Rows.Count > 0 Then

            Dim conn1ac As New OleDb.OleDbConnection(My.Resources.strtmp1444 & dbname)
            Dim oledbdata1ac As New DataSet
            Dim sql1ac As String
            Dim cmd As OleDb.OleDbCommand
            conn1ac.Open()
            Try

            ProgressBar1.Maximum = oledbdata.Tables(My.Resources.strtmp186832).Rows.Count - 1

            For i As Integer = 0 To oledbdata.Tables(My.Resources.strtmp186832).Rows.Count - 1

                ProgressBar1.Value = i
                ProgressBar1.Refresh()

                sql1ac = My.Resources.strtmp189980 & oledbdata.Tables(My.Resources.strtmp186832).Rows(i).Item(1) & My.Resources.strtmp186950 & GID
                Dim odapter1ac As New OleDb.OleDbDataAdapter(sql1ac, conn1ac)
                oledbdata1ac.Clear()
                odapter1ac.Fill(oledbdata1ac, My.Resources.strtmp1806)
                If oledbdata1ac.Tables(My.Resources.strtmp1806).Rows.Count < 1 Then
                    Dim SQLdbs1 As String
                    SQLdbs1 = (My.Resources.strtmp190046 & GID & My.Resources.strtmp2732 & CInt(oledbdata.Tables(My.Resources.strtmp186832).Rows(i).Item(0)) & My.Resources.strtmp2774) + oledbdata.Tables(My.Resources.strtmp186832).Rows(i).Item(1) + My.Resources.strtmp60722
                    cmd = New OleDb.OleDbCommand(SQLdbs1, conn1ac)
                    cmd.ExecuteNonQuery()
                End If
            Next
            cmd = Nothing
            Finally
            conn1ac.Close()
            End Try
        Else
            MsgBox(My.Resources.strtmp186682, MsgBoxStyle.Critical, My.Resources.strtmp376)
        End If
        odapter1.Dispose()
        oledbdata.Dispose()
    End Sub


End Class
End Namespace
