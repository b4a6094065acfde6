' A Windows Forms dialog with OK and Cancel buttons, a tab control and check boxes, radio buttons,
' numeric fields, text boxes and combo boxes on its pages, all held as WithEvents fields. The
' constructor calls InitializeComponent, so the control fields stay Nothing until it returns.
' Dispose releases the form's component container before the base form tears down its window.
' Native shell and user32 functions are declared for picking a folder and sending window messages.
' Shared fields carry the pointer and ID-list values between those calls.
Imports System
Imports System.Text
Imports System.Runtime.InteropServices

Namespace drareno
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class optionForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' No control field may be touched before InitializeComponent runs, because each one starts as
    ''' Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True only when called through Dispose(), not from the finalizer, so managed
        ' components are released only then. The Nothing check covers a form whose components
        ' container was never created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs on both paths so the base form still releases its window handle and child controls.
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers bind with Handles clauses, and assigning a different control to the
    ''' field moves those handlers to it.
    ''' </summary>
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Button12 As System.Windows.Forms.Button
    ''' <summary>
    ''' NumericUpDown.Value is a Decimal, so reading it into an integer setting needs a conversion.
    ''' </summary>
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    ''' <summary>
    ''' RadioButtons are mutually exclusive only with siblings in the same container, which is why
    ''' the radio pairs sit in separate panels.
    ''' </summary>
    Friend WithEvents RadioButtonLL As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonFF As System.Windows.Forms.RadioButton
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents RadioButtonNT As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonT As System.Windows.Forms.RadioButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents CheckYSDJ As System.Windows.Forms.CheckBox
    Friend WithEvents CheckYSPJL As System.Windows.Forms.CheckBox
    Friend WithEvents RadioButtonFZ As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonTY As System.Windows.Forms.RadioButton
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents numTimeJG As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxWelcome As System.Windows.Forms.CheckBox
    Friend WithEvents Etime As System.Windows.Forms.CheckBox
    Friend WithEvents Back_Auto As System.Windows.Forms.CheckBox
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Can_Check_Num As System.Windows.Forms.CheckBox
    Friend WithEvents Check_CanTest As System.Windows.Forms.CheckBox
    Friend WithEvents ChecK_setPart As System.Windows.Forms.CheckBox
    Friend WithEvents Nowrecordchk As System.Windows.Forms.CheckBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents AutoUnitCourse As System.Windows.Forms.CheckBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    ''' <summary>
    ''' The selected item or index of this ComboBox is the only value it exposes, and SelectedIndex
    ''' is -1 when nothing is chosen.
    ''' </summary>
    Friend WithEvents js_mode As System.Windows.Forms.ComboBox
    Friend WithEvents Con_JYLQ As System.Windows.Forms.CheckBox
    Friend WithEvents Net_ResultTo As System.Windows.Forms.CheckBox
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents new_mode As System.Windows.Forms.CheckBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Record_Type As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    ''' <summary>
    ''' The suffixes 1 to 3 pair each Promotion ComboBox with the Promotion_num NumericUpDown and
    ''' Labelp label of the same number.
    ''' </summary>
    Friend WithEvents Promotion1 As System.Windows.Forms.ComboBox
    Friend WithEvents Promotion_num2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Promotion_num1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Labelp2 As System.Windows.Forms.Label
    Friend WithEvents Promotion2 As System.Windows.Forms.ComboBox
    Friend WithEvents Labelp1 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Promotion_num3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Labelp3 As System.Windows.Forms.Label
    Friend WithEvents Promotion3 As System.Windows.Forms.ComboBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents HmsSet As System.Windows.Forms.CheckBox
    Friend WithEvents OtherPX As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Starts empty, so code reading it before assignment gets "" rather than Nothing.
    ''' </summary>
    Dim initpath As String = "" 'ini文件路径
    ''' <summary>
    ''' SHBrowseForFolderA is the ANSI entry point. It takes a pointer to a BROWSEINFO structure
    ''' already placed in unmanaged memory, and it returns an item ID list, or zero if the user
    ''' cancels.
    ''' </summary>
    Private Declare Function SHBrowseForFolder Lib "shell32.dll" Alias "SHBrowseForFolderA" (ByVal lpBrowseInfo As IntPtr) As Integer
    ''' <summary>
    ''' Writes the folder path into the StringBuilder and returns nonzero on success. The builder
    ''' needs capacity for at least MAX_PATH (260) characters, because the function writes without a
    ''' length argument.
    ''' </summary>
    Private Declare Function SHGetPathFromIDList Lib "shell32.dll" Alias "SHGetPathFromIDListA" (ByVal pIDL As Integer, ByVal pszPath As System.Text.StringBuilder) As Integer
    ''' <summary>
    ''' BIptr has the IntPtr type that SHBrowseForFolder takes. pIdl is an Integer, matching both
    ''' that function's return value and SHGetPathFromIDList's pIDL parameter, so the result can
    ''' pass directly from one call to the other.
    ''' </summary>
    Private pnt, BIptr As IntPtr, pIdl As Integer
    ''' <summary>
    ''' SendMessageA is synchronous and returns only after the target window procedure has handled
    ''' the message. It is Public, so code outside the form can call it too.
    ''' </summary>
    Public Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hWnd As Int32, ByVal wMsg As Int32, ByVal wParam As Int32, ByVal lParam As Int32) As Int32
End Class
End Namespace
