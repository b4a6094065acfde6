' Lets the user step through the entries of go_num, edit the result column of Grid1, and set
' per-item options, all within the group and item held in ModuleMain. The back, next and end
' buttons only move go_num's selection. Moving it raises go_num_SelectedIndexChanged, which first
' saves a pending column-5 edit through CjSave and then redraws the grid with show_one_table and
' set_btn. When the group, item or sequence is empty, navigation falls back to ButtonFind_Click.
' The two toolbar drop-downs update ModuleMain and the pubitem table through ex_Item, and other
' handlers open dialogs or reload network credentials from an INI file.
Namespace drareno
Partial Public Class Itemprocess
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Prepended to ModuleMain.OpenFileName to build the OLE DB connection string that ex_Item
    ''' opens.
    ''' </summary>
    Private Const ConnPrefix As String = ConnStr1
    ' 上传成绩的设置与 result_toNet 读的是同一个文件、同一节
    Private Const SettingsIniFile As String = "\PeldaFenWin.INI"
    Private Const NetSection As String = HeadSection
    ' pubitem 中数据格式、排序方式的字段，与 groupi 的字段同名
    Private Const ItemKey As String = "ItemSJGS"
    Private Const ItemPX As String = "ItemPXFS"

    Private Sub Btn_back_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_back.Click
        ' With no group, item or sequence chosen there is nothing to page through, so the click
        ' runs a search instead.
        If ModuleMain.GroupName = "" Or ModuleMain.ItemName = "" Or ModuleMain.ItemSequence = "" Then
            ButtonFind_Click(sender, e)
        Else
            ' The guard keeps the index at 0 or above, so at index 0 the click does nothing;
            ' changing the index raises go_num_SelectedIndexChanged, which saves and reloads.
            If go_num.SelectedIndex > 0 Then
                go_num.SelectedIndex = go_num.SelectedIndex - 1
            End If
        End If
    End Sub
    Private Sub Btn_next_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_next.Click
        If ModuleMain.GroupName = "" Or ModuleMain.ItemName = "" Or ModuleMain.ItemSequence = "" Then
            ButtonFind_Click(sender, e)
        Else
            ' With 5 entries the last index is 4, so a click at index 4 leaves the selection
            ' unchanged.
            If go_num.SelectedIndex < go_num.Items.Count - 1 Then
                go_num.SelectedIndex = go_num.SelectedIndex + 1
            End If
        End If
    End Sub
    Private Sub Btn_end_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_end.Click
        ' With one entry or none there is no later entry to jump to, so a search runs instead.
        If go_num.Items.Count > 1 Then
            go_num.SelectedIndex = go_num.Items.Count - 1
        Else
            ButtonFind_Click(sender, e)
        End If
    End Sub
    Private Sub go_num_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles go_num.SelectedIndexChanged
        ' Before the grid is cleared, a typed result in column 5 is converted with keyGridpress
        ' for the current ItemSJGS, narrowed to half-width characters and saved for its row, so
        ' the edit is not lost; a cell reading DNF skips this step.
        If Grid1.Selection.LastCol = 5 And Grid1.Cell(Grid1.Selection.LastRow, Grid1.Selection.LastCol).Text <> "DNF" Then
            Grid1.Cell(Grid1.Selection.LastRow, Grid1.Selection.LastCol).Text = ModuleKey_Convert.keyGridpress(Grid1.Cell(Grid1.Selection.LastRow, Grid1.Selection.LastCol).Text, ModuleMain.ItemSJGS, True)
            Grid1.Cell(Grid1.Selection.LastRow, Grid1.Selection.LastCol).Text = StrConv(Grid1.Cell(Grid1.Selection.LastRow, Grid1.Selection.LastCol).Text, VbStrConv.Narrow)
            CjSave(Grid1.Selection.LastRow)
        End If
        If ModuleMain.GroupName <> "" And ModuleMain.ItemName <> "" And ModuleMain.ItemSequence <> "" Then
            ' Leaves only one row, so rows from the previous entry do not remain when
            ' show_one_table refills the grid for go_num.Text.
            Grid1.Rows = 1
            show_one_table(go_num.Text)
            set_btn()
        End If
    End Sub
    Private Sub Netlabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Netlabel.Click
        Dim ulo As Form = New Login51YDH()
        ulo.ShowDialog()
        ' The values are reread after the login dialog closes, so anything it wrote to the INI
        ' section takes effect here; a missing key yields an empty string.
        Dim pathpl As String = Application.StartupPath & SettingsIniFile
        net_id = ModuleMain.GetINI(NetSection, "net_id", "", pathpl)
        net_code = ModuleMain.GetINI(NetSection, "net_code", "", pathpl)
    End Sub
    Private Sub Stujz_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Stujz.Click
        Dim DlgSj = New DialogJiangZhuang
        ' The only difference from tuantiJZ_Click is that jz_type is True here and False there.
        DlgSj.jz_type = True
        DlgSj.ShowDialog()
    End Sub
    Private Sub tuantiJZ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tuantiJZ.Click
        Dim DlgSj = New DialogJiangZhuang
        DlgSj.jz_type = False
        DlgSj.ShowDialog()
    End Sub
    Private Sub ToolStripMenuItemS_Click(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles Tool_ItemSJGS.DropDownItemClicked
        If ModuleMain.ItemName <> "" And ModuleMain.GroupName <> "" Then
            ' Picking the entry that is already shown skips both the database write and the
            ' message.
            If Me.Tool_ItemSJGS.Text <> e.ClickedItem.Text Then
                Me.Tool_ItemSJGS.Text = e.ClickedItem.Text
                ModuleMain.ItemSJGS = Me.Tool_ItemSJGS.Text
                ex_Item(ItemKey, ModuleMain.ItemSJGS)
                MsgBox("请提示：" & ModuleMain.GroupName & ModuleMain.ItemName & "的数据规格已经修改！", MsgBoxStyle.Exclamation, Me.Text)
            End If
        End If
    End Sub
    Private Sub Tool_ItemPXFS_Click(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles Tool_ItemPXFS.DropDownItemClicked
        If ModuleMain.ItemName <> "" And ModuleMain.GroupName <> "" Then
            If Me.Tool_ItemPXFS.Text <> e.ClickedItem.Text Then
                Me.Tool_ItemPXFS.Text = e.ClickedItem.Text
                ModuleMain.ItemPXFS = Me.Tool_ItemPXFS.Text
                ex_Item(ItemPX, ModuleMain.ItemPXFS)
                MsgBox("请提示：" & ModuleMain.GroupName & ModuleMain.ItemName & "的排序方式已经修改！", MsgBoxStyle.Exclamation, Me.Text)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns False and leaves the database untouched when the item or group is empty; otherwise
    ''' it updates the pubitem row matching both and returns True.
    ''' </summary>
    Private Function ex_Item(ByVal tablestr As String, ByVal vlastr As String) As Boolean
        If ModuleMain.ItemName <> "" And ModuleMain.GroupName <> "" Then
            Dim compl As New System.Data.OleDb.OleDbConnection(ConnPrefix & ModuleMain.OpenFileName)
            Dim sqlstr As String = "update pubitem set " & tablestr & "=? where itemen=? and groupen=?"
            compl.Open()
            Dim mc As New System.Data.OleDb.OleDbCommand(sqlstr, compl)
            ' The ? placeholders are positional, so the order of AddWithValue calls must stay
            ' value, item, then group.
            mc.Parameters.AddWithValue("?", vlastr)
            mc.Parameters.AddWithValue("?", ModuleMain.ItemName)
            mc.Parameters.AddWithValue("?", ModuleMain.GroupName)
            mc.ExecuteNonQuery()
            compl.Close()
            Return True
        Else
            Return False
        End If
    End Function
    Private Sub Promotion_type_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Promotion_type.Click
        MsgBox("①.全部晋级：就是第一项目晋级的所有选手[只适用于第一、第二项目]。" & vbCrLf & "②.指定人数晋级：就是选择前面几位晋级，人数可以自己调整！注意(1~18门选择八名进入决赛；19~36门选择名进入决赛，依此类推每增加18门增加八名决赛选手)" & vbCrLf & "③.指定组号晋级：就是选择在某个组号前面的选手晋级，比如选择第五、第六小组的前八名为进入决赛选手，具体检录人数不确定。不要选择到前面有当日弃权的选手，如遇这种情况，请选择指定人数晋级！但是比赛中允许增加组别[就是改变已完成几个组，到第几个组，这样就可以插入之前的弃权选手】", MsgBoxStyle.Information, Me.Text)
    End Sub
    Private Sub Itemprocess_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
    End Sub
    Private Sub Grid1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Grid1.Load
    End Sub
    Private Sub Menu_DQ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_DQ.Click
        ' The menu handlers write a status code into column 5 of the first selected row without
        ' calling CjSave. When go_num changes, the column-5 check in go_num_SelectedIndexChanged
        ' saves that cell unless it reads DNF.
        Dim lrow As Integer = Me.Grid1.Selection.FirstRow
        Grid1.Cell(lrow, 5).Text = "DQ"
    End Sub
    Private Sub Menu_DNS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_DNS.Click
        Dim lrow As Integer = Me.Grid1.Selection.FirstRow
        Grid1.Cell(lrow, 5).Text = "DNS"
    End Sub

    Private Sub Menu_DNF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_DNF.Click
        Dim lrow As Integer = Me.Grid1.Selection.FirstRow
        Grid1.Cell(lrow, 5).Text = "DNF"
    End Sub

    Private Sub Nemu_NM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Nemu_NM.Click
        Dim lrow As Integer = Me.Grid1.Selection.FirstRow
        Grid1.Cell(lrow, 5).Text = "NM"
    End Sub

End Class
End Namespace
