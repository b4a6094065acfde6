Imports System.Data.OleDb
Imports System.IO
Namespace drareno
Partial Public Class Etiming
    Inherits System.Windows.Forms.Form

    Private Sub FPDB_GetSportScore(ByVal group As String, ByVal Item_name As String, ByVal ItemType As String, ByVal Itemnum As Integer)
        Dim dbpath As String
        Dim subeventname As String
        Dim Sexstring As String
        Dim itemid As String
        Dim Name As String
        Dim Arg As String
        Dim Dep As String
        Dim cjgs As String
        Dim objExecute As OleDbCommand
        Dim objExConnection As OleDbConnection
        Dim CnnDB As OleDbConnection
        dbpath = Me.FP_DBPath.Text
        Dim GameID1 As Integer
        GameID1 = getgameID(dbpath)
        If GameID1 = -1 Then
            MsgBox(LNG.ReadMsg(193398), MsgBoxStyle.Critical, LNG.ReadMsg(376))
            Exit Sub
        End If

        Dim Itinp As Boolean
        Dim I, MaxItemCount As Integer
        Dim Itemclass As Integer
        Dim Item_type As String
        Dim Item_sc As String
        Dim OpenFilenames As String
        Dim Sqlstring As String
        Dim classs As Integer

        If InStr(group, LNG.ReadMsg(2442)) > 0 Then
            classs = 0
        ElseIf InStr(group, LNG.ReadMsg(2456)) > 0 Then
            classs = 1
        Else

            MsgBox(LNG.ReadMsg(188316), MsgBoxStyle.Information, LNG.ReadMsg(376))
            classs = -1
        End If


        If ItemType = LNG.ReadMsg(52130) Then
            Itemclass = 0
        ElseIf ItemType = LNG.ReadMsg(52138) Then
            Itemclass = 1
        ElseIf ItemType = LNG.ReadMsg(52146) Then
            Itemclass = 2
        ElseIf ItemType = LNG.ReadMsg(27690) Or ItemType = LNG.ReadMsg(36396) Then
            Itemclass = 3
        Else
            MsgBox(LNG.ReadMsg(192970), MsgBoxStyle.Information, LNG.ReadMsg(376))
            Itemclass = -1
        End If

        If (classs <> -1) And (Itemclass <> -1) And Itemnum > 0 Then

            subeventname = Replace(Replace(group, LNG.ReadMsg(2442), ""), LNG.ReadMsg(2456), "")
            If (InStr(Item_name, LNG.ReadMsg(272)) > 0 _
                And InStr(Item_name, LNG.ReadMsg(92754)) > 0) Then
                Item_type = Microsoft.VisualBasic.Left(Item_name, InStr(Item_name, LNG.ReadMsg(272)) - 1)             'strItemType
                Item_sc = Microsoft.VisualBasic.Right(Item_name, Len(Item_name) - InStr(Item_name, LNG.ReadMsg(272)))            'strItemSc

                Sqlstring = LNG.ReadMsg(192988) & classs & LNG.ReadMsg(193126) & subeventname & LNG.ReadMsg(193176) & Itemclass & LNG.ReadMsg(193204) & GameID1 & LNG.ReadMsg(191100) & Item_type & LNG.ReadMsg(187654) & Item_sc & LNG.ReadMsg(700)
            Else
                Item_type = Item_name
                Item_sc = ""
                Sqlstring = LNG.ReadMsg(192988) & classs & LNG.ReadMsg(193126) & subeventname & LNG.ReadMsg(193176) & Itemclass & LNG.ReadMsg(193204) & GameID1 & LNG.ReadMsg(191100) & Item_type & LNG.ReadMsg(700)
            End If
            Dim Ditems As DataSet
            CnnDB = New OleDbConnection(LNG.ReadMsg(1444) & dbpath)
            Dim DsItemsinfo As New DataSet
            Ditems = New DataSet
            CnnDB.Open()
            Try

            Ditems.Clear()
            Itinp = True
            For I = 1 To Itemnum
                OpenFilenames = Sqlstring & LNG.ReadMsg(193232) & I
                Dim DA As OleDbDataAdapter = New OleDbDataAdapter(OpenFilenames, CnnDB)
                DsItemsinfo.Clear()
                DA.Fill(DsItemsinfo, LNG.ReadMsg(1806))
                DA.Fill(Ditems, LNG.ReadMsg(1806))
                If DsItemsinfo.Tables(LNG.ReadMsg(1806)).Rows.Count < 1 Then
                    MsgBox(LNG.ReadMsg(193254), MsgBoxStyle.Information, LNG.ReadMsg(376))
                    Itinp = False
                    Exit For
                End If
            Next
            If Itinp Then
                MaxItemCount = MsgBox(LNG.ReadMsg(67448) & Ditems.Tables(LNG.ReadMsg(1806)).Rows.Count & LNG.ReadMsg(193294), MsgBoxStyle.Information + MsgBoxStyle.YesNo, LNG.ReadMsg(376))
                If MaxItemCount = vbYes Then
                    objExConnection = New OleDbConnection(LNG.ReadMsg(1444) & OpenFileName)
                    objExConnection.Open()
                    Try
                    Dim StrWrite As String
                    If classs = 0 Then
                        Sexstring = LNG.ReadMsg(2436)
                    Else
                        Sexstring = LNG.ReadMsg(2450)
                    End If

                    For I = 0 To (Ditems.Tables(LNG.ReadMsg(1806)).Rows.Count - 1)
                        Name = Ditems.Tables(LNG.ReadMsg(1806)).Rows(I).Item(0)
                        Dep = Ditems.Tables(LNG.ReadMsg(1806)).Rows(I).Item(1)
                        Arg = Ditems.Tables(LNG.ReadMsg(1806)).Rows(I).Item(2)
                        itemid = NameSexToID(Name, Dep, Sexstring, subeventname)
                        cjgs = getcjGS(Item_name, group)
                        StrWrite = LNG.ReadMsg(174030) & Replace(Arg, "'", "''") & LNG.ReadMsg(193320) & Replace(group, "'", "''") & LNG.ReadMsg(193362) & Replace(Item_name, "'", "''") & LNG.ReadMsg(5960) & Replace(ItemType, "'", "''") & LNG.ReadMsg(5140) & Replace(Dep, "'", "''") & LNG.ReadMsg(5996) & Replace(itemid, "'", "''") & LNG.ReadMsg(700)
                        objExecute = New OleDbCommand(StrWrite, objExConnection)
                        objExecute.ExecuteNonQuery()
                        objExecute.Dispose()
                    Next
                    Finally
                        If objExecute IsNot Nothing Then objExecute.Dispose()
                        objExConnection.Close()
                    End Try
                    GroupName = group
                    ItemName = Item_name
                    ItemSequence = ItemType
                    ProessMode = False
                    Dim NewFrom As Form = New Itemprocess
                    NewFrom.Visible = False
                    NewFrom.ShowDialog()
                    NewFrom.Dispose()
                End If
            End If

            Finally
                CnnDB.Close()
            End Try

        End If
    End Sub
    Private Sub fpdb_writeNowrow(ByVal group As String, ByVal Item_name As String, ByVal ItemType As String, ByVal Item_sc As String, ByVal Itemnum As Integer)
        Dim dbpath As String
        Dim itemid_arg As String
        Dim itemid_dep As String
        Dim Itemnum_new As String
        Dim intitemnum As Integer
        Dim VItemid_arg As String
        Dim GameID1 As Integer

        Dim itemsection As String
        dbpath = Me.FP_DBPath.Text
        GameID1 = getgameID(dbpath)
        If dbpath = "" Then
            MsgBox(LNG.ReadMsg(186662), MsgBoxStyle.Critical, LNG.ReadMsg(376))
            Exit Sub
        End If
        If GameID1 = -1 Then
            MsgBox(LNG.ReadMsg(186682), MsgBoxStyle.Critical, LNG.ReadMsg(376))
            Exit Sub
        End If

        Dim Nclass As String
        Dim Item_scsz As String

        Dim fileName As String
        fileName = Application.StartupPath + LNG.ReadMsg(1844) 'data file

        Dim ItemGroup As String
        Dim SubEvent As Boolean
        SubEvent = False


        Dim ItemSc As String
        Dim classs As Integer
        classs = 0

        ItemGroup = group
        itemid_dep = ItemGroup
        If InStr(ItemGroup, LNG.ReadMsg(2442)) > 0 Then
            Nclass = 0
        ElseIf InStr(ItemGroup, LNG.ReadMsg(2456)) > 0 Then
            Nclass = 1
        Else
            If SubEvent = False Then
                MsgBox(LNG.ReadMsg(188316), MsgBoxStyle.Information, LNG.ReadMsg(376))
                SubEvent = True
            End If
            Nclass = -1
        End If

        ItemGroup = Replace(Replace(ItemGroup, LNG.ReadMsg(2442), ""), LNG.ReadMsg(2456), "")
        Item_scsz = Item_name
        If (InStr(Item_scsz, LNG.ReadMsg(272)) > 0 _
                 And InStr(Item_scsz, LNG.ReadMsg(92754)) > 0) Then
            itemsection = LNG.ReadMsg(68328)
            Dim arrStr() As String = Item_scsz.Split("-"c)
            Try
                Item_scsz = arrStr(0)
                Itemnum_new = 1
                ItemSc = arrStr(1)
            Catch ex As Exception
                MsgBox(LNG.ReadMsg(188384), MsgBoxStyle.Critical, LNG.ReadMsg(376))
                Itemnum_new = 0
                ItemSc = ""
            End Try

        Else

            If ItemType = LNG.ReadMsg(36372) Then
                itemsection = LNG.ReadMsg(20848)
                Itemnum_new = 0
                ItemSc = ""
            ElseIf ItemType = LNG.ReadMsg(6494) Then
                itemsection = LNG.ReadMsg(137746)
                Itemnum_new = 0
                ItemSc = ""
            Else
                itemsection = LNG.ReadMsg(20848)
                Itemnum_new = 0
                ItemSc = ""
            End If

        End If


        If Item_sc = LNG.ReadMsg(52130) Then
            VItemid_arg = 0
        ElseIf Item_sc = LNG.ReadMsg(52138) Then
            VItemid_arg = 1
        ElseIf Item_sc = LNG.ReadMsg(52146) Then
            VItemid_arg = 2
        ElseIf Item_sc = LNG.ReadMsg(27690) Or Item_sc = LNG.ReadMsg(36396) Then
            VItemid_arg = 3
        Else
            VItemid_arg = 4
        End If

        itemid_arg = CStr(Itemnum)

        Dim ItemNumCNT As Integer
        ItemNumCNT = 0


        If Nclass <> -1 Then
            For intitemnum = 1 To itemid_arg
                ItemNumCNT = ItemNumCNT + fpdb_writespotrscoreItem(dbpath, GameID1, Nclass, ItemGroup, itemsection, Item_scsz, Itemnum_new, ItemSc, VItemid_arg, intitemnum, itemid_dep, itemid_arg)
            Next
            MsgBox(LNG.ReadMsg(193448) & ItemNumCNT & LNG.ReadMsg(193458), MsgBoxStyle.Information, LNG.ReadMsg(376))
        End If

    End Sub

End Class
End Namespace
