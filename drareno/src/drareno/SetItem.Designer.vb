Namespace drareno
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SetItem
  Inherits System.Windows.Forms.Form

  'Form overrides dispose to clean up the component list.
  <System.Diagnostics.DebuggerNonUserCode()> _
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    If disposing AndAlso components IsNot Nothing Then
      components.Dispose()
    End If
    MyBase.Dispose(disposing)
  End Sub

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SetItem))
    Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
    Me.OK_Button = New System.Windows.Forms.Button
    Me.Button2 = New System.Windows.Forms.Button
    Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
    Me.Button1 = New System.Windows.Forms.Button
    Me.ComboBoxGroup = New System.Windows.Forms.ComboBox
    Me.Label2 = New System.Windows.Forms.Label
    Me.Label1 = New System.Windows.Forms.Label
    Me.Grid1 = New FlexCell.Grid
    Me.TableLayoutPanel1.SuspendLayout()
    Me.SplitContainer1.Panel1.SuspendLayout()
    Me.SplitContainer1.Panel2.SuspendLayout()
    Me.SplitContainer1.SuspendLayout()
    Me.SuspendLayout()
    '
    'TableLayoutPanel1
    '
    Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.TableLayoutPanel1.ColumnCount = 2
    Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.60606!))
    Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 39.39394!))
    Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 71.0!))
    Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
    Me.TableLayoutPanel1.Controls.Add(Me.Button2, 1, 0)
    Me.TableLayoutPanel1.Location = New System.Drawing.Point(384, 330)
    Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
    Me.TableLayoutPanel1.RowCount = 1
    Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
    Me.TableLayoutPanel1.Size = New System.Drawing.Size(198, 26)
    Me.TableLayoutPanel1.TabIndex = 0
    '
    'OK_Button
    '
    Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
    Me.OK_Button.Location = New System.Drawing.Point(26, 3)
    Me.OK_Button.Name = "OK_Button"
    Me.OK_Button.Size = New System.Drawing.Size(67, 20)
    Me.OK_Button.TabIndex = 0
    Me.OK_Button.Text = "成 变 量"
    '
    'Button2
    '
    Me.Button2.Location = New System.Drawing.Point(122, 3)
    Me.Button2.Name = "Button2"
    Me.Button2.Size = New System.Drawing.Size(65, 20)
    Me.Button2.TabIndex = 1
    Me.Button2.Text = "取消"
    Me.Button2.UseVisualStyleBackColor = True
    '
    'SplitContainer1
    '
    Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Top
    Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
    Me.SplitContainer1.Name = "SplitContainer1"
    Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
    '
    'SplitContainer1.Panel1
    '
    Me.SplitContainer1.Panel1.Controls.Add(Me.Button1)
    Me.SplitContainer1.Panel1.Controls.Add(Me.ComboBoxGroup)
    Me.SplitContainer1.Panel1.Controls.Add(Me.Label2)
    Me.SplitContainer1.Panel1.Controls.Add(Me.Label1)
    '
    'SplitContainer1.Panel2
    '
    Me.SplitContainer1.Panel2.Controls.Add(Me.Grid1)
    Me.SplitContainer1.Size = New System.Drawing.Size(594, 313)
    Me.SplitContainer1.SplitterDistance = 43
    Me.SplitContainer1.TabIndex = 1
    '
    'Button1
    '
    Me.Button1.Image = My.Resources.Resources.Find1
    Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.Button1.Location = New System.Drawing.Point(456, 14)
    Me.Button1.Name = "Button1"
    Me.Button1.Size = New System.Drawing.Size(62, 20)
    Me.Button1.TabIndex = 3
    Me.Button1.Text = "查 询"
    Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.Button1.UseVisualStyleBackColor = True
    '
    'ComboBoxGroup
    '
    Me.ComboBoxGroup.FormattingEnabled = True
    Me.ComboBoxGroup.Location = New System.Drawing.Point(338, 15)
    Me.ComboBoxGroup.Name = "ComboBoxGroup"
    Me.ComboBoxGroup.Size = New System.Drawing.Size(101, 20)
    Me.ComboBoxGroup.TabIndex = 2
    '
    'Label2
    '
    Me.Label2.AutoSize = True
    Me.Label2.Location = New System.Drawing.Point(267, 18)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(65, 12)
    Me.Label2.TabIndex = 1
    Me.Label2.Text = "项目类别："
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
    Me.Label1.ForeColor = System.Drawing.Color.Red
    Me.Label1.Location = New System.Drawing.Point(26, 18)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(174, 12)
    Me.Label1.TabIndex = 0
    Me.Label1.Text = "双击 可用代数式修改““成绩””"
    '
    'Grid1
    '
    Me.Grid1.AutoSize = True
    Me.Grid1.CheckedImage = CType(resources.GetObject("Grid1.CheckedImage"), System.Drawing.Bitmap)
    Me.Grid1.DefaultFont = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
    Me.Grid1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Grid1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
    Me.Grid1.GridColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
    Me.Grid1.ImeMode = System.Windows.Forms.ImeMode.NoControl
    Me.Grid1.Location = New System.Drawing.Point(0, 0)
    Me.Grid1.Name = "Grid1"
    Me.Grid1.Size = New System.Drawing.Size(594, 266)
    Me.Grid1.TabIndex = 6
    Me.Grid1.UncheckedImage = CType(resources.GetObject("Grid1.UncheckedImage"), System.Drawing.Bitmap)
    '
    'SetItem
    '
    Me.AcceptButton = Me.OK_Button
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(594, 368)
    Me.Controls.Add(Me.SplitContainer1)
    Me.Controls.Add(Me.TableLayoutPanel1)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "SetItem"
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "修改项目分数"
    Me.TableLayoutPanel1.ResumeLayout(False)
    Me.SplitContainer1.Panel1.ResumeLayout(False)
    Me.SplitContainer1.Panel1.PerformLayout()
    Me.SplitContainer1.Panel2.ResumeLayout(False)
    Me.SplitContainer1.Panel2.PerformLayout()
    Me.SplitContainer1.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
  Friend WithEvents OK_Button As System.Windows.Forms.Button
  Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
  Friend WithEvents Grid1 As FlexCell.Grid
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents ComboBoxGroup As System.Windows.Forms.ComboBox
  Friend WithEvents Label2 As System.Windows.Forms.Label
  Friend WithEvents Button1 As System.Windows.Forms.Button
  Friend WithEvents Button2 As System.Windows.Forms.Button

End Class
End Namespace
