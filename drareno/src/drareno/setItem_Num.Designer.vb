Namespace drareno
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class setItem_Num
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Num_J1 = New System.Windows.Forms.NumericUpDown()
        Me.Num_J2 = New System.Windows.Forms.NumericUpDown()
        Me.Num_J3 = New System.Windows.Forms.NumericUpDown()
        Me.Num_J4 = New System.Windows.Forms.NumericUpDown()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Num_J5 = New System.Windows.Forms.NumericUpDown()
        Me.Num_J6 = New System.Windows.Forms.NumericUpDown()
        Me.Num_J7 = New System.Windows.Forms.NumericUpDown()
        Me.Num_J8 = New System.Windows.Forms.NumericUpDown()
        Me.Num_J9 = New System.Windows.Forms.NumericUpDown()
        Me.Num_J10 = New System.Windows.Forms.NumericUpDown()
        Me.Num_J11 = New System.Windows.Forms.NumericUpDown()
        Me.Num_J12 = New System.Windows.Forms.NumericUpDown()
        Me.Same_J = New System.Windows.Forms.CheckBox()
        Me.Same_T = New System.Windows.Forms.CheckBox()
        Me.Same_TT = New System.Windows.Forms.CheckBox()
        Me.Same_TJ = New System.Windows.Forms.CheckBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Num_QN1 = New System.Windows.Forms.NumericUpDown()
        Me.Num_QN2 = New System.Windows.Forms.NumericUpDown()
        Me.Num_QN3 = New System.Windows.Forms.NumericUpDown()
        Me.Same_QN = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.Num_J1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Num_J2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Num_J3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Num_J4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Num_J5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Num_J6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Num_J7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Num_J8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Num_J9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Num_J10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Num_J11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Num_J12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Num_QN1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Num_QN2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Num_QN3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(236, 213)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 27)
        Me.TableLayoutPanel1.TabIndex = 0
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
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("宋体", 10.0!)
        Me.Label1.Location = New System.Drawing.Point(92, 85)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 14)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "单打"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("宋体", 10.0!)
        Me.Label2.Location = New System.Drawing.Point(148, 86)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(35, 14)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "双打"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("宋体", 10.0!)
        Me.Label3.Location = New System.Drawing.Point(205, 85)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(63, 14)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "交叉双打"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("宋体", 10.0!)
        Me.Label4.Location = New System.Drawing.Point(268, 85)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(63, 14)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "混合双打"
        '
        'Num_J1
        '
        Me.Num_J1.Font = New System.Drawing.Font("宋体", 10.0!)
        Me.Num_J1.Location = New System.Drawing.Point(95, 103)
        Me.Num_J1.Maximum = New Decimal(New Integer() {300, 0, 0, 0})
        Me.Num_J1.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.Num_J1.Name = "Num_J1"
        Me.Num_J1.Size = New System.Drawing.Size(50, 23)
        Me.Num_J1.TabIndex = 2
        Me.Num_J1.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Num_J2
        '
        Me.Num_J2.Font = New System.Drawing.Font("宋体", 10.0!)
        Me.Num_J2.Location = New System.Drawing.Point(151, 103)
        Me.Num_J2.Maximum = New Decimal(New Integer() {300, 0, 0, 0})
        Me.Num_J2.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.Num_J2.Name = "Num_J2"
        Me.Num_J2.Size = New System.Drawing.Size(52, 23)
        Me.Num_J2.TabIndex = 2
        Me.Num_J2.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Num_J3
        '
        Me.Num_J3.Font = New System.Drawing.Font("宋体", 10.0!)
        Me.Num_J3.Location = New System.Drawing.Point(209, 103)
        Me.Num_J3.Maximum = New Decimal(New Integer() {300, 0, 0, 0})
        Me.Num_J3.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.Num_J3.Name = "Num_J3"
        Me.Num_J3.Size = New System.Drawing.Size(51, 23)
        Me.Num_J3.TabIndex = 2
        Me.Num_J3.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Num_J4
        '
        Me.Num_J4.Font = New System.Drawing.Font("宋体", 10.0!)
        Me.Num_J4.Location = New System.Drawing.Point(268, 103)
        Me.Num_J4.Maximum = New Decimal(New Integer() {300, 0, 0, 0})
        Me.Num_J4.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.Num_J4.Name = "Num_J4"
        Me.Num_J4.Size = New System.Drawing.Size(51, 23)
        Me.Num_J4.TabIndex = 2
        Me.Num_J4.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("宋体", 10.0!)
        Me.Label5.ForeColor = System.Drawing.Color.Red
        Me.Label5.Location = New System.Drawing.Point(23, 9)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(357, 70)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "选中““同项其他两轮人数相同””，可以实现同项其他两轮人数自动跟第一轮人数相同。如果修改第一轮人数，同项其他两轮人数会自动随之改变。反之则行，可以分别单独设置每" & _
            "轮人数。"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("宋体", 10.0!)
        Me.Label6.Location = New System.Drawing.Point(26, 105)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(63, 14)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "一  轮："
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("宋体", 10.0!)
        Me.Label7.Location = New System.Drawing.Point(26, 132)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(63, 14)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "二  轮："
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("宋体", 10.0!)
        Me.Label8.Location = New System.Drawing.Point(26, 160)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(63, 14)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "三  轮："
        '
        'Num_J5
        '
        Me.Num_J5.Font = New System.Drawing.Font("宋体", 10.0!)
        Me.Num_J5.Location = New System.Drawing.Point(95, 130)
        Me.Num_J5.Maximum = New Decimal(New Integer() {300, 0, 0, 0})
        Me.Num_J5.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.Num_J5.Name = "Num_J5"
        Me.Num_J5.Size = New System.Drawing.Size(50, 23)
        Me.Num_J5.TabIndex = 2
        Me.Num_J5.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Num_J6
        '
        Me.Num_J6.Font = New System.Drawing.Font("宋体", 10.0!)
        Me.Num_J6.Location = New System.Drawing.Point(151, 130)
        Me.Num_J6.Maximum = New Decimal(New Integer() {300, 0, 0, 0})
        Me.Num_J6.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.Num_J6.Name = "Num_J6"
        Me.Num_J6.Size = New System.Drawing.Size(52, 23)
        Me.Num_J6.TabIndex = 2
        Me.Num_J6.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Num_J7
        '
        Me.Num_J7.Font = New System.Drawing.Font("宋体", 10.0!)
        Me.Num_J7.Location = New System.Drawing.Point(209, 130)
        Me.Num_J7.Maximum = New Decimal(New Integer() {300, 0, 0, 0})
        Me.Num_J7.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.Num_J7.Name = "Num_J7"
        Me.Num_J7.Size = New System.Drawing.Size(51, 23)
        Me.Num_J7.TabIndex = 2
        Me.Num_J7.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Num_J8
        '
        Me.Num_J8.Font = New System.Drawing.Font("宋体", 10.0!)
        Me.Num_J8.Location = New System.Drawing.Point(268, 130)
        Me.Num_J8.Maximum = New Decimal(New Integer() {300, 0, 0, 0})
        Me.Num_J8.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.Num_J8.Name = "Num_J8"
        Me.Num_J8.Size = New System.Drawing.Size(51, 23)
        Me.Num_J8.TabIndex = 2
        Me.Num_J8.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Num_J9
        '
        Me.Num_J9.Font = New System.Drawing.Font("宋体", 10.0!)
        Me.Num_J9.Location = New System.Drawing.Point(95, 158)
        Me.Num_J9.Maximum = New Decimal(New Integer() {300, 0, 0, 0})
        Me.Num_J9.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.Num_J9.Name = "Num_J9"
        Me.Num_J9.Size = New System.Drawing.Size(50, 23)
        Me.Num_J9.TabIndex = 2
        Me.Num_J9.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Num_J10
        '
        Me.Num_J10.Font = New System.Drawing.Font("宋体", 10.0!)
        Me.Num_J10.Location = New System.Drawing.Point(151, 158)
        Me.Num_J10.Maximum = New Decimal(New Integer() {300, 0, 0, 0})
        Me.Num_J10.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.Num_J10.Name = "Num_J10"
        Me.Num_J10.Size = New System.Drawing.Size(52, 23)
        Me.Num_J10.TabIndex = 2
        Me.Num_J10.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Num_J11
        '
        Me.Num_J11.Font = New System.Drawing.Font("宋体", 10.0!)
        Me.Num_J11.Location = New System.Drawing.Point(209, 158)
        Me.Num_J11.Maximum = New Decimal(New Integer() {300, 0, 0, 0})
        Me.Num_J11.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.Num_J11.Name = "Num_J11"
        Me.Num_J11.Size = New System.Drawing.Size(51, 23)
        Me.Num_J11.TabIndex = 2
        Me.Num_J11.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Num_J12
        '
        Me.Num_J12.Font = New System.Drawing.Font("宋体", 10.0!)
        Me.Num_J12.Location = New System.Drawing.Point(268, 158)
        Me.Num_J12.Maximum = New Decimal(New Integer() {300, 0, 0, 0})
        Me.Num_J12.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.Num_J12.Name = "Num_J12"
        Me.Num_J12.Size = New System.Drawing.Size(51, 23)
        Me.Num_J12.TabIndex = 2
        Me.Num_J12.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Same_J
        '
        Me.Same_J.AutoSize = True
        Me.Same_J.Font = New System.Drawing.Font("宋体", 10.0!)
        Me.Same_J.Location = New System.Drawing.Point(95, 185)
        Me.Same_J.Name = "Same_J"
        Me.Same_J.Size = New System.Drawing.Size(54, 18)
        Me.Same_J.TabIndex = 3
        Me.Same_J.Text = "相同"
        Me.Same_J.UseVisualStyleBackColor = True
        '
        'Same_T
        '
        Me.Same_T.AutoSize = True
        Me.Same_T.Font = New System.Drawing.Font("宋体", 10.0!)
        Me.Same_T.Location = New System.Drawing.Point(151, 185)
        Me.Same_T.Name = "Same_T"
        Me.Same_T.Size = New System.Drawing.Size(54, 18)
        Me.Same_T.TabIndex = 3
        Me.Same_T.Text = "相同"
        Me.Same_T.UseVisualStyleBackColor = True
        '
        'Same_TT
        '
        Me.Same_TT.AutoSize = True
        Me.Same_TT.Font = New System.Drawing.Font("宋体", 10.0!)
        Me.Same_TT.Location = New System.Drawing.Point(269, 184)
        Me.Same_TT.Name = "Same_TT"
        Me.Same_TT.Size = New System.Drawing.Size(54, 18)
        Me.Same_TT.TabIndex = 3
        Me.Same_TT.Text = "相同"
        Me.Same_TT.UseVisualStyleBackColor = True
        '
        'Same_TJ
        '
        Me.Same_TJ.AutoSize = True
        Me.Same_TJ.Font = New System.Drawing.Font("宋体", 10.0!)
        Me.Same_TJ.Location = New System.Drawing.Point(209, 184)
        Me.Same_TJ.Name = "Same_TJ"
        Me.Same_TJ.Size = New System.Drawing.Size(54, 18)
        Me.Same_TJ.TabIndex = 3
        Me.Same_TJ.Text = "相同"
        Me.Same_TJ.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("宋体", 10.0!)
        Me.Label9.Location = New System.Drawing.Point(327, 85)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(63, 14)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "团体赛："
        '
        'Num_QN1
        '
        Me.Num_QN1.Font = New System.Drawing.Font("宋体", 10.0!)
        Me.Num_QN1.Location = New System.Drawing.Point(328, 103)
        Me.Num_QN1.Maximum = New Decimal(New Integer() {300, 0, 0, 0})
        Me.Num_QN1.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.Num_QN1.Name = "Num_QN1"
        Me.Num_QN1.Size = New System.Drawing.Size(51, 23)
        Me.Num_QN1.TabIndex = 2
        Me.Num_QN1.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Num_QN2
        '
        Me.Num_QN2.Font = New System.Drawing.Font("宋体", 10.0!)
        Me.Num_QN2.Location = New System.Drawing.Point(327, 130)
        Me.Num_QN2.Maximum = New Decimal(New Integer() {300, 0, 0, 0})
        Me.Num_QN2.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.Num_QN2.Name = "Num_QN2"
        Me.Num_QN2.Size = New System.Drawing.Size(51, 23)
        Me.Num_QN2.TabIndex = 2
        Me.Num_QN2.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Num_QN3
        '
        Me.Num_QN3.Font = New System.Drawing.Font("宋体", 10.0!)
        Me.Num_QN3.Location = New System.Drawing.Point(328, 158)
        Me.Num_QN3.Maximum = New Decimal(New Integer() {300, 0, 0, 0})
        Me.Num_QN3.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.Num_QN3.Name = "Num_QN3"
        Me.Num_QN3.Size = New System.Drawing.Size(51, 23)
        Me.Num_QN3.TabIndex = 2
        Me.Num_QN3.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Same_QN
        '
        Me.Same_QN.AutoSize = True
        Me.Same_QN.Font = New System.Drawing.Font("宋体", 10.0!)
        Me.Same_QN.Location = New System.Drawing.Point(327, 183)
        Me.Same_QN.Name = "Same_QN"
        Me.Same_QN.Size = New System.Drawing.Size(54, 18)
        Me.Same_QN.TabIndex = 3
        Me.Same_QN.Text = "相同"
        Me.Same_QN.UseVisualStyleBackColor = True
        '
        'setItem_Num
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(394, 251)
        Me.Controls.Add(Me.Same_TJ)
        Me.Controls.Add(Me.Same_QN)
        Me.Controls.Add(Me.Same_TT)
        Me.Controls.Add(Me.Same_T)
        Me.Controls.Add(Me.Same_J)
        Me.Controls.Add(Me.Num_QN3)
        Me.Controls.Add(Me.Num_QN2)
        Me.Controls.Add(Me.Num_J12)
        Me.Controls.Add(Me.Num_QN1)
        Me.Controls.Add(Me.Num_J8)
        Me.Controls.Add(Me.Num_J4)
        Me.Controls.Add(Me.Num_J11)
        Me.Controls.Add(Me.Num_J10)
        Me.Controls.Add(Me.Num_J7)
        Me.Controls.Add(Me.Num_J6)
        Me.Controls.Add(Me.Num_J9)
        Me.Controls.Add(Me.Num_J3)
        Me.Controls.Add(Me.Num_J5)
        Me.Controls.Add(Me.Num_J2)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Num_J1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "setItem_Num"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "设置比赛轮数"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.Num_J1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Num_J2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Num_J3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Num_J4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Num_J5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Num_J6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Num_J7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Num_J8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Num_J9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Num_J10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Num_J11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Num_J12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Num_QN1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Num_QN2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Num_QN3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Num_J1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Num_J2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Num_J3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Num_J4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Num_J5 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Num_J6 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Num_J7 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Num_J8 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Num_J9 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Num_J10 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Num_J11 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Num_J12 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Same_J As System.Windows.Forms.CheckBox
    Friend WithEvents Same_T As System.Windows.Forms.CheckBox
    Friend WithEvents Same_TT As System.Windows.Forms.CheckBox
    Friend WithEvents Same_TJ As System.Windows.Forms.CheckBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Num_QN1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Num_QN2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Num_QN3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Same_QN As System.Windows.Forms.CheckBox

End Class
End Namespace
