Namespace drareno
Partial Class ItemCheck
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ItemCheck))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip
        Me.Toolsave = New System.Windows.Forms.ToolStripButton
        Me.Tooldel = New System.Windows.Forms.ToolStripButton
        Me.Tool01 = New System.Windows.Forms.ToolStripButton
        Me.Tool02 = New System.Windows.Forms.ToolStripButton
        Me.Tool03 = New System.Windows.Forms.ToolStripButton
        Me.Tool11 = New System.Windows.Forms.ToolStripButton
        Me.Tool04 = New System.Windows.Forms.ToolStripButton
        Me.Tool12 = New System.Windows.Forms.ToolStripButton
        Me.Tool14 = New System.Windows.Forms.ToolStripButton
        Me.Tool13 = New System.Windows.Forms.ToolStripButton
        Me.Tool05 = New System.Windows.Forms.ToolStripButton
        Me.Tool06 = New System.Windows.Forms.ToolStripButton
        Me.Tool07 = New System.Windows.Forms.ToolStripButton
        Me.Tool08 = New System.Windows.Forms.ToolStripButton
        Me.Tool09 = New System.Windows.Forms.ToolStripButton
        Me.Tool10 = New System.Windows.Forms.ToolStripButton
        Me.Tool15 = New System.Windows.Forms.ToolStripButton
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripButton13 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton15 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton16 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton18 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButton14 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton17 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButton7 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton8 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton9 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButton10 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButton11 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton12 = New System.Windows.Forms.ToolStripButton
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.fileFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuExportToExcel = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuExportToPDF = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuExportToHTML = New System.Windows.Forms.ToolStripMenuItem
        Me.savemobelTool = New System.Windows.Forms.ToolStripMenuItem
        Me.DelTempl = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuPageSetup = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPrintPreview = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPrint = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuQuit = New System.Windows.Forms.ToolStripMenuItem
        Me.editEToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCut = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPaste = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuMerge = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuUnmerge = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuInsertRow = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuInsertCol = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDeleteRow = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDeleteCol = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuCleatformat = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCleatText = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCleatAll = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuRows = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCols = New System.Windows.Forms.ToolStripMenuItem
        Me.styleTToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFont = New System.Windows.Forms.ToolStripMenuItem
        Me.边框ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuNoline = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuLeftline = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRightline = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTopline = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFootline = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem7 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem8 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem9 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem10 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem11 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem12 = New System.Windows.Forms.ToolStripMenuItem
        Me.对齐方式ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAlign_LeftTop = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAlign_LeftCenter = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAlign_LeftBottom = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAlign_CenterTop = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAlign_CenterCenter = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAlign_CenterBottom = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAlign_RightTop = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAlign_RightCenter = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAlign_RightBottom = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuForeColor = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuBackColor = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuSetWrapText = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCancelWrapText = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator
        Me.helpHToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.helpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Button5 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.ButtonOutForm = New System.Windows.Forms.Button
        Me.ButtonFind = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.ComboBoxItemType = New System.Windows.Forms.ComboBox
        Me.ComboBoxItem = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.ComboBoxGroup = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Grid1 = New FlexCell.Grid
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.Grid2 = New FlexCell.Grid
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.Grid3 = New FlexCell.Grid
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.Grid4 = New FlexCell.Grid
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ToolStripProgressBar1 = New System.Windows.Forms.ToolStripProgressBar
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(894, 18)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(91, 27)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(12, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 21)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "退出(&C)"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.SplitContainer2)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.CheckBox1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Button6)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Button1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.StatusStrip1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Button3)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Button2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.TableLayoutPanel1)
        Me.SplitContainer1.Size = New System.Drawing.Size(1092, 462)
        Me.SplitContainer1.SplitterDistance = 391
        Me.SplitContainer1.TabIndex = 1
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.ToolStrip2)
        Me.SplitContainer2.Panel1.Controls.Add(Me.ToolStrip1)
        Me.SplitContainer2.Panel1.Controls.Add(Me.MenuStrip1)
        Me.SplitContainer2.Panel1.Controls.Add(Me.Panel1)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.TabControl1)
        Me.SplitContainer2.Size = New System.Drawing.Size(1092, 391)
        Me.SplitContainer2.SplitterDistance = 106
        Me.SplitContainer2.TabIndex = 0
        '
        'ToolStrip2
        '
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Toolsave, Me.Tooldel, Me.Tool01, Me.Tool02, Me.Tool03, Me.Tool11, Me.Tool04, Me.Tool12, Me.Tool14, Me.Tool13, Me.Tool05, Me.Tool06, Me.Tool07, Me.Tool08, Me.Tool09, Me.Tool10, Me.Tool15})
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 50)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(1092, 25)
        Me.ToolStrip2.TabIndex = 7
        Me.ToolStrip2.Tag = " "
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'Toolsave
        '
        Me.Toolsave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Toolsave.Enabled = False
        Me.Toolsave.Image = My.Resources.Resources.save1
        Me.Toolsave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Toolsave.Name = "Toolsave"
        Me.Toolsave.Size = New System.Drawing.Size(23, 22)
        Me.Toolsave.Tag = ""
        Me.Toolsave.Text = "保存"
        Me.Toolsave.ToolTipText = "保存"
        '
        'Tooldel
        '
        Me.Tooldel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Tooldel.Image = My.Resources.Resources.DEL
        Me.Tooldel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Tooldel.Name = "Tooldel"
        Me.Tooldel.Size = New System.Drawing.Size(23, 22)
        Me.Tooldel.Tag = ""
        Me.Tooldel.Text = "删除"
        Me.Tooldel.ToolTipText = "删除"
        '
        'Tool01
        '
        Me.Tool01.Enabled = False
        Me.Tool01.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Tool01.Name = "Tool01"
        Me.Tool01.Size = New System.Drawing.Size(44, 22)
        Me.Tool01.Text = "编号"
        '
        'Tool02
        '
        Me.Tool02.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Tool02.Enabled = False
        Me.Tool02.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Tool02.Name = "Tool02"
        Me.Tool02.Size = New System.Drawing.Size(44, 22)
        Me.Tool02.Text = "名称"
        '
        'Tool03
        '
        Me.Tool03.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Tool03.Enabled = False
        Me.Tool03.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Tool03.Name = "Tool03"
        Me.Tool03.Size = New System.Drawing.Size(44, 22)
        Me.Tool03.Text = "单位"
        '
        'Tool11
        '
        Me.Tool11.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Tool11.Enabled = False
        Me.Tool11.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Tool11.Name = "Tool11"
        Me.Tool11.Size = New System.Drawing.Size(44, 22)
        Me.Tool11.Text = "规格"
        '
        'Tool04
        '
        Me.Tool04.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Tool04.Enabled = False
        Me.Tool04.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Tool04.Name = "Tool04"
        Me.Tool04.Size = New System.Drawing.Size(44, 22)
        Me.Tool04.Text = "简称"
        '
        'Tool12
        '
        Me.Tool12.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Tool12.Enabled = False
        Me.Tool12.Image = CType(resources.GetObject("Tool12.Image"), System.Drawing.Image)
        Me.Tool12.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Tool12.Name = "Tool12"
        Me.Tool12.Size = New System.Drawing.Size(92, 22)
        Me.Tool12.Text = "长宽高(cm)"
        '
        'Tool14
        '
        Me.Tool14.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Tool14.Enabled = False
        Me.Tool14.Image = CType(resources.GetObject("Tool14.Image"), System.Drawing.Image)
        Me.Tool14.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Tool14.Name = "Tool14"
        Me.Tool14.Size = New System.Drawing.Size(68, 22)
        Me.Tool14.Text = "条码(69码)"
        '
        'Tool13
        '
        Me.Tool13.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Tool13.Enabled = False
        Me.Tool13.Image = CType(resources.GetObject("Tool13.Image"), System.Drawing.Image)
        Me.Tool13.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Tool13.Name = "Tool13"
        Me.Tool13.Size = New System.Drawing.Size(68, 22)
        Me.Tool13.Text = "使用期限"
        '
        'Tool05
        '
        Me.Tool05.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Tool05.Enabled = False
        Me.Tool05.Image = CType(resources.GetObject("Tool05.Image"), System.Drawing.Image)
        Me.Tool05.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Tool05.Name = "Tool05"
        Me.Tool05.Size = New System.Drawing.Size(80, 22)
        Me.Tool05.Text = "生产厂商"
        '
        'Tool06
        '
        Me.Tool06.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Tool06.Enabled = False
        Me.Tool06.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Tool06.Name = "Tool06"
        Me.Tool06.Size = New System.Drawing.Size(68, 22)
        Me.Tool06.Text = "产地国家"
        '
        'Tool07
        '
        Me.Tool07.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Tool07.Enabled = False
        Me.Tool07.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Tool07.Name = "Tool07"
        Me.Tool07.Size = New System.Drawing.Size(68, 22)
        Me.Tool07.Text = "生产地址"
        '
        'Tool08
        '
        Me.Tool08.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Tool08.Enabled = False
        Me.Tool08.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Tool08.Name = "Tool08"
        Me.Tool08.Size = New System.Drawing.Size(44, 22)
        Me.Tool08.Text = "联系人"
        '
        'Tool09
        '
        Me.Tool09.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Tool09.Enabled = False
        Me.Tool09.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Tool09.Name = "Tool09"
        Me.Tool09.Size = New System.Drawing.Size(44, 22)
        Me.Tool09.Text = "电话"
        '
        'Tool10
        '
        Me.Tool10.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Tool10.Enabled = False
        Me.Tool10.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Tool10.Name = "Tool10"
        Me.Tool10.Size = New System.Drawing.Size(44, 22)
        Me.Tool10.Text = "备注"
        '
        'Tool15
        '
        Me.Tool15.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Tool15.Enabled = False
        Me.Tool15.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Tool15.Name = "Tool15"
        Me.Tool15.Size = New System.Drawing.Size(44, 22)
        Me.Tool15.Text = "状态"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton13, Me.ToolStripButton15, Me.ToolStripButton16, Me.ToolStripButton18, Me.ToolStripSeparator5, Me.ToolStripButton14, Me.ToolStripButton17, Me.ToolStripSeparator4, Me.ToolStripButton7, Me.ToolStripButton8, Me.ToolStripButton9, Me.ToolStripSeparator2, Me.ToolStripButton10, Me.ToolStripSeparator3, Me.ToolStripButton11, Me.ToolStripButton12})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 25)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1092, 25)
        Me.ToolStrip1.TabIndex = 5
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripButton13
        '
        Me.ToolStripButton13.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton13.Image = My.Resources.Resources.b28
        Me.ToolStripButton13.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton13.Name = "ToolStripButton13"
        Me.ToolStripButton13.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton13.Text = "插入列"
        '
        'ToolStripButton15
        '
        Me.ToolStripButton15.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton15.Image = My.Resources.Resources.b36
        Me.ToolStripButton15.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton15.Name = "ToolStripButton15"
        Me.ToolStripButton15.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton15.Text = "删除列"
        '
        'ToolStripButton16
        '
        Me.ToolStripButton16.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton16.Image = My.Resources.Resources.b02
        Me.ToolStripButton16.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton16.Name = "ToolStripButton16"
        Me.ToolStripButton16.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton16.Text = "插入行"
        '
        'ToolStripButton18
        '
        Me.ToolStripButton18.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton18.Image = My.Resources.Resources.b26
        Me.ToolStripButton18.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton18.Name = "ToolStripButton18"
        Me.ToolStripButton18.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton18.Text = "删除行"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton14
        '
        Me.ToolStripButton14.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton14.Image = My.Resources.Resources.tablecolmerge
        Me.ToolStripButton14.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton14.Name = "ToolStripButton14"
        Me.ToolStripButton14.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton14.Text = "合并单元格"
        '
        'ToolStripButton17
        '
        Me.ToolStripButton17.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton17.Image = My.Resources.Resources.tablecellsplit
        Me.ToolStripButton17.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton17.Name = "ToolStripButton17"
        Me.ToolStripButton17.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton17.Text = "删除当前列"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton7
        '
        Me.ToolStripButton7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton7.Image = My.Resources.Resources.justifyleft
        Me.ToolStripButton7.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton7.Name = "ToolStripButton7"
        Me.ToolStripButton7.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton7.Text = "左对齐"
        '
        'ToolStripButton8
        '
        Me.ToolStripButton8.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton8.Image = My.Resources.Resources.justifycenter
        Me.ToolStripButton8.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton8.Name = "ToolStripButton8"
        Me.ToolStripButton8.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton8.Text = "居中"
        '
        'ToolStripButton9
        '
        Me.ToolStripButton9.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton9.Image = My.Resources.Resources.justifyright
        Me.ToolStripButton9.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton9.Name = "ToolStripButton9"
        Me.ToolStripButton9.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton9.Text = "右对齐"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton10
        '
        Me.ToolStripButton10.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton10.Image = My.Resources.Resources.font
        Me.ToolStripButton10.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton10.Name = "ToolStripButton10"
        Me.ToolStripButton10.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton10.Text = "字体"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton11
        '
        Me.ToolStripButton11.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton11.Image = My.Resources.Resources.Print
        Me.ToolStripButton11.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton11.Name = "ToolStripButton11"
        Me.ToolStripButton11.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton11.Text = "打印"
        '
        'ToolStripButton12
        '
        Me.ToolStripButton12.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton12.Image = My.Resources.Resources.excel
        Me.ToolStripButton12.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton12.Name = "ToolStripButton12"
        Me.ToolStripButton12.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton12.Text = "导出"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.fileFToolStripMenuItem, Me.editEToolStripMenuItem, Me.styleTToolStripMenuItem, Me.helpHToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1092, 25)
        Me.MenuStrip1.TabIndex = 6
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'fileFToolStripMenuItem
        '
        Me.fileFToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuExportToExcel, Me.mnuExportToPDF, Me.mnuExportToHTML, Me.savemobelTool, Me.DelTempl, Me.ToolStripMenuItem1, Me.mnuPageSetup, Me.mnuPrintPreview, Me.mnuPrint, Me.ToolStripMenuItem2, Me.mnuQuit})
        Me.fileFToolStripMenuItem.Name = "fileFToolStripMenuItem"
        Me.fileFToolStripMenuItem.Size = New System.Drawing.Size(58, 21)
        Me.fileFToolStripMenuItem.Text = "文件(&F)"
        '
        'mnuExportToExcel
        '
        Me.mnuExportToExcel.Image = My.Resources.Resources.excel
        Me.mnuExportToExcel.Name = "mnuExportToExcel"
        Me.mnuExportToExcel.Size = New System.Drawing.Size(208, 22)
        Me.mnuExportToExcel.Text = "导出Excel"
        '
        'mnuExportToPDF
        '
        Me.mnuExportToPDF.Name = "mnuExportToPDF"
        Me.mnuExportToPDF.Size = New System.Drawing.Size(208, 22)
        Me.mnuExportToPDF.Text = "导出PDF(&P)"
        '
        'mnuExportToHTML
        '
        Me.mnuExportToHTML.Name = "mnuExportToHTML"
        Me.mnuExportToHTML.Size = New System.Drawing.Size(208, 22)
        Me.mnuExportToHTML.Text = "导出HTML(&H)"
        '
        'savemobelTool
        '
        Me.savemobelTool.Enabled = False
        Me.savemobelTool.Image = My.Resources.Resources.save1
        Me.savemobelTool.Name = "savemobelTool"
        Me.savemobelTool.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.savemobelTool.Size = New System.Drawing.Size(208, 22)
        Me.savemobelTool.Text = "保存&S"
        '
        'DelTempl
        '
        Me.DelTempl.Image = My.Resources.Resources.DEL
        Me.DelTempl.Name = "DelTempl"
        Me.DelTempl.Size = New System.Drawing.Size(208, 22)
        Me.DelTempl.Text = "初始化会员"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(205, 6)
        '
        'mnuPageSetup
        '
        Me.mnuPageSetup.Image = My.Resources.Resources.toolmenu
        Me.mnuPageSetup.Name = "mnuPageSetup"
        Me.mnuPageSetup.Size = New System.Drawing.Size(208, 22)
        Me.mnuPageSetup.Text = "页面设置(&S)"
        '
        'mnuPrintPreview
        '
        Me.mnuPrintPreview.Image = My.Resources.Resources.Find
        Me.mnuPrintPreview.Name = "mnuPrintPreview"
        Me.mnuPrintPreview.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.mnuPrintPreview.Size = New System.Drawing.Size(208, 22)
        Me.mnuPrintPreview.Text = "打印预览(&V)"
        '
        'mnuPrint
        '
        Me.mnuPrint.Image = My.Resources.Resources.Print
        Me.mnuPrint.Name = "mnuPrint"
        Me.mnuPrint.Size = New System.Drawing.Size(208, 22)
        Me.mnuPrint.Text = "打印"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(205, 6)
        '
        'mnuQuit
        '
        Me.mnuQuit.Name = "mnuQuit"
        Me.mnuQuit.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Q), System.Windows.Forms.Keys)
        Me.mnuQuit.Size = New System.Drawing.Size(208, 22)
        Me.mnuQuit.Text = "退出(&Q)"
        '
        'editEToolStripMenuItem
        '
        Me.editEToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCut, Me.mnuCopy, Me.mnuPaste, Me.ToolStripMenuItem4, Me.mnuMerge, Me.mnuUnmerge, Me.ToolStripMenuItem3, Me.mnuInsertRow, Me.mnuInsertCol, Me.mnuDeleteRow, Me.mnuDeleteCol, Me.ToolStripMenuItem5, Me.mnuCleatformat, Me.mnuCleatText, Me.mnuCleatAll, Me.ToolStripMenuItem6, Me.mnuRows, Me.mnuCols})
        Me.editEToolStripMenuItem.Name = "editEToolStripMenuItem"
        Me.editEToolStripMenuItem.Size = New System.Drawing.Size(59, 21)
        Me.editEToolStripMenuItem.Text = "编辑(&E)"
        '
        'mnuCut
        '
        Me.mnuCut.Image = My.Resources.Resources.cut
        Me.mnuCut.Name = "mnuCut"
        Me.mnuCut.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.mnuCut.Size = New System.Drawing.Size(145, 22)
        Me.mnuCut.Text = "剪切(&C)"
        '
        'mnuCopy
        '
        Me.mnuCopy.Image = My.Resources.Resources.copy
        Me.mnuCopy.Name = "mnuCopy"
        Me.mnuCopy.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.mnuCopy.Size = New System.Drawing.Size(145, 22)
        Me.mnuCopy.Text = "复制(&O)"
        '
        'mnuPaste
        '
        Me.mnuPaste.Image = My.Resources.Resources.paste
        Me.mnuPaste.Name = "mnuPaste"
        Me.mnuPaste.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.mnuPaste.Size = New System.Drawing.Size(145, 22)
        Me.mnuPaste.Text = "粘贴(&P)"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(142, 6)
        '
        'mnuMerge
        '
        Me.mnuMerge.Image = My.Resources.Resources.tablecolmerge
        Me.mnuMerge.Name = "mnuMerge"
        Me.mnuMerge.Size = New System.Drawing.Size(145, 22)
        Me.mnuMerge.Text = "合并单元格"
        '
        'mnuUnmerge
        '
        Me.mnuUnmerge.Image = My.Resources.Resources.tablecellsplit
        Me.mnuUnmerge.Name = "mnuUnmerge"
        Me.mnuUnmerge.Size = New System.Drawing.Size(145, 22)
        Me.mnuUnmerge.Text = "拆分单元格"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(142, 6)
        '
        'mnuInsertRow
        '
        Me.mnuInsertRow.Image = My.Resources.Resources.b02
        Me.mnuInsertRow.Name = "mnuInsertRow"
        Me.mnuInsertRow.Size = New System.Drawing.Size(145, 22)
        Me.mnuInsertRow.Text = "插入行"
        '
        'mnuInsertCol
        '
        Me.mnuInsertCol.Image = My.Resources.Resources.b32
        Me.mnuInsertCol.Name = "mnuInsertCol"
        Me.mnuInsertCol.Size = New System.Drawing.Size(145, 22)
        Me.mnuInsertCol.Text = "插入列"
        '
        'mnuDeleteRow
        '
        Me.mnuDeleteRow.Image = My.Resources.Resources.b26
        Me.mnuDeleteRow.Name = "mnuDeleteRow"
        Me.mnuDeleteRow.Size = New System.Drawing.Size(145, 22)
        Me.mnuDeleteRow.Text = "删除行"
        '
        'mnuDeleteCol
        '
        Me.mnuDeleteCol.Image = My.Resources.Resources.b36
        Me.mnuDeleteCol.Name = "mnuDeleteCol"
        Me.mnuDeleteCol.Size = New System.Drawing.Size(145, 22)
        Me.mnuDeleteCol.Text = "删除列"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(142, 6)
        '
        'mnuCleatformat
        '
        Me.mnuCleatformat.Name = "mnuCleatformat"
        Me.mnuCleatformat.Size = New System.Drawing.Size(145, 22)
        Me.mnuCleatformat.Text = "清除单元格格式"
        '
        'mnuCleatText
        '
        Me.mnuCleatText.Name = "mnuCleatText"
        Me.mnuCleatText.Size = New System.Drawing.Size(145, 22)
        Me.mnuCleatText.Text = "清除单元格文本"
        '
        'mnuCleatAll
        '
        Me.mnuCleatAll.Name = "mnuCleatAll"
        Me.mnuCleatAll.Size = New System.Drawing.Size(145, 22)
        Me.mnuCleatAll.Text = "清除单元格内容"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(142, 6)
        '
        'mnuRows
        '
        Me.mnuRows.Name = "mnuRows"
        Me.mnuRows.Size = New System.Drawing.Size(145, 22)
        Me.mnuRows.Text = "行设置"
        '
        'mnuCols
        '
        Me.mnuCols.Name = "mnuCols"
        Me.mnuCols.Size = New System.Drawing.Size(145, 22)
        Me.mnuCols.Text = "列设置"
        '
        'styleTToolStripMenuItem
        '
        Me.styleTToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFont, Me.边框ToolStripMenuItem, Me.对齐方式ToolStripMenuItem, Me.mnuForeColor, Me.mnuBackColor, Me.ToolStripMenuItem7, Me.mnuSetWrapText, Me.mnuCancelWrapText, Me.ToolStripMenuItem8})
        Me.styleTToolStripMenuItem.Name = "styleTToolStripMenuItem"
        Me.styleTToolStripMenuItem.Size = New System.Drawing.Size(59, 21)
        Me.styleTToolStripMenuItem.Text = "格式(&T)"
        '
        'mnuFont
        '
        Me.mnuFont.Image = My.Resources.Resources.font
        Me.mnuFont.Name = "mnuFont"
        Me.mnuFont.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        Me.mnuFont.Size = New System.Drawing.Size(148, 22)
        Me.mnuFont.Text = "字体"
        '
        '边框ToolStripMenuItem
        '
        Me.边框ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNoline, Me.mnuLeftline, Me.mnuRightline, Me.mnuTopline, Me.mnuFootline, Me.MenuItem7, Me.MenuItem8, Me.MenuItem9, Me.MenuItem10, Me.MenuItem11, Me.MenuItem12})
        Me.边框ToolStripMenuItem.Name = "边框ToolStripMenuItem"
        Me.边框ToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.边框ToolStripMenuItem.Text = "边框"
        '
        'mnuNoline
        '
        Me.mnuNoline.Name = "mnuNoline"
        Me.mnuNoline.Size = New System.Drawing.Size(144, 22)
        Me.mnuNoline.Text = "无边框"
        '
        'mnuLeftline
        '
        Me.mnuLeftline.Name = "mnuLeftline"
        Me.mnuLeftline.Size = New System.Drawing.Size(144, 22)
        Me.mnuLeftline.Text = "左边框"
        '
        'mnuRightline
        '
        Me.mnuRightline.Name = "mnuRightline"
        Me.mnuRightline.Size = New System.Drawing.Size(144, 22)
        Me.mnuRightline.Text = "右边框"
        '
        'mnuTopline
        '
        Me.mnuTopline.Name = "mnuTopline"
        Me.mnuTopline.Size = New System.Drawing.Size(144, 22)
        Me.mnuTopline.Text = "上边框"
        '
        'mnuFootline
        '
        Me.mnuFootline.Name = "mnuFootline"
        Me.mnuFootline.Size = New System.Drawing.Size(144, 22)
        Me.mnuFootline.Text = "下边框"
        '
        'MenuItem7
        '
        Me.MenuItem7.Name = "MenuItem7"
        Me.MenuItem7.Size = New System.Drawing.Size(144, 22)
        Me.MenuItem7.Text = "边框外环"
        '
        'MenuItem8
        '
        Me.MenuItem8.Name = "MenuItem8"
        Me.MenuItem8.Size = New System.Drawing.Size(144, 22)
        Me.MenuItem8.Text = "外粗内细"
        '
        'MenuItem9
        '
        Me.MenuItem9.Name = "MenuItem9"
        Me.MenuItem9.Size = New System.Drawing.Size(144, 22)
        Me.MenuItem9.Text = "外细内粗"
        '
        'MenuItem10
        '
        Me.MenuItem10.Name = "MenuItem10"
        Me.MenuItem10.Size = New System.Drawing.Size(144, 22)
        Me.MenuItem10.Text = "所有外边框"
        '
        'MenuItem11
        '
        Me.MenuItem11.Name = "MenuItem11"
        Me.MenuItem11.Size = New System.Drawing.Size(144, 22)
        Me.MenuItem11.Text = "所有内边框"
        '
        'MenuItem12
        '
        Me.MenuItem12.Name = "MenuItem12"
        Me.MenuItem12.Size = New System.Drawing.Size(144, 22)
        Me.MenuItem12.Text = "所有边框"
        '
        '对齐方式ToolStripMenuItem
        '
        Me.对齐方式ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAlign_LeftTop, Me.mnuAlign_LeftCenter, Me.mnuAlign_LeftBottom, Me.mnuAlign_CenterTop, Me.mnuAlign_CenterCenter, Me.mnuAlign_CenterBottom, Me.mnuAlign_RightTop, Me.mnuAlign_RightCenter, Me.mnuAlign_RightBottom})
        Me.对齐方式ToolStripMenuItem.Name = "对齐方式ToolStripMenuItem"
        Me.对齐方式ToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.对齐方式ToolStripMenuItem.Text = "对齐方式"
        '
        'mnuAlign_LeftTop
        '
        Me.mnuAlign_LeftTop.Name = "mnuAlign_LeftTop"
        Me.mnuAlign_LeftTop.Size = New System.Drawing.Size(100, 22)
        Me.mnuAlign_LeftTop.Text = "靠左靠上"
        '
        'mnuAlign_LeftCenter
        '
        Me.mnuAlign_LeftCenter.Name = "mnuAlign_LeftCenter"
        Me.mnuAlign_LeftCenter.Size = New System.Drawing.Size(100, 22)
        Me.mnuAlign_LeftCenter.Text = "靠左居中"
        '
        'mnuAlign_LeftBottom
        '
        Me.mnuAlign_LeftBottom.Name = "mnuAlign_LeftBottom"
        Me.mnuAlign_LeftBottom.Size = New System.Drawing.Size(100, 22)
        Me.mnuAlign_LeftBottom.Text = "靠左靠下"
        '
        'mnuAlign_CenterTop
        '
        Me.mnuAlign_CenterTop.Name = "mnuAlign_CenterTop"
        Me.mnuAlign_CenterTop.Size = New System.Drawing.Size(100, 22)
        Me.mnuAlign_CenterTop.Text = "居中靠上"
        '
        'mnuAlign_CenterCenter
        '
        Me.mnuAlign_CenterCenter.Name = "mnuAlign_CenterCenter"
        Me.mnuAlign_CenterCenter.Size = New System.Drawing.Size(100, 22)
        Me.mnuAlign_CenterCenter.Text = "居中"
        '
        'mnuAlign_CenterBottom
        '
        Me.mnuAlign_CenterBottom.Name = "mnuAlign_CenterBottom"
        Me.mnuAlign_CenterBottom.Size = New System.Drawing.Size(100, 22)
        Me.mnuAlign_CenterBottom.Text = "居中靠下"
        '
        'mnuAlign_RightTop
        '
        Me.mnuAlign_RightTop.Name = "mnuAlign_RightTop"
        Me.mnuAlign_RightTop.Size = New System.Drawing.Size(100, 22)
        Me.mnuAlign_RightTop.Text = "靠右靠上"
        '
        'mnuAlign_RightCenter
        '
        Me.mnuAlign_RightCenter.Name = "mnuAlign_RightCenter"
        Me.mnuAlign_RightCenter.Size = New System.Drawing.Size(100, 22)
        Me.mnuAlign_RightCenter.Text = "靠右居中"
        '
        'mnuAlign_RightBottom
        '
        Me.mnuAlign_RightBottom.Name = "mnuAlign_RightBottom"
        Me.mnuAlign_RightBottom.Size = New System.Drawing.Size(100, 22)
        Me.mnuAlign_RightBottom.Text = "靠右靠下"
        '
        'mnuForeColor
        '
        Me.mnuForeColor.Image = My.Resources.Resources.bgcolor
        Me.mnuForeColor.Name = "mnuForeColor"
        Me.mnuForeColor.Size = New System.Drawing.Size(148, 22)
        Me.mnuForeColor.Text = "字体色(&C)"
        '
        'mnuBackColor
        '
        Me.mnuBackColor.Image = My.Resources.Resources.bgcolor
        Me.mnuBackColor.Name = "mnuBackColor"
        Me.mnuBackColor.Size = New System.Drawing.Size(148, 22)
        Me.mnuBackColor.Text = "背影色(&K)"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(145, 6)
        '
        'mnuSetWrapText
        '
        Me.mnuSetWrapText.Name = "mnuSetWrapText"
        Me.mnuSetWrapText.Size = New System.Drawing.Size(148, 22)
        Me.mnuSetWrapText.Text = "自动换行"
        '
        'mnuCancelWrapText
        '
        Me.mnuCancelWrapText.Name = "mnuCancelWrapText"
        Me.mnuCancelWrapText.Size = New System.Drawing.Size(148, 22)
        Me.mnuCancelWrapText.Text = "取消自动换行"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(145, 6)
        '
        'helpHToolStripMenuItem
        '
        Me.helpHToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.helpToolStripMenuItem})
        Me.helpHToolStripMenuItem.Name = "helpHToolStripMenuItem"
        Me.helpHToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.helpHToolStripMenuItem.Size = New System.Drawing.Size(61, 21)
        Me.helpHToolStripMenuItem.Text = "帮助(&H)"
        '
        'helpToolStripMenuItem
        '
        Me.helpToolStripMenuItem.Name = "helpToolStripMenuItem"
        Me.helpToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.helpToolStripMenuItem.Size = New System.Drawing.Size(121, 22)
        Me.helpToolStripMenuItem.Text = "帮助"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Button5)
        Me.Panel1.Controls.Add(Me.Button4)
        Me.Panel1.Controls.Add(Me.ButtonOutForm)
        Me.Panel1.Controls.Add(Me.ButtonFind)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.ComboBoxItemType)
        Me.Panel1.Controls.Add(Me.ComboBoxItem)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.ComboBoxGroup)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(2, 78)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(983, 30)
        Me.Panel1.TabIndex = 4
        '
        'Button5
        '
        Me.Button5.Image = My.Resources.Resources.mingci
        Me.Button5.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button5.Location = New System.Drawing.Point(715, 0)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(100, 24)
        Me.Button5.TabIndex = 9
        Me.Button5.Text = "打印名称"
        Me.Button5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Image = My.Resources.Resources.biao1
        Me.Button4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button4.Location = New System.Drawing.Point(611, 0)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(100, 24)
        Me.Button4.TabIndex = 8
        Me.Button4.Text = "标签设置"
        Me.Button4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button4.UseVisualStyleBackColor = True
        '
        'ButtonOutForm
        '
        Me.ButtonOutForm.Image = My.Resources.Resources.excel
        Me.ButtonOutForm.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonOutForm.Location = New System.Drawing.Point(840, 0)
        Me.ButtonOutForm.Name = "ButtonOutForm"
        Me.ButtonOutForm.Size = New System.Drawing.Size(131, 24)
        Me.ButtonOutForm.TabIndex = 7
        Me.ButtonOutForm.Tag = ""
        Me.ButtonOutForm.Text = "导出为Excel模板"
        Me.ButtonOutForm.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonOutForm.UseVisualStyleBackColor = True
        '
        'ButtonFind
        '
        Me.ButtonFind.Image = My.Resources.Resources.Find1
        Me.ButtonFind.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonFind.Location = New System.Drawing.Point(542, 0)
        Me.ButtonFind.Name = "ButtonFind"
        Me.ButtonFind.Size = New System.Drawing.Size(66, 24)
        Me.ButtonFind.TabIndex = 3
        Me.ButtonFind.Text = "查询"
        Me.ButtonFind.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonFind.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(373, 6)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 12)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "类型"
        '
        'ComboBoxItemType
        '
        Me.ComboBoxItemType.FormattingEnabled = True
        Me.ComboBoxItemType.Location = New System.Drawing.Point(404, 2)
        Me.ComboBoxItemType.Name = "ComboBoxItemType"
        Me.ComboBoxItemType.Size = New System.Drawing.Size(85, 20)
        Me.ComboBoxItemType.TabIndex = 1
        '
        'ComboBoxItem
        '
        Me.ComboBoxItem.FormattingEnabled = True
        Me.ComboBoxItem.Location = New System.Drawing.Point(223, 2)
        Me.ComboBoxItem.Name = "ComboBoxItem"
        Me.ComboBoxItem.Size = New System.Drawing.Size(130, 20)
        Me.ComboBoxItem.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(193, 6)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "名称"
        '
        'ComboBoxGroup
        '
        Me.ComboBoxGroup.FormattingEnabled = True
        Me.ComboBoxGroup.Location = New System.Drawing.Point(38, 2)
        Me.ComboBoxGroup.Name = "ComboBoxGroup"
        Me.ComboBoxGroup.Size = New System.Drawing.Size(134, 20)
        Me.ComboBoxGroup.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "分组"
        '
        'TabControl1
        '
        Me.TabControl1.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1092, 281)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Grid1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 4)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(1084, 255)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "试剂"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Grid1
        '
        Me.Grid1.AutoSize = True
        Me.Grid1.CheckedImage = CType(resources.GetObject("Grid1.CheckedImage"), System.Drawing.Bitmap)
        Me.Grid1.DefaultFont = New System.Drawing.Font("Arial", 9.0!)
        Me.Grid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grid1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Grid1.GridColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Grid1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Grid1.Location = New System.Drawing.Point(3, 3)
        Me.Grid1.Name = "Grid1"
        Me.Grid1.Size = New System.Drawing.Size(1078, 249)
        Me.Grid1.TabIndex = 6
        Me.Grid1.UncheckedImage = CType(resources.GetObject("Grid1.UncheckedImage"), System.Drawing.Bitmap)
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Grid2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 4)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(1084, 255)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "耗材"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Grid2
        '
        Me.Grid2.AutoSize = True
        Me.Grid2.CheckedImage = CType(resources.GetObject("Grid2.CheckedImage"), System.Drawing.Bitmap)
        Me.Grid2.DefaultFont = New System.Drawing.Font("Arial", 9.0!)
        Me.Grid2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grid2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Grid2.GridColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Grid2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Grid2.Location = New System.Drawing.Point(3, 3)
        Me.Grid2.Name = "Grid2"
        Me.Grid2.Size = New System.Drawing.Size(1078, 249)
        Me.Grid2.TabIndex = 7
        Me.Grid2.UncheckedImage = CType(resources.GetObject("Grid2.UncheckedImage"), System.Drawing.Bitmap)
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Grid3)
        Me.TabPage3.Location = New System.Drawing.Point(4, 4)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(1084, 255)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "易耗品"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Grid3
        '
        Me.Grid3.AutoSize = True
        Me.Grid3.CheckedImage = CType(resources.GetObject("Grid3.CheckedImage"), System.Drawing.Bitmap)
        Me.Grid3.DefaultFont = New System.Drawing.Font("Arial", 9.0!)
        Me.Grid3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grid3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Grid3.GridColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Grid3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Grid3.Location = New System.Drawing.Point(3, 3)
        Me.Grid3.Name = "Grid3"
        Me.Grid3.Size = New System.Drawing.Size(1078, 249)
        Me.Grid3.TabIndex = 8
        Me.Grid3.UncheckedImage = CType(resources.GetObject("Grid3.UncheckedImage"), System.Drawing.Bitmap)
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.Grid4)
        Me.TabPage4.Location = New System.Drawing.Point(4, 4)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(1084, 255)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "生物"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'Grid4
        '
        Me.Grid4.AutoSize = True
        Me.Grid4.CheckedImage = CType(resources.GetObject("Grid4.CheckedImage"), System.Drawing.Bitmap)
        Me.Grid4.DefaultFont = New System.Drawing.Font("Arial", 9.0!)
        Me.Grid4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grid4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Grid4.GridColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Grid4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Grid4.Location = New System.Drawing.Point(3, 3)
        Me.Grid4.Name = "Grid4"
        Me.Grid4.Size = New System.Drawing.Size(1078, 249)
        Me.Grid4.TabIndex = 8
        Me.Grid4.UncheckedImage = CType(resources.GetObject("Grid4.UncheckedImage"), System.Drawing.Bitmap)
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(115, 23)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(120, 16)
        Me.CheckBox1.TabIndex = 11
        Me.CheckBox1.Text = "在线计算逻辑关系"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Image = My.Resources.Resources.toolmenu
        Me.Button6.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button6.Location = New System.Drawing.Point(241, 19)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(84, 22)
        Me.Button6.TabIndex = 4
        Me.Button6.Text = "页面设置"
        Me.Button6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(461, 18)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(95, 24)
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "行换列内容"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripProgressBar1, Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel2})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 45)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1092, 22)
        Me.StatusStrip1.TabIndex = 2
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripProgressBar1
        '
        Me.ToolStripProgressBar1.Name = "ToolStripProgressBar1"
        Me.ToolStripProgressBar1.Size = New System.Drawing.Size(100, 16)
        Me.ToolStripProgressBar1.Visible = False
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(0, 17)
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(104, 17)
        Me.ToolStripStatusLabel2.Text = "ToolStripStatusLabel2"
        '
        'Button3
        '
        Me.Button3.Image = My.Resources.Resources.excel
        Me.Button3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button3.Location = New System.Drawing.Point(346, 18)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(100, 24)
        Me.Button3.TabIndex = 1
        Me.Button3.Text = "导出Excel"
        Me.Button3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Image = My.Resources.Resources.Print
        Me.Button2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button2.Location = New System.Drawing.Point(14, 18)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(92, 24)
        Me.Button2.TabIndex = 1
        Me.Button2.Text = "打印预览"
        Me.Button2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button2.UseVisualStyleBackColor = True
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ItemCheck
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(1092, 462)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "ItemCheck"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "清单"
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
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
