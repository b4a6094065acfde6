Namespace drareno
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ETimingSet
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ETimingSet))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Startline = New System.Windows.Forms.NumericUpDown()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.COl_1 = New System.Windows.Forms.ComboBox()
        Me.COl_2 = New System.Windows.Forms.ComboBox()
        Me.COl_3 = New System.Windows.Forms.ComboBox()
        Me.COl_4 = New System.Windows.Forms.ComboBox()
        Me.COl_5 = New System.Windows.Forms.ComboBox()
        Me.COl_6 = New System.Windows.Forms.ComboBox()
        Me.COl_7 = New System.Windows.Forms.ComboBox()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Grid1 = New FlexCell.Grid()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.Startline, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(612, 458)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(195, 45)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OK_Button.Image = My.Resources.Resources.save
        Me.OK_Button.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OK_Button.Location = New System.Drawing.Point(4, 4)
        Me.OK_Button.Margin = New System.Windows.Forms.Padding(4)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(89, 37)
        Me.OK_Button.TabIndex = 3
        Me.OK_Button.Text = "保存"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Cancel_Button.Location = New System.Drawing.Point(101, 4)
        Me.Cancel_Button.Margin = New System.Windows.Forms.Padding(4)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(90, 37)
        Me.Cancel_Button.TabIndex = 4
        Me.Cancel_Button.Text = "取消"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(546, 69)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(112, 15)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "核对起始行(最大):"
        '
        'Startline
        '
        Me.Startline.Location = New System.Drawing.Point(650, 65)
        Me.Startline.Margin = New System.Windows.Forms.Padding(4)
        Me.Startline.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.Startline.Name = "Startline"
        Me.Startline.Size = New System.Drawing.Size(65, 25)
        Me.Startline.TabIndex = 2
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(12, 10)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(128, 38)
        Me.Button1.TabIndex = 10
        Me.Button1.Text = "请选择txt成绩文本"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'COl_1
        '
        Me.COl_1.AutoCompleteCustomSource.AddRange(New String() {"总名次", "单位", "姓名", "证件号码", "种类", "起跳", "抛掷"})
        Me.COl_1.FormattingEnabled = True
        Me.COl_1.Items.AddRange(New Object() {"总名次", "单位", "姓名", "证件号码", "种类", "起跳", "抛掷", ""})
        Me.COl_1.Location = New System.Drawing.Point(54, 3)
        Me.COl_1.Name = "COl_1"
        Me.COl_1.Size = New System.Drawing.Size(100, 23)
        Me.COl_1.TabIndex = 11
        '
        'COl_2
        '
        Me.COl_2.AutoCompleteCustomSource.AddRange(New String() {"总名次", "单位", "姓名", "证件号码", "种类", "起跳", "抛掷"})
        Me.COl_2.FormattingEnabled = True
        Me.COl_2.Items.AddRange(New Object() {"总名次", "单位", "姓名", "证件号码", "种类", "起跳", "抛掷", ""})
        Me.COl_2.Location = New System.Drawing.Point(161, 3)
        Me.COl_2.Name = "COl_2"
        Me.COl_2.Size = New System.Drawing.Size(100, 23)
        Me.COl_2.TabIndex = 11
        '
        'COl_3
        '
        Me.COl_3.AutoCompleteCustomSource.AddRange(New String() {"总名次", "单位", "姓名", "证件号码", "种类", "起跳", "抛掷"})
        Me.COl_3.FormattingEnabled = True
        Me.COl_3.Items.AddRange(New Object() {"总名次", "单位", "姓名", "证件号码", "种类", "起跳", "抛掷", ""})
        Me.COl_3.Location = New System.Drawing.Point(268, 3)
        Me.COl_3.Name = "COl_3"
        Me.COl_3.Size = New System.Drawing.Size(100, 23)
        Me.COl_3.TabIndex = 11
        '
        'COl_4
        '
        Me.COl_4.FormattingEnabled = True
        Me.COl_4.Items.AddRange(New Object() {"总名次", "单位", "姓名", "证件号码", "种类", "起跳", "抛掷", ""})
        Me.COl_4.Location = New System.Drawing.Point(375, 3)
        Me.COl_4.Name = "COl_4"
        Me.COl_4.Size = New System.Drawing.Size(100, 23)
        Me.COl_4.TabIndex = 11
        '
        'COl_5
        '
        Me.COl_5.AutoCompleteCustomSource.AddRange(New String() {"总名次", "单位", "姓名", "证件号码", "种类", "起跳", "抛掷"})
        Me.COl_5.FormattingEnabled = True
        Me.COl_5.Items.AddRange(New Object() {"总名次", "单位", "姓名", "证件号码", "种类", "起跳", "抛掷", ""})
        Me.COl_5.Location = New System.Drawing.Point(482, 3)
        Me.COl_5.Name = "COl_5"
        Me.COl_5.Size = New System.Drawing.Size(100, 23)
        Me.COl_5.TabIndex = 11
        '
        'COl_6
        '
        Me.COl_6.AutoCompleteCustomSource.AddRange(New String() {"总名次", "单位", "姓名", "证件号码", "种类", "起跳", "抛掷"})
        Me.COl_6.FormattingEnabled = True
        Me.COl_6.Items.AddRange(New Object() {"总名次", "单位", "姓名", "证件号码", "种类", "起跳", "抛掷", ""})
        Me.COl_6.Location = New System.Drawing.Point(589, 3)
        Me.COl_6.Name = "COl_6"
        Me.COl_6.Size = New System.Drawing.Size(100, 23)
        Me.COl_6.TabIndex = 11
        '
        'COl_7
        '
        Me.COl_7.AutoCompleteCustomSource.AddRange(New String() {"总名次", "单位", "姓名", "证件号码", "种类", "起跳", "抛掷"})
        Me.COl_7.FormattingEnabled = True
        Me.COl_7.Items.AddRange(New Object() {"总名次", "单位", "姓名", "证件号码", "种类", "起跳", "抛掷", ""})
        Me.COl_7.Location = New System.Drawing.Point(696, 3)
        Me.COl_7.Name = "COl_7"
        Me.COl_7.Size = New System.Drawing.Size(100, 23)
        Me.COl_7.TabIndex = 11
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BackColor = System.Drawing.SystemColors.ControlDark
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Location = New System.Drawing.Point(1, 106)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.BackColor = System.Drawing.SystemColors.ButtonShadow
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.COl_7)
        Me.SplitContainer1.Panel1.Controls.Add(Me.COl_1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.COl_6)
        Me.SplitContainer1.Panel1.Controls.Add(Me.COl_2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.COl_5)
        Me.SplitContainer1.Panel1.Controls.Add(Me.COl_3)
        Me.SplitContainer1.Panel1.Controls.Add(Me.COl_4)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.Grid1)
        Me.SplitContainer1.Size = New System.Drawing.Size(820, 333)
        Me.SplitContainer1.SplitterDistance = 29
        Me.SplitContainer1.TabIndex = 12
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(37, 15)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "-->从"
        '
        'Grid1
        '
        Me.Grid1.AutoSize = True
        Me.Grid1.BackColor1 = System.Drawing.Color.Beige
        Me.Grid1.BorderStyle = CType(0, FlexCell.BorderStyleEnum)
        Me.Grid1.CheckedImage = CType(resources.GetObject("Grid1.CheckedImage"), System.Drawing.Bitmap)
        Me.Grid1.DefaultFont = New System.Drawing.Font("宋体", 9.0!)
        Me.Grid1.DefaultRowHeight = CType(24, Short)
        Me.Grid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grid1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Grid1.GridColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Grid1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Grid1.Location = New System.Drawing.Point(0, 0)
        Me.Grid1.Margin = New System.Windows.Forms.Padding(4)
        Me.Grid1.Name = "Grid1"
        Me.Grid1.Size = New System.Drawing.Size(820, 300)
        Me.Grid1.TabIndex = 5
        Me.Grid1.UncheckedImage = CType(resources.GetObject("Grid1.UncheckedImage"), System.Drawing.Bitmap)
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(20, 67)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(0, 15)
        Me.Label3.TabIndex = 13
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(266, 67)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(0, 15)
        Me.Label4.TabIndex = 14
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(146, 23)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(0, 15)
        Me.Label5.TabIndex = 15
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(728, 61)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(80, 31)
        Me.Button2.TabIndex = 16
        Me.Button2.Text = "重新导入"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'ETimingSet
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(820, 505)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Startline)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ETimingSet"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "自动计时导入"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.Startline, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Startline As System.Windows.Forms.NumericUpDown
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents COl_1 As System.Windows.Forms.ComboBox
    Friend WithEvents COl_2 As System.Windows.Forms.ComboBox
    Friend WithEvents COl_3 As System.Windows.Forms.ComboBox
    Friend WithEvents COl_4 As System.Windows.Forms.ComboBox
    Friend WithEvents COl_5 As System.Windows.Forms.ComboBox
    Friend WithEvents COl_6 As System.Windows.Forms.ComboBox
    Friend WithEvents COl_7 As System.Windows.Forms.ComboBox
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents Grid1 As FlexCell.Grid
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button

End Class
End Namespace
