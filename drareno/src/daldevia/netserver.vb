' Restores another top-level window by its title, and answers messages that carry a "10JRC" prefix
' by reading an Access database through Jet OLE DB and building a reply from MorServer.getcj.
' loadgameCg splits the message on "#" into number, item and a third field. It queries the item's
' table, and if that finds nothing, the table named before the first "_". It stores the value it
' finds in ItemLQMC. Every table name placed in the SQL goes through tableIdentifier, which checks
' it against the connection's schema before bracketing it.
Imports System.Media
Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Imports System.Data.OleDb
Imports System.Management
Imports drareno
Namespace daldevia
Partial Public Class netserver
    Inherits System.Windows.Forms.Form

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ClientListBox As System.Windows.Forms.ListBox
    Friend WithEvents SentButton As System.Windows.Forms.Button
    Friend WithEvents MessageText As System.Windows.Forms.TextBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents SplitContainer4 As System.Windows.Forms.SplitContainer
    Friend WithEvents HistoryRichText As System.Windows.Forms.RichTextBox
    Friend WithEvents SplitContainer5 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer6 As System.Windows.Forms.SplitContainer
    Friend WithEvents Grid1 As FlexCell.Grid
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents ButtonSave As System.Windows.Forms.Button
    Friend WithEvents CheckBoxSave As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents GridUser As FlexCell.Grid
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents showoolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents startToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Private Declare Function OpenIcon Lib "user32.dll" (ByVal hWnd As IntPtr) As Boolean
    Private Declare Function IsIconic Lib "user32.dll" (ByVal hWnd As IntPtr) As Boolean
    Private Declare Function SetForegroundWindow Lib "user32.dll" (ByVal hWnd As IntPtr) As Integer
    ''' <summary>
    ''' The ANSI FindWindowA entry point; a Nothing class name makes the class match any window, so
    ''' only the title decides.
    ''' </summary>
    Private Declare Function FindWindow Lib "user32.dll" Alias "FindWindowA" (<MarshalAs(UnmanagedType.LPStr)> ByVal strclassName As String, ByVal strWindowName As String) As IntPtr

    Sub New()
        InitializeComponent()
        ' This shared flag stops WinForms from throwing when any control in the process is touched
        ' from a thread other than its creator.
        Control.CheckForIllegalCrossThreadCalls = False 'disables the safety feature
    End Sub

    Dim speakClient As String = ""


    Public Sub FindAndOpenWindow(ByVal Title As String)
        Dim pWnd As IntPtr
        Dim Wnd As String = Nothing
        Dim iconic As Boolean
        ' Gets the first top-level window whose title equals Title exactly; no match returns
        ' IntPtr.Zero and nothing happens.
        pWnd = FindWindow(Wnd, Title)
        If Not pWnd.Equals(IntPtr.Zero) Then
            iconic = IsIconic(pWnd)
            ' A minimized window is only restored; the tray icon is hidden only in the branch that
            ' brings an already open window to the front.
            If iconic = True Then
                Call OpenIcon(pWnd)
            Else
                Call SetForegroundWindow(pWnd)
                NotifyIcon1.Visible = False
            End If
        End If
    End Sub
    Private Function loadgameCg(ByVal msg As String)
        ' Replace removes every "10JRC", not just the leading one. Example: "10JRC5#abc_2#x"
        ' becomes "5#abc_2#x", giving ms = {"5", "abc_2", "x"}; fewer than three fields throws at
        ' ms(1) or ms(2).
        msg = msg.Replace("10JRC", "")
        Dim ms() As String = msg.Split("#")
        Dim dataadapter As OleDbDataAdapter
        Dim accesscon As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" + OpenFileName)
        Dim ds As New DataSet
        Dim itemTable As String
        Dim itemnum As String
        Dim itemrows As Integer
        accesscon.Open()
        ' The number is bound as a parameter, but a table name cannot be, so it goes through
        ' tableIdentifier.
        dataadapter = New OleDbDataAdapter("select * from " + tableIdentifier(accesscon, ms(1)) + " where number=?", accesscon)
        dataadapter.SelectCommand.Parameters.AddWithValue("number", ms(0))
        dataadapter.Fill(ds, "shuju")
        itemrows = ds.Tables("shuju").Rows.Count
        ' 6 remains the value when neither query returns a row.
        ItemLQMC = 6
        If itemrows > 0 Then '如果已经更新过
            ' Takes the first column of the first matching row.
            ItemLQMC = ds.Tables("shuju").Rows(0).Item(0)
            ds.Clear()
        Else
            ' When the item has no "_", the whole item is the table name.
            itemTable = If(InStr(ms(1), "_", CompareMethod.Binary) > 0, Microsoft.VisualBasic.Left(ms(1), InStr(ms(1), "_", CompareMethod.Binary) - 1), ms(1))
            ' Text after the first "_" in ItemName; with no "_", InStr gives 0 and the whole
            ' ItemName is kept.
            itemnum = Microsoft.VisualBasic.Right(ItemName, Microsoft.VisualBasic.Len(ItemName) - InStr(ItemName, "_", CompareMethod.Binary))
            ' Fallback lookup: for item "abc_2" this queries table "abc", and a hit takes the
            ' third column instead of the first.
            dataadapter = New OleDbDataAdapter("select * from " + tableIdentifier(accesscon, itemTable) + " where number=?", accesscon)
            dataadapter.SelectCommand.Parameters.AddWithValue("number", ms(0))
            dataadapter.Fill(ds, "shuju")
            itemrows = ds.Tables("shuju").Rows.Count
            If itemrows > 0 Then
                ItemLQMC = ds.Tables("shuju").Rows(0).Item(2)
            End If
            ds.Clear()
        End If
        accesscon.Close()
        ' An empty getcj result becomes "10JRC201". Otherwise, with ms as above and getcj
        ' returning "R", the reply is "10JRC5abc_2x#5abc_2xR".
        loadgameCg = MorServer.getcj(ms(0), ms(1), ms(2))
        If loadgameCg = "" Then
            loadgameCg = "10JRC201"
        Else
            loadgameCg = "10JRC" + ms(0) + ms(1) + ms(2) + "#" + ms(0) + ms(1) + ms(2) & loadgameCg
        End If

    End Function

    Private Function tableIdentifier(ByVal conn As OleDbConnection, ByVal name As String) As String
        ' A "]" would end the bracketed identifier early, so such names are refused along with
        ' empty ones.
        If name Is Nothing OrElse name.Length = 0 OrElse name.IndexOf("]"c) >= 0 Then
            Throw New ArgumentException("Unknown table: " & name)
        End If
        ' The restriction array is catalog, schema, table name and table type, so only a name
        ' matching an existing table gets through.
        Dim schema As DataTable = conn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, name, Nothing})
        If schema Is Nothing OrElse schema.Rows.Count = 0 Then
            Throw New ArgumentException("Unknown table: " & name)
        End If
        Return "[" & name & "]"
    End Function
End Class
End Namespace
