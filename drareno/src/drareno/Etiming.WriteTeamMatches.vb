Imports System.Data.OleDb
Namespace drareno
Partial Public Class Etiming
    Inherits System.Windows.Forms.Form

    Private Sub fpdb_writeTeam(ByVal dbname As String, ByVal GID As Integer)
        If dbname = "" Then
            MsgBox(mrodefunc.lcs(513), MsgBoxStyle.Critical + MsgBoxStyle.DefaultButton1, mrodefunc.lcs(512))
            Exit Sub
        End If
        If GID = -1 Then
            MsgBox(mrodefunc.lcs(533), MsgBoxStyle.Critical + MsgBoxStyle.DefaultButton1, mrodefunc.lcs(512))
            Exit Sub
        End If
        Dim sql As String
        Dim myconn As New OleDbConnection(mrodefunc.dbprovider & OpenFileName)
        sql = "SELECT * FROM schedules"
        Dim RS1 As New DataSet
        myconn.Open()
        Dim MyData As New OleDbDataAdapter(sql, myconn)
        myconn.Close()
        MyData.Fill(RS1, "schedules")
        Labelmsg.Text = lcs(543)
        Panel2.Refresh()

        If RS1.Tables("schedules").Rows.Count > 0 Then
            '新建成绩库
            Dim myconnn As New OleDbConnection(mrodefunc.dbprovider & dbname)
            Dim RS2 As New DataSet
            myconnn.Open()
            Try

            Dim ss As OleDbCommand
            Dim UPsqls As Boolean = False
            Dim allDrs As Integer '算y的Drs
            Dim spath As String
            spath = Application.StartupPath + "\Config\score.mdb"
            allDrs = 0
            Dim SCIIII As String
            Dim sqlstart As Integer '第几局
            If (IsDBNull(RS1.Tables("schedules").Rows(0).Item(5))) Then
                SCIIII = ""
            Else
                SCIIII = CType(RS1.Tables("schedules").Rows(0).Item(5), String)
            End If

            If Not IsDBNull(RS1.Tables("schedules").Rows(0).Item(8)) Then
                If RS1.Tables("schedules").Rows(0).Item(8) = "等级赛" Then
                    sqlstart = 0
                Else
                    sqlstart = -1
                End If
            Else
                sqlstart = 0
            End If

            ProgressBar1.Maximum = RS1.Tables("schedules").Rows.Count - 1
            For i As Integer = 0 To RS1.Tables("schedules").Rows.Count - 1
                ProgressBar1.Value = i
                ProgressBar1.Refresh()
                Dim orderNo As String
                Dim playerA As String
                Dim playerB As String
                Dim SWinner As String
                Dim Arnd, Brnd As String
                Dim Drs As String

                orderNo = CType(RS1.Tables("schedules").Rows(i).Item(0), String)

                Dim rawOrderNo As String = orderNo
                If (InStr(orderNo, "") > 0) Then
                    Arnd = CType(0, String)
                ElseIf (InStr(orderNo, "") > 0) Then
                    Arnd = CType(1, String)
                Else
                    If Not UPsqls Then
                        MsgBox(lcs(546), MsgBoxStyle.Information + MsgBoxStyle.DefaultButton1, lcs(512))
                        UPsqls = True
                    End If
                    Arnd = CType(-1, String)
                End If

                orderNo = Replace(orderNo, "", "")
                orderNo = Replace(orderNo, "", "")

                playerA = CType(RS1.Tables("schedules").Rows(i).Item(1), String)
                If InStr(playerA, "-") > 0 And InStr(playerA, "") > 0 Then
                    SWinner = ""
                    Dim jst As String() = playerA.Split(CChar("-"))
                    Try
                        playerA = jst(0)
                        Brnd = CType(1, String)
                        playerB = jst(1)
                    Catch ex As Exception
                        MsgBox(lcs(547), MsgBoxStyle.Critical + MsgBoxStyle.DefaultButton1, lcs(512))
                        Brnd = CType(0, String)
                        playerB = ""
                    End Try
                Else
                    If RS1.Tables("schedules").Rows(i).Item(7) = "" Then
                        SWinner = ""
                        Brnd = CType(0, String)
                        playerB = ""
                    ElseIf RS1.Tables("schedules").Rows(i).Item(7) = "" Then
                        SWinner = ""
                        Brnd = CType(0, String)
                        playerB = ""
                    Else
                        SWinner = ""
                        Brnd = CType(0, String)
                        playerB = ""
                    End If
                End If

                If RS1.Tables("schedules").Rows(i).Item(2) = "" Then
                    Drs = CType(0, String)
                ElseIf RS1.Tables("schedules").Rows(i).Item(2) = "" Then
                    Drs = CType(1, String)
                ElseIf RS1.Tables("schedules").Rows(i).Item(2) = "" Then
                    Drs = CType(2, String)
                Else
                    If RS1.Tables("schedules").Rows(i).Item(2) = "" Or RS1.Tables("schedules").Rows(i).Item(2) = "" Then
                        Drs = CType(3, String)
                    Else
                        Drs = CType(4, String)
                    End If
                End If

                Dim schduledNo As String = CType(RS1.Tables("schedules").Rows(i).Item(4), Integer)
                Dim Singsname As String

                If (IsDBNull(RS1.Tables("schedules").Rows(i).Item(6))) Then
                    Singsname = ""
                Else
                    Singsname = CType(RS1.Tables("schedules").Rows(i).Item(6), String)
                End If
                If InStr(Singsname, "-") > 0 Then
                    Singsname = Microsoft.VisualBasic.Left(Singsname, InStr(Singsname, "-") - 1)
                End If


                Dim cpdate As String
                If (IsDBNull(RS1.Tables("schedules").Rows(i).Item(5))) Then
                    cpdate = Format(Now(), "yyyy-MM-dd")
                Else
                    cpdate = CType(RS1.Tables("schedules").Rows(i).Item(5), String)
                End If

                Dim CPDKEY As String = cpdate + "" + Singsname
                If SCIIII = "" Then
                    allDrs = 1
                Else
                    Dim DRSA As Integer
                    If (IsDBNull(RS1.Tables("schedules").Rows(i).Item(8))) Then
                        DRSA = 0
                    Else
                        If RS1.Tables("schedules").Rows(i).Item(8) = "等级赛" Then
                            DRSA = 1
                        Else
                            DRSA = 2
                        End If
                    End If
                    allDrs = DateDiff("w", CType(CType(SCIIII, String), Date), CType(CType(cpdate, String), Date)) * 2 + DRSA + sqlstart
                End If

                Dim allDrss As String = CType(allDrs, String)

                Dim FIGDGRPCODE As String

                If (IsDBNull(RS1.Tables("schedules").Rows(i).Item(3))) Then
                    FIGDGRPCODE = ""
                Else
                    FIGDGRPCODE = CType(RS1.Tables("schedules").Rows(i).Item(3), Integer)
                End If

                If Not Arnd = -1 Then
                    For ijt As Integer = 1 To CType(schduledNo, Integer)
                        If playerB = "" Then
                            sql = "select * from scores where orderNo='" & playerA & "' and figurecode=" & GID & " and place like '" & orderNo & "' and Arnd=" & Arnd & " and ijs=" & ijt & " and Drs=" & Drs
                        Else
                            sql = "select * from scores where orderNo='" & playerA & "' and figurecode=" & GID & " and place like '" & orderNo & "' and Arnd=" & Arnd & " and Brnd='" & playerB + "' and ijs=" & ijt & " and Drs=" & Drs
                        End If
                        Dim RS2s As New OleDbDataAdapter(sql, myconnn)
                        RS2.Clear()
                        RS2s.Fill(RS2, "scores")
                        If RS2.Tables("scores").Rows.Count < 1 Then
                            Dim sqll As String = "insert into scores (spname,RR,orderNo,figurecode,spnumber,jrs,Arnd," & _
                                                    "Adrs,Brnd,Brnumber,ijs,drs,sname,Singsname,Winner) values ('"

                            If playerB = "" Then
                                sqll = sqll & "" & GID & "" & Arnd & "" & orderNo & "" & SWinner & "" & playerA & "" & Brnd & "" & Drs & "" & ijt & "" & allDrss & "" & CPDKEY & "" & FIGDGRPCODE & "')"
                            Else
                                sqll = sqll & "" & GID & "" & Arnd & "" & orderNo & "" & SWinner & "" & playerA & "" & Brnd & "" & playerB & "" & Drs & "" & ijt & "" & allDrss & "" & CPDKEY & "" & FIGDGRPCODE & "')"
                            End If

                            ss = New OleDbCommand(sqll, myconnn)
                            ss.ExecuteNonQuery()
                        End If

                        Call fpdb_writespotrscore(dbname, GID, Arnd, orderNo, SWinner, playerA, Brnd, playerB, Drs, ijt, rawOrderNo, schduledNo)
                    Next
                End If
            Next

            ss = Nothing
            Finally
            myconnn.Close()
            End Try

        Else
            MsgBox(lcs(565), MsgBoxStyle.Critical + MsgBoxStyle.DefaultButton1, lcs(512))
        End If
        MyData.Dispose()
        RS1.Dispose()
    End Sub

    Private Overloads Function allgrps(ByVal allstr As Integer, ByVal nowstr As Integer) As String
        Dim ssglen, i, k As Integer
        ssglen = CType(allstr, String).Length
        allgrps = CType(nowstr, String)
        i = CType(nowstr, String).Length
        For k = i To ssglen - 1
            allgrps = "" & allgrps
        Next
        allgrps = CType(allstr, String) & "" & allgrps
    End Function

End Class
End Namespace
