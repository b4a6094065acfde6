Namespace drareno
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class unit_item_report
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

	'注意:  以下过程是 Windows 窗体设计器所必需的
	'可以使用 Windows 窗体设计器修改它。  
	'不要使用代码编辑器修改它。
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(unit_item_report))
		Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
		Me.OK_Button = New System.Windows.Forms.Button()
		Me.ToExcel_Button = New System.Windows.Forms.Button()
		Me.Grid1 = New FlexCell.Grid()
		Me.Button1 = New System.Windows.Forms.Button()
		Me.ComboBOX_Group = New System.Windows.Forms.ComboBox()
		Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
		Me.TableLayoutPanel1.SuspendLayout
		Me.SplitContainer1.Panel1.SuspendLayout
		Me.SplitContainer1.Panel2.SuspendLayout
		Me.SplitContainer1.SuspendLayout
		Me.SuspendLayout
		'
		'TableLayoutPanel1
		'
		Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
		Me.TableLayoutPanel1.ColumnCount = 5
		Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50!))
		Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50!))
		Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 112!))
		Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 132!))
		Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 86!))
		Me.TableLayoutPanel1.Controls.Add(Me.Button1, 1, 0)
		Me.TableLayoutPanel1.Controls.Add(Me.ComboBOX_Group, 0, 0)
		Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 4, 0)
		Me.TableLayoutPanel1.Controls.Add(Me.ToExcel_Button, 3, 0)
		Me.TableLayoutPanel1.Location = New System.Drawing.Point(23, 6)
		Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
		Me.TableLayoutPanel1.RowCount = 1
		Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50!))
		Me.TableLayoutPanel1.Size = New System.Drawing.Size(601, 30)
		Me.TableLayoutPanel1.TabIndex = 0
		'
		'OK_Button
		'
		Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.OK_Button.Location = New System.Drawing.Point(523, 3)
		Me.OK_Button.Name = "OK_Button"
		Me.OK_Button.Size = New System.Drawing.Size(69, 24)
		Me.OK_Button.TabIndex = 0
		Me.OK_Button.Text = "关闭"
		'
		'ToExcel_Button
		'
		Me.ToExcel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.ToExcel_Button.DialogResult = System.Windows.Forms.DialogResult.None
		Me.ToExcel_Button.Image = My.Resources.Resources.excel
		Me.ToExcel_Button.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.ToExcel_Button.Location = New System.Drawing.Point(399, 3)
		Me.ToExcel_Button.Name = "ToExcel_Button"
		Me.ToExcel_Button.Size = New System.Drawing.Size(98, 24)
		Me.ToExcel_Button.TabIndex = 1
		Me.ToExcel_Button.Text = "打印到Excel"
		Me.ToExcel_Button.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'Grid1
		'
		Me.Grid1.AutoSize = true
		Me.Grid1.BackColor1 = System.Drawing.Color.AliceBlue
		Me.Grid1.BackColor2 = System.Drawing.Color.Transparent
		Me.Grid1.BackColorActiveCellSel = System.Drawing.Color.Aqua
		Me.Grid1.CheckedImage = CType(resources.GetObject("Grid1.CheckedImage"),System.Drawing.Bitmap)
		Me.Grid1.DefaultFont = New System.Drawing.Font("宋体", 9!)
		Me.Grid1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.Grid1.Font = New System.Drawing.Font("宋体", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134,Byte))
		Me.Grid1.GridColor = System.Drawing.Color.FromArgb(CType(CType(192,Byte),Integer), CType(CType(192,Byte),Integer), CType(CType(192,Byte),Integer))
		Me.Grid1.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.Grid1.Location = New System.Drawing.Point(0, 0)
		Me.Grid1.Name = "Grid1"
		Me.Grid1.Size = New System.Drawing.Size(636, 361)
		Me.Grid1.TabIndex = 5
		Me.Grid1.UncheckedImage = CType(resources.GetObject("Grid1.UncheckedImage"),System.Drawing.Bitmap)
		'
		'Button1
		'
		Me.Button1.Location = New System.Drawing.Point(138, 3)
		Me.Button1.Name = "Button1"
		Me.Button1.Size = New System.Drawing.Size(112, 24)
		Me.Button1.TabIndex = 2
		Me.Button1.Text = "生成对照数据"
		Me.Button1.UseVisualStyleBackColor = true
		'
		'ComboBOX_Group
		'
		Me.ComboBOX_Group.FormattingEnabled = true
		Me.ComboBOX_Group.Location = New System.Drawing.Point(3, 3)
		Me.ComboBOX_Group.Name = "ComboBOX_Group"
		Me.ComboBOX_Group.Size = New System.Drawing.Size(121, 20)
		Me.ComboBOX_Group.TabIndex = 3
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
		Me.SplitContainer1.Panel1.Controls.Add(Me.Grid1)
		'
		'SplitContainer1.Panel2
		'
		Me.SplitContainer1.Panel2.Controls.Add(Me.TableLayoutPanel1)
		Me.SplitContainer1.Size = New System.Drawing.Size(636, 413)
		Me.SplitContainer1.SplitterDistance = 361
		Me.SplitContainer1.TabIndex = 6
		'
		'unit_item_report
		'
		Me.AcceptButton = Me.OK_Button
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 12!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.CancelButton = Me.OK_Button
		Me.ClientSize = New System.Drawing.Size(636, 413)
		Me.Controls.Add(Me.SplitContainer1)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MinimizeBox = false
		Me.Name = "unit_item_report"
		Me.ShowInTaskbar = false
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "统计报表"
		Me.TableLayoutPanel1.ResumeLayout(false)
		Me.SplitContainer1.Panel1.ResumeLayout(false)
		Me.SplitContainer1.Panel1.PerformLayout
		Me.SplitContainer1.Panel2.ResumeLayout(false)
		Me.SplitContainer1.ResumeLayout(false)
		Me.ResumeLayout(false)

End Sub
	Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
	Friend WithEvents OK_Button As System.Windows.Forms.Button
	Friend WithEvents ToExcel_Button As System.Windows.Forms.Button
	Friend WithEvents Grid1 As FlexCell.Grid
	Friend WithEvents Button1 As System.Windows.Forms.Button
	Friend WithEvents ComboBOX_Group As System.Windows.Forms.ComboBox
	Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer

End Class
End Namespace
