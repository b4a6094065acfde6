Option Explicit On
Imports System.Data.OleDb
Imports Microsoft.Win32

Imports System.Runtime.InteropServices.Marshal
Imports vJiGl01UUJfXfNWas3

Namespace drareno
Partial Public Class Etiming
    Inherits System.Windows.Forms.Form

    Private Sub fpdb_writeSporter(ByVal dbname As String, ByVal GID As Integer)
        If dbname = "" Then
            MsgBox(DyyVDbaRvM1YfIq9il.KX0HrYNeb(186662), 16, DyyVDbaRvM1YfIq9il.KX0HrYNeb(376))
            Exit Sub
        End If
        If GID = -1 Then
            MsgBox(DyyVDbaRvM1YfIq9il.KX0HrYNeb(186682), 16, DyyVDbaRvM1YfIq9il.KX0HrYNeb(376))
            Exit Sub
        End If
        Dim tjoledb02 As OleDbConnection = New OleDbConnection(DyyVDbaRvM1YfIq9il.KX0HrYNeb(1444) & OpenFileName)
        Dim tjstr02 As String = DyyVDbaRvM1YfIq9il.KX0HrYNeb(190130)
        Dim tjdata02 As OleDbDataAdapter
        Dim tjds02 As DataSet = New DataSet
        tjoledb02.Open()
        tjdata02 = New OleDbDataAdapter(tjstr02, tjoledb02)
        tjoledb02.Close()
        tjdata02.Fill(tjds02, DyyVDbaRvM1YfIq9il.KX0HrYNeb(186832))
        Dim flag As Boolean = False
        Labelmsg.Text = DyyVDbaRvM1YfIq9il.KX0HrYNeb(190326)
        Panel2.Refresh()
        If tjds02.Tables(DyyVDbaRvM1YfIq9il.KX0HrYNeb(186832)).Rows.Count > 0 Then
            Dim tjoledb As OleDbConnection = New OleDbConnection(DyyVDbaRvM1YfIq9il.KX0HrYNeb(1444) & dbname)
            Dim tjstr As String
            Dim tjdata As OleDbDataAdapter
            Dim tjds As DataSet = New DataSet
            Dim tjds1 As DataSet = New DataSet
            Dim cmd As OleDbCommand
            Dim flag2 As Boolean

            tjoledb.Open()
            Try
            flag2 = False
            Dim saveauid As Integer
            ProgressBar1.Maximum = tjds02.Tables(DyyVDbaRvM1YfIq9il.KX0HrYNeb(186832)).Rows.Count - 1
            For uno As Integer = 0 To tjds02.Tables(DyyVDbaRvM1YfIq9il.KX0HrYNeb(186832)).Rows.Count - 1
                ProgressBar1.Value = uno
                ProgressBar1.Refresh()
                Dim comeout As Integer = 0
                If IsDBNull(tjds02.Tables(DyyVDbaRvM1YfIq9il.KX0HrYNeb(186832)).Rows(uno).Item(1)) Then
                    MsgBox(DyyVDbaRvM1YfIq9il.KX0HrYNeb(190352), 16, DyyVDbaRvM1YfIq9il.KX0HrYNeb(376))
                    Exit For
                End If
                Dim auname As String = CStr(tjds02.Tables(DyyVDbaRvM1YfIq9il.KX0HrYNeb(186832)).Rows(uno).Item(1))
                Try
                    If IsDBNull(tjds02.Tables(DyyVDbaRvM1YfIq9il.KX0HrYNeb(186832)).Rows(uno).Item(2)) Then
                        saveauid = maxaunum + tjds02.Tables(DyyVDbaRvM1YfIq9il.KX0HrYNeb(186832)).Rows(uno).Item(0)
                    Else
                        If IsNumeric(tjds02.Tables(DyyVDbaRvM1YfIq9il.KX0HrYNeb(186832)).Rows(uno).Item(2)) Then
                            saveauid = tjds02.Tables(DyyVDbaRvM1YfIq9il.KX0HrYNeb(186832)).Rows(uno).Item(2)
                        Else
                            saveauid = maxaunum + tjds02.Tables(DyyVDbaRvM1YfIq9il.KX0HrYNeb(186832)).Rows(uno).Item(0)
                        End If
                    End If
                Catch ex As Exception
                    saveauid = 0
                    MsgBox(DyyVDbaRvM1YfIq9il.KX0HrYNeb(189356), 16, DyyVDbaRvM1YfIq9il.KX0HrYNeb(376))
                    Exit For
                End Try
                Dim saveauteam As String = ""
                If IsDBNull(tjds02.Tables(DyyVDbaRvM1YfIq9il.KX0HrYNeb(186832)).Rows(uno).Item(5)) Then
                    MsgBox(DyyVDbaRvM1YfIq9il.KX0HrYNeb(190378), 16, DyyVDbaRvM1YfIq9il.KX0HrYNeb(376))
                    saveauteam = ""
                    Exit For
                Else
                    saveauteam = tjds02.Tables(DyyVDbaRvM1YfIq9il.KX0HrYNeb(186832)).Rows(uno).Item(5)
                End If
                Dim xmei As String = tjds02.Tables(DyyVDbaRvM1YfIq9il.KX0HrYNeb(186832)).Rows(uno).Item(4)
                Dim sex As Integer
                Dim djan As String
                If tjds02.Tables(DyyVDbaRvM1YfIq9il.KX0HrYNeb(186832)).Rows(uno).Item(3) = DyyVDbaRvM1YfIq9il.KX0HrYNeb(2436) Then
                    sex = 0
                ElseIf tjds02.Tables(DyyVDbaRvM1YfIq9il.KX0HrYNeb(186832)).Rows(uno).Item(3) = DyyVDbaRvM1YfIq9il.KX0HrYNeb(2450) Then
                    sex = 1
                Else
                    If flag = False Then
                        MsgBox(DyyVDbaRvM1YfIq9il.KX0HrYNeb(188316), 64, DyyVDbaRvM1YfIq9il.KX0HrYNeb(376))
                        flag = True
                    End If
                    sex = -1
                End If
                If IsDBNull(tjds02.Tables(DyyVDbaRvM1YfIq9il.KX0HrYNeb(186832)).Rows(uno).Item(6)) Then
                    If flag2 = False Then
                        MsgBox(DyyVDbaRvM1YfIq9il.KX0HrYNeb(190404), 16, DyyVDbaRvM1YfIq9il.KX0HrYNeb(376))
                        flag2 = True
                    End If

                    djan = ""
                Else
                    djan = CStr(tjds02.Tables(DyyVDbaRvM1YfIq9il.KX0HrYNeb(186832)).Rows(uno).Item(6))
                End If
                If sex <> -1 Then
                    tjstr = DyyVDbaRvM1YfIq9il.KX0HrYNeb(190430) & auname & DyyVDbaRvM1YfIq9il.KX0HrYNeb(186950) & CStr(GID) & DyyVDbaRvM1YfIq9il.KX0HrYNeb(190502) & CStr(sex) & DyyVDbaRvM1YfIq9il.KX0HrYNeb(188486) & xmei & DyyVDbaRvM1YfIq9il.KX0HrYNeb(189564) & saveauteam & DyyVDbaRvM1YfIq9il.KX0HrYNeb(700)
                    tjdata = New OleDbDataAdapter(tjstr, tjoledb)
                    tjds.Clear()
                    tjdata.Fill(tjds, DyyVDbaRvM1YfIq9il.KX0HrYNeb(1806))
                    If tjds.Tables(DyyVDbaRvM1YfIq9il.KX0HrYNeb(1806)).Rows.Count < 1 Then

                        Dim strmin() As String
                        strmin = Strings.Split(djan, DyyVDbaRvM1YfIq9il.KX0HrYNeb(2732), -1, CompareMethod.Binary)
                        Dim djgo As String = DyyVDbaRvM1YfIq9il.KX0HrYNeb(190524)
                        djgo = djgo & DyyVDbaRvM1YfIq9il.KX0HrYNeb(55232) & CStr(GID) & DyyVDbaRvM1YfIq9il.KX0HrYNeb(190974) & auname & DyyVDbaRvM1YfIq9il.KX0HrYNeb(4062) & CStr(saveauid) & DyyVDbaRvM1YfIq9il.KX0HrYNeb(2732) & sex & DyyVDbaRvM1YfIq9il.KX0HrYNeb(2774) & xmei & DyyVDbaRvM1YfIq9il.KX0HrYNeb(56526) & saveauteam & DyyVDbaRvM1YfIq9il.KX0HrYNeb(700)
                        comeout = 0
                        For indev As Integer = 0 To UBound(strmin)
                            If strmin(indev) <> "" Then
                                If InStr(strmin(indev), DyyVDbaRvM1YfIq9il.KX0HrYNeb(272)) > 0 Then
                                    Dim strleft As String = Strings.Left(strmin(indev), InStr(strmin(indev), DyyVDbaRvM1YfIq9il.KX0HrYNeb(272)) - 1)
                                    Dim strright As String = Strings.Right(strmin(indev), Len(strmin(indev)) - InStr(strmin(indev), DyyVDbaRvM1YfIq9il.KX0HrYNeb(272)))
                                    tjstr = DyyVDbaRvM1YfIq9il.KX0HrYNeb(190986) & CStr(GID) & DyyVDbaRvM1YfIq9il.KX0HrYNeb(191100) & strleft & DyyVDbaRvM1YfIq9il.KX0HrYNeb(187654) & strright & DyyVDbaRvM1YfIq9il.KX0HrYNeb(191126)
                                Else
                                    tjstr = DyyVDbaRvM1YfIq9il.KX0HrYNeb(190986) & CStr(GID) & DyyVDbaRvM1YfIq9il.KX0HrYNeb(191100) & strmin(indev) & DyyVDbaRvM1YfIq9il.KX0HrYNeb(191126)
                                End If
                                tjds1.Clear()
                                tjdata = New OleDbDataAdapter(tjstr, tjoledb)
                                tjdata.Fill(tjds1, DyyVDbaRvM1YfIq9il.KX0HrYNeb(1806))

                                If tjds1.Tables(DyyVDbaRvM1YfIq9il.KX0HrYNeb(1806)).Rows.Count > 0 Then
                                    If comeout >= 5 Then
                                        Exit For
                                    End If
                                    comeout += 1

                                    djgo = djgo & DyyVDbaRvM1YfIq9il.KX0HrYNeb(2732) & tjds1.Tables(DyyVDbaRvM1YfIq9il.KX0HrYNeb(1806)).Rows(0).Item(0) & DyyVDbaRvM1YfIq9il.KX0HrYNeb(2774) & tjds1.Tables(DyyVDbaRvM1YfIq9il.KX0HrYNeb(1806)).Rows(0).Item(1) & DyyVDbaRvM1YfIq9il.KX0HrYNeb(4062) & tjds1.Tables(DyyVDbaRvM1YfIq9il.KX0HrYNeb(1806)).Rows(0).Item(2)
                                    If IsDBNull(tjds1.Tables(DyyVDbaRvM1YfIq9il.KX0HrYNeb(1806)).Rows(0).Item(3)) Then
                                        djgo += DyyVDbaRvM1YfIq9il.KX0HrYNeb(191156)
                                    Else
                                        djgo = djgo & DyyVDbaRvM1YfIq9il.KX0HrYNeb(2774) & tjds1.Tables(DyyVDbaRvM1YfIq9il.KX0HrYNeb(1806)).Rows(0).Item(3) & DyyVDbaRvM1YfIq9il.KX0HrYNeb(700)
                                    End If
                                End If
                            End If
                        Next indev
                        If comeout < 5 Then
                            For indev As Integer = comeout + 1 To 5
                                djgo += DyyVDbaRvM1YfIq9il.KX0HrYNeb(191170)
                            Next indev
                        End If

                        djgo = djgo & DyyVDbaRvM1YfIq9il.KX0HrYNeb(2732) & comeout & DyyVDbaRvM1YfIq9il.KX0HrYNeb(49018)
                        If comeout > 0 Then
                            cmd = New OleDbCommand(djgo, tjoledb)
                            cmd.ExecuteNonQuery()
                        End If
                    End If
                End If
            Next uno
            cmd = Nothing
            Finally
            tjoledb.Close()
            End Try
        Else
            MsgBox(DyyVDbaRvM1YfIq9il.KX0HrYNeb(186682), 16, DyyVDbaRvM1YfIq9il.KX0HrYNeb(376))
        End If
        tjdata02.Dispose()
        tjds02.Dispose()
    End Sub
    Private Function getgameID(ByVal dbname As String) As Integer
        If dbname = "" Then
            MsgBox(DyyVDbaRvM1YfIq9il.KX0HrYNeb(186662), 16, DyyVDbaRvM1YfIq9il.KX0HrYNeb(376))
            Return -1
        End If
        If System.IO.File.Exists(dbname) = False Then
            MsgBox(DyyVDbaRvM1YfIq9il.KX0HrYNeb(191202), 16, DyyVDbaRvM1YfIq9il.KX0HrYNeb(376))
            Return -1
        End If
        Dim tjoledb As OleDbConnection = New OleDbConnection(DyyVDbaRvM1YfIq9il.KX0HrYNeb(1444) & dbname)
        Dim tjstr As String
        Dim tjdata As OleDbDataAdapter
        Dim tjds As DataSet = New DataSet
        tjoledb.Open()
        tjstr = DyyVDbaRvM1YfIq9il.KX0HrYNeb(191218) & ModuleMain.Sportifo & DyyVDbaRvM1YfIq9il.KX0HrYNeb(3920)
        tjdata = New OleDbDataAdapter(tjstr, tjoledb)
        tjdata.Fill(tjds, DyyVDbaRvM1YfIq9il.KX0HrYNeb(1806))
        tjoledb.Close()
        If tjds.Tables(DyyVDbaRvM1YfIq9il.KX0HrYNeb(1806)).Rows.Count < 1 Then
            Return -1
        End If
        Return CInt(tjds.Tables(DyyVDbaRvM1YfIq9il.KX0HrYNeb(1806)).Rows(0).Item(0))
    End Function


End Class
End Namespace
