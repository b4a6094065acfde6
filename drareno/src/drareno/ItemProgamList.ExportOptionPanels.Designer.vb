Namespace drareno
Partial Class ItemProgamList
    Inherits System.Windows.Forms.Form

    'windows Form ‰ª£ÁêÜÈúÄË¶ÅÁöÑ
    'Ê≥®: ‰ª•‰∏ãÊòØ Windows Form ËÆæËÆ°Âô®ÊâÄÈúÄÁöÑ
    'ÂèØ‰ª•‰ΩøÁî® Windows ËÆæËÆ°Âô®‰øÆÊîπÂÆÉ„ÄÇ
    '‰∏çË¶Å‰ΩøÁî®‰ª£Á†ÅÁºñËæëÂô®‰øÆÊîπÂÆÉ„ÄÇ
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ItemProgamList))
        Me.Label14 = New System.Windows.Forms.Label
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.CheckBox8 = New System.Windows.Forms.CheckBox
        Me.PanelItem = New System.Windows.Forms.Panel
        Me.NumericUpDown4 = New System.Windows.Forms.NumericUpDown
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Panel7 = New System.Windows.Forms.Panel
        Me.RadioButton4 = New System.Windows.Forms.RadioButton
        Me.RadioButton3 = New System.Windows.Forms.RadioButton
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.RadioStyle3 = New System.Windows.Forms.RadioButton
        Me.RadioStyle2 = New System.Windows.Forms.RadioButton
        Me.RadioStyle1 = New System.Windows.Forms.RadioButton
        Me.Label12 = New System.Windows.Forms.Label
        Me.CheckBox5 = New System.Windows.Forms.CheckBox
        Me.CheckBoxNN = New System.Windows.Forms.CheckBox
        Me.CheckBox4 = New System.Windows.Forms.CheckBox
        Me.CheckBox3 = New System.Windows.Forms.CheckBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.CheckBox7 = New System.Windows.Forms.CheckBox
        Me.PanelNum = New System.Windows.Forms.Panel
        Me.NumericUpDown3 = New System.Windows.Forms.NumericUpDown
        Me.BSort = New System.Windows.Forms.ComboBox
        Me.CheckBoxSex = New System.Windows.Forms.CheckBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.BCoach = New System.Windows.Forms.CheckBox
        Me.BLeader = New System.Windows.Forms.CheckBox
        Me.BLeaderPhone = New System.Windows.Forms.CheckBox
        Me.CheckItemList = New System.Windows.Forms.CheckBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.CheckBox6 = New System.Windows.Forms.CheckBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.CheckBox9 = New System.Windows.Forms.CheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.ComboBox3 = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.ComboBox2 = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.NumericUpDown5 = New System.Windows.Forms.NumericUpDown
        Me.NumericUpDown2 = New System.Windows.Forms.NumericUpDown
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown
        Me.Label5 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.Label15 = New System.Windows.Forms.Label
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Label19 = New System.Windows.Forms.Label
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox
        Me.ButtonBack = New System.Windows.Forms.Button
        Me.BSafety = New System.Windows.Forms.CheckBox
        Me.TableLayoutPanel1.SuspendLayout()
        Me.PanelItem.SuspendLayout()
        CType(Me.NumericUpDown4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel7.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.PanelNum.SuspendLayout()
        CType(Me.NumericUpDown3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.NumericUpDown5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(16, 598)
        Me.Label14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(82, 15)
        Me.Label14.TabIndex = 29
        Me.Label14.Text = "ËøõÂ∫¶Ôºö0/0"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(12, 562)
        Me.ProgressBar1.Margin = New System.Windows.Forms.Padding(4)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(536, 22)
        Me.ProgressBar1.TabIndex = 28
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(353, 588)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(195, 34)
        Me.TableLayoutPanel1.TabIndex = 27
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(4, 4)
        Me.OK_Button.Margin = New System.Windows.Forms.Padding(4)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(89, 26)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "Á°ÆÂÆö"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(101, 4)
        Me.Cancel_Button.Margin = New System.Windows.Forms.Padding(4)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(89, 26)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "ÂèñÊ∂à"
        '
        'CheckBox8
        '
        Me.CheckBox8.AutoSize = True
        Me.CheckBox8.Checked = True
        Me.CheckBox8.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox8.Location = New System.Drawing.Point(7, 476)
        Me.CheckBox8.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Size = New System.Drawing.Size(104, 19)
        Me.CheckBox8.TabIndex = 0
        Me.CheckBox8.Text = "ËØ•ÂæÆ‰ΩìÈááÁî®Âõæ"
        Me.CheckBox8.UseVisualStyleBackColor = True
        '
        'PanelItem
        '
        Me.PanelItem.Controls.Add(Me.NumericUpDown4)
        Me.PanelItem.Controls.Add(Me.Label18)
        Me.PanelItem.Controls.Add(Me.Label17)
        Me.PanelItem.Controls.Add(Me.Label13)
        Me.PanelItem.Controls.Add(Me.Panel7)
        Me.PanelItem.Controls.Add(Me.Panel6)
        Me.PanelItem.Controls.Add(Me.Label12)
        Me.PanelItem.Controls.Add(Me.CheckBox5)
        Me.PanelItem.Controls.Add(Me.CheckBoxNN)
        Me.PanelItem.Controls.Add(Me.CheckBox4)
        Me.PanelItem.Controls.Add(Me.CheckBox3)
        Me.PanelItem.Controls.Add(Me.Label11)
        Me.PanelItem.Location = New System.Drawing.Point(17, 283)
        Me.PanelItem.Margin = New System.Windows.Forms.Padding(4)
        Me.PanelItem.Name = "PanelItem"
        Me.PanelItem.Size = New System.Drawing.Size(513, 184)
        Me.PanelItem.TabIndex = 25
        '
        'NumericUpDown4
        '
        Me.NumericUpDown4.Location = New System.Drawing.Point(154, 147)
        Me.NumericUpDown4.Margin = New System.Windows.Forms.Padding(4)
        Me.NumericUpDown4.Name = "NumericUpDown4"
        Me.NumericUpDown4.Size = New System.Drawing.Size(72, 25)
        Me.NumericUpDown4.TabIndex = 20
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(35, 92)
        Me.Label18.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(82, 15)
        Me.Label18.TabIndex = 32
        Me.Label18.Text = "Êä•ÂêçÊïàÊûúÔºö"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(35, 40)
        Me.Label17.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(82, 15)
        Me.Label17.TabIndex = 32
        Me.Label17.Text = "ÁºñÂè∑È°∫Â∫èÔºö"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.ForeColor = System.Drawing.Color.DimGray
        Me.Label13.Location = New System.Drawing.Point(273, 149)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(187, 30)
        Me.Label13.TabIndex = 31
        Me.Label13.Text = "È°πÁõÆÂêçÈòøÊãâ‰ºØÊï∞Â≠óÂ∞±ÊòØÊØèËΩÆÊ¨°ÊîæÁöÑ‰∫∫Êï∞ËÆæÁΩÆÊúÄÂ∞è‰∏™Êï∞"
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.RadioButton4)
        Me.Panel7.Controls.Add(Me.RadioButton3)
        Me.Panel7.Location = New System.Drawing.Point(48, 59)
        Me.Panel7.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(428, 29)
        Me.Panel7.TabIndex = 24
        '
        'RadioButton4
        '
        Me.RadioButton4.AutoSize = True
        Me.RadioButton4.Checked = True
        Me.RadioButton4.Location = New System.Drawing.Point(19, 5)
        Me.RadioButton4.Margin = New System.Windows.Forms.Padding(4)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(163, 19)
        Me.RadioButton4.TabIndex = 1
        Me.RadioButton4.TabStop = True
        Me.RadioButton4.Text = "‰∫∫Êï∞Â∞è‰∫éÈòøÊãâ‰ºØÊï∞Â≠ó"
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Location = New System.Drawing.Point(231, 5)
        Me.RadioButton3.Margin = New System.Windows.Forms.Padding(4)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(193, 19)
        Me.RadioButton3.TabIndex = 0
        Me.RadioButton3.Text = "Êó†ËÆ∫Â§öÂ∞ë‰∫∫Êú¨È°πÁõÆÈÉΩÂèØ‰ª•Ë°•‰ΩÖ"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.RadioStyle3)
        Me.Panel6.Controls.Add(Me.RadioStyle2)
        Me.Panel6.Controls.Add(Me.RadioStyle1)
        Me.Panel6.Location = New System.Drawing.Point(47, 112)
        Me.Panel6.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(429, 30)
        Me.Panel6.TabIndex = 23
        '
        'RadioStyle3
        '
        Me.RadioStyle3.AutoSize = True
        Me.RadioStyle3.Location = New System.Drawing.Point(308, 5)
        Me.RadioStyle3.Margin = New System.Windows.Forms.Padding(4)
        Me.RadioStyle3.Name = "RadioStyle3"
        Me.RadioStyle3.Size = New System.Drawing.Size(88, 19)
        Me.RadioStyle3.TabIndex = 0
        Me.RadioStyle3.Text = "Êä•ÂêçÊ†∑Âºè3"
        Me.RadioStyle3.UseVisualStyleBackColor = True
        '
        'RadioStyle2
        '
        Me.RadioStyle2.AutoSize = True
        Me.RadioStyle2.Location = New System.Drawing.Point(157, 5)
        Me.RadioStyle2.Margin = New System.Windows.Forms.Padding(4)
        Me.RadioStyle2.Name = "RadioStyle2"
        Me.RadioStyle2.Size = New System.Drawing.Size(96, 19)
        Me.RadioStyle2.TabIndex = 0
        Me.RadioStyle2.Text = "Êä•ÂêçÊ†∑Âºè2"
        Me.RadioStyle2.UseVisualStyleBackColor = True
        '
        'RadioStyle1
        '
        Me.RadioStyle1.AutoSize = True
        Me.RadioStyle1.Checked = True
        Me.RadioStyle1.Location = New System.Drawing.Point(19, 6)
        Me.RadioStyle1.Margin = New System.Windows.Forms.Padding(4)
        Me.RadioStyle1.Name = "RadioStyle1"
        Me.RadioStyle1.Size = New System.Drawing.Size(96, 19)
        Me.RadioStyle1.TabIndex = 0
        Me.RadioStyle1.TabStop = True
        Me.RadioStyle1.Text = "Êä•ÂêçÊ†∑Âºè1"
        Me.RadioStyle1.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(40, 152)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(216, 15)
        Me.Label12.TabIndex = 21
        Me.Label12.Text = "Á¨¨Âá†ËΩÆÊ¨°ÂºÄÂßãËøõË°åÈòøÊãâ‰ºØÊï∞Â≠óÊú∫ÂäüËÉΩÔºö"
        '
        'CheckBox5
        '
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.Checked = True
        Me.CheckBox5.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox5.Location = New System.Drawing.Point(447, 11)
        Me.CheckBox5.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(59, 19)
        Me.CheckBox5.TabIndex = 19
        Me.CheckBox5.Text = "È°πÁõÆ"
        Me.CheckBox5.UseVisualStyleBackColor = True
        '
        'CheckBoxNN
        '
        Me.CheckBoxNN.AutoSize = True
        Me.CheckBoxNN.Location = New System.Drawing.Point(331, 11)
        Me.CheckBoxNN.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckBoxNN.Name = "CheckBoxNN"
        Me.CheckBoxNN.Size = New System.Drawing.Size(104, 19)
        Me.CheckBoxNN.TabIndex = 18
        Me.CheckBoxNN.Text = "ÊâãÊú∫ÁºñÂè∑ÔºöN/N"
        Me.CheckBoxNN.UseVisualStyleBackColor = True
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.Location = New System.Drawing.Point(265, 11)
        Me.CheckBox4.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(59, 19)
        Me.CheckBox4.TabIndex = 18
        Me.CheckBox4.Text = "ÊÄßÂà´"
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Checked = True
        Me.CheckBox3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox3.Location = New System.Drawing.Point(193, 11)
        Me.CheckBox3.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(59, 19)
        Me.CheckBox3.TabIndex = 17
        Me.CheckBox3.Text = "È°∫Â∫è"
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(35, 11)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(142, 15)
        Me.Label11.TabIndex = 13
        Me.Label11.Text = "Â§ßÂ∞èÂ≠óÈ°πÁõÆÈ°∫Â∫èÂå∫ÂàÜÔºö"
        '
        'CheckBox7
        '
        Me.CheckBox7.AutoSize = True
        Me.CheckBox7.Checked = True
        Me.CheckBox7.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox7.Location = New System.Drawing.Point(17, 262)
        Me.CheckBox7.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(119, 19)
        Me.CheckBox7.TabIndex = 25
        Me.CheckBox7.Text = "Ëøõ‰∫∫Êï∞Èáè‰∏çÊîπÂèòÔºö"
        Me.CheckBox7.UseVisualStyleBackColor = True
        '
        'PanelNum
        '
        Me.PanelNum.Controls.Add(Me.NumericUpDown3)
        Me.PanelNum.Controls.Add(Me.BSort)
        Me.PanelNum.Controls.Add(Me.CheckBoxSex)
        Me.PanelNum.Controls.Add(Me.Label16)
        Me.PanelNum.Controls.Add(Me.CheckBox1)
        Me.PanelNum.Controls.Add(Me.BSafety)
        Me.PanelNum.Controls.Add(Me.BCoach)
        Me.PanelNum.Controls.Add(Me.BLeader)
        Me.PanelNum.Controls.Add(Me.BLeaderPhone)
        Me.PanelNum.Controls.Add(Me.CheckItemList)
        Me.PanelNum.Controls.Add(Me.Label9)
        Me.PanelNum.Controls.Add(Me.Label20)
        Me.PanelNum.Controls.Add(Me.Label8)
        Me.PanelNum.Location = New System.Drawing.Point(17, 166)
        Me.PanelNum.Margin = New System.Windows.Forms.Padding(4)
        Me.PanelNum.Name = "PanelNum"
        Me.PanelNum.Size = New System.Drawing.Size(515, 93)
        Me.PanelNum.TabIndex = 24
        '
        'NumericUpDown3
        '
        Me.NumericUpDown3.Location = New System.Drawing.Point(153, 58)
        Me.NumericUpDown3.Margin = New System.Windows.Forms.Padding(4)
        Me.NumericUpDown3.Name = "NumericUpDown3"
        Me.NumericUpDown3.Size = New System.Drawing.Size(72, 25)
        Me.NumericUpDown3.TabIndex = 7
        '
        'BSort
        '
        Me.BSort.FormattingEnabled = True
        Me.BSort.Items.AddRange(New Object() {"ÊÄßÂà´", "È°∫Â∫è"})
        Me.BSort.Location = New System.Drawing.Point(366, 29)
        Me.BSort.Name = "BSort"
        Me.BSort.Size = New System.Drawing.Size(79, 23)
        Me.BSort.TabIndex = 33
        '
        'CheckBoxSex
        '
        Me.CheckBoxSex.AutoSize = True
        Me.CheckBoxSex.Location = New System.Drawing.Point(178, 31)
        Me.CheckBoxSex.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckBoxSex.Name = "CheckBoxSex"
        Me.CheckBoxSex.Size = New System.Drawing.Size(320, 19)
        Me.CheckBoxSex.TabIndex = 32
        Me.CheckBoxSex.Text = "Ê†πÊçÆÊÄßÂà´ÊéíÂ∫èÂêéÔºåÊâããÊú∫ÁºñÂè∑Ê†πÊçÆÈ°∫Â∫èÂè∑Êéí"
        Me.CheckBoxSex.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.ForeColor = System.Drawing.Color.DimGray
        Me.Label16.Location = New System.Drawing.Point(257, 58)
        Me.Label16.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(206, 30)
        Me.Label16.TabIndex = 31
        Me.Label16.Text = "È°πÁõÆÂêçÈòøÊãâ‰ºØÊï∞Â≠óÂ∞±ÊòØÊØèËΩÆÊ¨°ÊîæÁöÑ‰∫∫Êï∞ËÆæÁΩÆÊúÄÂ∞è‰∫∫Êï∞"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Checked = True
        Me.CheckBox1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1.Location = New System.Drawing.Point(112, 31)
        Me.CheckBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(59, 19)
        Me.CheckBox1.TabIndex = 13
        Me.CheckBox1.Text = "ÊÄßÂà´"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'BCoach
        '
        Me.BCoach.AutoSize = True
        Me.BCoach.Location = New System.Drawing.Point(355, 5)
        Me.BCoach.Margin = New System.Windows.Forms.Padding(4)
        Me.BCoach.Name = "BCoach"
        Me.BCoach.Size = New System.Drawing.Size(59, 19)
        Me.BCoach.TabIndex = 13
        Me.BCoach.Text = "ÊïôÁªÉ"
        Me.BCoach.UseVisualStyleBackColor = True
        '
        'BLeader
        '
        Me.BLeader.AutoSize = True
        Me.BLeader.Location = New System.Drawing.Point(112, 5)
        Me.BLeader.Margin = New System.Windows.Forms.Padding(4)
        Me.BLeader.Name = "BLeader"
        Me.BLeader.Size = New System.Drawing.Size(59, 19)
        Me.BLeader.TabIndex = 13
        Me.BLeader.Text = "È¢ÜÈòü"
        Me.BLeader.UseVisualStyleBackColor = True
        '
        'BLeaderPhone
        '
        Me.BLeaderPhone.AutoSize = True
        Me.BLeaderPhone.Location = New System.Drawing.Point(178, 5)
        Me.BLeaderPhone.Margin = New System.Windows.Forms.Padding(4)
        Me.BLeaderPhone.Name = "BLeaderPhone"
        Me.BLeaderPhone.Size = New System.Drawing.Size(89, 19)
        Me.BLeaderPhone.TabIndex = 13
        Me.BLeaderPhone.Text = "È¢ÜÈòüÊâãÊú∫"
        Me.BLeaderPhone.UseVisualStyleBackColor = True
        '
        'CheckItemList
        '
        Me.CheckItemList.AutoSize = True
        Me.CheckItemList.Checked = True
        Me.CheckItemList.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckItemList.Location = New System.Drawing.Point(421, 5)
        Me.CheckItemList.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckItemList.Name = "CheckItemList"
        Me.CheckItemList.Size = New System.Drawing.Size(89, 19)
        Me.CheckItemList.TabIndex = 13
        Me.CheckItemList.Text = "È°πÁõÆÂêçÂçï"
        Me.CheckItemList.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(315, 62)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(0, 15)
        Me.Label9.TabIndex = 12
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(35, 5)
        Me.Label20.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(75, 15)
        Me.Label20.TabIndex = 11
        Me.Label20.Text = "Á≠õÈÄâÊù°‰ª∂Ôºö"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(37, 63)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(216, 15)
        Me.Label8.TabIndex = 11
        Me.Label8.Text = "Á¨¨Âá†ËΩÆÊ¨°ÂºÄÂßãËøõË°åÈòøÊãâ‰ºØÊï∞Â≠óÊú∫ÂäüËÉΩÔºö"
        '
        'CheckBox6
        '
        Me.CheckBox6.AutoSize = True
        Me.CheckBox6.Checked = True
        Me.CheckBox6.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox6.Location = New System.Drawing.Point(17, 146)
        Me.CheckBox6.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(119, 19)
        Me.CheckBox6.TabIndex = 14
        Me.CheckBox6.Text = "Ëøõ‰∫∫Êï∞Èáè‰∏çÊîπÂèòÔºö"
        Me.CheckBox6.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.CheckBox9)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.ComboBox3)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.ComboBox2)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.ComboBox1)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.NumericUpDown5)
        Me.Panel2.Controls.Add(Me.NumericUpDown2)
        Me.Panel2.Controls.Add(Me.NumericUpDown1)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Location = New System.Drawing.Point(17, 42)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(513, 101)
        Me.Panel2.TabIndex = 23
        '
        'CheckBox9
        '
        Me.CheckBox9.AutoSize = True
        Me.CheckBox9.Checked = True
        Me.CheckBox9.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox9.Location = New System.Drawing.Point(389, 6)
        Me.CheckBox9.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox9.Size = New System.Drawing.Size(59, 19)
        Me.CheckBox9.TabIndex = 11
        Me.CheckBox9.Text = "ÊéíÂ∫è"
        Me.CheckBox9.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(37, 44)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(90, 15)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "‰∏âÁ∫ßÁ≠õÈÄâÂô®Ôºö"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(37, 74)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(75, 15)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "‰∏âÁ∫ßÊéíÂ∫èÔºö"
        '
        'ComboBox3
        '
        Me.ComboBox3.FormattingEnabled = True
        Me.ComboBox3.Items.AddRange(New Object() {"ASC", "DESC", "Èôç‰ºë", "Ê≠£‰ºë", "Âä†ÁªÜÈôç‰ºë", "ÊÉäÂñúÈôç‰ºë"})
        Me.ComboBox3.Location = New System.Drawing.Point(272, 69)
        Me.ComboBox3.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(93, 23)
        Me.ComboBox3.TabIndex = 9
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(221, 74)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(45, 15)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "ÊéíÂ∫èÔºö"
        '
        'ComboBox2
        '
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Items.AddRange(New Object() {"ASC", "DESC", "Èôç‰ºë", "Ê≠£‰ºë", "Âä†ÁªÜÈôç‰ºë", "ÊÉäÂñúÈôç‰ºë"})
        Me.ComboBox2.Location = New System.Drawing.Point(272, 36)
        Me.ComboBox2.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(93, 23)
        Me.ComboBox2.TabIndex = 9
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(221, 41)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 15)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "ÊéíÂ∫èÔºö"
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"ASC", "DESC", "Èôç‰ºë", "Ê≠£‰ºë", "Âä†ÁªÜÈôç‰ºë", "ÊÉäÂñúÈôç‰ºë"})
        Me.ComboBox1.Location = New System.Drawing.Point(272, 5)
        Me.ComboBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(93, 23)
        Me.ComboBox1.TabIndex = 9
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(221, 10)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(45, 15)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "ÊéíÂ∫èÔºö"
        '
        'NumericUpDown5
        '
        Me.NumericUpDown5.Location = New System.Drawing.Point(132, 38)
        Me.NumericUpDown5.Margin = New System.Windows.Forms.Padding(4)
        Me.NumericUpDown5.Name = "NumericUpDown5"
        Me.NumericUpDown5.Size = New System.Drawing.Size(72, 25)
        Me.NumericUpDown5.TabIndex = 7
        Me.NumericUpDown5.Value = New Decimal(New Integer() {14, 0, 0, 0})
        '
        'NumericUpDown2
        '
        Me.NumericUpDown2.Location = New System.Drawing.Point(133, 71)
        Me.NumericUpDown2.Margin = New System.Windows.Forms.Padding(4)
        Me.NumericUpDown2.Name = "NumericUpDown2"
        Me.NumericUpDown2.Size = New System.Drawing.Size(72, 25)
        Me.NumericUpDown2.TabIndex = 7
        Me.NumericUpDown2.Value = New Decimal(New Integer() {105, 0, 0, 65536})
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Location = New System.Drawing.Point(133, 5)
        Me.NumericUpDown1.Margin = New System.Windows.Forms.Padding(4)
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(72, 25)
        Me.NumericUpDown1.TabIndex = 7
        Me.NumericUpDown1.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(43, 12)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(75, 15)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Â§öÁ∫ßÁ≠õÈÄâÔºö"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Location = New System.Drawing.Point(17, 4)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(513, 38)
        Me.Panel1.TabIndex = 22
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.Color.Red
        Me.Label10.Location = New System.Drawing.Point(99, 12)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(394, 15)
        Me.Label10.TabIndex = 31
        Me.Label10.Text = "ÔºàÊåâÁªÑÂà´ÊéíÂ∫èÂâçÔºåÂÖàËøõË°åÈôç‰ºëÊàñÊñπÊ≥ï‰∏ÄÂ§ÑÁêÜÂ§öÁ∫ßÁ≠õÈÄâÊú∫‰ºöÁªôÂêéÁª≠Á≠õÈÄâÈáçÊñ∞ÊéíÂ∫èÁöÑÈ°πÁõÆÂêçÈòøÊãâ‰ºØÊï∞Â≠óÊú∫‰ºö"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(4, 12)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(97, 15)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Êù°‰ª∂‰∏éÊéíÂ∫èÈ°∫Â∫èÔºö"
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.CheckBox6)
        Me.Panel5.Controls.Add(Me.CheckBox8)
        Me.Panel5.Controls.Add(Me.CheckBox7)
        Me.Panel5.Controls.Add(Me.Panel1)
        Me.Panel5.Controls.Add(Me.Panel2)
        Me.Panel5.Controls.Add(Me.PanelNum)
        Me.Panel5.Controls.Add(Me.PanelItem)
        Me.Panel5.Location = New System.Drawing.Point(7, 45)
        Me.Panel5.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(541, 509)
        Me.Panel5.TabIndex = 30
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.ForeColor = System.Drawing.Color.Red
        Me.Label15.Location = New System.Drawing.Point(11, 9)
        Me.Label15.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(496, 30)
        Me.Label15.TabIndex = 31
        Me.Label15.Text = "Ê≥®ÊÑèÔºöÊâãÊú∫Âè∑‰øÆÊîπÂÆåÊàêÂêéÔºåÈúÄË¶ÅÈáçÊñ∞Êåâ‰∏ãÊâãÊú∫ÁºñÂè∑Â†ÜÂè∑>ÊâãÊú∫ÁºñÂè∑ÊåâÈíÆÂ§ÑÁêÜÊâãÊú∫ÁºñÂè∑ÔºåÂÜçÂÅöÈ°πÁõÆÂêçÈòøÊãâ‰ºØÊï∞Â≠óÊú∫"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Label19)
        Me.Panel3.Controls.Add(Me.RichTextBox1)
        Me.Panel3.Location = New System.Drawing.Point(5, 44)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(541, 485)
        Me.Panel3.TabIndex = 32
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(8, 8)
        Me.Label19.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(112, 15)
        Me.Label19.TabIndex = 6
        Me.Label19.Text = "ÂêàÊàêÁöÑÁ≠õÈÄâÂÖ¨ÂºèÔºö"
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.RichTextBox1.Location = New System.Drawing.Point(0, 27)
        Me.RichTextBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(541, 458)
        Me.RichTextBox1.TabIndex = 5
        Me.RichTextBox1.Text = ""
        '
        'ButtonBack
        '
        Me.ButtonBack.Location = New System.Drawing.Point(256, 592)
        Me.ButtonBack.Margin = New System.Windows.Forms.Padding(4)
        Me.ButtonBack.Name = "ButtonBack"
        Me.ButtonBack.Size = New System.Drawing.Size(89, 26)
        Me.ButtonBack.TabIndex = 33
        Me.ButtonBack.Text = "ÂõûÂà∞ÊúÄÂàù"
        Me.ButtonBack.UseVisualStyleBackColor = True
        '
        'BSafety
        '
        Me.BSafety.AutoSize = True
        Me.BSafety.Location = New System.Drawing.Point(274, 5)
        Me.BSafety.Margin = New System.Windows.Forms.Padding(4)
        Me.BSafety.Name = "BSafety"
        Me.BSafety.Size = New System.Drawing.Size(74, 19)
        Me.BSafety.TabIndex = 13
        Me.BSafety.Text = "Âè™ÊòæÁ§∫ÂÆâÂÖ®Âëò"
        Me.BSafety.UseVisualStyleBackColor = True
        '
        'ItemProgamList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(555, 628)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.ButtonBack)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ItemProgamList"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ÈÄâÊã©È°πÁõÆ"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.PanelItem.ResumeLayout(False)
        Me.PanelItem.PerformLayout()
        CType(Me.NumericUpDown4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.PanelNum.ResumeLayout(False)
        Me.PanelNum.PerformLayout()
        CType(Me.NumericUpDown3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.NumericUpDown5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
