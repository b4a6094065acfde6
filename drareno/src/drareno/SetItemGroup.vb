Imports System.Data.OleDb
Namespace drareno
''' <summary>
''' 分组分道：把一个项目（组别、项目、赛次）的参赛者抽签分到各组各道。
''' 参赛者是 items 表中 itemtype=组别、itemname=项目、itemsequence=赛次 的行（itemtext 为运动员 id），
''' 和 ItemDcEdit 一样，组次写入 itemplay（"总组数A组号"），道次写入 itemplaytouid（PaoDao 的道次顺序）。
''' 调用者在关闭后读 DialogResult 和 errproess：分组出错时 errproess 为 True。
''' </summary>
Public Class SetItemGroup

    Private Sub SetItemGroup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Labelmsg.Text = ""
        ComboBoxGroup.Items.Clear()
        For Each s As String In ReadList("SELECT DISTINCT itemtype FROM items WHERE itemtype IS NOT NULL ORDER BY itemtype")
            ComboBoxGroup.Items.Add(s)
        Next
        If ComboBoxGroup.Items.Count > 0 Then ComboBoxGroup.SelectedIndex = 0
    End Sub

    Private Sub ComboBoxGroup_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxGroup.SelectedIndexChanged
        ComboBoxItem.Items.Clear()
        For Each s As String In ReadList("SELECT DISTINCT itemname FROM items WHERE itemtype=? AND itemname IS NOT NULL ORDER BY itemname", ComboBoxGroup.Text)
            ComboBoxItem.Items.Add(s)
        Next
        If ComboBoxItem.Items.Count > 0 Then ComboBoxItem.SelectedIndex = 0
    End Sub

    Private Sub ComboBoxItem_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxItem.SelectedIndexChanged
        ComboBoxItemType.Items.Clear()
        For Each s As String In ReadList("SELECT DISTINCT itemsequence FROM items WHERE itemtype=? AND itemname=? ORDER BY itemsequence", ComboBoxGroup.Text, ComboBoxItem.Text)
            ComboBoxItemType.Items.Add(s)
        Next
        If ComboBoxItemType.Items.Count > 0 Then ComboBoxItemType.SelectedIndex = 0
        ' 道数：项目自己的 sportpd，没有时用运动会的 SportPD，再没有用 8 道。
        Dim lanes As String = ""
        Dim pd As List(Of String) = ReadList("SELECT sportpd FROM itemnames WHERE itemgroup=? AND itemname=?", ComboBoxGroup.Text, ComboBoxItem.Text)
        If pd.Count > 0 Then lanes = pd(0)
        If Not IsNumeric(lanes) Then lanes = ModuleMain.SportPD
        If Not IsNumeric(lanes) Then lanes = "8"
        NumericUpDownLanes.Value = Math.Min(Math.Max(CInt(lanes), NumericUpDownLanes.Minimum), NumericUpDownLanes.Maximum)
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If ComboBoxGroup.Text = "" Or ComboBoxItem.Text = "" Then
            MsgBox("请先选择组别和项目！", MsgBoxStyle.Information, "提示")
            Exit Sub
        End If
        errproess = False
        Try
            Dim n As Integer = DrawHeats(ComboBoxGroup.Text, ComboBoxItem.Text, ComboBoxItemType.Text, CInt(NumericUpDownLanes.Value))
            MsgBox(ComboBoxGroup.Text & ComboBoxItem.Text & ComboBoxItemType.Text & "分组完成，共 " & n & " 人。", MsgBoxStyle.Information, "提示")
        Catch ex As Exception
            ' 出错也以 OK 关闭，调用者靠 errproess 判断是否继续。
            errproess = True
            MsgBox("分组出错：" & ex.Message, MsgBoxStyle.Critical, "提示")
        End Try
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' 抽签分组分道，返回分到的人数。组数 = 人数/道数 向上取整，各组人数尽量平均；
    ''' 每组按 PaoDao(道数) 的顺序从中间道往外排。
    ''' </summary>
    Friend Function DrawHeats(ByVal group As String, ByVal item As String, ByVal sequence As String, ByVal lanes As Integer) As Integer
        Dim seqWhere As String
        If sequence = "" Then
            seqWhere = " AND (itemsequence IS NULL OR itemsequence='')"
        Else
            seqWhere = " AND itemsequence=?"
        End If
        Dim cnn As New OleDbConnection(ConnStr1 & OpenFileName)
        Dim ds As New DataSet
        cnn.Open()
        Try
            Dim da As New OleDbDataAdapter("SELECT DISTINCT itemtext FROM items WHERE itemtype=? AND itemname=?" & seqWhere & " AND itemtext IS NOT NULL", cnn)
            da.SelectCommand.Parameters.AddWithValue("?", group)
            da.SelectCommand.Parameters.AddWithValue("?", item)
            If sequence <> "" Then da.SelectCommand.Parameters.AddWithValue("?", sequence)
            da.Fill(ds, "players")
            Dim n As Integer = ds.Tables("players").Rows.Count
            If n = 0 Then Return 0

            Dim heats As Integer = (n + lanes - 1) \ lanes
            Dim perHeat As Integer = (n + heats - 1) \ heats
            Dim laneOrder() As String = ModuleMain.PaoDao(lanes).Split("#")
            ' getfenzunum_str 给出 1..n 的随机排列 "#3#1#2"，即抽签顺序。
            Dim order As New List(Of Integer)
            For Each s As String In ModuleMain.getfenzunum_str(n).Split("#")
                If s <> "" Then order.Add(CInt(s) - 1)
            Next

            Dim sql As String = "UPDATE items SET itemplay=?, itemplaytouid=? WHERE itemtype=? AND itemname=?" & seqWhere & " AND itemtext=?"
            For k As Integer = 0 To n - 1
                Dim heat As Integer = k \ perHeat + 1
                Dim lane As String = laneOrder(k Mod perHeat)
                Dim cmd As New OleDbCommand(sql, cnn)
                cmd.Parameters.AddWithValue("?", CStr(heats) & "A" & Format(heat, "00"))
                cmd.Parameters.AddWithValue("?", lane)
                cmd.Parameters.AddWithValue("?", group)
                cmd.Parameters.AddWithValue("?", item)
                If sequence <> "" Then cmd.Parameters.AddWithValue("?", sequence)
                cmd.Parameters.AddWithValue("?", ds.Tables("players").Rows(order(k)).Item(0))
                cmd.ExecuteNonQuery()
                cmd.Dispose()
            Next
            Return n
        Finally
            cnn.Close()
        End Try
    End Function

    ''' <summary>查询第一列的值（空值记为 ""）。</summary>
    Private Function ReadList(ByVal sql As String, ByVal ParamArray values() As String) As List(Of String)
        Dim list As New List(Of String)
        For Each r As DataRow In MeetTable(sql, values).Rows
            If IsDBNull(r.Item(0)) Then list.Add("") Else list.Add(CStr(r.Item(0)))
        Next
        Return list
    End Function
End Class
End Namespace
