' Loads every row of the allitem table from an Access file beside the executable into a checkbox
' grid, then sizes the grid and form to the row count. OK and Cancel only set the dialog result
' and close, and the link opens AllItemForm modally before closing this dialog.
Imports System.Data.OleDb
Namespace drareno
Public Class AllitemADD

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub AllitemADD_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim db As String = Application.StartupPath & "\LSRP.mdb"
        If Not System.IO.File.Exists(db) Then
            MsgBox("数据库文件不存在，不能使用本功能！", 16, "提示")
        Else
            ' Column 0 is hidden by zero width, and row 0 holds the headers.
            Grid1.Cols = 3
            Grid1.Rows = 1
            Grid1.Column(0).Width = 0
            Grid1.Cell(0, 1).Text = "标准项目"
            Grid1.Row(0).Height = 25
            Grid1.Cell(0, 2).Text = "收费价"
            Grid1.Column(1).CellType = FlexCell.CellTypeEnum.CheckBox
            Grid1.AllowUserSort = True
            Grid1.DisplayFocusRect = False
            Grid1.ExtendLastCol = True
            Grid1.DisplayRowArrow = True
            Grid1.BoldFixedCell = False
            Dim oleconn As New OleDbConnection("provider=microsoft.jet.oledb.4.0;data source=" & db)
            Dim ds As New DataSet, dt As OleDbDataAdapter
            oleconn.Open()
            dt = New OleDbDataAdapter("select * from allitem", oleconn)
            dt.Fill(ds, "allitem")
            oleconn.Close()
            For i As Integer = 0 To ds.Tables("allitem").Rows.Count - 1
                ' The leading tab leaves hidden column 0 empty, so field index 2 lands in column
                ' 1.
                Grid1.AddItem(ControlChars.Tab + ds.Tables("allitem").Rows(i)(2), True)
                Grid1.Row(Grid1.Rows - 1).Height = 25
            Next
        End If
        ' Each row is 25 high, so 4 records give 5 rows: grid 125, form 200.
        Grid1.Height = Grid1.Rows * 25
        Me.Height = Grid1.Rows * 25 + 75
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' This dialog closes only after AllItemForm returns.
        AllItemForm.ShowDialog()
        Me.Close()
    End Sub
End Class
End Namespace
