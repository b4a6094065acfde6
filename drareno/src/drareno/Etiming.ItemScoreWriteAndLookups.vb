Imports FlexCell
Imports System.Data.OleDb
Namespace drareno
Partial Public Class Etiming
    Inherits System.Windows.Forms.Form


    Private Function fpdb_writespotrscoreItem(ByVal dbname As String, ByVal GID As Integer, ByVal sex As Integer, ByVal sort As String, ByVal prop As Integer, ByVal Item As String, ByVal allnum As Integer, ByVal allItem As String, ByVal Layer As Integer, ByVal grp As Integer, ByVal Nowgroup As String, ByVal allGrp As Integer) As Integer
        If dbname = "" Then
            MsgBox("数据库名称无效，无法插入！", MsgBoxStyle.Critical, "错误")
            Return False
        End If
        If GID = -1 Then
            MsgBox("比赛项目编号无效！", MsgBoxStyle.Critical, "错误")
            Return False
        End If
        Dim sGroup As String = allgrps(allGrp, grp)
        Dim strSort As String
        Dim TName As String
        If allItem <> "" Then
            TName = Item + "+" + allItem
        Else
            TName = Item
        End If
        If Layer = 0 Then
            strSort = "A_Score"
        Else
            If Layer = 1 Then
                strSort = "B_Score"
            Else
                If Layer = 2 Then
                    strSort = "C_Score"
                Else
                    If Layer = 3 Then
                        strSort = "D_Score"
                    Else
                        strSort = "E_Score"
                    End If
                End If
            End If
        End If

        Dim strSQL1, strSQL2 As String
        Dim conn, conn1 As OleDbConnection
        Dim ds, ds1 As DataSet
        Dim da As OleDbDataAdapter
        Dim cmd As OleDbCommand

        conn = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ModuleMain.OpenFileName)
        strSQL1 = "select Score," & Nowgroup & ",GCode,Grp from T_GameResult where " & TName & "<>-1 and " & strSort & " and " & sGroup & " order by Score"
        ds = New DataSet
        conn.Open()
        Try
        da = New OleDbDataAdapter(strSQL1, conn)
        da.Fill(ds, "查询")
        If ds.Tables("查询").Rows.Count > 0 Then
            conn1 = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & dbname)
            Dim j As Integer
            Dim group As String
            Dim m As Integer
            conn1.Open()
            fpdb_writespotrscoreItem = ds.Tables("查询").Rows.Count
            For j = 0 To ds.Tables("查询").Rows.Count - 1
                Try
                    If IsDBNull(ds.Tables("查询").Rows(j)(0)) Then
                        m = maxaunum + ds.Tables("查询").Rows(j)(1)
                    Else
                        If InStr(ds.Tables("查询").Rows(j)(0), ",") > 0 Then
                            m = maxaunum + ds.Tables("查询").Rows(j)(1)
                        Else
                            m = ds.Tables("查询").Rows(j)(0)
                        End If
                    End If

                Catch x As Exception
                    m = 0
                    MsgBox("只有三组数据才能录取前三名成绩！", MsgBoxStyle.Critical, "错误")
                    Exit For
                End Try
                group = IdToName(ds.Tables("查询").Rows(j)(1))
                Dim GCode As String
                GCode = ds.Tables("查询").Rows(j)(2)
                Dim Ggrp As Integer
                Ggrp = ds.Tables("查询").Rows(j)(3)
                If allItem = "" Then
                    strSQL1 = "update " & Item & " set m_is_huojiang=1 where GID=" & GID & " and SortNo=? and bear_sex=" & sex & " and Grp=" & grp & " and Childname <>'' and Childname is not null and Prop=" & prop & " and m_LayerNo=" & Layer & " and group_name=? and GCode=?"
                Else

                    strSQL1 = "update " & Item & " set m_is_huojiang=1 where GID=" & GID & " and SortNo=? and bear_sex=" & sex & " and " & allItem & " and Grp=" & grp & " and Childname <>'' and Childname is not null and Prop=" & prop & " and m_LayerNo=" & Layer & " and group_name=? and GCode=?"
                End If
                ds1 = New DataSet
                cmd = New OleDbCommand(strSQL1, conn1)
                cmd.Parameters.AddWithValue("@SortNo", If(sort, ""))
                cmd.Parameters.AddWithValue("@group_name", If(group, ""))
                cmd.Parameters.AddWithValue("@GCode", If(GCode, ""))
                ds1.Clear()
                If cmd.ExecuteNonQuery() < 1 Then
                    strSQL2 = "insert into T_SportScore(GID,bear_sex,SortNo,Prop,BodyNo,allnum,allItem,m_LayerNo,Grp,matchGroNo,m_Score,group_name,GCode)"
                    If allItem = "" Then
                        strSQL2 = strSQL2 & " values(" & GID & "," & sex & ",?," & prop & ",?," & allnum & ",''," & Layer & "," & grp & "," & Ggrp & "," & m & ",?,?)"
                    Else
                        strSQL2 = strSQL2 & " values(" & GID & "," & sex & ",?," & prop & ",?," & allnum & ",?," & Layer & "," & grp & "," & Ggrp & "," & m & ",?,?)"
                    End If
                    cmd = New OleDbCommand(strSQL2, conn1)
                    cmd.Parameters.AddWithValue("@SortNo", If(sort, ""))
                    cmd.Parameters.AddWithValue("@BodyNo", If(Item, ""))
                    If allItem <> "" Then
                        cmd.Parameters.AddWithValue("@allItem", allItem)
                    End If
                    cmd.Parameters.AddWithValue("@group_name", If(group, ""))
                    cmd.Parameters.AddWithValue("@GCode", If(GCode, ""))
                    cmd.ExecuteNonQuery()
                End If

            Next
            conn1.Close()
        Else
            fpdb_writespotrscoreItem = False
        End If
        Finally
            If conn1 IsNot Nothing Then conn1.Close()
            conn.Close()
        End Try
    End Function

    Private Sub Grid1_ButtonClick(ByVal Sender As Object, ByVal e As FlexCell.Grid.ButtonClickEventArgs) Handles Grid1.ButtonClick
        Dim row, Col As Integer
        row = Grid1.ActiveCell.Row
        Col = Grid1.ActiveCell.Col
        If Col = 10 Then
            fpdb_writeNowrow(Grid1.Cell(row, 4).Text, Grid1.Cell(row, 5).Text, Grid1.Cell(row, 9).Text, Grid1.Cell(row, 6).Text, Grid1.Cell(row, 8).Text)
        ElseIf Col = 11 Then
            FPDB_GetSportScore(Grid1.Cell(row, 4).Text, Grid1.Cell(row, 5).Text, Grid1.Cell(row, 6).Text, Grid1.Cell(row, 8).Text)
        End If
    End Sub

    Private Function getcjGS(ByVal Item As String, ByVal Group As String) As String
        Dim Item1 As String = ""
        Dim Item2 As String = ""
        Dim conn, conn1 As OleDbConnection
        Dim da, da1 As OleDbDataAdapter
        Dim ds As DataSet
        Dim num As Integer
        conn = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ModuleMain.OpenFileName)
        Dim ZdPath As String = System.Windows.Forms.Application.StartupPath + "\FieldEvent\" + "field.mdb"
        conn1 = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ZdPath)
        ds = New DataSet
        conn.Open()
        da = New OleDbDataAdapter("select Grp From T_REGISTEREDPROJECT where Item=? and GroupNAME=?", conn)
        da.SelectCommand.Parameters.AddWithValue("@Item", If(Item, ""))
        da.SelectCommand.Parameters.AddWithValue("@GroupNAME", If(Group, ""))
        da.Fill(ds, "查询")
        conn.Close()
        num = ds.Tables("查询").Rows.Count
        If num > 0 Then
            If IsDBNull(ds.Tables("查询").Rows(0)(0)) Then
                Return ""
            Else
                Return ds.Tables("查询").Rows(0)(0)
            End If
        Else
            If InStr(Item, "+") > 0 Then
                Item1 = Microsoft.VisualBasic.Left(Item, InStr(Item, "+") - 1)
                Item2 = Microsoft.VisualBasic.Right(Item, Len(Item) - InStr(Item, "+"))
                conn1.Open()
                da1 = New OleDbDataAdapter("select ItemGNum From Group_ItemZD where ZB=? and XZ=?", conn1)
                da1.SelectCommand.Parameters.AddWithValue("@ZB", Item1)
                da1.SelectCommand.Parameters.AddWithValue("@XZ", Item2)
                da1.Fill(ds, "cc")
                num = ds.Tables("cc").Rows.Count
                conn1.Close()
                If num > 0 Then
                    If IsDBNull(ds.Tables("cc").Rows(0)(0)) Then
                        Return ""
                    Else
                        Return ds.Tables("cc").Rows(0)(0)
                    End If
                Else
                    Return ""
                End If
            Else
                Return ""
            End If
        End If
    End Function

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub Grid2_ButtonClick(ByVal Sender As Object, ByVal e As FlexCell.Grid.ButtonClickEventArgs)

    End Sub

    Private Function Get_Item_Type(ByVal ItemName As String, ByVal ItemGroup As String) As String
        Dim conn As OleDbConnection
        Dim da As OleDbDataAdapter
        Dim ds As DataSet
        conn = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ModuleMain.OpenFileName)
        Dim strSQL1 As String
        strSQL1 = "Select Item_Class From T_REGISTEREDPROJECT Where GroupNAME=? and Item=?"
        ds = New DataSet
        conn.Open()
        da = New OleDbDataAdapter(strSQL1, conn)
        da.SelectCommand.Parameters.AddWithValue("@GroupNAME", If(ItemGroup, ""))
        da.SelectCommand.Parameters.AddWithValue("@Item", If(ItemName, ""))
        da.Fill(ds, "CC")
        If ds.Tables("CC").Rows.Count > 0 Then
            If IsDBNull(ds.Tables("CC").Rows(0)(0)) Then
                Get_Item_Type = ""
            Else
                Get_Item_Type = ds.Tables("CC").Rows(0)(0)
            End If
        Else
            Get_Item_Type = ""
        End If
        conn.Close()
    End Function

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Function getQNID(ByVal qnname As String)
        If qnname <> "" Then
            Dim conn As OleDbConnection
            Dim da As OleDbDataAdapter
            Dim ds As DataSet
            Dim QudaoPath As String = System.Windows.Forms.Application.StartupPath + "\FieldEvent\" + "field.mdb"
            conn = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & QudaoPath)
            ds = New DataSet
            conn.Open()
            da = New OleDbDataAdapter("select GroupNo from T_Group where GroupName=?", conn)
            da.SelectCommand.Parameters.AddWithValue("@GroupName", qnname)
            da.Fill(ds, "cc")
            conn.Close()
            If ds.Tables("cc").Rows.Count > 0 Then
                Return ds.Tables("cc").Rows(0)(0)
            Else
                Return 0
            End If
        Else
            Return 0
        End If
    End Function

End Class
End Namespace
