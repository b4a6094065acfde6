Imports vJiGl01UUJfXfNWas3.DyyVDbaRvM1YfIq9il
Namespace drareno
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Welcome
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
        Me.Label3 = New System.Windows.Forms.Label
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel
        Me.LinkLabelfilename1 = New System.Windows.Forms.LinkLabel
        Me.LinkLabelfilename2 = New System.Windows.Forms.LinkLabel
        Me.reglabel = New System.Windows.Forms.LinkLabel
        Me.LinkLabel3 = New System.Windows.Forms.LinkLabel
        Me.LinkLabel4 = New System.Windows.Forms.LinkLabel
        Me.SuspendLayout()
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font(KX0HrYNeb(10214), 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(123, 270)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = KX0HrYNeb(14854)
        Me.Label3.Size = New System.Drawing.Size(68, 18)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = KX0HrYNeb(14336)
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabel1.Location = New System.Drawing.Point(203, 130)
        Me.LinkLabel1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LinkLabel1.Name = KX0HrYNeb(14926)
        Me.LinkLabel1.Size = New System.Drawing.Size(112, 15)
        Me.LinkLabel1.TabIndex = 2
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = KX0HrYNeb(215112)
        '
        'LinkLabel2
        '
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabel2.Location = New System.Drawing.Point(62, 131)
        Me.LinkLabel2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LinkLabel2.Name = KX0HrYNeb(14236)
        Me.LinkLabel2.Size = New System.Drawing.Size(112, 15)
        Me.LinkLabel2.TabIndex = 3
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = KX0HrYNeb(215130)
        '
        'LinkLabelfilename1
        '
        Me.LinkLabelfilename1.AutoSize = True
        Me.LinkLabelfilename1.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabelfilename1.Location = New System.Drawing.Point(77, 209)
        Me.LinkLabelfilename1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LinkLabelfilename1.Name = KX0HrYNeb(215148)
        Me.LinkLabelfilename1.Size = New System.Drawing.Size(97, 15)
        Me.LinkLabelfilename1.TabIndex = 4
        Me.LinkLabelfilename1.TabStop = True
        Me.LinkLabelfilename1.Text = KX0HrYNeb(215188)
        '
        'LinkLabelfilename2
        '
        Me.LinkLabelfilename2.AutoSize = True
        Me.LinkLabelfilename2.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabelfilename2.Location = New System.Drawing.Point(77, 243)
        Me.LinkLabelfilename2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LinkLabelfilename2.Name = KX0HrYNeb(215204)
        Me.LinkLabelfilename2.Size = New System.Drawing.Size(87, 15)
        Me.LinkLabelfilename2.TabIndex = 5
        Me.LinkLabelfilename2.TabStop = True
        Me.LinkLabelfilename2.Text = KX0HrYNeb(14616)
        '
        'reglabel
        '
        Me.reglabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.reglabel.AutoSize = True
        Me.reglabel.BackColor = System.Drawing.Color.Transparent
        Me.reglabel.Location = New System.Drawing.Point(305, 360)
        Me.reglabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.reglabel.Name = KX0HrYNeb(215244)
        Me.reglabel.Size = New System.Drawing.Size(82, 15)
        Me.reglabel.TabIndex = 6
        Me.reglabel.TabStop = True
        Me.reglabel.Text = KX0HrYNeb(215264)
        '
        'LinkLabel3
        '
        Me.LinkLabel3.AutoSize = True
        Me.LinkLabel3.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabel3.Location = New System.Drawing.Point(353, 130)
        Me.LinkLabel3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LinkLabel3.Name = KX0HrYNeb(14616)
        Me.LinkLabel3.Size = New System.Drawing.Size(67, 15)
        Me.LinkLabel3.TabIndex = 7
        Me.LinkLabel3.TabStop = True
        Me.LinkLabel3.Text = KX0HrYNeb(19108)
        '
        'LinkLabel4
        '
        Me.LinkLabel4.AutoSize = True
        Me.LinkLabel4.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabel4.Location = New System.Drawing.Point(469, 130)
        Me.LinkLabel4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LinkLabel4.Name = KX0HrYNeb(14962)
        Me.LinkLabel4.Size = New System.Drawing.Size(67, 15)
        Me.LinkLabel4.TabIndex = 7
        Me.LinkLabel4.TabStop = True
        Me.LinkLabel4.Text = KX0HrYNeb(19670)
        '
        'Welcome
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.welcome
        Me.ClientSize = New System.Drawing.Size(559, 354)
        Me.Controls.Add(Me.LinkLabel4)
        Me.Controls.Add(Me.LinkLabel3)
        Me.Controls.Add(Me.reglabel)
        Me.Controls.Add(Me.LinkLabelfilename2)
        Me.Controls.Add(Me.LinkLabelfilename1)
        Me.Controls.Add(Me.LinkLabel2)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.Label3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = KX0HrYNeb(21526)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = KX0HrYNeb(215278)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelfilename1 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelfilename2 As System.Windows.Forms.LinkLabel
    Friend WithEvents reglabel As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel3 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel4 As System.Windows.Forms.LinkLabel
End Class
End Namespace
