Namespace drareno
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Etiming
    Inherits System.Windows.Forms.Form

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' TabControl1 fills the form and holds both tab pages; at the form size of 1053 by 514 it
    ''' covers the whole client area until Panel2 is shown.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents FindFP_DB As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents FP_DBPath As System.Windows.Forms.TextBox
    Friend WithEvents WriteFP_DB As System.Windows.Forms.Button
    ''' <summary>
    ''' SplitContainer1 is horizontal with Panel1 fixed, so Panel1 keeps its 80-pixel height on
    ''' resize and only Grid1 below it changes size.
    ''' </summary>
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    ''' <summary>
    ''' Grid1 and Grid3 fill the lower panel of their split container and take their check images
    ''' from the form's resource file.
    ''' </summary>
    Friend WithEvents Grid1 As FlexCell.Grid
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Labelmsg As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    ''' <summary>
    ''' ProgressBar1, Label2 and Labelmsg live inside Panel2, so they show only while Panel2 is
    ''' visible; Labelmsg starts at zero width and AutoSize grows it to fit its text.
    ''' </summary>
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Button3 As System.Windows.Forms.Button
    ''' <summary>
    ''' SplitContainer3 docks to Top rather than Fill, so it stays 470 pixels high.
    ''' </summary>
    Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents Grid3 As FlexCell.Grid
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    ''' <summary>
    ''' Hidden at start. It is added to the form before TabControl1, so it sits above the tabs and
    ''' covers them when made visible.
    ''' </summary>
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label

    Dim FP_dbname As String
    Dim maxaunum As Int32
    Dim pnt As IntPtr
    Dim BIptr As IntPtr
    Dim pIdl As Integer

    ''' <summary>
    ''' Every WithEvents control field is Nothing until InitializeComponent assigns it, so nothing
    ''' may touch the controls before this call.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes the base form release its handle even if disposing the components
        ' throws.
        Try
            ' Managed components are released only when disposing is True, never on the finalizer
            ' path; components can be Nothing.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Etiming))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.WriteFP_DB = New System.Windows.Forms.Button()
        Me.FP_DBPath = New System.Windows.Forms.TextBox()
        Me.FindFP_DB = New System.Windows.Forms.Button()
        Me.Grid1 = New FlexCell.Grid()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Grid3 = New FlexCell.Grid()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Labelmsg = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.TabControl1.Name = ""
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1053, 514)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.SplitContainer1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage1.Name = ""
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(4)
        Me.TabPage1.Size = New System.Drawing.Size(1045, 485)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = ""
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Location = New System.Drawing.Point(4, 4)
        Me.SplitContainer1.Margin = New System.Windows.Forms.Padding(4)
        Me.SplitContainer1.Name = ""
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label3)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.WriteFP_DB)
        Me.SplitContainer1.Panel1.Controls.Add(Me.FP_DBPath)
        Me.SplitContainer1.Panel1.Controls.Add(Me.FindFP_DB)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.Grid1)
        Me.SplitContainer1.Size = New System.Drawing.Size(1037, 477)
        Me.SplitContainer1.SplitterDistance = 80
        Me.SplitContainer1.SplitterWidth = 5
        Me.SplitContainer1.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(7, 48)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = ""
        Me.Label3.Size = New System.Drawing.Size(217, 15)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = ""
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 14)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = ""
        Me.Label1.Size = New System.Drawing.Size(142, 15)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = ""
        '
        'WriteFP_DB
        '
        Me.WriteFP_DB.Image = My.Resources.Database
        Me.WriteFP_DB.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.WriteFP_DB.Location = New System.Drawing.Point(593, 9)
        Me.WriteFP_DB.Margin = New System.Windows.Forms.Padding(4)
        Me.WriteFP_DB.Name = ""
        Me.WriteFP_DB.Size = New System.Drawing.Size(188, 28)
        Me.WriteFP_DB.TabIndex = 3
        Me.WriteFP_DB.Text = ""
        Me.WriteFP_DB.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.WriteFP_DB.UseVisualStyleBackColor = True
        '
        'FP_DBPath
        '
        Me.FP_DBPath.Location = New System.Drawing.Point(161, 10)
        Me.FP_DBPath.Margin = New System.Windows.Forms.Padding(4)
        Me.FP_DBPath.Name = ""
        Me.FP_DBPath.Size = New System.Drawing.Size(257, 25)
        Me.FP_DBPath.TabIndex = 0
        '
        'FindFP_DB
        '
        Me.FindFP_DB.Location = New System.Drawing.Point(428, 9)
        Me.FindFP_DB.Margin = New System.Windows.Forms.Padding(4)
        Me.FindFP_DB.Name = ""
        Me.FindFP_DB.Size = New System.Drawing.Size(80, 26)
        Me.FindFP_DB.TabIndex = 2
        Me.FindFP_DB.Text = ""
        Me.FindFP_DB.UseVisualStyleBackColor = True
        '
        'Grid1
        '
        Me.Grid1.AutoSize = True
        Me.Grid1.BackColor1 = System.Drawing.Color.Beige
        Me.Grid1.CheckedImage = CType(resources.GetObject(""), System.Drawing.Bitmap)
        Me.Grid1.DefaultFont = New System.Drawing.Font("", 9.0!)
        Me.Grid1.DefaultRowHeight = CType(24, Short)
        Me.Grid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grid1.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Grid1.GridColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Grid1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Grid1.Location = New System.Drawing.Point(0, 0)
        Me.Grid1.Margin = New System.Windows.Forms.Padding(4)
        Me.Grid1.Name = ""
        Me.Grid1.Size = New System.Drawing.Size(1037, 392)
        Me.Grid1.TabIndex = 4
        Me.Grid1.UncheckedImage = CType(resources.GetObject(""), System.Drawing.Bitmap)
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.SplitContainer3)
        Me.TabPage3.Location = New System.Drawing.Point(4, 25)
        Me.TabPage3.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage3.Name = ""
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(4)
        Me.TabPage3.Size = New System.Drawing.Size(1045, 485)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = ""
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Top
        Me.SplitContainer3.Location = New System.Drawing.Point(4, 4)
        Me.SplitContainer3.Margin = New System.Windows.Forms.Padding(4)
        Me.SplitContainer3.Name = ""
        Me.SplitContainer3.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.Controls.Add(Me.Label4)
        Me.SplitContainer3.Panel1.Controls.Add(Me.Button5)
        Me.SplitContainer3.Panel1.Controls.Add(Me.Button4)
        Me.SplitContainer3.Panel1.Controls.Add(Me.Button3)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.Grid3)
        Me.SplitContainer3.Size = New System.Drawing.Size(1037, 470)
        Me.SplitContainer3.SplitterDistance = 85
        Me.SplitContainer3.SplitterWidth = 5
        Me.SplitContainer3.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(50, 62)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = ""
        Me.Label4.Size = New System.Drawing.Size(217, 15)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = ""
        '
        'Button5
        '
        Me.Button5.Image = My.Resources.table
        Me.Button5.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button5.Location = New System.Drawing.Point(873, 16)
        Me.Button5.Margin = New System.Windows.Forms.Padding(4)
        Me.Button5.Name = ""
        Me.Button5.Size = New System.Drawing.Size(121, 36)
        Me.Button5.TabIndex = 2
        Me.Button5.Text = ""
        Me.Button5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Image = My.Resources.tablecellsplit
        Me.Button4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button4.Location = New System.Drawing.Point(749, 16)
        Me.Button4.Margin = New System.Windows.Forms.Padding(4)
        Me.Button4.Name = ""
        Me.Button4.Size = New System.Drawing.Size(103, 36)
        Me.Button4.TabIndex = 1
        Me.Button4.Text = ""
        Me.Button4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Image = My.Resources.excel
        Me.Button3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button3.Location = New System.Drawing.Point(49, 16)
        Me.Button3.Margin = New System.Windows.Forms.Padding(4)
        Me.Button3.Name = ""
        Me.Button3.Size = New System.Drawing.Size(148, 36)
        Me.Button3.TabIndex = 0
        Me.Button3.Text = ""
        Me.Button3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Grid3
        '
        Me.Grid3.AutoSize = True
        Me.Grid3.BackColor1 = System.Drawing.Color.Beige
        Me.Grid3.CheckedImage = CType(resources.GetObject(""), System.Drawing.Bitmap)
        Me.Grid3.DefaultFont = New System.Drawing.Font("", 9.0!)
        Me.Grid3.DefaultRowHeight = CType(24, Short)
        Me.Grid3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grid3.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Grid3.GridColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Grid3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Grid3.Location = New System.Drawing.Point(0, 0)
        Me.Grid3.Margin = New System.Windows.Forms.Padding(4)
        Me.Grid3.Name = ""
        Me.Grid3.Size = New System.Drawing.Size(1037, 380)
        Me.Grid3.TabIndex = 5
        Me.Grid3.UncheckedImage = CType(resources.GetObject(""), System.Drawing.Bitmap)
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel2.Controls.Add(Me.Labelmsg)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.ProgressBar1)
        Me.Panel2.Location = New System.Drawing.Point(684, 202)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel2.Name = ""
        Me.Panel2.Size = New System.Drawing.Size(787, 96)
        Me.Panel2.TabIndex = 0
        Me.Panel2.Visible = False
        '
        'Labelmsg
        '
        Me.Labelmsg.AutoSize = True
        Me.Labelmsg.Location = New System.Drawing.Point(117, 16)
        Me.Labelmsg.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Labelmsg.Name = ""
        Me.Labelmsg.Size = New System.Drawing.Size(0, 15)
        Me.Labelmsg.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(23, 16)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = ""
        Me.Label2.Size = New System.Drawing.Size(82, 15)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = ""
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(25, 48)
        Me.ProgressBar1.Margin = New System.Windows.Forms.Padding(4)
        Me.ProgressBar1.Name = ""
        Me.ProgressBar1.Size = New System.Drawing.Size(739, 26)
        Me.ProgressBar1.TabIndex = 0
        '
        'Etiming
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1053, 514)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject(""), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.Name = ""
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = ""
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel1.PerformLayout()
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        Me.SplitContainer3.Panel2.PerformLayout()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
