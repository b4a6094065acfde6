Namespace drareno
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SetNumForm
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SetNumForm))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.Buttonlast = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.ButtonStep1 = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.RadioButtonSex2 = New System.Windows.Forms.RadioButton
        Me.Label11 = New System.Windows.Forms.Label
        Me.RadioButtonSex1 = New System.Windows.Forms.RadioButton
        Me.Label10 = New System.Windows.Forms.Label
        Me.Panel8 = New System.Windows.Forms.Panel
        Me.RadioButtonUnit = New System.Windows.Forms.RadioButton
        Me.RadioButtonItem = New System.Windows.Forms.RadioButton
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.RadioButtonJ = New System.Windows.Forms.RadioButton
        Me.RadioButtonS = New System.Windows.Forms.RadioButton
        Me.Label8 = New System.Windows.Forms.Label
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.TextBoxZM = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.RadioButtonSZ = New System.Windows.Forms.RadioButton
        Me.RadioButtonZM = New System.Windows.Forms.RadioButton
        Me.NumericUpDownLong = New System.Windows.Forms.NumericUpDown
        Me.Label6 = New System.Windows.Forms.Label
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.Panel7 = New System.Windows.Forms.Panel
        Me.Grid1 = New FlexCell.Grid
        Me.ButtonAuto = New System.Windows.Forms.Button
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.NumericUpDownLong, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel6.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 48.1203!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 51.8797!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 106.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Buttonlast, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonStep1, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(199, 278)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(231, 27)
        Me.TableLayoutPanel1.TabIndex = 4
        '
        'Buttonlast
        '
        Me.Buttonlast.Location = New System.Drawing.Point(3, 3)
        Me.Buttonlast.Name = "Buttonlast"
        Me.Buttonlast.Size = New System.Drawing.Size(54, 21)
        Me.Buttonlast.TabIndex = 3
        Me.Buttonlast.Text = "上一步"
        Me.Buttonlast.UseVisualStyleBackColor = True
        Me.Buttonlast.Visible = False
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(146, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(63, 21)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "取消"
        '
        'ButtonStep1
        '
        Me.ButtonStep1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ButtonStep1.Location = New System.Drawing.Point(66, 3)
        Me.ButtonStep1.Name = "ButtonStep1"
        Me.ButtonStep1.Size = New System.Drawing.Size(52, 21)
        Me.ButtonStep1.TabIndex = 0
        Me.ButtonStep1.Text = "下一步"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Panel5)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.Panel8)
        Me.Panel2.Controls.Add(Me.Panel4)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Location = New System.Drawing.Point(8, 101)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(422, 156)
        Me.Panel2.TabIndex = 6
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.RadioButtonSex2)
        Me.Panel5.Controls.Add(Me.Label11)
        Me.Panel5.Controls.Add(Me.RadioButtonSex1)
        Me.Panel5.Location = New System.Drawing.Point(39, 99)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(328, 54)
        Me.Panel5.TabIndex = 3
        '
        'RadioButtonSex2
        '
        Me.RadioButtonSex2.AutoSize = True
        Me.RadioButtonSex2.Location = New System.Drawing.Point(6, 37)
        Me.RadioButtonSex2.Name = "RadioButtonSex2"
        Me.RadioButtonSex2.Size = New System.Drawing.Size(227, 16)
        Me.RadioButtonSex2.TabIndex = 1
        Me.RadioButtonSex2.Text = "自左向右依次编号(2号在1号的右边)."
        Me.RadioButtonSex2.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(77, 12)
        Me.Label11.TabIndex = 2
        Me.Label11.Text = "编号顺序【2】"
        '
        'RadioButtonSex1
        '
        Me.RadioButtonSex1.AutoSize = True
        Me.RadioButtonSex1.Checked = True
        Me.RadioButtonSex1.Location = New System.Drawing.Point(6, 15)
        Me.RadioButtonSex1.Name = "RadioButtonSex1"
        Me.RadioButtonSex1.Size = New System.Drawing.Size(227, 16)
        Me.RadioButtonSex1.TabIndex = 0
        Me.RadioButtonSex1.TabStop = True
        Me.RadioButtonSex1.Text = "自右向左依次编号(1号在2号的右边)."
        Me.RadioButtonSex1.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(45, 22)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(77, 12)
        Me.Label10.TabIndex = 2
        Me.Label10.Text = "比赛顺序【1】"
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.RadioButtonUnit)
        Me.Panel8.Controls.Add(Me.RadioButtonItem)
        Me.Panel8.Location = New System.Drawing.Point(39, 41)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(363, 23)
        Me.Panel8.TabIndex = 3
        '
        'RadioButtonUnit
        '
        Me.RadioButtonUnit.AutoSize = True
        Me.RadioButtonUnit.Location = New System.Drawing.Point(180, 3)
        Me.RadioButtonUnit.Name = "RadioButtonUnit"
        Me.RadioButtonUnit.Size = New System.Drawing.Size(119, 16)
        Me.RadioButtonUnit.TabIndex = 1
        Me.RadioButtonUnit.Text = "按单位先后顺序"
        Me.RadioButtonUnit.UseVisualStyleBackColor = True
        '
        'RadioButtonItem
        '
        Me.RadioButtonItem.AutoSize = True
        Me.RadioButtonItem.Checked = True
        Me.RadioButtonItem.Location = New System.Drawing.Point(6, 3)
        Me.RadioButtonItem.Name = "RadioButtonItem"
        Me.RadioButtonItem.Size = New System.Drawing.Size(119, 16)
        Me.RadioButtonItem.TabIndex = 0
        Me.RadioButtonItem.TabStop = True
        Me.RadioButtonItem.Text = "按项目先后顺序"
        Me.RadioButtonItem.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.RadioButtonJ)
        Me.Panel4.Controls.Add(Me.RadioButtonS)
        Me.Panel4.Location = New System.Drawing.Point(41, 70)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(363, 23)
        Me.Panel4.TabIndex = 3
        '
        'RadioButtonJ
        '
        Me.RadioButtonJ.AutoSize = True
        Me.RadioButtonJ.Location = New System.Drawing.Point(178, 3)
        Me.RadioButtonJ.Name = "RadioButtonJ"
        Me.RadioButtonJ.Size = New System.Drawing.Size(167, 16)
        Me.RadioButtonJ.TabIndex = 1
        Me.RadioButtonJ.Text = "按径赛、田赛分类编号"
        Me.RadioButtonJ.UseVisualStyleBackColor = True
        '
        'RadioButtonS
        '
        Me.RadioButtonS.AutoSize = True
        Me.RadioButtonS.Checked = True
        Me.RadioButtonS.Location = New System.Drawing.Point(6, 3)
        Me.RadioButtonS.Name = "RadioButtonS"
        Me.RadioButtonS.Size = New System.Drawing.Size(167, 16)
        Me.RadioButtonS.TabIndex = 0
        Me.RadioButtonS.TabStop = True
        Me.RadioButtonS.Text = "按先后顺序统一编号"
        Me.RadioButtonS.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(3, 10)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(65, 12)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "编号方式:"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.CheckBox1)
        Me.Panel3.Controls.Add(Me.Label9)
        Me.Panel3.Controls.Add(Me.Panel1)
        Me.Panel3.Controls.Add(Me.NumericUpDownLong)
        Me.Panel3.Controls.Add(Me.Label6)
        Me.Panel3.Location = New System.Drawing.Point(10, 1)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(385, 107)
        Me.Panel3.TabIndex = 7
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(45, 29)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(252, 16)
        Me.CheckBox1.TabIndex = 8
        Me.CheckBox1.Text = "按单位号码和项目号码自动编号(需要单独设置)"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(3, 14)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(65, 12)
        Me.Label9.TabIndex = 6
        Me.Label9.Text = "编号方法:"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.TextBoxZM)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.RadioButtonSZ)
        Me.Panel1.Controls.Add(Me.RadioButtonZM)
        Me.Panel1.Location = New System.Drawing.Point(40, 74)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(331, 25)
        Me.Panel1.TabIndex = 5
        '
        'TextBoxZM
        '
        Me.TextBoxZM.Enabled = False
        Me.TextBoxZM.Location = New System.Drawing.Point(277, 3)
        Me.TextBoxZM.Name = "TextBoxZM"
        Me.TextBoxZM.Size = New System.Drawing.Size(49, 21)
        Me.TextBoxZM.TabIndex = 5
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Enabled = False
        Me.Label7.Location = New System.Drawing.Point(182, 6)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(89, 12)
        Me.Label7.TabIndex = 4
        Me.Label7.Text = "请输入编号字母"
        '
        'RadioButtonSZ
        '
        Me.RadioButtonSZ.AutoSize = True
        Me.RadioButtonSZ.Checked = True
        Me.RadioButtonSZ.Location = New System.Drawing.Point(3, 4)
        Me.RadioButtonSZ.Name = "RadioButtonSZ"
        Me.RadioButtonSZ.Size = New System.Drawing.Size(83, 16)
        Me.RadioButtonSZ.TabIndex = 1
        Me.RadioButtonSZ.TabStop = True
        Me.RadioButtonSZ.Text = "只采用数字"
        Me.RadioButtonSZ.UseVisualStyleBackColor = True
        '
        'RadioButtonZM
        '
        Me.RadioButtonZM.AutoSize = True
        Me.RadioButtonZM.Location = New System.Drawing.Point(95, 4)
        Me.RadioButtonZM.Name = "RadioButtonZM"
        Me.RadioButtonZM.Size = New System.Drawing.Size(83, 16)
        Me.RadioButtonZM.TabIndex = 1
        Me.RadioButtonZM.Text = "使用字母号"
        Me.RadioButtonZM.UseVisualStyleBackColor = True
        '
        'NumericUpDownLong
        '
        Me.NumericUpDownLong.Location = New System.Drawing.Point(162, 50)
        Me.NumericUpDownLong.Maximum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.NumericUpDownLong.Minimum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.NumericUpDownLong.Name = "NumericUpDownLong"
        Me.NumericUpDownLong.Size = New System.Drawing.Size(32, 21)
        Me.NumericUpDownLong.TabIndex = 2
        Me.NumericUpDownLong.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(43, 54)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(113, 12)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "编号采用数码长度:"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(17, 284)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(100, 15)
        Me.ProgressBar1.TabIndex = 8
        Me.ProgressBar1.Visible = False
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.Panel2)
        Me.Panel6.Controls.Add(Me.Panel3)
        Me.Panel6.Location = New System.Drawing.Point(2, 2)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(438, 273)
        Me.Panel6.TabIndex = 9
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.Grid1)
        Me.Panel7.Location = New System.Drawing.Point(2, 2)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(435, 252)
        Me.Panel7.TabIndex = 10
        '
        'Grid1
        '
        Me.Grid1.BackColorBkg = System.Drawing.SystemColors.ActiveCaptionText
        Me.Grid1.BorderStyle = FlexCell.BorderStyleEnum.None
        Me.Grid1.CheckedImage = CType(resources.GetObject("Grid1.CheckedImage"), System.Drawing.Bitmap)
        Me.Grid1.DefaultFont = New System.Drawing.Font("宋体", 9.0!)
        Me.Grid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grid1.ExtendLastCol = True
        Me.Grid1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Grid1.GridColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Grid1.Location = New System.Drawing.Point(0, 0)
        Me.Grid1.Name = "Grid1"
        Me.Grid1.Size = New System.Drawing.Size(435, 252)
        Me.Grid1.TabIndex = 2
        Me.Grid1.UncheckedImage = CType(resources.GetObject("Grid1.UncheckedImage"), System.Drawing.Bitmap)
        '
        'ButtonAuto
        '
        Me.ButtonAuto.Location = New System.Drawing.Point(123, 281)
        Me.ButtonAuto.Name = "ButtonAuto"
        Me.ButtonAuto.Size = New System.Drawing.Size(62, 21)
        Me.ButtonAuto.TabIndex = 11
        Me.ButtonAuto.Text = "自动分配"
        Me.ButtonAuto.UseVisualStyleBackColor = True
        '
        'SetNumForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(442, 317)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.ButtonAuto)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.Panel7)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SetNumForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "参赛号码设置向导"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.NumericUpDownLong, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel6.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TextBoxZM As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents RadioButtonSZ As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonZM As System.Windows.Forms.RadioButton
    Friend WithEvents NumericUpDownLong As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents RadioButtonSex2 As System.Windows.Forms.RadioButton
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents RadioButtonSex1 As System.Windows.Forms.RadioButton
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents RadioButtonJ As System.Windows.Forms.RadioButton
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents RadioButtonS As System.Windows.Forms.RadioButton
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents ButtonStep1 As System.Windows.Forms.Button
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Buttonlast As System.Windows.Forms.Button
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Grid1 As FlexCell.Grid
    Friend WithEvents ButtonAuto As System.Windows.Forms.Button
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents RadioButtonUnit As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonItem As System.Windows.Forms.RadioButton
End Class
End Namespace
