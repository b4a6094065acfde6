' Shows and edits a per-weekday timetable from the career.mdb "time" table in one FlexCell grid,
' and keeps six weekday class-time settings in sz.ini. On load the grid header is built, the six
' masked text boxes are filled from the INI file, and DataList fills the grid for the selected
' tab. Each tab click moves the same grid onto the chosen tab and reloads it. The last character
' of the tab caption is the wek value that both DataList and the double-click update use. Closing
' writes the text boxes back to the INI file.
Imports System.Data.OleDb
Imports System.Data
Imports FlexCell

Namespace drareno 
Public Class SetGrade

    Private Sub SetGrade_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Row 0 is the only fixed header row, and column 0 is hidden with width 0. Locked keeps
        ' cells from being edited in place, so changes go only through the double-click dialog.
        With Grid1
            .Locked = True
            .Rows = 1
            .Row(0).Height = 40
            .Cols = 9
            .Column(0).Width = 0
            .Cell(0, 1).Text = "星期"
            .Cell(0, 1).WrapText = True
            .Column(1).Width = 80
            .Cell(0, 2).Text = "第幾節"
            .Cell(0, 2).WrapText = True
            .Column(2).Width = 60
            .Cell(0, 3).Text = "星期二"
            .Cell(0, 3).WrapText = True
            .Column(3).Width = 60
            .Cell(0, 4).Text = "星期三"
            .Cell(0, 4).WrapText = True
            .Column(4).Width = 60
            .Cell(0, 5).Text = "星期四"
            .Cell(0, 5).WrapText = True
            .Column(5).Width = 60
            .Cell(0, 6).Text = "星期五"
            .Cell(0, 6).WrapText = True
            .Column(6).Width = 60
            .Cell(0, 7).Text = "星期六"
            .Cell(0, 7).WrapText = True

            .Column(7).Width = 60
            .Cell(0, 8).Text = "星期日"
            .Cell(0, 8).WrapText = True
            .Column(8).Width = 60
        End With
        ' The INI file sits beside the executable. Each key is passed an empty default, so a box
        ' stays blank when its key is missing.
        Dim INI As String = Application.StartupPath & "\sz.ini"
        MaskedTextBox1.Text = GetINI("設定", "星期一上課時間", "", INI)
        MaskedTextBox2.Text = GetINI("設定", "星期二上課時間", "", INI)
        MaskedTextBox3.Text = GetINI("設定", "星期三上課時間", "", INI)
        MaskedTextBox4.Text = GetINI("設定", "星期四上課時間", "", INI)
        MaskedTextBox5.Text = GetINI("設定", "星期五上課時間", "", INI)
        MaskedTextBox6.Text = GetINI("設定", "星期六上課時間", "", INI)
        Call DataList()
    End Sub

    ''' <summary>
    ''' One grid is shared by all tabs. Adding it to the selected tab's controls re-parents it
    ''' there, and DataList then reloads it for that tab.
    ''' </summary>
    Private Sub TabControl1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.Click
        Call TabControl1.SelectedTab.Controls.Add(Grid1)
        Call DataList()
    End Sub

    ''' <summary>
    ''' Rebuilds the grid rows for the weekday of the selected tab. It reads the first eight fields
    ''' of each matching row in order, turns DBNull into "", and appends one tab-separated line per
    ''' record.
    ''' </summary>
    Private Sub DataList()
        Dim i As Integer, jh, nj, gs, Im2, Im3, Im4, Im5, Im6 As String
        Dim dataA As OleDbDataAdapter
        Dim MyConn As OleDbConnection
        Dim DS As DataSet
        Dim fs As String
        Dim sql As String
        ' For example, a tab captioned "星期一" gives fs = "一", so only rows whose wek equals "一" are
        ' loaded.
        fs = Microsoft.VisualBasic.Right(TabControl1.SelectedTab.Text, 1)
        Dim MDBname As String = Application.StartupPath & "\career.mdb"
        MyConn = New OleDbConnection("provider=Microsoft.Jet.OLEDB.4.0;Data Source= " & MDBname)
        DS = New DataSet()
        MyConn.Open()
        sql = "select * from time where wek ='" + fs + "' order by jh; "
        DS = New DataSet()
        dataA = New OleDbDataAdapter(sql, MyConn)
        dataA.Fill(DS, "DS")
        ' The row count is taken before the connection closes. The filled DataSet is used
        ' afterwards without the connection.
        Dim MAXi As Integer = DS.Tables("DS").Rows.Count
        MyConn.Close()
        ' Setting Rows to 1 drops every data row but keeps the header, so repeated calls don't
        ' pile up old rows.
        Grid1.Rows = 1
        For i = 0 To MAXi - 1
            If IsDBNull(DS.Tables("DS").Rows(i)(0)) Then
                jh = ""
            Else
                jh = DS.Tables("DS").Rows(i)(0)
            End If

            If IsDBNull(DS.Tables("DS").Rows(i)(1)) Then
                nj = ""
            Else
                nj = DS.Tables("DS").Rows(i)(1)
            End If

            If IsDBNull(DS.Tables("DS").Rows(i)(2)) Then
                gs = ""
            Else
                gs = DS.Tables("DS").Rows(i)(2)
            End If

            If IsDBNull(DS.Tables("DS").Rows(i)(3)) Then
                Im2 = ""
            Else
                Im2 = DS.Tables("DS").Rows(i)(3)
            End If

            If IsDBNull(DS.Tables("DS").Rows(i)(4)) Then
                Im3 = ""
            Else
                Im3 = DS.Tables("DS").Rows(i)(4)
            End If

            If IsDBNull(DS.Tables("DS").Rows(i)(5)) Then
                Im4 = ""
            Else
                Im4 = DS.Tables("DS").Rows(i)(5)
            End If
            If IsDBNull(DS.Tables("DS").Rows(i)(6)) Then
                Im5 = ""
            Else
                Im5 = DS.Tables("DS").Rows(i)(6)
            End If

            If IsDBNull(DS.Tables("DS").Rows(i)(7)) Then
                Im6 = ""
            Else
                Im6 = DS.Tables("DS").Rows(i)(7)
            End If
            ' The second AddItem argument asks the grid to redraw after each row is added.
            Grid1.AddItem(jh & vbTab & nj & vbTab & gs & vbTab & Im2 & vbTab & Im3 & vbTab & Im4 & vbTab & Im5 & vbTab & Im6, True)
        Next
    End Sub

    ''' <summary>
    ''' Saves the six masked text box values back to the same INI keys that the Load handler read.
    ''' It then closes the form with a Cancel result.
    ''' </summary>
    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Dim INI As String = Application.StartupPath & "\sz.ini"
        Call WriteINI("設定", "星期一上課時間", MaskedTextBox1.Text, INI)
        Call WriteINI("設定", "星期二上課時間", MaskedTextBox2.Text, INI)
        Call WriteINI("設定", "星期三上課時間", MaskedTextBox3.Text, INI)
        Call WriteINI("設定", "星期四上課時間", MaskedTextBox4.Text, INI)
        Call WriteINI("設定", "星期五上課時間", MaskedTextBox5.Text, INI)
        Call WriteINI("設定", "星期六上課時間", MaskedTextBox6.Text, INI)

        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Grid1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Grid1.Load

    End Sub

    ''' <summary>
    ''' Edits one time cell through an InputBox and writes the new value to the database with a
    ''' parameterized UPDATE keyed on jh and wek.
    ''' </summary>
    Private Sub Grid1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Grid1.MouseDoubleClick

        Dim i As Integer = Grid1.ActiveCell.Row
        Dim j As Integer = Grid1.ActiveCell.Col
        Dim jh, nj, gs, Im As String
        jh = Grid1.Cell(i, 1).Text
        nj = Microsoft.VisualBasic.Right(TabControl1.SelectedTab.Text, 1)
        gs = Grid1.Cell(i, 2).Text
        ' The header text of the clicked column is used only to build the prompt message.
        Im = Grid1.Cell(0, j).Text

        ' This excludes the header row and the first columns, so only cells from column 3 onward
        ' can be changed.
        If i > 0 And j > 2 Then   '不為第0行要更新數據時
            Dim msg As String = "請注意：你欲將" & TabControl1.SelectedTab.Text & jh & gs & Im
            Dim s As String = InputBox(msg, "時間調動", Grid1.ActiveCell.Text)

            ' Cancelling the InputBox also returns "", so a cancel leaves both the cell and the
            ' record unchanged.
            If s <> "" And s <> Grid1.ActiveCell.Text Then
                '空值和原來值均不需要更新，如果對Access使用零長度字符串，可能導致錯誤
                Dim str() As String = {"星期一上課時間", "星期二上課時間", "星期一上課時間", "星期二上課時間", "星期三上課時間", "星期四上課時間"}
                Dim fs As String
                ' Grid column j shows field j - 1 of the row, so column 4 (星期一上課時間) maps
                ' to str(2) and columns 4 to 7 to the four time fields.
                fs = str(j - 2)
                Dim updateSQL As String = "update Time set " + fs + "=? where jh=? and wek=?"
                Dim MDBname As String = Application.StartupPath & "\career.mdb"
                Dim dbConnection As New OleDbConnection("provider=Microsoft.Jet.OLEDB.4.0;Data Source= " & MDBname)
                dbConnection.Open()
                Dim updateCMD As New OleDbCommand(updateSQL, dbConnection)
                ' OleDb binds "?" markers by position, so these three parameters must be added in
                ' the same order as the markers: new value, jh, wek.
                updateCMD.Parameters.AddWithValue("?", s)
                updateCMD.Parameters.AddWithValue("?", jh)
                ' The wek value is the last character of the tab caption, as DataList selects it.
                updateCMD.Parameters.AddWithValue("?", nj)
                updateCMD.ExecuteNonQuery()
                dbConnection.Close()
                updateCMD.Dispose()
                ' The cell is updated only after ExecuteNonQuery returns, so the grid shows the
                ' new value without a full DataList reload.
                Grid1.ActiveCell.Text = s
            End If

        End If
    End Sub
End Class
End Namespace
