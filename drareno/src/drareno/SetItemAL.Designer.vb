Namespace drareno
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SetItemAL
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TextBoxName = New System.Windows.Forms.TextBox()
        Me.TextBoxCD = New System.Windows.Forms.TextBox()
        Me.ComboBoxType = New System.Windows.Forms.ComboBox()
        Me.NumericUpDownPD = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDownWD = New System.Windows.Forms.NumericUpDown()
        Me.TextBoxJFFS = New System.Windows.Forms.TextBox()
        Me.CheckBoxPass = New System.Windows.Forms.CheckBox()
        Me.TextBoxPass = New System.Windows.Forms.TextBox()
        Me.TextBoxPass2 = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.NumericUpDownPD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownWD, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(198, 262)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 27)
        Me.TableLayoutPanel1.TabIndex = 9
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
        Me.Label1.Location = New System.Drawing.Point(12, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "运动会名称"
        '
        'TextBoxName
        '
        Me.TextBoxName.Location = New System.Drawing.Point(110, 14)
        Me.TextBoxName.Name = "TextBoxName"
        Me.TextBoxName.Size = New System.Drawing.Size(234, 21)
        Me.TextBoxName.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 47)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "运动会代码"
        '
        'TextBoxCD
        '
        Me.TextBoxCD.Location = New System.Drawing.Point(110, 44)
        Me.TextBoxCD.Name = "TextBoxCD"
        Me.TextBoxCD.Size = New System.Drawing.Size(234, 21)
        Me.TextBoxCD.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 77)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "记录级别"
        '
        'ComboBoxType
        '
        Me.ComboBoxType.Location = New System.Drawing.Point(110, 74)
        Me.ComboBoxType.Name = "ComboBoxType"
        Me.ComboBoxType.Size = New System.Drawing.Size(234, 20)
        Me.ComboBoxType.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 107)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "跑道数"
        '
        'NumericUpDownPD
        '
        Me.NumericUpDownPD.Location = New System.Drawing.Point(110, 104)
        Me.NumericUpDownPD.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.NumericUpDownPD.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDownPD.Name = "NumericUpDownPD"
        Me.NumericUpDownPD.Size = New System.Drawing.Size(60, 21)
        Me.NumericUpDownPD.TabIndex = 3
        Me.NumericUpDownPD.Value = New Decimal(New Integer() {8, 0, 0, 0})
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(184, 107)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "另一道数"
        '
        'NumericUpDownWD
        '
        Me.NumericUpDownWD.Location = New System.Drawing.Point(284, 104)
        Me.NumericUpDownWD.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.NumericUpDownWD.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDownWD.Name = "NumericUpDownWD"
        Me.NumericUpDownWD.Size = New System.Drawing.Size(60, 21)
        Me.NumericUpDownWD.TabIndex = 4
        Me.NumericUpDownWD.Value = New Decimal(New Integer() {8, 0, 0, 0})
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 137)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "计分方式"
        '
        'TextBoxJFFS
        '
        Me.TextBoxJFFS.Location = New System.Drawing.Point(110, 134)
        Me.TextBoxJFFS.Name = "TextBoxJFFS"
        Me.TextBoxJFFS.Size = New System.Drawing.Size(234, 21)
        Me.TextBoxJFFS.TabIndex = 5
        '
        'CheckBoxPass
        '
        Me.CheckBoxPass.AutoSize = True
        Me.CheckBoxPass.Location = New System.Drawing.Point(14, 170)
        Me.CheckBoxPass.Name = "CheckBoxPass"
        Me.CheckBoxPass.TabIndex = 6
        Me.CheckBoxPass.Text = "打开运动会时要求输入密码"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 200)
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "密码 / 确认"
        '
        'TextBoxPass
        '
        Me.TextBoxPass.Location = New System.Drawing.Point(110, 197)
        Me.TextBoxPass.Name = "TextBoxPass"
        Me.TextBoxPass.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TextBoxPass.Size = New System.Drawing.Size(112, 21)
        Me.TextBoxPass.TabIndex = 7
        '
        'TextBoxPass2
        '
        Me.TextBoxPass2.Location = New System.Drawing.Point(232, 197)
        Me.TextBoxPass2.Name = "TextBoxPass2"
        Me.TextBoxPass2.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TextBoxPass2.Size = New System.Drawing.Size(112, 21)
        Me.TextBoxPass2.TabIndex = 8
        '
        'SetItemAL
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(356, 301)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBoxName)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextBoxCD)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ComboBoxType)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.NumericUpDownPD)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.NumericUpDownWD)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.TextBoxJFFS)
        Me.Controls.Add(Me.CheckBoxPass)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.TextBoxPass)
        Me.Controls.Add(Me.TextBoxPass2)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SetItemAL"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "运动会参数设置"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.NumericUpDownPD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownWD, System.ComponentModel.ISupportInitialize).EndInit()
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
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TextBoxName As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxCD As System.Windows.Forms.TextBox
    Friend WithEvents ComboBoxType As System.Windows.Forms.ComboBox
    Friend WithEvents NumericUpDownPD As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDownWD As System.Windows.Forms.NumericUpDown
    Friend WithEvents TextBoxJFFS As System.Windows.Forms.TextBox
    Friend WithEvents CheckBoxPass As System.Windows.Forms.CheckBox
    Friend WithEvents TextBoxPass As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxPass2 As System.Windows.Forms.TextBox

End Class
End Namespace
