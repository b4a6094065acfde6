' Declares the designer-managed half of a Windows Forms dialog: its Dispose override, the
' WithEvents fields for the controls laid out on it (several FlexCell grids among them), and the
' private state the form keeps between events. Dispose releases the designer's component container
' before handing off to the base form. The state fields are counters, strings, flags and two
' Thread references; they hold their default values until code elsewhere in the class assigns
' them.
Imports FlexCell
Imports System.Management
Imports morfungnet
Imports System.Threading

Namespace drareno
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Itemprocess
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit Dispose call (disposing True). The finalizer
        ' path passes False and must not touch other managed objects. components can still be
        ' Nothing when no container-owned component was created, so the null check keeps this from
        ' throwing.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs in both cases so the form's window handle and child controls are
        ' released even when there was nothing in components.
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are WithEvents, handlers bound with a Handles clause attach when a
    ''' control is assigned to the field. They also move to the new control if the field is
    ''' reassigned.
    ''' </summary>
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ButtonFind As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxItemType As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxItem As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxGroup As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    ''' <summary>
    ''' Grid comes from the imported FlexCell library, not from System.Windows.Forms.
    ''' </summary>
    Friend WithEvents Grid1 As FlexCell.Grid
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel3 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents AllItemADDBd As System.Windows.Forms.Button
    Friend WithEvents ToolStripStatusLabel4 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel5 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents CheckGrade As System.Windows.Forms.CheckBox
    Friend WithEvents ToolStripButtonhelp As System.Windows.Forms.ToolStripButton
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents CheckBoxline As System.Windows.Forms.CheckBox
    Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer4 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer6 As System.Windows.Forms.SplitContainer
    Friend WithEvents GridJL As FlexCell.Grid
    Friend WithEvents SplitContainer5 As System.Windows.Forms.SplitContainer
    Friend WithEvents GridDJ As FlexCell.Grid
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents ToolStripMenuPJLItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents Nemu_NM As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    ''' <summary>
    ''' Despite the ComboBox prefix, this is a CheckedListBox, so it keeps several checked items
    ''' rather than one selected value.
    ''' </summary>
    Friend WithEvents ComboBoxJL As System.Windows.Forms.CheckedListBox
    Friend WithEvents ToolStripProgressBar1 As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents SplitContainer8 As System.Windows.Forms.SplitContainer

    Dim ItemRSNumber As Integer
    ''' <summary>
    ''' This is the only Public field in the state block, so code outside the form can read or set
    ''' it. Like any Boolean it starts as False.
    ''' </summary>
    Public Cj_Submit As Boolean

    Dim lastsc As String '记录条线行标题

    Dim JLLB As String
    Dim AutoUnitCourse As Boolean
    Dim NetResultTo As Boolean
    ''' <summary>
    ''' Both strings share one Private declaration and stay Nothing until assigned.
    ''' </summary>
    Private net_id As String, net_code As String
    Private Promotion1 As String, Promotion2 As String
    ''' <summary>
    ''' These counters start at 0 until assigned.
    ''' </summary>
    Private Promotion_num1 As Integer, Promotion_num2 As Integer
    Private Promotion3 As String
    Private Promotion_num3 As Integer

    ''' <summary>
    ''' A Thread field holds Nothing until a thread object is assigned to it.
    ''' </summary>
    Private mtt As Thread
    Private jzcan As Boolean

    Private t As Thread
End Class
End Namespace
