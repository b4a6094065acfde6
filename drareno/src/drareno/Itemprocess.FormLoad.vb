' Sets up the data-entry form: two locked FlexCell grids, options and window size restored from
' config.ini in the startup folder, a formula menu and combo boxes filled from shared strings and
' a Jet database. When ProessMode is False, Load preselects the group, item and sequence from
' shared values and runs getCJform on a background thread held in mtt. On closing, the form writes
' its window state back, aborts that thread and shows SpcmsMain again. Load must run the list
' fillers before preselecting, or the defaults they pick would overwrite the shared values.
Imports FlexCell
Imports System.Data.OleDb
Namespace drareno
Partial Public Class Itemprocess
    Inherits System.Windows.Forms.Form

    Private ItemTemNum As Integer = 0
    Public Old_itemname As String = ""
    Public Old_itemType As String = ""
    Private Check_Num_strs As String = ""
    Private Check_Cj_strs As String = ""
    Private Check_Num_Add As String = ""
    Private Check_Cj_Add As String = ""

    ''' <summary>
    ''' Cross-thread checking is switched off for every control, so code on the getCJform thread
    ''' started in Load can touch controls without raising an exception.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        '此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        '在 InitializeComponent() 调用之后添加任何初始化。
        Control.CheckForIllegalCrossThreadCalls = False
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Itemprocess_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Activated

    End Sub

    Private Sub Itemprocess_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed

    End Sub

    ''' <summary>
    ''' The window state is saved as code 1 for maximized, 2 for minimized and 3 for normal; Load
    ''' reads it back and maps anything other than 1 or 2 to Normal.
    ''' </summary>
    Private Sub ItemPprocess_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            Dim path As String = Application.StartupPath & "\config.ini"
            '记录窗体项目大小
            If Me.WindowState = FormWindowState.Maximized Then
                Call WriteINI("窗体", "项目录入的大小", "1", path)
            ElseIf Me.WindowState = FormWindowState.Minimized Then
                Call WriteINI("窗体", "项目录入的大小", "2", path)
            ElseIf Me.WindowState = FormWindowState.Normal Then
                Call WriteINI("窗体", "项目录入的大小", "3", path)
            End If
        Catch ex As Exception
            MsgBox("遇到错误", MsgBoxStyle.Information, "提示")
        End Try
        ' Errors from Abort are swallowed, for example when mtt was never created because Load did
        ' not start a thread.
        Try
            mtt.Abort()
        Catch ex As Exception

        End Try
        ' Runs even when saving failed, so the main form always comes back.
        SpcmsMain.Show()
    End Sub

    Private Sub ItemPprocess_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        '初始化项目列表
        GridDJ.Rows = 1
        GridDJ.ExtendLastCol = True
        GridDJ.Column(0).Width = 20
        GridDJ.Cols = 4
        GridDJ.Cell(0, 1).Text = "姓名"
        GridDJ.Column(1).Width = 80
        GridDJ.Cell(0, 2).Text = "班号"
        GridDJ.Column(2).Width = 80
        GridDJ.Cell(0, 3).Text = "检录号"
        GridDJ.Locked = True
        '初始化检录链表
        GridJL.Cols = 5
        GridJL.Rows = 1
        GridJL.Column(0).Width = 20
        GridJL.ExtendLastCol = True
        GridJL.Cell(0, 1).Text = "性别"
        GridJL.Column(1).Width = 60
        GridJL.Cell(0, 2).Text = "班号"
        GridJL.Column(2).Width = 80
        GridJL.Cell(0, 3).Text = "检录号"
        GridJL.Column(3).Width = 60
        GridJL.Cell(0, 4).Text = "目前名次"
        GridJL.Locked = True
        ComboBoxJL.Items.Clear()
        Cj_Submit = False
        Button8.Visible = False
        jzcan = True
        Try
            Dim path As String = Application.StartupPath & "\config.ini"
            net_id = GetINI("窗体", "赛事id", "", path)
            net_code = GetINI("窗体", "识别码", "", path)
            ' The INI text, defaulting to "False", is converted on assignment and decides whether
            ' the network-upload indicator is shown as enabled (green) or disabled (red).
            NetResultTo = GetINI("窗体", "自动上传成绩", CStr(False), path)
            If NetResultTo = True Then
                Netlabel.Enabled = True
                net_state.Enabled = True
                net_state.Text = "已启用"
                net_state.ForeColor = Color.Green
            Else
                Netlabel.Enabled = False
                net_state.Enabled = False
                net_state.Text = "未启用"
                net_state.ForeColor = Color.Red
            End If
            '自动检录
            AutoUnitCourse = GetINI("窗体", "是否检录", CStr(False), path)
            ' The check panel follows Can_CheckNum, which is not read from the INI here.
            If Can_CheckNum = True Then
                Me.PanelCheck_NUm.Visible = True
            Else
                PanelCheck_NUm.Visible = False
                CheckBox_Num.Enabled = False
            End If
            '恢复上次的窗体大小
            If GetINI("窗体", "项目录入的大小", CStr(Me.WindowState), path) = 1 Then
                Me.WindowState = FormWindowState.Maximized
            ElseIf GetINI("窗体", "项目录入的大小", CStr(Me.WindowState), path) = 2 Then
                Me.WindowState = FormWindowState.Minimized
            Else
                Me.WindowState = FormWindowState.Normal
            End If
            '初始化检录选项
            If GetINI("项目设置", "分组检录", "0", path) = "1" Then
                CheckBox_Num.Checked = True
            Else
                CheckBox_Num.Checked = False
            End If
            If GetINI("项目设置", "组队比赛", "0", path) = "1" Then
                CheckBox_team.Checked = True
                Panel2.Visible = True
            Else
                CheckBox_team.Checked = False
                Panel2.Visible = False
            End If
            ComboBox_C_Num.Text = GetINI("项目设置", "随机检录项目", "", path)
            '初始化年龄组选项
            If GetINI("项目设置", "分组规则设置", "", path) = "1" Then
                CheckGrade.Checked = True
                ComboBox1.Enabled = True
            Else
                CheckGrade.Checked = False
                ComboBox1.Enabled = False
            End If
            If GetINI("项目设置", "按行次分", "", path) = "1" Then
                CheckBoxline.Checked = True
            Else
                CheckBoxline.Checked = False
            End If
            ' The current age group is restored only when grouping by rule is on, matching
            ' ComboBox1 being enabled only in that case.
            If CheckGrade.Checked = True Then
                ComboBox1.Text = GetINI("项目设置", "当前组别", "", path)
                Thisgrade.Name = "Sgrade"
            End If
            Promotion1 = GetINI("窗体", "第一名次", "第一名", path)
            Promotion2 = GetINI("窗体", "第二名次", "第一名", path)
            Promotion3 = GetINI("窗体", "第三名次", "第一名", path)
            Promotion_num1 = GetINI("窗体", "第一名次晋级人数", "1", path)
            Promotion_num2 = GetINI("窗体", "第二名次晋级人数", "1", path)
            Promotion_num3 = GetINI("窗体", "第三名次晋级人数", "1", path)
            '创建串联成绩公式菜单
            Dim cjgs_Items As ToolStripItemCollection = Tool_ItemSJGS.DropDownItems
            cjgs_Items.Clear()
            ' The formula list is split on "|" and empty pieces are skipped, so "A||B|" yields
            ' just the two menu items A and B.
            Dim str() As String = All_CJGS.Split("|")
            For i = 0 To UBound(str)
                If str(i) <> "" Then
                    cjgs_Items.Add(str(i))
                End If
            Next i
            cjgs_Items = Nothing
        Catch ex As Exception
            ' Any failure while reading the settings ends the load: the form closes before the
            ' group and item lists are filled.
            MsgBox("遇到错误", MsgBoxStyle.Information, "提示")
            Me.Close()
            Exit Sub
        End Try

        Me.Text = "项目数据录入 - " & OpenFileName
        ' LoadListGroup selects the first group by default; the ProessMode branch below overwrites
        ' that choice, so this order must be kept.
        LoadListGroup()
        bzlist()
        If ProessMode = False Then
            ComboBoxGroup.Text = GroupName
            ComboBoxItem.Text = ItemName
            ComboBoxItemType.Text = ItemSequence
            ' Grid1 stays disabled while getCJform runs; mtt keeps the thread so FormClosing can
            ' abort it.
            Grid1.Enabled = False
            mtt = New Threading.Thread(AddressOf getCJform)
            mtt.Start()
        End If
    End Sub
    ''' <summary>
    ''' Loads every item_name from List_dfdesk in ID order into ComboBox_C_Num and resets ItemRecord
    ''' to an empty string.
    ''' </summary>
    Private Sub bzlist()
        Dim dm As String = Application.StartupPath & "\Database\Database.mdb"
        Dim cn As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Password="""";Data Source=" & dm)
        Dim ds As DataSet = New DataSet
        Dim ad As OleDbDataAdapter
        Dim konggeShu As Integer
        cn.Open()
        Dim stSql As String
        stSql = "SELECT item_name FROM List_dfdesk ORDER BY ID ASC"
        ad = New OleDbDataAdapter(stSql, cn)         'Create OleDb Data Adapter
        ad.Fill(ds, "dd")                            'Fill Data Adapter   
        cn.Close()
        '获取dd表的行数
        konggeShu = 0
        ' With zero rows the loop body never runs and the combo stays empty.
        konggeShu = ds.Tables("dd").Rows.Count
        ItemRecord = ""
        ComboBox_C_Num.Items.Clear()
        For i = 0 To konggeShu - 1
            ComboBox_C_Num.Items.Add(CType(ds.Tables("dd").Rows(i).Item(0), String))
        Next
        '设置默认选中第一个项目
        If ComboBox_C_Num.Items.Count > 0 And ComboBox_C_Num.Text = "" Then
            ComboBox_C_Num.Text = ComboBox_C_Num.Items.Item(0)
        End If
        ds.Clear()
    End Sub
    ''' <summary>
    ''' Fills the group list from allgroupnames, split on "#" with empty pieces skipped, and selects
    ''' the first group if there is one.
    ''' </summary>
    Private Sub LoadListGroup()
        ComboBoxGroup.Items.Clear()
        Dim i As Integer
        Dim str() As String = Split(allgroupnames, "#")
        For i = 0 To UBound(str)
            If str(i) <> "" Then
                ComboBoxGroup.Items.Add(str(i))
            End If
        Next
        If ComboBoxGroup.Items.Count > 0 Then
            ComboBoxGroup.Text = ComboBoxGroup.Items.Item(0)
        End If
    End Sub
End Class
End Namespace
