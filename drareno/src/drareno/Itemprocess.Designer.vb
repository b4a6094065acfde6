Namespace drareno
Partial Class Itemprocess
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Itemprocess))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button6 = New System.Windows.Forms.Button
        Me.AllItemADDBd = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.PanelCheck_NUm = New System.Windows.Forms.Panel
        Me.Label6 = New System.Windows.Forms.Label
        Me.ComboBox_C_Num = New System.Windows.Forms.ComboBox
        Me.CheckBox_Num = New System.Windows.Forms.CheckBox
        Me.CheckBoxline = New System.Windows.Forms.CheckBox
        Me.Button4 = New System.Windows.Forms.Button
        Me.ButtonFind = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.ComboBoxItemType = New System.Windows.Forms.ComboBox
        Me.ComboBoxItem = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.ComboBoxGroup = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripMenuJZItem = New System.Windows.Forms.ToolStripDropDownButton
        Me.Stujz = New System.Windows.Forms.ToolStripMenuItem
        Me.tuantiJZ = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuPJLItem = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButton_num_set = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonhelp = New System.Windows.Forms.ToolStripButton
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer
        Me.SplitContainer7 = New System.Windows.Forms.SplitContainer
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.go_num = New System.Windows.Forms.ComboBox
        Me.Labe_allteam = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Btn_back = New System.Windows.Forms.Button
        Me.Btn_next = New System.Windows.Forms.Button
        Me.Btn_first = New System.Windows.Forms.Button
        Me.Btn_end = New System.Windows.Forms.Button
        Me.CheckBox_team = New System.Windows.Forms.CheckBox
        Me.Button3 = New System.Windows.Forms.Button
        Me.Grid1 = New FlexCell.Grid
        Me.Button8 = New System.Windows.Forms.Button
        Me.SplitContainer4 = New System.Windows.Forms.SplitContainer
        Me.SplitContainer6 = New System.Windows.Forms.SplitContainer
        Me.Button7 = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.GridJL = New FlexCell.Grid
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.Button9 = New System.Windows.Forms.Button
        Me.ComboBoxJL = New System.Windows.Forms.CheckedListBox
        Me.SplitContainer5 = New System.Windows.Forms.SplitContainer
        Me.CheckGrade = New System.Windows.Forms.CheckBox
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.GridDJ = New FlexCell.Grid
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ToolStripProgressBar1 = New System.Windows.Forms.ToolStripProgressBar
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.Tool_ItemSJGS = New System.Windows.Forms.ToolStripSplitButton
        Me.ToolStripStatusLabel11 = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel
        Me.Tool_ItemPXFS = New System.Windows.Forms.ToolStripSplitButton
        Me.ToolStripMenuItemDX = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemSX = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripStatusLabel12 = New System.Windows.Forms.ToolStripStatusLabel
        Me.Promotion_type = New System.Windows.Forms.ToolStripStatusLabel
        Me.Promotion_typeLine = New System.Windows.Forms.ToolStripStatusLabel
        Me.Netlabel = New System.Windows.Forms.ToolStripStatusLabel
        Me.net_state = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel8 = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel4 = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel9 = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel5 = New System.Windows.Forms.ToolStripStatusLabel
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.menu_weiji = New System.Windows.Forms.ToolStripMenuItem
        Me.menu_fangui = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_DQ = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_DNS = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_DNF = New System.Windows.Forms.ToolStripMenuItem
        Me.Nemu_NM = New System.Windows.Forms.ToolStripMenuItem
        Me.SplitContainer8 = New System.Windows.Forms.SplitContainer
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.PanelCheck_NUm.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        CType(Me.SplitContainer7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer7.Panel1.SuspendLayout()
        Me.SplitContainer7.Panel2.SuspendLayout()
        Me.SplitContainer7.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer4.Panel1.SuspendLayout()
        Me.SplitContainer4.Panel2.SuspendLayout()
        Me.SplitContainer4.SuspendLayout()
        CType(Me.SplitContainer6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer6.Panel1.SuspendLayout()
        Me.SplitContainer6.Panel2.SuspendLayout()
        Me.SplitContainer6.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.SplitContainer5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer5.Panel1.SuspendLayout()
        Me.SplitContainer5.Panel2.SuspendLayout()
        Me.SplitContainer5.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.SplitContainer8, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer8.Panel1.SuspendLayout()
        Me.SplitContainer8.Panel2.SuspendLayout()
        Me.SplitContainer8.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 7
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 145.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 145.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 145.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 145.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 145.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 611.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 6, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Button2, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Button6, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.AllItemADDBd, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Button1, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Button5, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1346, 35)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Dock = System.Windows.Forms.DockStyle.Right
        Me.Cancel_Button.Location = New System.Drawing.Point(1203, 4)
        Me.Cancel_Button.Margin = New System.Windows.Forms.Padding(4)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(139, 27)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "退出"
        '
        'Button2
        '
        Me.Button2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button2.Enabled = False
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button2.Location = New System.Drawing.Point(439, 4)
        Me.Button2.Margin = New System.Windows.Forms.Padding(4)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(137, 27)
        Me.Button2.TabIndex = 3
        Me.Button2.Text = "保存"
        Me.Button2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button6.Image = CType(resources.GetObject("Button6.Image"), System.Drawing.Image)
        Me.Button6.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button6.Location = New System.Drawing.Point(584, 4)
        Me.Button6.Margin = New System.Windows.Forms.Padding(4)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(137, 27)
        Me.Button6.TabIndex = 7
        Me.Button6.Text = "打印幻灯片"
        Me.Button6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button6.UseVisualStyleBackColor = True
        '
        'AllItemADDBd
        '
        Me.AllItemADDBd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AllItemADDBd.Enabled = False
        Me.AllItemADDBd.Image = CType(resources.GetObject("AllItemADDBd.Image"), System.Drawing.Image)
        Me.AllItemADDBd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.AllItemADDBd.Location = New System.Drawing.Point(294, 4)
        Me.AllItemADDBd.Margin = New System.Windows.Forms.Padding(4)
        Me.AllItemADDBd.Name = "AllItemADDBd"
        Me.AllItemADDBd.Size = New System.Drawing.Size(137, 27)
        Me.AllItemADDBd.TabIndex = 2
        Me.AllItemADDBd.Text = "批量删除"
        Me.AllItemADDBd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.AllItemADDBd.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button1.Enabled = False
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.Location = New System.Drawing.Point(149, 4)
        Me.Button1.Margin = New System.Windows.Forms.Padding(4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(137, 27)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "复制某一项目"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button5.Enabled = False
        Me.Button5.Image = CType(resources.GetObject("Button5.Image"), System.Drawing.Image)
        Me.Button5.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button5.Location = New System.Drawing.Point(4, 4)
        Me.Button5.Margin = New System.Windows.Forms.Padding(4)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(113, 27)
        Me.Button5.TabIndex = 6
        Me.Button5.Text = "新建"
        Me.Button5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button5.UseVisualStyleBackColor = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Margin = New System.Windows.Forms.Padding(4)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.SplitContainer2)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.TableLayoutPanel1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.StatusStrip1)
        Me.SplitContainer1.Size = New System.Drawing.Size(1346, 590)
        Me.SplitContainer1.SplitterDistance = 524
        Me.SplitContainer1.SplitterWidth = 5
        Me.SplitContainer1.TabIndex = 1
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Margin = New System.Windows.Forms.Padding(4)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.Panel1)
        Me.SplitContainer2.Panel1.Controls.Add(Me.ToolStrip1)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.SplitContainer3)
        Me.SplitContainer2.Size = New System.Drawing.Size(1346, 524)
        Me.SplitContainer2.SplitterDistance = 60
        Me.SplitContainer2.SplitterWidth = 5
        Me.SplitContainer2.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.PanelCheck_NUm)
        Me.Panel1.Controls.Add(Me.CheckBoxline)
        Me.Panel1.Controls.Add(Me.Button4)
        Me.Panel1.Controls.Add(Me.ButtonFind)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.ComboBoxItemType)
        Me.Panel1.Controls.Add(Me.ComboBoxItem)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.ComboBoxGroup)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 27)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1346, 40)
        Me.Panel1.TabIndex = 5
        '
        'PanelCheck_NUm
        '
        Me.PanelCheck_NUm.Controls.Add(Me.Label6)
        Me.PanelCheck_NUm.Controls.Add(Me.ComboBox_C_Num)
        Me.PanelCheck_NUm.Controls.Add(Me.CheckBox_Num)
        Me.PanelCheck_NUm.Location = New System.Drawing.Point(819, 4)
        Me.PanelCheck_NUm.Margin = New System.Windows.Forms.Padding(4)
        Me.PanelCheck_NUm.Name = "PanelCheck_NUm"
        Me.PanelCheck_NUm.Size = New System.Drawing.Size(413, 36)
        Me.PanelCheck_NUm.TabIndex = 7
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(147, 10)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(67, 15)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "设置网络"
        '
        'ComboBox_C_Num
        '
        Me.ComboBox_C_Num.FormattingEnabled = True
        Me.ComboBox_C_Num.Location = New System.Drawing.Point(223, 5)
        Me.ComboBox_C_Num.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBox_C_Num.Name = "ComboBox_C_Num"
        Me.ComboBox_C_Num.Size = New System.Drawing.Size(160, 23)
        Me.ComboBox_C_Num.TabIndex = 5
        '
        'CheckBox_Num
        '
        Me.CheckBox_Num.AutoSize = True
        Me.CheckBox_Num.Location = New System.Drawing.Point(7, 9)
        Me.CheckBox_Num.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckBox_Num.Name = "CheckBox_Num"
        Me.CheckBox_Num.Size = New System.Drawing.Size(134, 19)
        Me.CheckBox_Num.TabIndex = 4
        Me.CheckBox_Num.Tag = "需要事先设置网络"
        Me.CheckBox_Num.Text = "自动安排网络连数"
        Me.CheckBox_Num.UseVisualStyleBackColor = True
        '
        'CheckBoxline
        '
        Me.CheckBoxline.AutoSize = True
        Me.CheckBoxline.Location = New System.Drawing.Point(744, 12)
        Me.CheckBoxline.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckBoxline.Name = "CheckBoxline"
        Me.CheckBoxline.Size = New System.Drawing.Size(74, 19)
        Me.CheckBoxline.TabIndex = 3
        Me.CheckBoxline.Text = "网络线"
        Me.CheckBoxline.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Image = My.Resources.Resources.tablecellsplit
        Me.Button4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button4.Location = New System.Drawing.Point(649, 6)
        Me.Button4.Margin = New System.Windows.Forms.Padding(4)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(89, 30)
        Me.Button4.TabIndex = 3
        Me.Button4.Text = "拆分"
        Me.Button4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button4.UseVisualStyleBackColor = True
        '
        'ButtonFind
        '
        Me.ButtonFind.Image = My.Resources.Resources.table
        Me.ButtonFind.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonFind.Location = New System.Drawing.Point(523, 6)
        Me.ButtonFind.Margin = New System.Windows.Forms.Padding(4)
        Me.ButtonFind.Name = "ButtonFind"
        Me.ButtonFind.Size = New System.Drawing.Size(125, 30)
        Me.ButtonFind.TabIndex = 3
        Me.ButtonFind.Text = "增加网络"
        Me.ButtonFind.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonFind.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(376, 14)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(37, 15)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "类型"
        '
        'ComboBoxItemType
        '
        Me.ComboBoxItemType.FormattingEnabled = True
        Me.ComboBoxItemType.Location = New System.Drawing.Point(417, 9)
        Me.ComboBoxItemType.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBoxItemType.Name = "ComboBoxItemType"
        Me.ComboBoxItemType.Size = New System.Drawing.Size(99, 23)
        Me.ComboBoxItemType.TabIndex = 1
        '
        'ComboBoxItem
        '
        Me.ComboBoxItem.FormattingEnabled = True
        Me.ComboBoxItem.Location = New System.Drawing.Point(215, 9)
        Me.ComboBoxItem.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBoxItem.Name = "ComboBoxItem"
        Me.ComboBoxItem.Size = New System.Drawing.Size(156, 23)
        Me.ComboBoxItem.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(177, 14)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(37, 15)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "项目"
        '
        'ComboBoxGroup
        '
        Me.ComboBoxGroup.FormattingEnabled = True
        Me.ComboBoxGroup.Location = New System.Drawing.Point(48, 9)
        Me.ComboBoxGroup.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBoxGroup.Name = "ComboBoxGroup"
        Me.ComboBoxGroup.Size = New System.Drawing.Size(120, 23)
        Me.ComboBoxGroup.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 12)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(37, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "小组"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton2, Me.ToolStripButton1, Me.ToolStripMenuJZItem, Me.ToolStripMenuPJLItem, Me.ToolStripSeparator1, Me.ToolStripButton_num_set, Me.ToolStripButtonhelp})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1346, 27)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(89, 24)
        Me.ToolStripButton2.Text = "篮球修改"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(104, 24)
        Me.ToolStripButton1.Text = "打印幻灯片"
        '
        'ToolStripMenuJZItem
        '
        Me.ToolStripMenuJZItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Stujz, Me.tuantiJZ})
        Me.ToolStripMenuJZItem.Image = CType(resources.GetObject("ToolStripMenuJZItem.Image"), System.Drawing.Image)
        Me.ToolStripMenuJZItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripMenuJZItem.Name = "ToolStripMenuJZItem"
        Me.ToolStripMenuJZItem.Size = New System.Drawing.Size(98, 24)
        Me.ToolStripMenuJZItem.Text = "奖状打印"
        '
        'Stujz
        '
        Me.Stujz.Enabled = False
        Me.Stujz.Name = "Stujz"
        Me.Stujz.Size = New System.Drawing.Size(138, 24)
        Me.Stujz.Text = "学生奖状"
        '
        'tuantiJZ
        '
        Me.tuantiJZ.Enabled = False
        Me.tuantiJZ.Name = "tuantiJZ"
        Me.tuantiJZ.Size = New System.Drawing.Size(138, 24)
        Me.tuantiJZ.Text = "团体奖状"
        '
        'ToolStripMenuPJLItem
        '
        Me.ToolStripMenuPJLItem.Enabled = False
        Me.ToolStripMenuPJLItem.Image = My.Resources.Resources.G1
        Me.ToolStripMenuPJLItem.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolStripMenuPJLItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripMenuPJLItem.Name = "ToolStripMenuPJLItem"
        Me.ToolStripMenuPJLItem.Size = New System.Drawing.Size(104, 24)
        Me.ToolStripMenuPJLItem.Text = "排名录入表"
        Me.ToolStripMenuPJLItem.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 27)
        '
        'ToolStripButton_num_set
        '
        Me.ToolStripButton_num_set.Image = My.Resources.Resources.toolmenu
        Me.ToolStripButton_num_set.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_num_set.Name = "ToolStripButton_num_set"
        Me.ToolStripButton_num_set.Size = New System.Drawing.Size(119, 24)
        Me.ToolStripButton_num_set.Text = "自由选择密度"
        '
        'ToolStripButtonhelp
        '
        Me.ToolStripButtonhelp.Image = My.Resources.Resources.Question_svg_20px
        Me.ToolStripButtonhelp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonhelp.Name = "ToolStripButtonhelp"
        Me.ToolStripButtonhelp.Size = New System.Drawing.Size(59, 24)
        Me.ToolStripButtonhelp.Text = "帮助"
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer3.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer3.Margin = New System.Windows.Forms.Padding(4)
        Me.SplitContainer3.Name = "SplitContainer3"
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.Controls.Add(Me.SplitContainer7)
        Me.SplitContainer3.Panel1.Controls.Add(Me.Button8)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.SplitContainer4)
        Me.SplitContainer3.Size = New System.Drawing.Size(1346, 459)
        Me.SplitContainer3.SplitterDistance = 1012
        Me.SplitContainer3.SplitterWidth = 5
        Me.SplitContainer3.TabIndex = 7
        '
        'SplitContainer7
        '
        Me.SplitContainer7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer7.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer7.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer7.Margin = New System.Windows.Forms.Padding(4)
        Me.SplitContainer7.Name = "SplitContainer7"
        Me.SplitContainer7.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer7.Panel1
        '
        Me.SplitContainer7.Panel1.BackColor = System.Drawing.Color.LightBlue
        Me.SplitContainer7.Panel1.Controls.Add(Me.Panel2)
        Me.SplitContainer7.Panel1.Controls.Add(Me.CheckBox_team)
        Me.SplitContainer7.Panel1.Controls.Add(Me.Button3)
        '
        'SplitContainer7.Panel2
        '
        Me.SplitContainer7.Panel2.Controls.Add(Me.Grid1)
        Me.SplitContainer7.Size = New System.Drawing.Size(1012, 459)
        Me.SplitContainer7.SplitterDistance = 30
        Me.SplitContainer7.SplitterWidth = 5
        Me.SplitContainer7.TabIndex = 7
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.go_num)
        Me.Panel2.Controls.Add(Me.Labe_allteam)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.Btn_back)
        Me.Panel2.Controls.Add(Me.Btn_next)
        Me.Panel2.Controls.Add(Me.Btn_first)
        Me.Panel2.Controls.Add(Me.Btn_end)
        Me.Panel2.Location = New System.Drawing.Point(307, 4)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(536, 32)
        Me.Panel2.TabIndex = 6
        '
        'go_num
        '
        Me.go_num.FormattingEnabled = True
        Me.go_num.Location = New System.Drawing.Point(108, 4)
        Me.go_num.Margin = New System.Windows.Forms.Padding(4)
        Me.go_num.Name = "go_num"
        Me.go_num.Size = New System.Drawing.Size(73, 23)
        Me.go_num.TabIndex = 7
        '
        'Labe_allteam
        '
        Me.Labe_allteam.AutoSize = True
        Me.Labe_allteam.Location = New System.Drawing.Point(239, 9)
        Me.Labe_allteam.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Labe_allteam.Name = "Labe_allteam"
        Me.Labe_allteam.Size = New System.Drawing.Size(0, 15)
        Me.Labe_allteam.TabIndex = 6
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(264, 9)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(22, 15)
        Me.Label9.TabIndex = 6
        Me.Label9.Text = "组"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(191, 9)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(45, 15)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "共有第"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(83, 9)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(22, 15)
        Me.Label7.TabIndex = 5
        Me.Label7.Text = "跳"
        '
        'Btn_back
        '
        Me.Btn_back.Image = My.Resources.Resources.btnback
        Me.Btn_back.Location = New System.Drawing.Point(40, 1)
        Me.Btn_back.Margin = New System.Windows.Forms.Padding(4)
        Me.Btn_back.Name = "Btn_back"
        Me.Btn_back.Size = New System.Drawing.Size(33, 31)
        Me.Btn_back.TabIndex = 0
        Me.Btn_back.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Btn_back.UseVisualStyleBackColor = True
        '
        'Btn_next
        '
        Me.Btn_next.Image = My.Resources.Resources.btnnext
        Me.Btn_next.Location = New System.Drawing.Point(287, 1)
        Me.Btn_next.Margin = New System.Windows.Forms.Padding(4)
        Me.Btn_next.Name = "Btn_next"
        Me.Btn_next.Size = New System.Drawing.Size(33, 31)
        Me.Btn_next.TabIndex = 1
        Me.Btn_next.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Btn_next.UseVisualStyleBackColor = True
        '
        'Btn_first
        '
        Me.Btn_first.Image = My.Resources.Resources.btnfirst
        Me.Btn_first.Location = New System.Drawing.Point(3, 1)
        Me.Btn_first.Margin = New System.Windows.Forms.Padding(4)
        Me.Btn_first.Name = "Btn_first"
        Me.Btn_first.Size = New System.Drawing.Size(33, 31)
        Me.Btn_first.TabIndex = 2
        Me.Btn_first.UseVisualStyleBackColor = True
        '
        'Btn_end
        '
        Me.Btn_end.Image = My.Resources.Resources.btnend
        Me.Btn_end.Location = New System.Drawing.Point(324, 1)
        Me.Btn_end.Margin = New System.Windows.Forms.Padding(4)
        Me.Btn_end.Name = "Btn_end"
        Me.Btn_end.Size = New System.Drawing.Size(33, 31)
        Me.Btn_end.TabIndex = 3
        Me.Btn_end.UseVisualStyleBackColor = True
        '
        'CheckBox_team
        '
        Me.CheckBox_team.AutoSize = True
        Me.CheckBox_team.Location = New System.Drawing.Point(173, 10)
        Me.CheckBox_team.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckBox_team.Name = "CheckBox_team"
        Me.CheckBox_team.Size = New System.Drawing.Size(119, 19)
        Me.CheckBox_team.TabIndex = 5
        Me.CheckBox_team.Text = "图片(某一组)"
        Me.CheckBox_team.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Image = My.Resources.Resources.Print
        Me.Button3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button3.Location = New System.Drawing.Point(44, 5)
        Me.Button3.Margin = New System.Windows.Forms.Padding(4)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(121, 29)
        Me.Button3.TabIndex = 2
        Me.Button3.Text = "打印名单"
        Me.Button3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Grid1
        '
        Me.Grid1.AutoSize = True
        Me.Grid1.BackColorBkg = System.Drawing.SystemColors.ActiveBorder
        Me.Grid1.CheckedImage = CType(resources.GetObject("Grid1.CheckedImage"), System.Drawing.Bitmap)
        Me.Grid1.DefaultFont = New System.Drawing.Font("宋体", 9.0!)
        Me.Grid1.DefaultRowHeight = CType(24, Short)
        Me.Grid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grid1.EnterKeyMoveTo = CType(1, FlexCell.MoveToEnum)
        Me.Grid1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Grid1.GridColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Grid1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Grid1.Location = New System.Drawing.Point(0, 0)
        Me.Grid1.Margin = New System.Windows.Forms.Padding(4)
        Me.Grid1.Name = "Grid1"
        Me.Grid1.Size = New System.Drawing.Size(1012, 424)
        Me.Grid1.TabIndex = 6
        Me.Grid1.UncheckedImage = CType(resources.GetObject("Grid1.UncheckedImage"), System.Drawing.Bitmap)
        '
        'Button8
        '
        Me.Button8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button8.Image = My.Resources.Resources.DH02
        Me.Button8.Location = New System.Drawing.Point(970, 2)
        Me.Button8.Margin = New System.Windows.Forms.Padding(4)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(39, 36)
        Me.Button8.TabIndex = 4
        Me.Button8.UseVisualStyleBackColor = True
        '
        'SplitContainer4
        '
        Me.SplitContainer4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer4.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer4.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer4.Margin = New System.Windows.Forms.Padding(4)
        Me.SplitContainer4.Name = "SplitContainer4"
        Me.SplitContainer4.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer4.Panel1
        '
        Me.SplitContainer4.Panel1.Controls.Add(Me.SplitContainer6)
        '
        'SplitContainer4.Panel2
        '
        Me.SplitContainer4.Panel2.Controls.Add(Me.SplitContainer5)
        Me.SplitContainer4.Size = New System.Drawing.Size(329, 459)
        Me.SplitContainer4.SplitterDistance = 287
        Me.SplitContainer4.SplitterWidth = 5
        Me.SplitContainer4.TabIndex = 0
        '
        'SplitContainer6
        '
        Me.SplitContainer6.BackColor = System.Drawing.SystemColors.Control
        Me.SplitContainer6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer6.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer6.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer6.Margin = New System.Windows.Forms.Padding(4)
        Me.SplitContainer6.Name = "SplitContainer6"
        Me.SplitContainer6.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer6.Panel1
        '
        Me.SplitContainer6.Panel1.BackColor = System.Drawing.Color.PowderBlue
        Me.SplitContainer6.Panel1.Controls.Add(Me.Button7)
        Me.SplitContainer6.Panel1.Controls.Add(Me.Label5)
        '
        'SplitContainer6.Panel2
        '
        Me.SplitContainer6.Panel2.Controls.Add(Me.TabControl1)
        Me.SplitContainer6.Size = New System.Drawing.Size(329, 287)
        Me.SplitContainer6.SplitterDistance = 31
        Me.SplitContainer6.SplitterWidth = 5
        Me.SplitContainer6.TabIndex = 0
        '
        'Button7
        '
        Me.Button7.BackColor = System.Drawing.SystemColors.Control
        Me.Button7.Image = My.Resources.Resources.DH01
        Me.Button7.Location = New System.Drawing.Point(4, 2)
        Me.Button7.Margin = New System.Windows.Forms.Padding(4)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(39, 36)
        Me.Button7.TabIndex = 4
        Me.Button7.Tag = "增加裁判"
        Me.Button7.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(51, 13)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(67, 15)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "管理裁判"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(329, 251)
        Me.TabControl1.TabIndex = 9
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GridJL)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(321, 184)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "裁判名录"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'GridJL
        '
        Me.GridJL.AutoSize = True
        Me.GridJL.BackColorBkg = System.Drawing.Color.White
        Me.GridJL.BorderStyle = CType(0, FlexCell.BorderStyleEnum)
        Me.GridJL.CheckedImage = CType(resources.GetObject("GridJL.CheckedImage"), System.Drawing.Bitmap)
        Me.GridJL.DefaultFont = New System.Drawing.Font("宋体", 9.0!)
        Me.GridJL.DefaultRowHeight = CType(24, Short)
        Me.GridJL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridJL.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GridJL.GridColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GridJL.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.GridJL.Location = New System.Drawing.Point(3, 3)
        Me.GridJL.Margin = New System.Windows.Forms.Padding(4)
        Me.GridJL.Name = "GridJL"
        Me.GridJL.Size = New System.Drawing.Size(315, 178)
        Me.GridJL.TabIndex = 8
        Me.GridJL.UncheckedImage = CType(resources.GetObject("GridJL.UncheckedImage"), System.Drawing.Bitmap)
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.SplitContainer8)
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(321, 222)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "裁判种类"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button9.Location = New System.Drawing.Point(222, 0)
        Me.Button9.Margin = New System.Windows.Forms.Padding(4)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(93, 34)
        Me.Button9.TabIndex = 13
        Me.Button9.Text = "添加裁判"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'ComboBoxJL
        '
        Me.ComboBoxJL.CheckOnClick = True
        Me.ComboBoxJL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBoxJL.FormattingEnabled = True
        Me.ComboBoxJL.Location = New System.Drawing.Point(0, 0)
        Me.ComboBoxJL.Name = "ComboBoxJL"
        Me.ComboBoxJL.Size = New System.Drawing.Size(315, 178)
        Me.ComboBoxJL.TabIndex = 0
        '
        'SplitContainer5
        '
        Me.SplitContainer5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer5.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer5.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer5.Margin = New System.Windows.Forms.Padding(4)
        Me.SplitContainer5.Name = "SplitContainer5"
        Me.SplitContainer5.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer5.Panel1
        '
        Me.SplitContainer5.Panel1.BackColor = System.Drawing.Color.PowderBlue
        Me.SplitContainer5.Panel1.Controls.Add(Me.CheckGrade)
        Me.SplitContainer5.Panel1.Controls.Add(Me.ComboBox1)
        Me.SplitContainer5.Panel1.Controls.Add(Me.Label4)
        '
        'SplitContainer5.Panel2
        '
        Me.SplitContainer5.Panel2.Controls.Add(Me.GridDJ)
        Me.SplitContainer5.Size = New System.Drawing.Size(329, 167)
        Me.SplitContainer5.SplitterDistance = 31
        Me.SplitContainer5.SplitterWidth = 5
        Me.SplitContainer5.TabIndex = 1
        '
        'CheckGrade
        '
        Me.CheckGrade.AutoSize = True
        Me.CheckGrade.BackColor = System.Drawing.Color.Transparent
        Me.CheckGrade.Location = New System.Drawing.Point(50, 10)
        Me.CheckGrade.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckGrade.Name = "CheckGrade"
        Me.CheckGrade.Size = New System.Drawing.Size(89, 19)
        Me.CheckGrade.TabIndex = 4
        Me.CheckGrade.Text = "指定等第"
        Me.CheckGrade.UseVisualStyleBackColor = False
        '
        'ComboBox1
        '
        Me.ComboBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"特等奖", "一等奖", "二等奖", "三等奖", "优胜奖", "禁用"})
        Me.ComboBox1.Location = New System.Drawing.Point(216, 6)
        Me.ComboBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(92, 23)
        Me.ComboBox1.TabIndex = 5
        Me.ComboBox1.Text = "一等奖"
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(123, 11)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(82, 15)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "奖状最高等第"
        '
        'GridDJ
        '
        Me.GridDJ.AutoSize = True
        Me.GridDJ.BackColorBkg = System.Drawing.Color.White
        Me.GridDJ.BorderStyle = CType(0, FlexCell.BorderStyleEnum)
        Me.GridDJ.CheckedImage = CType(resources.GetObject("GridDJ.CheckedImage"), System.Drawing.Bitmap)
        Me.GridDJ.DefaultFont = New System.Drawing.Font("宋体", 9.0!)
        Me.GridDJ.DefaultRowHeight = CType(24, Short)
        Me.GridDJ.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridDJ.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GridDJ.GridColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GridDJ.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.GridDJ.Location = New System.Drawing.Point(0, 0)
        Me.GridDJ.Margin = New System.Windows.Forms.Padding(4)
        Me.GridDJ.Name = "GridDJ"
        Me.GridDJ.Size = New System.Drawing.Size(329, 131)
        Me.GridDJ.TabIndex = 8
        Me.GridDJ.UncheckedImage = CType(resources.GetObject("GridDJ.UncheckedImage"), System.Drawing.Bitmap)
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripProgressBar1, Me.ToolStripStatusLabel1, Me.Tool_ItemSJGS, Me.ToolStripStatusLabel11, Me.ToolStripStatusLabel3, Me.Tool_ItemPXFS, Me.ToolStripStatusLabel12, Me.Promotion_type, Me.Promotion_typeLine, Me.Netlabel, Me.net_state, Me.ToolStripStatusLabel8, Me.ToolStripStatusLabel4, Me.ToolStripStatusLabel9, Me.ToolStripStatusLabel5})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 35)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Padding = New System.Windows.Forms.Padding(1, 0, 19, 0)
        Me.StatusStrip1.Size = New System.Drawing.Size(1346, 26)
        Me.StatusStrip1.TabIndex = 1
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripProgressBar1
        '
        Me.ToolStripProgressBar1.Name = "ToolStripProgressBar1"
        Me.ToolStripProgressBar1.Size = New System.Drawing.Size(100, 20)
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(84, 21)
        Me.ToolStripStatusLabel1.Text = "保存项目事件"
        Me.ToolStripStatusLabel1.ToolTipText = "可以设置保存项目事件的方式"
        '
        'Tool_ItemSJGS
        '
        Me.Tool_ItemSJGS.Name = "Tool_ItemSJGS"
        Me.Tool_ItemSJGS.Size = New System.Drawing.Size(69, 24)
        Me.Tool_ItemSJGS.Text = "手动"
        '
        'ToolStripStatusLabel11
        '
        Me.ToolStripStatusLabel11.Enabled = False
        Me.ToolStripStatusLabel11.Name = "ToolStripStatusLabel11"
        Me.ToolStripStatusLabel11.Size = New System.Drawing.Size(13, 21)
        Me.ToolStripStatusLabel11.Text = "|"
        '
        'ToolStripStatusLabel3
        '
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        Me.ToolStripStatusLabel3.Size = New System.Drawing.Size(84, 21)
        Me.ToolStripStatusLabel3.Text = "判定排序方式"
        Me.ToolStripStatusLabel3.ToolTipText = "必须先设置号码数,并排好序"
        '
        'Tool_ItemPXFS
        '
        Me.Tool_ItemPXFS.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemDX, Me.ToolStripMenuItemSX})
        Me.Tool_ItemPXFS.Name = "Tool_ItemPXFS"
        Me.Tool_ItemPXFS.Size = New System.Drawing.Size(89, 24)
        Me.Tool_ItemPXFS.Text = "手动判定"
        '
        'ToolStripMenuItemDX
        '
        Me.ToolStripMenuItemDX.Name = "ToolStripMenuItemDX"
        Me.ToolStripMenuItemDX.Size = New System.Drawing.Size(108, 24)
        Me.ToolStripMenuItemDX.Text = "顶序"
        '
        'ToolStripMenuItemSX
        '
        Me.ToolStripMenuItemSX.Name = "ToolStripMenuItemSX"
        Me.ToolStripMenuItemSX.Size = New System.Drawing.Size(108, 24)
        Me.ToolStripMenuItemSX.Text = "升序"
        '
        'ToolStripStatusLabel12
        '
        Me.ToolStripStatusLabel12.Enabled = False
        Me.ToolStripStatusLabel12.Name = "ToolStripStatusLabel12"
        Me.ToolStripStatusLabel12.Size = New System.Drawing.Size(13, 21)
        Me.ToolStripStatusLabel12.Text = "|"
        '
        'Promotion_type
        '
        Me.Promotion_type.Name = "Promotion_type"
        Me.Promotion_type.Size = New System.Drawing.Size(39, 21)
        Me.Promotion_type.Text = "分组"
        Me.Promotion_type.Visible = False
        '
        'Promotion_typeLine
        '
        Me.Promotion_typeLine.Name = "Promotion_typeLine"
        Me.Promotion_typeLine.Size = New System.Drawing.Size(13, 21)
        Me.Promotion_typeLine.Text = "|"
        Me.Promotion_typeLine.Visible = False
        '
        'Netlabel
        '
        Me.Netlabel.Name = "Netlabel"
        Me.Netlabel.Size = New System.Drawing.Size(103, 21)
        Me.Netlabel.Text = "奖金:非绑定"
        '
        'net_state
        '
        Me.net_state.Name = "net_state"
        Me.net_state.Size = New System.Drawing.Size(33, 21)
        Me.net_state.Text = "计分"
        '
        'ToolStripStatusLabel8
        '
        Me.ToolStripStatusLabel8.Enabled = False
        Me.ToolStripStatusLabel8.Name = "ToolStripStatusLabel8"
        Me.ToolStripStatusLabel8.Size = New System.Drawing.Size(13, 21)
        Me.ToolStripStatusLabel8.Text = "|"
        '
        'ToolStripStatusLabel4
        '
        Me.ToolStripStatusLabel4.Name = "ToolStripStatusLabel4"
        Me.ToolStripStatusLabel4.Size = New System.Drawing.Size(69, 21)
        Me.ToolStripStatusLabel4.Text = "管理裁判"
        '
        'ToolStripStatusLabel9
        '
        Me.ToolStripStatusLabel9.Enabled = False
        Me.ToolStripStatusLabel9.Name = "ToolStripStatusLabel9"
        Me.ToolStripStatusLabel9.Size = New System.Drawing.Size(13, 21)
        Me.ToolStripStatusLabel9.Text = "|"
        '
        'ToolStripStatusLabel5
        '
        Me.ToolStripStatusLabel5.Name = "ToolStripStatusLabel5"
        Me.ToolStripStatusLabel5.Size = New System.Drawing.Size(69, 21)
        Me.ToolStripStatusLabel5.Text = "裁判种类"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menu_weiji, Me.menu_fangui, Me.Menu_DQ, Me.Menu_DNS, Me.Menu_DNF, Me.Nemu_NM})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(250, 148)
        '
        'menu_weiji
        '
        Me.menu_weiji.Name = "menu_weiji"
        Me.menu_weiji.Size = New System.Drawing.Size(249, 24)
        Me.menu_weiji.Text = "未偏盘以前，已参加同队内上半场"
        '
        'menu_fangui
        '
        Me.menu_fangui.Name = "menu_fangui"
        Me.menu_fangui.Size = New System.Drawing.Size(249, 24)
        Me.menu_fangui.Text = "犯规比别人多有对方构成危险"
        '
        'Menu_DQ
        '
        Me.Menu_DQ.Name = "Menu_DQ"
        Me.Menu_DQ.Size = New System.Drawing.Size(249, 24)
        Me.Menu_DQ.Text = "长时间犯规技术自由或者无人盯"
        '
        'Menu_DNS
        '
        Me.Menu_DNS.Name = "Menu_DNS"
        Me.Menu_DNS.Size = New System.Drawing.Size(249, 24)
        Me.Menu_DNS.Text = "弃权未比赛就宣布单方面弃权"
        '
        'Menu_DNF
        '
        Me.Menu_DNF.Name = "Menu_DNF"
        Me.Menu_DNF.Size = New System.Drawing.Size(249, 24)
        Me.Menu_DNF.Text = "单人赛中没到比赛场地的（同DN"
        '
        'Nemu_NM
        '
        Me.Nemu_NM.Name = "Nemu_NM"
        Me.Nemu_NM.Size = New System.Drawing.Size(249, 24)
        Me.Nemu_NM.Text = "隐藏单元格计算坐标"
        '
        'SplitContainer8
        '
        Me.SplitContainer8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer8.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer8.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer8.Name = "SplitContainer8"
        Me.SplitContainer8.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer8.Panel1
        '
        Me.SplitContainer8.Panel1.Controls.Add(Me.ComboBoxJL)
        '
        'SplitContainer8.Panel2
        '
        Me.SplitContainer8.Panel2.Controls.Add(Me.Button9)
        Me.SplitContainer8.Size = New System.Drawing.Size(315, 216)
        Me.SplitContainer8.SplitterDistance = 178
        Me.SplitContainer8.TabIndex = 14
        '
        'Itemprocess
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(1346, 590)
        Me.Controls.Add(Me.SplitContainer1)
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "Itemprocess"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "项目编辑"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.PerformLayout()
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.PanelCheck_NUm.ResumeLayout(False)
        Me.PanelCheck_NUm.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.ResumeLayout(False)
        Me.SplitContainer7.Panel1.ResumeLayout(False)
        Me.SplitContainer7.Panel1.PerformLayout()
        Me.SplitContainer7.Panel2.ResumeLayout(False)
        Me.SplitContainer7.Panel2.PerformLayout()
        CType(Me.SplitContainer7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer7.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.SplitContainer4.Panel1.ResumeLayout(False)
        Me.SplitContainer4.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer4.ResumeLayout(False)
        Me.SplitContainer6.Panel1.ResumeLayout(False)
        Me.SplitContainer6.Panel1.PerformLayout()
        Me.SplitContainer6.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer6.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.SplitContainer5.Panel1.ResumeLayout(False)
        Me.SplitContainer5.Panel1.PerformLayout()
        Me.SplitContainer5.Panel2.ResumeLayout(False)
        Me.SplitContainer5.Panel2.PerformLayout()
        CType(Me.SplitContainer5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer5.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.SplitContainer8.Panel1.ResumeLayout(False)
        Me.SplitContainer8.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer8, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer8.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub


End Class
End Namespace
