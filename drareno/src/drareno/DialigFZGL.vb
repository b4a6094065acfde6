Imports System.Data.OleDb
Namespace drareno
''' <summary>
''' 添加分组：在分组管理表格（NowTable = "zx"，SUBFZGL 整表显示）中添加一条记录。
''' 表格显示 zx 的全部列，所以这里按 zx 的列逐一列出输入框（自动编号列留空即可），
''' 把填了值的列按列类型插入一行；调用者随后用 SUBFZGL 重新显示表格。
''' </summary>
Public Class DialigFZGL
    Const TableName As String = "zx"
    Dim Columns As DataColumnCollection

    Private Sub DialigFZGL_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TableLayoutPanelFields.Controls.Clear()
        TableLayoutPanelFields.RowStyles.Clear()
        TableLayoutPanelFields.RowCount = 0
        Dim cnn As New OleDbConnection(ConnStr1 & OpenFileName)
        Dim ds As New DataSet
        Dim da As New OleDbDataAdapter("SELECT * FROM " & TableName & " WHERE 1=0", cnn)
        Try
            cnn.Open()
            da.Fill(ds, TableName)
            cnn.Close()
        Catch ex As Exception
            cnn.Close()
            MsgBox("没有分组表：" & ex.Message, MsgBoxStyle.Critical, "提示")
            OK_Button.Enabled = False
            Exit Sub
        End Try
        OK_Button.Enabled = True
        Columns = ds.Tables(TableName).Columns
        For Each col As DataColumn In Columns
            Dim lab As New Label
            lab.Text = col.ColumnName
            lab.AutoSize = True
            lab.Anchor = AnchorStyles.Left
            Dim box As New TextBox
            box.Name = col.ColumnName
            box.Dock = DockStyle.Fill
            TableLayoutPanelFields.RowCount += 1
            TableLayoutPanelFields.RowStyles.Add(New RowStyle(SizeType.AutoSize))
            TableLayoutPanelFields.Controls.Add(lab, 0, TableLayoutPanelFields.RowCount - 1)
            TableLayoutPanelFields.Controls.Add(box, 1, TableLayoutPanelFields.RowCount - 1)
        Next
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim names As String = ""
        Dim marks As String = ""
        Dim values As New List(Of Object)
        For Each c As Control In TableLayoutPanelFields.Controls
            If TypeOf c Is TextBox AndAlso Trim(c.Text) <> "" Then
                Dim col As DataColumn = Columns(c.Name)
                Try
                    values.Add(Convert.ChangeType(Trim(c.Text), col.DataType))
                Catch ex As Exception
                    MsgBox(col.ColumnName & " 的值不正确！", MsgBoxStyle.Information, "提示")
                    c.Focus()
                    Exit Sub
                End Try
                names = names & ",[" & col.ColumnName & "]"
                marks = marks & ",?"
            End If
        Next
        If values.Count = 0 Then
            MsgBox("请至少填写一项！", MsgBoxStyle.Information, "提示")
            Exit Sub
        End If
        Dim cnn As New OleDbConnection(ConnStr1 & OpenFileName)
        Dim cmd As New OleDbCommand("INSERT INTO " & TableName & " (" & names.Substring(1) & ") VALUES (" & marks.Substring(1) & ")", cnn)
        For Each v As Object In values
            cmd.Parameters.AddWithValue("?", v)
        Next
        cnn.Open()
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox("添加失败：" & ex.Message, MsgBoxStyle.Critical, "提示")
            Exit Sub
        Finally
            cnn.Close()
        End Try
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
End Namespace
