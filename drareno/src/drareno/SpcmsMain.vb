' Declares the controls, form-level fields and Win32 window functions of a Windows Forms form; the
' controls are declared WithEvents so Handles clauses can attach event handlers to them.
Imports System.Data.OleDb
Imports Aspose.BarCode
Imports FlexCell
Imports System.Management

Namespace drareno
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class SpcmsMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' With WithEvents, any method of the form can bind to these controls' events through a Handles
    ''' clause, and assigning a new control to a field moves those bindings to it.
    ''' </summary>
    Friend WithEvents ToolStripContainer As System.Windows.Forms.ToolStripContainer
    Friend WithEvents SplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents ToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Private components As System.ComponentModel.IContainer
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemOL As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenBack As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents table_vertical As System.Windows.Forms.CheckBox
    Friend WithEvents ToolStripMenuItemTextGZ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents fzglTool As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TeachToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents YDHToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents bmto51ydh As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents loginto51ydh As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cjto51ydh As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents downfrom51ydh As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents SplitContainer5 As System.Windows.Forms.SplitContainer
    Friend WithEvents LinkLabel19 As System.Windows.Forms.LinkLabel
    Friend WithEvents ToolStripMenuItem_Font As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_FontBig As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_FontSmall As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents adminToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Class-level Dim defaults to Private, so cellchangeed and buddnum are the only fields here
    ''' that code outside the form can reach.
    ''' </summary>
    Public cellchangeed As Boolean
    Dim mStarImage As Image
    ''' <summary>
    ''' Because the adapter and DataSet live at form level, one call can fill them and a later call
    ''' can reuse the same objects.
    ''' </summary>
    Dim myDataAdapter As OleDbDataAdapter
    Dim myDataSet As DataSet
    Dim ChangingSelectedNode As Boolean
    Public buddnum As Integer
    Dim A_Name As String
    Dim S_Name As String
    Dim pasteRowNum As Integer
    ''' <summary>
    ''' IsIconic reports whether a window is minimized, OpenIcon restores a minimized window, and
    ''' SetForegroundWindow brings a window to the front.
    ''' </summary>
    Private Declare Function OpenIcon Lib "user32.dll" (ByVal hWnd As IntPtr) As Boolean
    Private Declare Function IsIconic Lib "user32.dll" (ByVal hWnd As IntPtr) As Boolean
    Private Declare Function SetForegroundWindow Lib "user32.dll" (ByVal hWnd As IntPtr) As Integer
    ''' <summary>
    ''' The alias selects the ANSI FindWindowA, so the class name is passed as a null-terminated
    ''' ANSI string; a Nothing argument matches any value, and IntPtr.Zero comes back when no
    ''' top-level window matches.
    ''' </summary>
    Private Declare Function FindWindow Lib "user32.dll" Alias "FindWindowA" (<Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.LPStr)> ByVal strclassName As String, ByVal strWindowName As String) As IntPtr


End Class
End Namespace
