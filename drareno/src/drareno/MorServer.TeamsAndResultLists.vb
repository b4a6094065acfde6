Imports System.Data.OleDb

Namespace drareno
Partial Public Class MorServer
    Inherits System.Windows.Forms.Form

    Private Function LoadListItemtype(ByVal Gname As String, ByVal Iname As String) As String
        Dim Conn As New OleDbConnection(ConnStr1 & ModuleMain.OpenFileName)
        Dim ds As New DataSet
        Dim i As Integer
        Dim da As OleDbDataAdapter
        Dim Js As String

        Conn.Open()
        Try
        da = New OleDbDataAdapter("" & Iname.Trim & "" & Gname.Trim & "", Conn)
        da.Fill(ds, "")
        Js = ""
        For i = 0 To ds.Tables("").Rows.Count - 1
            Js = Js & "" & ds.Tables("").Rows(i).Item(0)
        Next
        Finally
        Conn.Close()
        End Try
        Conn = Nothing
        If InStr(Js, "") > 0 Then Js = ""
        LoadListItemtype = Js
    End Function

    Private Function CheckCJ(ByVal Gname As String, ByVal Iname As String, ByVal Itype As String) As String
        Dim I As Integer

        CheckCJ = ""
        For I = 1 To Grid1.Rows - 1
            If Grid1.Cell(I, 2).Text = Gname And Grid1.Cell(I, 3).Text = Iname And Grid1.Cell(I, 4).Text = Itype Then
                CheckCJ = ""
                Exit Function
            End If
        Next
    End Function

    Private Function LoadAllTeam(ByVal Gname As String, ByVal Iname As String, ByVal Itype As String) As String
        Dim Conn As New OleDbConnection(ConnStr1 & ModuleMain.OpenFileName)
        Dim ds As New DataSet
        Dim i As Integer
        Dim sTemp As String
        Dim STeam As String
        Dim da As OleDbDataAdapter
        Dim TTeam As String
        Dim RadStr As String
        Conn.Open()
        Try
        sTemp = "" & Iname.Trim & "" & Gname.Trim & "" & Itype.Trim & ""
        da = New OleDbDataAdapter(sTemp, Conn)
        da.Fill(ds, "")
        TTeam = ""
        For i = 0 To ds.Tables("").Rows.Count - 1
            STeam = ds.Tables("").Rows(i).Item(0)
            RadStr = Strings.Right(STeam, STeam.Length - InStr(STeam, "", CompareMethod.Binary))

            If InStr(TTeam, "" & RadStr & "") <= 0 Then
                TTeam = TTeam & RadStr & ""
            End If
        Next
        TTeam = TTeam.Replace("", "")
        Finally
        Conn.Close()
        End Try
        Conn = Nothing
        LoadAllTeam = TTeam
    End Function

    Private Function LoadResultList(ByVal Gname As String, ByVal Iname As String, ByVal Itype As String) As String
        Dim Gtime As String
        Dim team1 As String
        Dim team2 As String
        Dim k1 As String
        Dim k2 As String
        Dim k3 As String
        Dim k4 As String
        Dim k5 As String
        Dim i As Integer
        Dim ds As New DataSet
        Dim ID As String
        Dim da As OleDbDataAdapter
        Dim Js As String
        Dim L9 As String

        Dim CjGs As String
        Dim Conn As New OleDbConnection(ConnStr1 & ModuleMain.OpenFileName)

        Conn.Open()
        Try
        L9 = "" & Iname & "" & Gname & "" & Itype & ""

        CjGs = ModuleMain.Get_ItemCJGS(Iname, Gname)
        da = New OleDbDataAdapter(L9, Conn)
        da.Fill(ds, "")
        Js = ""
        For i = 0 To ds.Tables("").Rows.Count - 1

            If IsDBNull(ds.Tables("").Rows(i).Item(0)) = True Then
                Gtime = ""
            Else
                Gtime = CStr(ds.Tables("").Rows(i).Item(0))
            End If
            If IsDBNull(ds.Tables("").Rows(i).Item(1)) = True Then
                ID = ""
            Else
                ID = ModuleMain.IdToName(CStr(ds.Tables("").Rows(i).Item(1)))
            End If
            If IsDBNull(ds.Tables("").Rows(i).Item(2)) = True Then
                team1 = ""
            Else
                team1 = CStr(ds.Tables("").Rows(i).Item(2))
            End If
            If IsDBNull(ds.Tables("").Rows(i).Item(3)) = True Then
                team2 = ""
            Else
                team2 = CStr(dec_cj_num(CjGs, CDbl(ds.Tables("").Rows(i).Item(3)), True))
            End If

            If IsDBNull(ds.Tables("").Rows(i).Item(4)) = True Then
                k1 = ""
            Else
                k1 = CStr(ds.Tables("").Rows(i).Item(4))
            End If

            If IsDBNull(ds.Tables("").Rows(i).Item(5)) = True Then
                k2 = ""
            Else
                k2 = CStr(ds.Tables("").Rows(i).Item(5))
            End If
            If Itype = "" Or Itype = "" Or Itype = "" Then
                If IsDBNull(ds.Tables("").Rows(i).Item(1)) = True Then
                    k3 = ""
                Else
                    k3 = CStr(rise(Gname, Iname, Itype, CStr(ds.Tables("").Rows(i).Item(1))))
                End If
            Else
                If IsDBNull(ds.Tables("").Rows(i).Item(6)) = True Then
                    k3 = ""
                Else
                    k3 = CStr(ds.Tables("").Rows(i).Item(6))
                End If
            End If

            If IsDBNull(ds.Tables("").Rows(i).Item(7)) = True Then
                k4 = ""
            Else
                k4 = CStr(ds.Tables("").Rows(i).Item(7))
            End If
            If IsDBNull(ds.Tables("").Rows(i).Item(8)) = True Then
                k5 = ""
            Else
                k5 = CStr(ds.Tables("").Rows(i).Item(8))
            End If
            Js = Js & "" & Gtime & "" & ID & "" & team1 & "" & team2 & "" & k1 & "" & k2 & "" & k3 & "" & k4 & "" & k5
        Next
        Finally
        Conn.Close()
        End Try
        Conn = Nothing
        LoadResultList = Js
    End Function

    Private Function show_webMatchPro(ByVal utype As String, ByVal gname As String, ByVal iname As String, ByVal itype As String) As String
        Dim Cni As Integer
        Dim Conn As New OleDbConnection(ConnStr1 & ModuleMain.OpenFileName)
        Dim ds As New DataSet
        Dim L9, Gtime, CjStr, TempTeam, IdName, ShowStr, IdText As String
        Dim pdfst As String
        Dim CjGs As String
        Dim ItemCjGs As String

        Dim da As OleDbDataAdapter
        Dim t As Integer
        Dim DB2 As String
        Dim HomewaterA As String
        Conn.Open()
        Try
        L9 = "" & gname & "" & iname & "" & itype & ""
        da = New OleDbDataAdapter(L9, Conn)
        da.Fill(ds, "")
        Cni = ds.Tables("").Rows.Count

        If Cni > 0 Then
            show_webMatchPro = ""
            HomewaterA = ""
            DB2 = ""
            For t = 0 To Cni - 1
                CjStr = CStr(ds.Tables("").Rows(t).Item(""))
                If Not IsDBNull(ds.Tables("").Rows(t).Item("")) Then
                    TempTeam = CStr(ds.Tables("").Rows(t).Item(""))
                Else

                    TempTeam = ""

                End If

                If Not IsDBNull(ds.Tables("").Rows(t).Item("")) Then
                    pdfst = CStr(ds.Tables("").Rows(t).Item(""))
                Else

                    pdfst = ""

                End If
                DB2 = pdfst

                If Not IsDBNull(ds.Tables("").Rows(t).Item("")) Then
                    ShowStr = CStr(ds.Tables("").Rows(t).Item(""))
                Else
                    ShowStr = ""
                End If

                If TempTeam = "" Then
                    IdName = CStr(ds.Tables("").Rows(t).Item(""))
                Else
                    IdName = ""
                End If

                IdText = ModuleMain.IdToName(CStr(ds.Tables("").Rows(t).Item("")))

                If IsDBNull(ds.Tables("").Rows(t).Item("")) = False Then
                    CjGs = CStr(ds.Tables("").Rows(t).Item(""))
                Else
                    CjGs = ""
                End If
                If CjGs <> "" Then
                    ItemCjGs = ModuleMain.Get_ItemCJGS(iname, gname)
                    Gtime = CStr(dec_cj_num(ItemCjGs, CDbl(CjGs), True))
                Else

                    Gtime = ""
                End If

                If HomewaterA <> DB2 And pdfst.Length > 2 And InStr(pdfst, "", CompareMethod.Binary) > 1 Then
                    Dim j As Integer
                    j = InStr(pdfst, "", CompareMethod.Binary)

                    Dim str As String
                    str = "" & Strings.Right(pdfst, pdfst.Length - j) & "-" & Strings.Left(pdfst, j - 1) & ""

                    show_webMatchPro = show_webMatchPro & "" & str & ""

                End If

                show_webMatchPro = show_webMatchPro & "" & ShowStr & "" & IdName & "" & IdText & "" & CjStr & "" & CStr(t) & "" & Gtime & "" & CStr(t) & ""

                HomewaterA = pdfst
            Next
        Else
            show_webMatchPro = ""
        End If
        Finally
        Conn.Close()
        End Try

    End Function
End Class
End Namespace
