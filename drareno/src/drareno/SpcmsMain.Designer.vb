Namespace drareno
Partial Class SpcmsMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SpcmsMain))
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel6 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.findToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SearchToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripContainer = New System.Windows.Forms.ToolStripContainer()
        Me.SplitContainer = New System.Windows.Forms.SplitContainer()
        Me.Button04 = New System.Windows.Forms.Button()
        Me.Button05 = New System.Windows.Forms.Button()
        Me.Button03 = New System.Windows.Forms.Button()
        Me.Button02 = New System.Windows.Forms.Button()
        Me.Label_08 = New System.Windows.Forms.Label()
        Me.Label_2A = New System.Windows.Forms.Label()
        Me.Label_07 = New System.Windows.Forms.Label()
        Me.Button01 = New System.Windows.Forms.Button()
        Me.Label_46 = New System.Windows.Forms.Label()
        Me.Label_45 = New System.Windows.Forms.Label()
        Me.Label_06 = New System.Windows.Forms.Label()
        Me.Label_34 = New System.Windows.Forms.Label()
        Me.Label_44 = New System.Windows.Forms.Label()
        Me.Label_43 = New System.Windows.Forms.Label()
        Me.Label_26 = New System.Windows.Forms.Label()
        Me.Label_42 = New System.Windows.Forms.Label()
        Me.Label_41 = New System.Windows.Forms.Label()
        Me.Label_33 = New System.Windows.Forms.Label()
        Me.Label_47 = New System.Windows.Forms.Label()
        Me.Label_32 = New System.Windows.Forms.Label()
        Me.Label_27 = New System.Windows.Forms.Label()
        Me.Label_31 = New System.Windows.Forms.Label()
        Me.Label_25 = New System.Windows.Forms.Label()
        Me.Label_24 = New System.Windows.Forms.Label()
        Me.Label_23 = New System.Windows.Forms.Label()
        Me.Label_22 = New System.Windows.Forms.Label()
        Me.Label_21 = New System.Windows.Forms.Label()
        Me.Label_29 = New System.Windows.Forms.Label()
        Me.Label_28 = New System.Windows.Forms.Label()
        Me.Label_14 = New System.Windows.Forms.Label()
        Me.Label_36 = New System.Windows.Forms.Label()
        Me.Label_35 = New System.Windows.Forms.Label()
        Me.Label_13 = New System.Windows.Forms.Label()
        Me.Label_15 = New System.Windows.Forms.Label()
        Me.Label_12 = New System.Windows.Forms.Label()
        Me.Label_11 = New System.Windows.Forms.Label()
        Me.Label_04 = New System.Windows.Forms.Label()
        Me.Label_03 = New System.Windows.Forms.Label()
        Me.Label_02 = New System.Windows.Forms.Label()
        Me.Label_01 = New System.Windows.Forms.Label()
        Me.Label_05 = New System.Windows.Forms.Label()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.MyMsz = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.panelFZ = New System.Windows.Forms.Panel()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.ComboBoxGroup = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.PanelJL = New System.Windows.Forms.Panel()
        Me.ButtonPart = New System.Windows.Forms.Button()
        Me.ButtonNum = New System.Windows.Forms.Button()
        Me.ToolStripButtonsave = New System.Windows.Forms.Button()
        Me.ToolStripButtonQN = New System.Windows.Forms.Button()
        Me.Button_ADD = New System.Windows.Forms.Button()
        Me.LabelDQWZ = New System.Windows.Forms.Label()
        Me.PanelJXTJ = New System.Windows.Forms.Panel()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.ComboBox4 = New System.Windows.Forms.ComboBox()
        Me.PanelBJCX = New System.Windows.Forms.Panel()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.ComboBoxUnit = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.PanelCJ = New System.Windows.Forms.Panel()
        Me.table_vertical = New System.Windows.Forms.CheckBox()
        Me.RadioButtonI = New System.Windows.Forms.RadioButton()
        Me.RadioButtonT = New System.Windows.Forms.RadioButton()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.CheckBoxHw = New System.Windows.Forms.CheckBox()
        Me.CheckBoxWoman = New System.Windows.Forms.CheckBox()
        Me.CheckBoxMan = New System.Windows.Forms.CheckBox()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.PanelClass = New System.Windows.Forms.Panel()
        Me.CheckBoxHHJ = New System.Windows.Forms.CheckBox()
        Me.CheckBoxWomanJ = New System.Windows.Forms.CheckBox()
        Me.CheckBoxManJ = New System.Windows.Forms.CheckBox()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Grid1 = New FlexCell.Grid()
        Me.MyMxd = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.LinkLabel7 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel6 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel5 = New System.Windows.Forms.LinkLabel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.LinkLabel17 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel13 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel12 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel11 = New System.Windows.Forms.LinkLabel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.LinkLabelJCGL = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel10 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel3 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel9 = New System.Windows.Forms.LinkLabel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.LinkLabel16 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel15 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel14 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel8 = New System.Windows.Forms.LinkLabel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.LinkLabel18 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel4 = New System.Windows.Forms.LinkLabel()
        Me.LinkDWGL = New System.Windows.Forms.LinkLabel()
        Me.LinkFZGL = New System.Windows.Forms.LinkLabel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer5 = New System.Windows.Forms.SplitContainer()
        Me.LinkLabel19 = New System.Windows.Forms.LinkLabel()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.NumericUpDown2 = New System.Windows.Forms.NumericUpDown()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.SplitContainer4 = New System.Windows.Forms.SplitContainer()
        Me.textboxhelp = New System.Windows.Forms.TextBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemOL = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenBack = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.CloseDb = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.SysItemToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ACANITEMToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.cjpf_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuSetItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolBarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.statusBarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.myhelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FoldersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_Font = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_FontBig = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_FontSmall = New System.Windows.Forms.ToolStripMenuItem()
        Me.YDHGLToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.loadSetted = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator()
        Me.QQGLToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FZGLToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.fzxmglToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.dwglToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.jlglToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.YDHJLGLToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InputLSJLToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemTextGZ = New System.Windows.Forms.ToolStripMenuItem()
        Me.fzglTool = New System.Windows.Forms.ToolStripMenuItem()
        Me.xmtbToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toexcelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.inexcelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ckbmbToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.zxcxdToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.setxdToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.zxcToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileWordMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ItemDCEdieTool = New System.Windows.Forms.ToolStripMenuItem()
        Me.GBBPToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.bsxxToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.XMQDToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.JLToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CJLRToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.FZCJToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DWJFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PJLToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DJToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.YDHToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.loginto51ydh = New System.Windows.Forms.ToolStripMenuItem()
        Me.bmto51ydh = New System.Windows.Forms.ToolStripMenuItem()
        Me.adminToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.downfrom51ydh = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.cjto51ydh = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.updateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PeldafenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TeachToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.helpHToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.FoldersToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonToExcel = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.ButtonSave = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonDel = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.StatusStrip.SuspendLayout()
        Me.ToolStripContainer.BottomToolStripPanel.SuspendLayout()
        Me.ToolStripContainer.ContentPanel.SuspendLayout()
        Me.ToolStripContainer.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer.SuspendLayout()
        CType(Me.SplitContainer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer.Panel1.SuspendLayout()
        Me.SplitContainer.Panel2.SuspendLayout()
        Me.SplitContainer.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        CType(Me.MyMsz, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MyMsz.Panel1.SuspendLayout()
        Me.MyMsz.Panel2.SuspendLayout()
        Me.MyMsz.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.panelFZ.SuspendLayout()
        Me.PanelJL.SuspendLayout()
        Me.PanelJXTJ.SuspendLayout()
        Me.PanelBJCX.SuspendLayout()
        Me.PanelCJ.SuspendLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelClass.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MyMxd.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        CType(Me.SplitContainer5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer5.Panel1.SuspendLayout()
        Me.SplitContainer5.Panel2.SuspendLayout()
        Me.SplitContainer5.SuspendLayout()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer4.Panel1.SuspendLayout()
        Me.SplitContainer4.Panel2.SuspendLayout()
        Me.SplitContainer4.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip.SuspendLayout()
        Me.ToolStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStrip
        '
        Me.StatusStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel, Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel6})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 0)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Size = New System.Drawing.Size(1286, 25)
        Me.StatusStrip.TabIndex = 6
        Me.StatusStrip.Text = "StatusStrip"
        '
        'ToolStripStatusLabel
        '
        Me.ToolStripStatusLabel.Name = "ToolStripStatusLabel"
        Me.ToolStripStatusLabel.Size = New System.Drawing.Size(39, 20)
        Me.ToolStripStatusLabel.Text = "就绪"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Padding = New System.Windows.Forms.Padding(100, 0, 0, 0)
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(100, 20)
        '
        'ToolStripStatusLabel6
        '
        Me.ToolStripStatusLabel6.Name = "ToolStripStatusLabel6"
        Me.ToolStripStatusLabel6.Padding = New System.Windows.Forms.Padding(100, 0, 0, 0)
        Me.ToolStripStatusLabel6.Size = New System.Drawing.Size(173, 20)
        Me.ToolStripStatusLabel6.Text = "登陆用户："
        '
        'findToolStripMenuItem
        '
        Me.findToolStripMenuItem.Name = "findToolStripMenuItem"
        Me.findToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.findToolStripMenuItem.Size = New System.Drawing.Size(32, 19)
        '
        'SearchToolStripMenuItem
        '
        Me.SearchToolStripMenuItem.Name = "SearchToolStripMenuItem"
        Me.SearchToolStripMenuItem.Size = New System.Drawing.Size(32, 19)
        '
        'ToolStripContainer
        '
        '
        'ToolStripContainer.BottomToolStripPanel
        '
        Me.ToolStripContainer.BottomToolStripPanel.Controls.Add(Me.StatusStrip)
        '
        'ToolStripContainer.ContentPanel
        '
        Me.ToolStripContainer.ContentPanel.Controls.Add(Me.SplitContainer)
        Me.ToolStripContainer.ContentPanel.Margin = New System.Windows.Forms.Padding(4)
        Me.ToolStripContainer.ContentPanel.Size = New System.Drawing.Size(1286, 607)
        Me.ToolStripContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer.Margin = New System.Windows.Forms.Padding(4)
        Me.ToolStripContainer.Name = "ToolStripContainer"
        Me.ToolStripContainer.Size = New System.Drawing.Size(1286, 687)
        Me.ToolStripContainer.TabIndex = 7
        Me.ToolStripContainer.Text = "ToolStripContainer1"
        '
        'ToolStripContainer.TopToolStripPanel
        '
        Me.ToolStripContainer.TopToolStripPanel.Controls.Add(Me.MenuStrip)
        Me.ToolStripContainer.TopToolStripPanel.Controls.Add(Me.ToolStrip)
        '
        'SplitContainer
        '
        Me.SplitContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.SplitContainer.IsSplitterFixed = True
        Me.SplitContainer.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer.Margin = New System.Windows.Forms.Padding(4)
        Me.SplitContainer.Name = "SplitContainer"
        '
        'SplitContainer.Panel1
        '
        Me.SplitContainer.Panel1.BackColor = System.Drawing.Color.SkyBlue
        Me.SplitContainer.Panel1.Controls.Add(Me.Button04)
        Me.SplitContainer.Panel1.Controls.Add(Me.Button05)
        Me.SplitContainer.Panel1.Controls.Add(Me.Button03)
        Me.SplitContainer.Panel1.Controls.Add(Me.Button02)
        Me.SplitContainer.Panel1.Controls.Add(Me.Label_08)
        Me.SplitContainer.Panel1.Controls.Add(Me.Label_2A)
        Me.SplitContainer.Panel1.Controls.Add(Me.Label_07)
        Me.SplitContainer.Panel1.Controls.Add(Me.Button01)
        Me.SplitContainer.Panel1.Controls.Add(Me.Label_46)
        Me.SplitContainer.Panel1.Controls.Add(Me.Label_45)
        Me.SplitContainer.Panel1.Controls.Add(Me.Label_06)
        Me.SplitContainer.Panel1.Controls.Add(Me.Label_34)
        Me.SplitContainer.Panel1.Controls.Add(Me.Label_44)
        Me.SplitContainer.Panel1.Controls.Add(Me.Label_43)
        Me.SplitContainer.Panel1.Controls.Add(Me.Label_26)
        Me.SplitContainer.Panel1.Controls.Add(Me.Label_42)
        Me.SplitContainer.Panel1.Controls.Add(Me.Label_41)
        Me.SplitContainer.Panel1.Controls.Add(Me.Label_33)
        Me.SplitContainer.Panel1.Controls.Add(Me.Label_47)
        Me.SplitContainer.Panel1.Controls.Add(Me.Label_32)
        Me.SplitContainer.Panel1.Controls.Add(Me.Label_27)
        Me.SplitContainer.Panel1.Controls.Add(Me.Label_31)
        Me.SplitContainer.Panel1.Controls.Add(Me.Label_25)
        Me.SplitContainer.Panel1.Controls.Add(Me.Label_24)
        Me.SplitContainer.Panel1.Controls.Add(Me.Label_23)
        Me.SplitContainer.Panel1.Controls.Add(Me.Label_22)
        Me.SplitContainer.Panel1.Controls.Add(Me.Label_21)
        Me.SplitContainer.Panel1.Controls.Add(Me.Label_29)
        Me.SplitContainer.Panel1.Controls.Add(Me.Label_28)
        Me.SplitContainer.Panel1.Controls.Add(Me.Label_14)
        Me.SplitContainer.Panel1.Controls.Add(Me.Label_36)
        Me.SplitContainer.Panel1.Controls.Add(Me.Label_35)
        Me.SplitContainer.Panel1.Controls.Add(Me.Label_13)
        Me.SplitContainer.Panel1.Controls.Add(Me.Label_15)
        Me.SplitContainer.Panel1.Controls.Add(Me.Label_12)
        Me.SplitContainer.Panel1.Controls.Add(Me.Label_11)
        Me.SplitContainer.Panel1.Controls.Add(Me.Label_04)
        Me.SplitContainer.Panel1.Controls.Add(Me.Label_03)
        Me.SplitContainer.Panel1.Controls.Add(Me.Label_02)
        Me.SplitContainer.Panel1.Controls.Add(Me.Label_01)
        Me.SplitContainer.Panel1.Controls.Add(Me.Label_05)
        '
        'SplitContainer.Panel2
        '
        Me.SplitContainer.Panel2.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer.Size = New System.Drawing.Size(1286, 607)
        Me.SplitContainer.SplitterDistance = 215
        Me.SplitContainer.SplitterWidth = 5
        Me.SplitContainer.TabIndex = 0
        Me.SplitContainer.Text = "SplitContainer1"
        '
        'Button04
        '
        Me.Button04.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button04.BackColor = System.Drawing.Color.White
        Me.Button04.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button04.Location = New System.Drawing.Point(0, 424)
        Me.Button04.Margin = New System.Windows.Forms.Padding(4)
        Me.Button04.Name = "Button04"
        Me.Button04.Size = New System.Drawing.Size(150, 31)
        Me.Button04.TabIndex = 3
        Me.Button04.Text = "文档细分账户"
        Me.Button04.UseVisualStyleBackColor = False
        '
        'Button05
        '
        Me.Button05.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button05.BackColor = System.Drawing.Color.White
        Me.Button05.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button05.Location = New System.Drawing.Point(0, 454)
        Me.Button05.Margin = New System.Windows.Forms.Padding(4)
        Me.Button05.Name = "Button05"
        Me.Button05.Size = New System.Drawing.Size(150, 31)
        Me.Button05.TabIndex = 4
        Me.Button05.Text = "优待汇"
        Me.Button05.UseVisualStyleBackColor = False
        '
        'Button03
        '
        Me.Button03.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button03.BackColor = System.Drawing.Color.White
        Me.Button03.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button03.Location = New System.Drawing.Point(0, 394)
        Me.Button03.Margin = New System.Windows.Forms.Padding(4)
        Me.Button03.Name = "Button03"
        Me.Button03.Size = New System.Drawing.Size(150, 31)
        Me.Button03.TabIndex = 2
        Me.Button03.Text = "参 赛 单 位"
        Me.Button03.UseVisualStyleBackColor = False
        '
        'Button02
        '
        Me.Button02.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button02.BackColor = System.Drawing.Color.White
        Me.Button02.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button02.Location = New System.Drawing.Point(0, 364)
        Me.Button02.Margin = New System.Windows.Forms.Padding(4)
        Me.Button02.Name = "Button02"
        Me.Button02.Size = New System.Drawing.Size(150, 31)
        Me.Button02.TabIndex = 1
        Me.Button02.Text = "项目信息"
        Me.Button02.UseVisualStyleBackColor = False
        '
        'Label_08
        '
        Me.Label_08.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label_08.Enabled = False
        Me.Label_08.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label_08.Image = My.Resources.Resources.wordico
        Me.Label_08.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label_08.Location = New System.Drawing.Point(32, 54)
        Me.Label_08.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label_08.Name = "Label_08"
        Me.Label_08.Size = New System.Drawing.Size(120, 60)
        Me.Label_08.TabIndex = 13
        Me.Label_08.Text = "报表制作"
        Me.Label_08.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Label_08.Visible = False
        '
        'Label_2A
        '
        Me.Label_2A.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label_2A.Enabled = False
        Me.Label_2A.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label_2A.Image = CType(resources.GetObject("Label_2A.Image"), System.Drawing.Image)
        Me.Label_2A.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label_2A.Location = New System.Drawing.Point(32, 202)
        Me.Label_2A.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label_2A.Name = "Label_2A"
        Me.Label_2A.Size = New System.Drawing.Size(120, 60)
        Me.Label_2A.TabIndex = 12
        Me.Label_2A.Text = "报名比赛"
        Me.Label_2A.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Label_2A.Visible = False
        '
        'Label_07
        '
        Me.Label_07.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label_07.Enabled = False
        Me.Label_07.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label_07.Image = CType(resources.GetObject("Label_07.Image"), System.Drawing.Image)
        Me.Label_07.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label_07.Location = New System.Drawing.Point(32, 51)
        Me.Label_07.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label_07.Name = "Label_07"
        Me.Label_07.Size = New System.Drawing.Size(120, 60)
        Me.Label_07.TabIndex = 5
        Me.Label_07.Text = "选手报名 "
        Me.Label_07.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Label_07.Visible = False
        '
        'Button01
        '
        Me.Button01.BackColor = System.Drawing.Color.White
        Me.Button01.Dock = System.Windows.Forms.DockStyle.Top
        Me.Button01.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button01.Location = New System.Drawing.Point(0, 0)
        Me.Button01.Margin = New System.Windows.Forms.Padding(4)
        Me.Button01.Name = "Button01"
        Me.Button01.Size = New System.Drawing.Size(215, 31)
        Me.Button01.TabIndex = 0
        Me.Button01.Text = "基 础 设 置"
        Me.Button01.UseVisualStyleBackColor = False
        '
        'Label_46
        '
        Me.Label_46.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label_46.Enabled = False
        Me.Label_46.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label_46.Image = CType(resources.GetObject("Label_46.Image"), System.Drawing.Image)
        Me.Label_46.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label_46.Location = New System.Drawing.Point(40, 205)
        Me.Label_46.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label_46.Name = "Label_46"
        Me.Label_46.Size = New System.Drawing.Size(120, 61)
        Me.Label_46.TabIndex = 11
        Me.Label_46.Text = "文档比较"
        Me.Label_46.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Label_46.Visible = False
        '
        'Label_45
        '
        Me.Label_45.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label_45.Enabled = False
        Me.Label_45.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label_45.Image = CType(resources.GetObject("Label_45.Image"), System.Drawing.Image)
        Me.Label_45.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label_45.Location = New System.Drawing.Point(40, 205)
        Me.Label_45.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label_45.Name = "Label_45"
        Me.Label_45.Size = New System.Drawing.Size(120, 61)
        Me.Label_45.TabIndex = 11
        Me.Label_45.Text = "会议秘书长"
        Me.Label_45.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Label_45.Visible = False
        '
        'Label_06
        '
        Me.Label_06.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label_06.Enabled = False
        Me.Label_06.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label_06.Image = CType(resources.GetObject("Label_06.Image"), System.Drawing.Image)
        Me.Label_06.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label_06.Location = New System.Drawing.Point(32, 51)
        Me.Label_06.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label_06.Name = "Label_06"
        Me.Label_06.Size = New System.Drawing.Size(120, 62)
        Me.Label_06.TabIndex = 10
        Me.Label_06.Text = "编写规程 "
        Me.Label_06.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Label_06.Visible = False
        '
        'Label_34
        '
        Me.Label_34.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label_34.Enabled = False
        Me.Label_34.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label_34.Image = CType(resources.GetObject("Label_34.Image"), System.Drawing.Image)
        Me.Label_34.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label_34.Location = New System.Drawing.Point(160, 136)
        Me.Label_34.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label_34.Name = "Label_34"
        Me.Label_34.Size = New System.Drawing.Size(120, 60)
        Me.Label_34.TabIndex = 8
        Me.Label_34.Text = "成绩册制录"
        Me.Label_34.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Label_34.Visible = False
        '
        'Label_44
        '
        Me.Label_44.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label_44.Enabled = False
        Me.Label_44.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label_44.Image = CType(resources.GetObject("Label_44.Image"), System.Drawing.Image)
        Me.Label_44.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label_44.Location = New System.Drawing.Point(144, 49)
        Me.Label_44.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label_44.Name = "Label_44"
        Me.Label_44.Size = New System.Drawing.Size(120, 60)
        Me.Label_44.TabIndex = 8
        Me.Label_44.Text = "单位录入"
        Me.Label_44.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Label_44.Visible = False
        '
        'Label_43
        '
        Me.Label_43.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label_43.Enabled = False
        Me.Label_43.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label_43.Image = CType(resources.GetObject("Label_43.Image"), System.Drawing.Image)
        Me.Label_43.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label_43.Location = New System.Drawing.Point(40, 205)
        Me.Label_43.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label_43.Name = "Label_43"
        Me.Label_43.Size = New System.Drawing.Size(120, 60)
        Me.Label_43.TabIndex = 8
        Me.Label_43.Text = "会议简洁"
        Me.Label_43.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Label_43.Visible = False
        '
        'Label_26
        '
        Me.Label_26.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label_26.Enabled = False
        Me.Label_26.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label_26.Image = CType(resources.GetObject("Label_26.Image"), System.Drawing.Image)
        Me.Label_26.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label_26.Location = New System.Drawing.Point(40, 136)
        Me.Label_26.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label_26.Name = "Label_26"
        Me.Label_26.Size = New System.Drawing.Size(120, 60)
        Me.Label_26.TabIndex = 7
        Me.Label_26.Text = "费用汇总"
        Me.Label_26.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Label_26.Visible = False
        '
        'Label_42
        '
        Me.Label_42.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label_42.Enabled = False
        Me.Label_42.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label_42.Image = CType(resources.GetObject("Label_42.Image"), System.Drawing.Image)
        Me.Label_42.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label_42.Location = New System.Drawing.Point(40, 205)
        Me.Label_42.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label_42.Name = "Label_42"
        Me.Label_42.Size = New System.Drawing.Size(120, 60)
        Me.Label_42.TabIndex = 7
        Me.Label_42.Text = "导入文字稿"
        Me.Label_42.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Label_42.Visible = False
        '
        'Label_41
        '
        Me.Label_41.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label_41.Enabled = False
        Me.Label_41.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label_41.Image = CType(resources.GetObject("Label_41.Image"), System.Drawing.Image)
        Me.Label_41.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label_41.Location = New System.Drawing.Point(40, 205)
        Me.Label_41.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label_41.Name = "Label_41"
        Me.Label_41.Size = New System.Drawing.Size(120, 60)
        Me.Label_41.TabIndex = 6
        Me.Label_41.Text = "技术统计 "
        Me.Label_41.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Label_41.Visible = False
        '
        'Label_33
        '
        Me.Label_33.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label_33.Enabled = False
        Me.Label_33.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label_33.Image = CType(resources.GetObject("Label_33.Image"), System.Drawing.Image)
        Me.Label_33.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label_33.Location = New System.Drawing.Point(160, 136)
        Me.Label_33.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label_33.Name = "Label_33"
        Me.Label_33.Size = New System.Drawing.Size(120, 60)
        Me.Label_33.TabIndex = 6
        Me.Label_33.Text = "欢迎词"
        Me.Label_33.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Label_33.Visible = False
        '
        'Label_47
        '
        Me.Label_47.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label_47.Enabled = False
        Me.Label_47.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label_47.Image = My.Resources.Resources.script
        Me.Label_47.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label_47.Location = New System.Drawing.Point(40, 205)
        Me.Label_47.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label_47.Name = "Label_47"
        Me.Label_47.Size = New System.Drawing.Size(120, 62)
        Me.Label_47.TabIndex = 6
        Me.Label_47.Text = "东方说明"
        Me.Label_47.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Label_47.Visible = False
        '
        'Label_32
        '
        Me.Label_32.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label_32.Enabled = False
        Me.Label_32.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label_32.Image = CType(resources.GetObject("Label_32.Image"), System.Drawing.Image)
        Me.Label_32.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label_32.Location = New System.Drawing.Point(160, 136)
        Me.Label_32.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label_32.Name = "Label_32"
        Me.Label_32.Size = New System.Drawing.Size(120, 60)
        Me.Label_32.TabIndex = 6
        Me.Label_32.Text = "成绩报告"
        Me.Label_32.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Label_32.Visible = False
        '
        'Label_27
        '
        Me.Label_27.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label_27.Enabled = False
        Me.Label_27.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label_27.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label_27.Image = CType(resources.GetObject("Label_27.Image"), System.Drawing.Image)
        Me.Label_27.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label_27.Location = New System.Drawing.Point(40, 136)
        Me.Label_27.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label_27.Name = "Label_27"
        Me.Label_27.Size = New System.Drawing.Size(120, 60)
        Me.Label_27.TabIndex = 6
        Me.Label_27.Text = "程序册制作 "
        Me.Label_27.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Label_27.Visible = False
        '
        'Label_31
        '
        Me.Label_31.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label_31.Enabled = False
        Me.Label_31.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label_31.Image = CType(resources.GetObject("Label_31.Image"), System.Drawing.Image)
        Me.Label_31.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label_31.Location = New System.Drawing.Point(160, 136)
        Me.Label_31.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label_31.Name = "Label_31"
        Me.Label_31.Size = New System.Drawing.Size(120, 60)
        Me.Label_31.TabIndex = 6
        Me.Label_31.Text = "技术统计 "
        Me.Label_31.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Label_31.Visible = False
        '
        'Label_25
        '
        Me.Label_25.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label_25.Enabled = False
        Me.Label_25.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label_25.Image = CType(resources.GetObject("Label_25.Image"), System.Drawing.Image)
        Me.Label_25.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label_25.Location = New System.Drawing.Point(40, 136)
        Me.Label_25.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label_25.Name = "Label_25"
        Me.Label_25.Size = New System.Drawing.Size(120, 60)
        Me.Label_25.TabIndex = 6
        Me.Label_25.Text = "导入参赛队 "
        Me.Label_25.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Label_25.Visible = False
        '
        'Label_24
        '
        Me.Label_24.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label_24.Enabled = False
        Me.Label_24.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label_24.Image = CType(resources.GetObject("Label_24.Image"), System.Drawing.Image)
        Me.Label_24.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label_24.Location = New System.Drawing.Point(40, 136)
        Me.Label_24.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label_24.Name = "Label_24"
        Me.Label_24.Size = New System.Drawing.Size(120, 60)
        Me.Label_24.TabIndex = 6
        Me.Label_24.Text = "电子集锦制作"
        Me.Label_24.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Label_24.Visible = False
        '
        'Label_23
        '
        Me.Label_23.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label_23.Enabled = False
        Me.Label_23.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label_23.Image = CType(resources.GetObject("Label_23.Image"), System.Drawing.Image)
        Me.Label_23.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
    End Sub

End Class
End Namespace
