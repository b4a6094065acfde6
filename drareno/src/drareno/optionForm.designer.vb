Namespace drareno
Partial Class optionForm
    Inherits System.Windows.Forms.Form

    'Note: the following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(optionForm))
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Back_Auto = New System.Windows.Forms.CheckBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.RadioButtonLL = New System.Windows.Forms.RadioButton()
        Me.RadioButtonFF = New System.Windows.Forms.RadioButton()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.new_mode = New System.Windows.Forms.CheckBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.RadioButtonNT = New System.Windows.Forms.RadioButton()
        Me.RadioButtonT = New System.Windows.Forms.RadioButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Record_Type = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Nowrecordchk = New System.Windows.Forms.CheckBox()
        Me.CheckYSDJ = New System.Windows.Forms.CheckBox()
        Me.CheckYSPJL = New System.Windows.Forms.CheckBox()
        Me.RadioButtonFZ = New System.Windows.Forms.RadioButton()
        Me.RadioButtonTY = New System.Windows.Forms.RadioButton()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Promotion_num3 = New System.Windows.Forms.NumericUpDown()
        Me.Promotion_num2 = New System.Windows.Forms.NumericUpDown()
        Me.Labelp3 = New System.Windows.Forms.Label()
        Me.Promotion_num1 = New System.Windows.Forms.NumericUpDown()
        Me.Promotion3 = New System.Windows.Forms.ComboBox()
        Me.Labelp2 = New System.Windows.Forms.Label()
        Me.Promotion2 = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Labelp1 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Promotion1 = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.Net_ResultTo = New System.Windows.Forms.CheckBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.js_mode = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Check_CanTest = New System.Windows.Forms.CheckBox()
        Me.Can_Check_Num = New System.Windows.Forms.CheckBox()
        Me.HmsSet = New System.Windows.Forms.CheckBox()
        Me.AutoUnitCourse = New System.Windows.Forms.CheckBox()
        Me.Etime = New System.Windows.Forms.CheckBox()
        Me.Con_JYLQ = New System.Windows.Forms.CheckBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.numTimeJG = New System.Windows.Forms.NumericUpDown()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ChecK_setPart = New System.Windows.Forms.CheckBox()
        Me.CheckBoxWelcome = New System.Windows.Forms.CheckBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.OtherPX = New System.Windows.Forms.CheckBox()
        Me.TabPage1.SuspendLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.Panel5.SuspendLayout()
        CType(Me.Promotion_num3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Promotion_num2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Promotion_num1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        CType(Me.numTimeJG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 21)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "确定"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 21)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "取消"
        '
        'Button5
        '
        Me.Button5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Button5.Location = New System.Drawing.Point(3, 3)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(67, 21)
        Me.Button5.TabIndex = 0
        Me.Button5.Text = "确定"
        '
        'Button6
        '
        Me.Button6.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Button6.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button6.Location = New System.Drawing.Point(76, 3)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(67, 21)
        Me.Button6.TabIndex = 1
        Me.Button6.Text = "取消"
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Back_Auto)
        Me.TabPage1.Controls.Add(Me.Label11)
        Me.TabPage1.Controls.Add(Me.Button12)
        Me.TabPage1.Controls.Add(Me.NumericUpDown1)
        Me.TabPage1.Controls.Add(Me.Button13)
        Me.TabPage1.Controls.Add(Me.Button11)
        Me.TabPage1.Controls.Add(Me.Button10)
        Me.TabPage1.Controls.Add(Me.Button9)
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel1)
        Me.TabPage1.Controls.Add(Me.TextBox4)
        Me.TabPage1.Controls.Add(Me.TextBox3)
        Me.TabPage1.Controls.Add(Me.TextBox2)
        Me.TabPage1.Controls.Add(Me.TextBox1)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(4)
        Me.TabPage1.Size = New System.Drawing.Size(531, 527)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "升级口令设置"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Back_Auto
        '
        Me.Back_Auto.AutoSize = True
        Me.Back_Auto.Location = New System.Drawing.Point(60, 258)
        Me.Back_Auto.Margin = New System.Windows.Forms.Padding(4)
        Me.Back_Auto.Name = "Back_Auto"
        Me.Back_Auto.Size = New System.Drawing.Size(314, 19)
        Me.Back_Auto.TabIndex = 11
        Me.Back_Auto.Text = "输入错误还原自动状态(是=自动,否=单练)"
        Me.Back_Auto.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(57, 302)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(172, 15)
        Me.Label11.TabIndex = 10
        Me.Label11.Text = "连续点击开始标识设置数量"
        '
        'Button12
        '
        Me.Button12.Location = New System.Drawing.Point(307, 296)
        Me.Button12.Margin = New System.Windows.Forms.Padding(4)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(124, 29)
        Me.Button12.TabIndex = 9
        Me.Button12.Text = "开始标识设置"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Location = New System.Drawing.Point(248, 296)
        Me.NumericUpDown1.Margin = New System.Windows.Forms.Padding(4)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.NumericUpDown1.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(45, 25)
        Me.NumericUpDown1.TabIndex = 8
        Me.NumericUpDown1.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Button13
        '
        Me.Button13.Location = New System.Drawing.Point(396, 206)
        Me.Button13.Margin = New System.Windows.Forms.Padding(4)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(36, 26)
        Me.Button13.TabIndex = 7
        Me.Button13.Text = "***"
        Me.Button13.UseVisualStyleBackColor = True
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(396, 151)
        Me.Button11.Margin = New System.Windows.Forms.Padding(4)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(36, 26)
        Me.Button11.TabIndex = 7
        Me.Button11.Text = "***"
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(396, 92)
        Me.Button10.Margin = New System.Windows.Forms.Padding(4)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(36, 26)
        Me.Button10.TabIndex = 7
        Me.Button10.Text = "***"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(396, 39)
        Me.Button9.Margin = New System.Windows.Forms.Padding(4)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(36, 26)
        Me.Button9.TabIndex = 7
        Me.Button9.Text = "***"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Button3, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Button4, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(323, 480)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(195, 34)
        Me.TableLayoutPanel1.TabIndex = 6
        '
        'Button3
        '
        Me.Button3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Button3.Location = New System.Drawing.Point(4, 4)
        Me.Button3.Margin = New System.Windows.Forms.Padding(4)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(89, 26)
        Me.Button3.TabIndex = 0
        Me.Button3.Text = "确定"
        '
        'Button4
        '
        Me.Button4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Button4.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button4.Location = New System.Drawing.Point(101, 4)
        Me.Button4.Margin = New System.Windows.Forms.Padding(4)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(89, 26)
        Me.Button4.TabIndex = 1
        Me.Button4.Text = "取消"
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(108, 208)
        Me.TextBox4.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(279, 25)
        Me.TextBox4.TabIndex = 5
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(108, 151)
        Me.TextBox3.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(279, 25)
        Me.TextBox3.TabIndex = 5
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(108, 94)
        Me.TextBox2.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(279, 25)
        Me.TextBox2.TabIndex = 5
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(108, 40)
        Me.TextBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(279, 25)
        Me.TextBox1.TabIndex = 5
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(57, 189)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(187, 15)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "开始全部测试口令        ："
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(57, 134)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(247, 15)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "开始单项测试口令          ："
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(57, 75)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(247, 15)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "升级口令     ："
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(57, 21)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(202, 15)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "修改口令     ："
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.TableLayoutPanel2)
        Me.TabPage3.Controls.Add(Me.Panel3)
        Me.TabPage3.Controls.Add(Me.Panel2)
        Me.TabPage3.Controls.Add(Me.Panel1)
        Me.TabPage3.Controls.Add(Me.Label7)
        Me.TabPage3.Controls.Add(Me.Label9)
        Me.TabPage3.Controls.Add(Me.Label1)
        Me.TabPage3.Location = New System.Drawing.Point(4, 25)
        Me.TabPage3.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(4)
        Me.TabPage3.Size = New System.Drawing.Size(531, 527)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "计划设置"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Button2, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Button1, 0, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(337, 484)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(4)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(195, 34)
        Me.TableLayoutPanel2.TabIndex = 11
        '
        'Button2
        '
        Me.Button2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Button2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button2.Location = New System.Drawing.Point(101, 4)
        Me.Button2.Margin = New System.Windows.Forms.Padding(4)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(89, 26)
        Me.Button2.TabIndex = 1
        Me.Button2.Text = "取消"
        '
        'Button1
        '
        Me.Button1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Button1.Location = New System.Drawing.Point(4, 4)
        Me.Button1.Margin = New System.Windows.Forms.Padding(4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(89, 26)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "确定"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.RadioButtonLL)
        Me.Panel3.Controls.Add(Me.RadioButtonFF)
        Me.Panel3.Location = New System.Drawing.Point(19, 388)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(499, 56)
        Me.Panel3.TabIndex = 14
        '
        'RadioButtonLL
        '
        Me.RadioButtonLL.AutoSize = True
        Me.RadioButtonLL.Location = New System.Drawing.Point(25, 32)
        Me.RadioButtonLL.Margin = New System.Windows.Forms.Padding(4)
        Me.RadioButtonLL.Name = "RadioButtonLL"
        Me.RadioButtonLL.Size = New System.Drawing.Size(322, 19)
        Me.RadioButtonLL.TabIndex = 9
        Me.RadioButtonLL.Text = "负责人和专管员擦出历史记录密码(老张)"
        Me.RadioButtonLL.UseVisualStyleBackColor = True
        '
        'RadioButtonFF
        '
        Me.RadioButtonFF.AutoSize = True
        Me.RadioButtonFF.Checked = True
        Me.RadioButtonFF.Location = New System.Drawing.Point(25, 5)
        Me.RadioButtonFF.Margin = New System.Windows.Forms.Padding(4)
        Me.RadioButtonFF.Name = "RadioButtonFF"
        Me.RadioButtonFF.Size = New System.Drawing.Size(292, 19)
        Me.RadioButtonFF.TabIndex = 8
        Me.RadioButtonFF.TabStop = True
        Me.RadioButtonFF.Text = "负责人和专管员擦出历史记录密码"
        Me.RadioButtonFF.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.new_mode)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.RadioButtonNT)
        Me.Panel2.Controls.Add(Me.RadioButtonT)
        Me.Panel2.Location = New System.Drawing.Point(21, 31)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(499, 161)
        Me.Panel2.TabIndex = 13
        '
        'new_mode
        '
        Me.new_mode.AutoSize = True
        Me.new_mode.Location = New System.Drawing.Point(23, 132)
        Me.new_mode.Margin = New System.Windows.Forms.Padding(4)
        Me.new_mode.Name = "new_mode"
        Me.new_mode.Size = New System.Drawing.Size(299, 19)
        Me.new_mode.TabIndex = 19
        Me.new_mode.Text = "软件关闭时检测考勤未填删除所有记录"
        Me.new_mode.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.Color.Red
        Me.Label10.Location = New System.Drawing.Point(35, 94)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(429, 30)
        Me.Label10.TabIndex = 1
        Me.Label10.Text = "计划=某天考勤中包含有相同姓名、性别、校验码、时间的人即将考勤中全部数据是不同人（⑴的解决方法）"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.Red
        Me.Label8.Location = New System.Drawing.Point(35, 32)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(429, 30)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "分组=所有人姓名相同直接考勤成果全部是一个人（现在考勤检只能检测所有项目的情况）"
        '
        'RadioButtonNT
        '
        Me.RadioButtonNT.Location = New System.Drawing.Point(23, 64)
        Me.RadioButtonNT.Margin = New System.Windows.Forms.Padding(4)
        Me.RadioButtonNT.Name = "RadioButtonNT"
        Me.RadioButtonNT.Size = New System.Drawing.Size(409, 30)
        Me.RadioButtonNT.TabIndex = 0
        Me.RadioButtonNT.TabStop = True
        Me.RadioButtonNT.Text = "计划"
        Me.RadioButtonNT.UseVisualStyleBackColor = True
        '
        'RadioButtonT
        '
        Me.RadioButtonT.Location = New System.Drawing.Point(24, 4)
        Me.RadioButtonT.Margin = New System.Windows.Forms.Padding(4)
        Me.RadioButtonT.Name = "RadioButtonT"
        Me.RadioButtonT.Size = New System.Drawing.Size(283, 31)
        Me.RadioButtonT.TabIndex = 0
        Me.RadioButtonT.TabStop = True
        Me.RadioButtonT.Text = "分组"
        Me.RadioButtonT.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Record_Type)
        Me.Panel1.Controls.Add(Me.Label16)
        Me.Panel1.Controls.Add(Me.Nowrecordchk)
        Me.Panel1.Controls.Add(Me.CheckYSDJ)
        Me.Panel1.Controls.Add(Me.CheckYSPJL)
        Me.Panel1.Controls.Add(Me.RadioButtonFZ)
        Me.Panel1.Controls.Add(Me.RadioButtonTY)
        Me.Panel1.Location = New System.Drawing.Point(19, 224)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(499, 127)
        Me.Panel1.TabIndex = 12
        '
        'Record_Type
        '
        Me.Record_Type.Location = New System.Drawing.Point(211, 58)
        Me.Record_Type.Margin = New System.Windows.Forms.Padding(4)
        Me.Record_Type.MaxLength = 50
        Me.Record_Type.Name = "Record_Type"
        Me.Record_Type.Size = New System.Drawing.Size(261, 25)
        Me.Record_Type.TabIndex = 14
        Me.Record_Type.Text = "***"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(29, 61)
        Me.Label16.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(173, 15)
        Me.Label16.TabIndex = 13
        Me.Label16.Text = "修改所有项目的考勤类型为："
        '
        'Nowrecordchk
        '
        Me.Nowrecordchk.AutoSize = True
        Me.Nowrecordchk.Location = New System.Drawing.Point(317, 91)
        Me.Nowrecordchk.Margin = New System.Windows.Forms.Padding(4)
        Me.Nowrecordchk.Name = "Nowrecordchk"
        Me.Nowrecordchk.Size = New System.Drawing.Size(149, 19)
        Me.Nowrecordchk.TabIndex = 12
        Me.Nowrecordchk.Text = "所有记录人"
        Me.Nowrecordchk.UseVisualStyleBackColor = True
        '
        'CheckYSDJ
        '
        Me.CheckYSDJ.AutoSize = True
        Me.CheckYSDJ.Location = New System.Drawing.Point(185, 91)
        Me.CheckYSDJ.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckYSDJ.Name = "CheckYSDJ"
        Me.CheckYSDJ.Size = New System.Drawing.Size(119, 19)
        Me.CheckYSDJ.TabIndex = 11
        Me.CheckYSDJ.Text = "用时长短等级"
        Me.CheckYSDJ.UseVisualStyleBackColor = True
        '
        'CheckYSPJL
        '
        Me.CheckYSPJL.AutoSize = True
        Me.CheckYSPJL.Location = New System.Drawing.Point(32, 91)
        Me.CheckYSPJL.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckYSPJL.Name = "CheckYSPJL"
        Me.CheckYSPJL.Size = New System.Drawing.Size(134, 19)
        Me.CheckYSPJL.TabIndex = 10
        Me.CheckYSPJL.Text = "用时 高于平均低于"
        Me.CheckYSPJL.UseVisualStyleBackColor = True
        '
        'RadioButtonFZ
        '
        Me.RadioButtonFZ.AutoSize = True
        Me.RadioButtonFZ.Location = New System.Drawing.Point(25, 32)
        Me.RadioButtonFZ.Margin = New System.Windows.Forms.Padding(4)
        Me.RadioButtonFZ.Name = "RadioButtonFZ"
        Me.RadioButtonFZ.Size = New System.Drawing.Size(427, 19)
        Me.RadioButtonFZ.TabIndex = 9
        Me.RadioButtonFZ.Text = "重新根据用时计算和平均用时计算重新定义当天考勤类型"
        Me.RadioButtonFZ.UseVisualStyleBackColor = True
        '
        'RadioButtonTY
        '
        Me.RadioButtonTY.AutoSize = True
        Me.RadioButtonTY.Checked = True
        Me.RadioButtonTY.Location = New System.Drawing.Point(25, 5)
        Me.RadioButtonTY.Margin = New System.Windows.Forms.Padding(4)
        Me.RadioButtonTY.Name = "RadioButtonTY"
        Me.RadioButtonTY.Size = New System.Drawing.Size(352, 19)
        Me.RadioButtonTY.TabIndex = 8
        Me.RadioButtonTY.TabStop = True
        Me.RadioButtonTY.Text = "统一使用每个考勤项目现行定义的考勤类型"
        Me.RadioButtonTY.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(16, 16)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(142, 15)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "考勤方式及依据："
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(19, 365)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(142, 15)
        Me.Label9.TabIndex = 10
        Me.Label9.Text = "修改权限："
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(19, 205)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(112, 15)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "考勤数据考核："
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(539, 556)
        Me.TabControl1.TabIndex = 1
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Panel5)
        Me.TabPage2.Controls.Add(Me.Panel4)
        Me.TabPage2.Controls.Add(Me.Label15)
        Me.TabPage2.Controls.Add(Me.Label14)
        Me.TabPage2.Controls.Add(Me.TableLayoutPanel3)
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(531, 527)
        Me.TabPage2.TabIndex = 3
        Me.TabPage2.Text = "系统设置"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.Promotion_num3)
        Me.Panel5.Controls.Add(Me.Promotion_num2)
        Me.Panel5.Controls.Add(Me.Labelp3)
        Me.Panel5.Controls.Add(Me.Promotion_num1)
        Me.Panel5.Controls.Add(Me.Promotion3)
        Me.Panel5.Controls.Add(Me.Labelp2)
        Me.Panel5.Controls.Add(Me.Promotion2)
        Me.Panel5.Controls.Add(Me.Label18)
        Me.Panel5.Controls.Add(Me.Labelp1)
        Me.Panel5.Controls.Add(Me.Label19)
        Me.Panel5.Controls.Add(Me.Promotion1)
        Me.Panel5.Controls.Add(Me.Label17)
        Me.Panel5.Controls.Add(Me.LinkLabel1)
        Me.Panel5.Controls.Add(Me.OtherPX)
        Me.Panel5.Controls.Add(Me.Net_ResultTo)
        Me.Panel5.Controls.Add(Me.Label13)
        Me.Panel5.Controls.Add(Me.js_mode)
        Me.Panel5.Controls.Add(Me.Label12)
        Me.Panel5.Controls.Add(Me.Check_CanTest)
        Me.Panel5.Controls.Add(Me.Can_Check_Num)
        Me.Panel5.Controls.Add(Me.HmsSet)
        Me.Panel5.Controls.Add(Me.AutoUnitCourse)
        Me.Panel5.Controls.Add(Me.Etime)
        Me.Panel5.Controls.Add(Me.Con_JYLQ)
        Me.Panel5.Location = New System.Drawing.Point(16, 129)
        Me.Panel5.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(503, 347)
        Me.Panel5.TabIndex = 26
        '
        'Promotion_num3
        '
        Me.Promotion_num3.Location = New System.Drawing.Point(281, 227)
        Me.Promotion_num3.Margin = New System.Windows.Forms.Padding(4)
        Me.Promotion_num3.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.Promotion_num3.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.Promotion_num3.Name = "Promotion_num3"
        Me.Promotion_num3.Size = New System.Drawing.Size(69, 25)
        Me.Promotion_num3.TabIndex = 27
        Me.Promotion_num3.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Promotion_num2
        '
        Me.Promotion_num2.Location = New System.Drawing.Point(273, 193)
        Me.Promotion_num2.Margin = New System.Windows.Forms.Padding(4)
        Me.Promotion_num2.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.Promotion_num2.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.Promotion_num2.Name = "Promotion_num2"
        Me.Promotion_num2.Size = New System.Drawing.Size(69, 25)
        Me.Promotion_num2.TabIndex = 27
        Me.Promotion_num2.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Labelp3
        '
        Me.Labelp3.AutoSize = True
        Me.Labelp3.Location = New System.Drawing.Point(229, 232)
        Me.Labelp3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Labelp3.Name = "Labelp3"
        Me.Labelp3.Size = New System.Drawing.Size(217, 15)
        Me.Labelp3.TabIndex = 26
        Me.Labelp3.Text = "考勤登记用户可查看的项目数量："
        '
        'Promotion_num1
        '
        Me.Promotion_num1.Location = New System.Drawing.Point(271, 157)
        Me.Promotion_num1.Margin = New System.Windows.Forms.Padding(4)
        Me.Promotion_num1.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.Promotion_num1.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.Promotion_num1.Name = "Promotion_num1"
        Me.Promotion_num1.Size = New System.Drawing.Size(69, 25)
        Me.Promotion_num1.TabIndex = 27
        Me.Promotion_num1.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Promotion3
        '
        Me.Promotion3.FormattingEnabled = True
        Me.Promotion3.Items.AddRange(New Object() {"成绩录入", "测试中心"})
        Me.Promotion3.Location = New System.Drawing.Point(129, 229)
        Me.Promotion3.Margin = New System.Windows.Forms.Padding(4)
        Me.Promotion3.Name = "Promotion3"
        Me.Promotion3.Size = New System.Drawing.Size(93, 23)
        Me.Promotion3.TabIndex = 25
        Me.Promotion3.Text = "成绩录入"
        '
        'Labelp2
        '
        Me.Labelp2.AutoSize = True
        Me.Labelp2.Location = New System.Drawing.Point(221, 199)
        Me.Labelp2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Labelp2.Name = "Labelp2"
        Me.Labelp2.Size = New System.Drawing.Size(247, 15)
        Me.Labelp2.TabIndex = 26
        Me.Labelp2.Text = "动作选择用户只可查看的项目数量："
        '
        'Promotion2
        '
        Me.Promotion2.FormattingEnabled = True
        Me.Promotion2.Items.AddRange(New Object() {"成绩录入", "测试中心"})
        Me.Promotion2.Location = New System.Drawing.Point(116, 195)
        Me.Promotion2.Margin = New System.Windows.Forms.Padding(4)
        Me.Promotion2.Name = "Promotion2"
        Me.Promotion2.Size = New System.Drawing.Size(93, 23)
        Me.Promotion2.TabIndex = 25
        Me.Promotion2.Text = "成绩录入"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(27, 232)
        Me.Label18.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(97, 15)
        Me.Label18.TabIndex = 24
        Me.Label18.Text = "考勤登记用户："
        '
        'Labelp1
        '
        Me.Labelp1.AutoSize = True
        Me.Labelp1.Location = New System.Drawing.Point(219, 162)
        Me.Labelp1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Labelp1.Name = "Labelp1"
        Me.Labelp1.Size = New System.Drawing.Size(247, 15)
        Me.Labelp1.TabIndex = 26
        Me.Labelp1.Text = "只要能登陆就能查看的项目数量："
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(27, 199)
        Me.Label19.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(82, 15)
        Me.Label19.TabIndex = 24
        Me.Label19.Text = "动作选择："
        '
        'Promotion1
        '
        Me.Promotion1.FormattingEnabled = True
        Me.Promotion1.Items.AddRange(New Object() {"成绩录入", "测试中心"})
        Me.Promotion1.Location = New System.Drawing.Point(116, 159)
        Me.Promotion1.Margin = New System.Windows.Forms.Padding(4)
        Me.Promotion1.Name = "Promotion1"
        Me.Promotion1.Size = New System.Drawing.Size(93, 23)
        Me.Promotion1.TabIndex = 25
        Me.Promotion1.Text = "成绩录入"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(27, 162)
        Me.Label17.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(82, 15)
        Me.Label17.TabIndex = 24
        Me.Label17.Text = "全部用户："
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(50, 124)
        Me.LinkLabel1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(112, 15)
        Me.LinkLabel1.TabIndex = 23
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "按用户控制查看"
        '
        'Net_ResultTo
        '
        Me.Net_ResultTo.AutoSize = True
        Me.Net_ResultTo.Location = New System.Drawing.Point(26, 95)
        Me.Net_ResultTo.Margin = New System.Windows.Forms.Padding(4)
        Me.Net_ResultTo.Name = "Net_ResultTo"
        Me.Net_ResultTo.Size = New System.Drawing.Size(159, 19)
        Me.Net_ResultTo.TabIndex = 22
        Me.Net_ResultTo.Text = "固定成绩都必须入库"
        Me.Net_ResultTo.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(21, 275)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(112, 15)
        Me.Label13.TabIndex = 21
        Me.Label13.Text = "成绩自动计算："
        '
        'js_mode
        '
        Me.js_mode.FormattingEnabled = True
        Me.js_mode.Items.AddRange(New Object() {"加权平均", "平均", "四舍六入五成双"})
        Me.js_mode.Location = New System.Drawing.Point(147, 270)
        Me.js_mode.Margin = New System.Windows.Forms.Padding(4)
        Me.js_mode.Name = "js_mode"
        Me.js_mode.Size = New System.Drawing.Size(85, 23)
        Me.js_mode.TabIndex = 20
        Me.js_mode.Text = "加权平均"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.Color.Maroon
        Me.Label12.Location = New System.Drawing.Point(32, 303)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(0, 15)
        Me.Label12.TabIndex = 19
        '
        'Check_CanTest
        '
        Me.Check_CanTest.AutoSize = True
        Me.Check_CanTest.Location = New System.Drawing.Point(266, 25)
        Me.Check_CanTest.Margin = New System.Windows.Forms.Padding(4)
        Me.Check_CanTest.Name = "Check_CanTest"
        Me.Check_CanTest.Size = New System.Drawing.Size(209, 34)
        Me.Check_CanTest.TabIndex = 15
        Me.Check_CanTest.Text = "允许测试1个以上项目的用户输入数据"
        Me.Check_CanTest.UseVisualStyleBackColor = True
        '
        'Can_Check_Num
        '
        Me.Can_Check_Num.AutoSize = True
        Me.Can_Check_Num.Location = New System.Drawing.Point(26, 69)
        Me.Can_Check_Num.Margin = New System.Windows.Forms.Padding(4)
        Me.Can_Check_Num.Name = "Can_Check_Num"
        Me.Can_Check_Num.Size = New System.Drawing.Size(209, 19)
        Me.Can_Check_Num.TabIndex = 14
        Me.Can_Check_Num.Text = "允许输入的数据导致成绩不合格"
        Me.Can_Check_Num.UseVisualStyleBackColor = True
        '
        'HmsSet
        '
        Me.HmsSet.AutoSize = True
        Me.HmsSet.Location = New System.Drawing.Point(266, 63)
        Me.HmsSet.Margin = New System.Windows.Forms.Padding(4)
        Me.HmsSet.Name = "HmsSet"
        Me.HmsSet.Size = New System.Drawing.Size(179, 19)
        Me.HmsSet.TabIndex = 13
        Me.HmsSet.Text = "允许接龙每次都输入时间"
        Me.HmsSet.UseVisualStyleBackColor = True
        '
        'AutoUnitCourse
        '
        Me.AutoUnitCourse.AutoSize = True
        Me.AutoUnitCourse.Location = New System.Drawing.Point(266, 2)
        Me.AutoUnitCourse.Margin = New System.Windows.Forms.Padding(4)
        Me.AutoUnitCourse.Name = "AutoUnitCourse"
        Me.AutoUnitCourse.Size = New System.Drawing.Size(164, 19)
        Me.AutoUnitCourse.TabIndex = 13
        Me.AutoUnitCourse.Text = "自动检测计算单元教程"
        Me.AutoUnitCourse.UseVisualStyleBackColor = True
        '
        'Etime
        '
        Me.Etime.AutoSize = True
        Me.Etime.Location = New System.Drawing.Point(27, 2)
        Me.Etime.Margin = New System.Windows.Forms.Padding(4)
        Me.Etime.Name = "Etime"
        Me.Etime.Size = New System.Drawing.Size(119, 19)
        Me.Etime.TabIndex = 13
        Me.Etime.Text = "允许英文接龙"
        Me.Etime.UseVisualStyleBackColor = True
        '
        'Con_JYLQ
        '
        Me.Con_JYLQ.AutoSize = True
        Me.Con_JYLQ.Location = New System.Drawing.Point(26, 28)
        Me.Con_JYLQ.Margin = New System.Windows.Forms.Padding(4)
        Me.Con_JYLQ.Name = "Con_JYLQ"
        Me.Con_JYLQ.Size = New System.Drawing.Size(224, 34)
        Me.Con_JYLQ.TabIndex = 13
        Me.Con_JYLQ.Text = "允许多个用户输入同一项目数据"
        Me.Con_JYLQ.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.numTimeJG)
        Me.Panel4.Controls.Add(Me.Label5)
        Me.Panel4.Controls.Add(Me.ChecK_setPart)
        Me.Panel4.Controls.Add(Me.CheckBoxWelcome)
        Me.Panel4.Location = New System.Drawing.Point(16, 34)
        Me.Panel4.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(503, 62)
        Me.Panel4.TabIndex = 25
        '
        'numTimeJG
        '
        Me.numTimeJG.Location = New System.Drawing.Point(444, 3)
        Me.numTimeJG.Margin = New System.Windows.Forms.Padding(4)
        Me.numTimeJG.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.numTimeJG.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numTimeJG.Name = "numTimeJG"
        Me.numTimeJG.Size = New System.Drawing.Size(55, 25)
        Me.numTimeJG.TabIndex = 10
        Me.numTimeJG.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(245, 6)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(195, 15)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "自动备份的时间间隔(分钟)："
        '
        'ChecK_setPart
        '
        Me.ChecK_setPart.AutoSize = True
        Me.ChecK_setPart.Location = New System.Drawing.Point(25, 32)
        Me.ChecK_setPart.Margin = New System.Windows.Forms.Padding(4)
        Me.ChecK_setPart.Name = "ChecK_setPart"
        Me.ChecK_setPart.Size = New System.Drawing.Size(300, 19)
        Me.ChecK_setPart.TabIndex = 16
        Me.ChecK_setPart.Text = "生成教学软件备份内容不包含系统设置"
        Me.ChecK_setPart.UseVisualStyleBackColor = True
        '
        'CheckBoxWelcome
        '
        Me.CheckBoxWelcome.AutoSize = True
        Me.CheckBoxWelcome.Location = New System.Drawing.Point(25, 5)
        Me.CheckBoxWelcome.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckBoxWelcome.Name = "CheckBoxWelcome"
        Me.CheckBoxWelcome.Size = New System.Drawing.Size(194, 19)
        Me.CheckBoxWelcome.TabIndex = 7
        Me.CheckBoxWelcome.Text = "点击备份时自动备份备份"
        Me.CheckBoxWelcome.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(17, 11)
        Me.Label15.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(97, 15)
        Me.Label15.TabIndex = 24
        Me.Label15.Text = "自动备份设置："
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(13, 110)
        Me.Label14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(97, 15)
        Me.Label14.TabIndex = 24
        Me.Label14.Text = "其他系统设置："
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.Button7, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Button8, 1, 0)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(329, 480)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(4)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(195, 34)
        Me.TableLayoutPanel3.TabIndex = 12
        '
        'Button7
        '
        Me.Button7.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Button7.Location = New System.Drawing.Point(4, 4)
        Me.Button7.Margin = New System.Windows.Forms.Padding(4)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(89, 26)
        Me.Button7.TabIndex = 0
        Me.Button7.Text = "确定"
        '
        'Button8
        '
        Me.Button8.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Button8.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button8.Location = New System.Drawing.Point(101, 4)
        Me.Button8.Margin = New System.Windows.Forms.Padding(4)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(89, 26)
        Me.Button8.TabIndex = 1
        Me.Button8.Text = "取消"
        '
        'OtherPX
        '
        Me.OtherPX.AutoSize = True
        Me.OtherPX.Location = New System.Drawing.Point(267, 86)
        Me.OtherPX.Margin = New System.Windows.Forms.Padding(4)
        Me.OtherPX.Name = "OtherPX"
        Me.OtherPX.Size = New System.Drawing.Size(232, 34)
        Me.OtherPX.TabIndex = 22
        Me.OtherPX.Text = "成绩按照原来的分组排序"
        Me.OtherPX.UseVisualStyleBackColor = True
        '
        'optionForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(539, 556)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "optionForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "选项"
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        CType(Me.Promotion_num3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Promotion_num2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Promotion_num1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.numTimeJG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
