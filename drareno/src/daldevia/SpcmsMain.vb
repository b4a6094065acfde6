' Declares the main window as a Windows Form, holding its menus, tool strip, status strip, nested
' split containers, option panels and a FlexCell grid as Friend WithEvents fields. It also keeps a
' small set of form-level state fields: an edit flag, a node-selection flag, a counter, two name
' strings, an image, and an OLE DB adapter with its data set. Win32 declarations from user32 can
' find a top-level window by class or title, restore it if it is minimized and bring it to the
' foreground. The Imports let code in this file use the members of spcmsCom, spcmsConn and
' spcmsRegister without qualifying them.
Imports System.ComponentModel

Imports daldevia.spcmsCom
Imports daldevia.spcmsConn
Imports daldevia.spcmsRegister

Namespace daldevia
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class SpcmsMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every control field is Friend, so any code in the same assembly can reach it. Each is also
    ''' WithEvents, so methods with a Handles clause naming the field are bound to whatever instance
    ''' the field currently holds. Assigning a new control, or Nothing, to one of these fields
    ''' unhooks those handlers from the old instance and hooks them to the new one.
    ''' </summary>
    Friend WithEvents ToolStripContainer As System.Windows.Forms.ToolStripContainer
    ''' <summary>
    ''' A SplitContainer exposes its own Panel1 and Panel2 properties, which are different objects
    ''' from the Panel1 and Panel2 fields declared further down. Qualify which one is meant when
    ''' changing layout code.
    ''' </summary>
    Friend WithEvents SplitContainer As System.Windows.Forms.SplitContainer
    ''' <summary>
    ''' Status text is shown through the ToolStripStatusLabel items placed in this strip, such as
    ''' ToolStripStatusLabel, ToolStripStatusLabel1 and ToolStripStatusLabel6, not through the
    ''' strip's own Text.
    ''' </summary>
    Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    ''' <summary>
    ''' One ToolTip component serves any number of controls, because a tip is attached to each
    ''' control separately through SetToolTip.
    ''' </summary>
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' Unlike the controls, this container is Private, so only code inside SpcmsMain can reach it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MyMxd As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents LinkLabel13 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel12 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel11 As System.Windows.Forms.LinkLabel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents LinkLabel10 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel9 As System.Windows.Forms.LinkLabel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents LinkLabel8 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel6 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel5 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel4 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkDWGL As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkFZGL As System.Windows.Forms.LinkLabel
    Friend WithEvents MyMsz As System.Windows.Forms.SplitContainer
    Friend WithEvents LabelDQWZ As System.Windows.Forms.Label
    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SaveAsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CloseDb As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel3 As System.Windows.Forms.LinkLabel
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuSetItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LinkLabel14 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel16 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel15 As System.Windows.Forms.LinkLabel
    Friend WithEvents MorfungToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents YDHGLToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents bsxxToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolBarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents statusBarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FoldersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents XMQDToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents JLToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CJLRToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FZCJToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DWJFToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PJLToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents QQGLToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FZGLToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents fzxmglToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents jlglToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dwglToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents xmtbToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents zxcxdToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toexcelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents inexcelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ckbmbToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents setxdToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents zxcToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents YDHJLGLToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InputLSJLToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Despite its menu-item style name, this field is a ToolStripSeparator, as are
    ''' ToolStripMenuItem3, ToolStripMenuItem5 and ToolStripMenuItem6. They therefore lack the
    ''' Checked and DropDownItems members of a ToolStripMenuItem.
    ''' </summary>
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SysItemToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ACANITEMToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileWordMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents PanelCJ As System.Windows.Forms.Panel
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents PanelClass As System.Windows.Forms.Panel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents PanelBJCX As System.Windows.Forms.Panel
    Friend WithEvents ComboBoxUnit As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents PanelJL As System.Windows.Forms.Panel
    Friend WithEvents panelFZ As System.Windows.Forms.Panel
    Friend WithEvents RadioButtonSelect As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonAll As System.Windows.Forms.RadioButton
    Friend WithEvents ComboBoxGroup As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents ToolStripStatusLabel6 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Button_ADD As System.Windows.Forms.Button
    Friend WithEvents Label16 As System.Windows.Forms.Label
    ''' <summary>
    ''' Value is a Decimal kept between Minimum and Maximum. Storing it in an Integer needs an
    ''' explicit conversion under Option Strict, and CInt rounds a fractional value to the nearest
    ''' whole number, ties to even, so 2.5 becomes 2 and 3.5 becomes 4.
    ''' </summary>
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LinkLabel17 As System.Windows.Forms.LinkLabel
    Friend WithEvents cjpf_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents myhelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents DJToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents SplitContainer4 As System.Windows.Forms.SplitContainer
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents textboxhelp As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    ''' <summary>
    ''' ToolStripButtonQN is an ordinary Button, not a ToolStripButton, so it sits in a control
    ''' collection and raises Button events rather than living among a ToolStrip's items.
    ''' </summary>
    Friend WithEvents ToolStripButtonQN As System.Windows.Forms.Button
    Friend WithEvents updateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' DoWork runs on a thread-pool thread, so a DoWork handler must not touch any of the controls
    ''' above directly. ProgressChanged and RunWorkerCompleted are raised through the context
    ''' captured when RunWorkerAsync is called, which is the UI thread when it is started from form
    ''' code. ReportProgress throws unless WorkerReportsProgress is True.
    ''' </summary>
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents LinkLabel7 As System.Windows.Forms.LinkLabel
    Friend WithEvents PanelJXTJ As System.Windows.Forms.Panel
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents loadSetted As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents LinkLabelJCGL As System.Windows.Forms.LinkLabel
    Friend WithEvents ItemDCEdieTool As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GBBPToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Although named like a strip, MenuStrip1 is a single ToolStripMenuItem; the form's menu bar
    ''' is the MenuStrip field declared earlier.
    ''' </summary>
    Friend WithEvents MenuStrip1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckBoxHw As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxWoman As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxMan As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Radio buttons are mutually exclusive only with siblings in the same parent container.
    ''' RadioButtonT and RadioButtonI form one choice only if they share a parent, and that choice
    ''' is independent of pairs such as RadioButton1 and RadioButton2 that sit in another container.
    ''' </summary>
    Friend WithEvents RadioButtonT As System.Windows.Forms.RadioButton
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents RadioButtonI As System.Windows.Forms.RadioButton
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents LinkLabel18 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    ''' <summary>
    ''' ToolStripButtonsave is a Button, while ButtonSave further down is the ToolStripButton, so
    ''' the two are wired through different event sources and collections despite their similar
    ''' names.
    ''' </summary>
    Friend WithEvents ToolStripButtonsave As System.Windows.Forms.Button
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents ButtonNum As System.Windows.Forms.Button
    ''' <summary>
    ''' Grid1 is a FlexCell grid rather than a Windows Forms grid, so its cell access, events and
    ''' binding follow that library's API.
    ''' </summary>
    Friend WithEvents Grid1 As FlexCell.Grid
    Friend WithEvents FoldersToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonToExcel As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents SaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SearchToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents findToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents NewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents helpHToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Unlike radio buttons, these check boxes are independent, so any combination is possible,
    ''' including all three cleared, and code reading them has to cope with every combination.
    ''' </summary>
    Friend WithEvents CheckBoxHHJ As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxWomanJ As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxManJ As System.Windows.Forms.CheckBox
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents ButtonSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonDel As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripMenuItemOL As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents OpenBack As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents table_vertical As System.Windows.Forms.CheckBox
    Friend WithEvents ToolStripMenuItemTextGZ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents fzglTool As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ButtonPart As System.Windows.Forms.Button

