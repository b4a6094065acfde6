' Defines the designer half of the ItemCheck form, which holds its Windows Forms controls and a
' few form-level state fields. The controls include split containers, combo boxes for group, item
' and item type, a find button, several toolstrips, a menu with an Excel export entry, a status
' strip with a progress bar, a print document and two FlexCell grids on tab pages. Each control is
' declared Friend WithEvents so that the other half of this partial class can bind handlers with
' Handles clauses. The constructor builds the controls, and Dispose releases the shared components
' container before handing off to the base form.
Imports FlexCell
Imports Aspose.Cells
Imports System.Data.SqlClient
Imports System.Drawing.Printing

Namespace drareno
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ItemCheck
    Inherits System.Windows.Forms.Form

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are WithEvents, assigning a new control to one moves any Handles-bound
    ''' handlers to the new instance, so they should only be replaced deliberately.
    ''' </summary>
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents ButtonFind As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxItemType As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxItem As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxGroup As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton6 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton7 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton8 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton9 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton10 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton11 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton12 As System.Windows.Forms.ToolStripButton
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripProgressBar1 As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents ToolStripButton13 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton15 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton16 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton18 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton14 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton17 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents fileFToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExportToExcel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Tool03 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Tool05 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Tool06 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Tool07 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Tool04 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Tool10 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Tool08 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Tool09 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Toolsave As System.Windows.Forms.ToolStripButton
    Friend WithEvents Tooldel As System.Windows.Forms.ToolStripButton
    Friend WithEvents Tool11 As System.Windows.Forms.ToolStripButton
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' PrintDocument1 is WithEvents so its PrintPage and related events can be handled by Handles
    ''' clauses, like the buttons above.
    ''' </summary>
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents Tool12 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Tool14 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Tool13 As System.Windows.Forms.ToolStripButton
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Grid3 As FlexCell.Grid
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents Grid4 As FlexCell.Grid
    Friend WithEvents Tool15 As System.Windows.Forms.ToolStripButton

    ''' <summary>
    ''' With no initializer, all_A4_px starts at 0, and ItemName and all_mpp_itme start as Nothing.
    ''' Any code reading them before assigning them must allow for that.
    ''' </summary>
    Dim all_A4_px As Integer
    ''' <summary>
    ''' itemchange is explicitly initialised to True, unlike the other Boolean flags here, which
    ''' begin False.
    ''' </summary>
    Dim itemchange As Boolean = True

    Dim ItemName As String
    Dim all_mpp_itme As String
    ''' <summary>
    ''' t stays Nothing until some other code assigns a thread to it. Nothing in this declaration
    ''' creates, starts or stops a thread.
    ''' </summary>
    Dim t As System.Threading.Thread

    ''' <summary>
    ''' Without initializers, hz_JSMB and hz_MCMB both start False.
    ''' </summary>
    Dim hz_JSMB As Boolean
    Dim hz_MCMB As Boolean

    ''' <summary>
    ''' had_tell is explicitly set to False, the same value it would take by default.
    ''' </summary>
    Dim had_tell As Boolean = False

    ''' <summary>
    ''' By Windows Forms convention, InitializeComponent creates and lays out the designer controls,
    ''' so every WithEvents field above is Nothing until this call completes.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The components container is only touched when disposing is True, meaning a call from
        ' Dispose() rather than finalization, and only if the container was actually created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base form's Dispose runs in every case, so the form's own resources are released
        ' even when there is no components container.
        MyBase.Dispose(disposing)
    End Sub

End Class
End Namespace