#Region "全局变量声明"
    ''' <summary>
    ''' Because it is Public, any code holding a reference to the form can set or clear this flag.
    ''' It starts as False when the form is constructed.
    ''' </summary>
    Public cellchangeed As Boolean '单元格是否被修改过
    ''' <summary>
    ''' An Image holds GDI+ resources until it is disposed, and a reference kept in this field keeps
    ''' the image alive for as long as the form holds it.
    ''' </summary>
    Dim mStarImage As System.Drawing.Image

    ''' <summary>
    ''' Dim at class level declares a Private field, so this adapter and the data set below are
    ''' reachable only from inside SpcmsMain. An OleDbDataAdapter moves rows between an OLE DB
    ''' source and a DataSet: Fill reads rows into a table, and Update writes back added, changed
    ''' and deleted rows. Update needs an insert, update or delete command for each kind of change
    ''' present.
    ''' </summary>
    Dim myDataAdapter As System.Data.OleDb.OleDbDataAdapter
    ''' <summary>
    ''' Both this field and the adapter start as Nothing, so any member that uses them throws
    ''' NullReferenceException if it runs before they are assigned.
    ''' </summary>
    Dim myDataSet As System.Data.DataSet

#Region "打开已运行实例相关API函数"
    ''' <summary>
    ''' A Declare with no Ansi, Unicode or Auto modifier marshals strings as ANSI, which matches the
    ''' FindWindowA entry point named below. OpenIcon restores a minimized window to its previous
    ''' size and position and activates it.
    ''' </summary>
    Private Declare Function OpenIcon Lib "user32" (ByVal hWnd As IntPtr) As Boolean
    ''' <summary>
    ''' Returns True when the handle refers to a minimized window, which is the case OpenIcon is
    ''' meant to undo.
    ''' </summary>
    Private Declare Function IsIconic Lib "user32" (ByVal hWnd As IntPtr) As Boolean
    ''' <summary>
    ''' Returns nonzero on success and is declared here as Integer rather than Boolean, so a caller
    ''' compares the result with zero. Windows can refuse the switch when the calling process may
    ''' not set the foreground window, and the result is then zero.
    ''' </summary>
    Private Declare Function SetForegroundWindow Lib "user32" (ByVal hWnd As IntPtr) As Integer
    ''' <summary>
    ''' FindWindowA matches top-level windows by class name and window title, and passing Nothing
    ''' for either argument lets that part match anything. It returns IntPtr.Zero when no window
    ''' matches, so check the handle before passing it to IsIconic, OpenIcon or SetForegroundWindow.
    ''' </summary>
    Private Declare Function FindWindow Lib "user32" Alias "FindWindowA" (ByVal strclassName As String, ByVal strWindowName As String) As IntPtr
#End Region
    ''' <summary>
    ''' A Private flag that starts as False and is visible only to code inside SpcmsMain.
    ''' </summary>
    Private ChangingSelectedNode As Boolean '选择结点标记
    ''' <summary>
    ''' A Public counter that starts at 0. Any code with a reference to the form can change it, so
    ''' its value at any moment depends on every writer.
    ''' </summary>
    Public buddnum As Integer

    ''' <summary>
    ''' Both name fields are Private through Dim and start as Nothing rather than an empty string.
    ''' Calling a String method such as Trim or Length on one before it is assigned throws, while
    ''' the &amp; operator treats Nothing as empty, so "x" &amp; A_Name gives "x".
    ''' </summary>
    Dim A_Name As String     '单位名称
    Dim S_Name As String     '单位简称

#End Region
End Class
End Namespace
