' Saves the template layout held in Grid2 to the Access file data.mdb, switches toolbar and grid
' state when the tab page changes, and builds a default layout on Grid3. saveM1 splits Grid2 into
' three row bands by the label in column 0. It turns widths, heights and the results of getcellstr
' and getcellmer into strings, then updates or inserts one record with positional OleDb
' parameters. The tab handler uses itemchange as a reload flag: page 1 reloads only while it is
' True and then clears it, and pages 2 and 3 set it True after loading. Each database step opens
' its own connection to the file in the startup folder.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Convert
Imports System.Data.OleDb
Imports System.Management

Namespace drareno
Partial Public Class ItemCheck
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads Grid2 top to bottom as three contiguous bands and stops with a message, before
    ''' touching the database, if any band is missing or too short.
    ''' </summary>
    Private Sub saveM1()
        Dim ItemNameA As String = ItemName
        ' The sentinel lets every width be appended with a leading comma, and the Replace then
        ' strips the sentinel with its comma. For example, widths 40 and 80 give "999999,40,80"
        ' and then "40,80".
        Dim strcol As String = "999999"
        Dim r1cellmer, r2cellmer, r3cellmer As String
        Dim r1cellstr, r2cellstr, r3cellstr As String
        Dim strrow, strrow2, strrow3 As String
        Dim i As Integer
        ' Six columns means at least five widths, from columns 1 to 5.
        If Grid2.Cols < 6 Then
            MsgBox("模板列数不足，请检查模板设置！", MsgBoxStyle.Information, "系统提示")
            Exit Sub
        End If
        For i = 1 To Grid2.Cols - 1
            strcol = strcol & "," & Grid2.Column(i).Width
        Next
        strcol = Replace(strcol, "999999,", "")
        Dim r1 As Integer = 1 '确定测量范围的起点
        Dim r2 As Integer = 1 '确定测量范围的终点
        strrow = "999999"
        ' For example, if rows 1 to 3 are labelled "标准高度" and row 4 is not, the loop stops at i =
        ' 4 and sets r2 = 3.
        For i = 1 To Grid2.Rows - 1
            If Grid2.Cell(i, 0).Text = "标准高度" Then
                strrow = strrow & "," & Grid2.Row(i).Height
            Else
                ' r2 is set only at the first unlabelled row. If every row carries the label, r2
                ' stays 1 and the check below rejects the grid.
                r2 = i - 1
                Exit For
            End If
        Next
        strrow = Replace(strrow, "999999,", "")
        ' Passes only when r2 is at least 3, so the first band must cover rows 1 to 3 or more.
        If r2 - r1 < 2 Then
            MsgBox("模板项目设置请保持小于2个！", MsgBoxStyle.Information, "系统提示")
            Exit Sub
        End If
        r1cellstr = getcellstr(r1, r2, Grid2) '左上角单元格内容
        r1cellmer = getcellmer(r1, r2, Grid2) '左上角单元格合并

        ' Continuing the example: r1 = 4. If row 4 is labelled "模板项目设置" and row 5 is not, r2
        ' becomes 4.
        r1 = r2 + 1 '确定测量范围的起点
        strrow2 = "999999"
        For i = r1 To Grid2.Rows - 1
            If Grid2.Cell(i, 0).Text = "模板项目设置" Then
                strrow2 = strrow2 & "," & Grid2.Row(i).Height
            Else
                r2 = i - 1
                Exit For
            End If
        Next
        strrow2 = Replace(strrow2, "999999,", "")
        ' r2 falls below r1 when row r1 lacks the label. It also falls below r1 when every
        ' remaining row has the label, because r2 then keeps its earlier value of r1 - 1.
        If r2 - r1 < 0 Then
            MsgBox("项目处理设置没有设置！", MsgBoxStyle.Information, "系统提示")
            Exit Sub
        End If
        r2cellstr = getcellstr(r1, r2, Grid2) '左上角单元格内容
        r2cellmer = getcellmer(r1, r2, Grid2) '左上角单元格合并

        r1 = r2 + 1 '确定测量范围的起点
        ' The third band always runs to the last grid row. Only the heights of its leading "结果计算"
        ' rows go into strrow3, but the helpers below receive the whole remaining range.
        r2 = Grid2.Rows - 1
        strrow3 = "999999"
        For i = r1 To Grid2.Rows - 1
            If Grid2.Cell(i, 0).Text = "结果计算" Then
                strrow3 = strrow3 & "," & Grid2.Row(i).Height
            Else
                Exit For
            End If
        Next
        strrow3 = Replace(strrow3, "999999,", "")
        ' Fails only when no rows are left after the second band.
        If r2 - r1 < 0 Then
            MsgBox("结果计算设置没有设置！", MsgBoxStyle.Information, "系统提示")
            Exit Sub
        End If
        r3cellstr = getcellstr(r1, r2, Grid2) '左上角单元格内容
        r3cellmer = getcellmer(r1, r2, Grid2) '左上角单元格合并

        Dim path As String = Application.StartupPath & "\data.mdb"
        If Not File.Exists(path) Then
            MsgBox("系统没有找到数据库！", MsgBoxStyle.Critical, "系统提示")
            Exit Sub
        End If
        Dim Connstr As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & path
        Dim conn = New OleDb.OleDbConnection(Connstr) '分配实例
        Dim ds As New DataSet
        conn.Open()
        ' Whether a record exists is judged by the row count of the table named ItemName. If Fill
        ' fails, the connection is closed and the exception passes to the caller.
        Dim myOleDbDataAdapter = New OleDb.OleDbDataAdapter("select *  from [" & ItemName & "]", conn)
        Try
            myOleDbDataAdapter.Fill(ds, "tables")
        Catch
            conn.Close()
            Throw
        End Try
        Dim ds_Count As Integer '记录特定表中记录数
        ds_Count = ds.Tables("tables").Rows.Count
        Dim sql_str As String
        Dim sql_values As String()
        ' OleDb matches "?" placeholders by position, not by name. Each value array must list its
        ' values in the same order as the placeholders in its statement. The update and the insert
        ' each have eleven values.
        If ds_Count > 0 Then
            ' The update writes into the table named ItemNameA. The insert below always writes
            ' into the table [模板].
            sql_str = "Update [" & ItemNameA & "] set c1new=?,c1width=?,c2new=?,c2width=?,c3new=?,c3width=?,c4new=?,c4width=?,c5new=?,c5width=? where ItemName=?"
            ' Column widths go into c1new and first-band heights into c1width. The remaining
            ' strings fill the other columns in the order of their placeholders.
            sql_values = New String() {strcol, strrow, r1cellstr, r1cellmer, strrow2, r2cellstr, r2cellmer, strrow3, r3cellstr, r3cellmer, ItemNameA}
        Else
            sql_str = "Insert into [模板] (ItemName,c1new,c1width,c2new,c2width,c3new,c3width,c4new,c4width,c5new,c5width) values(?,?,?,?,?,?,?,?,?,?,?)"
            sql_values = New String() {ItemNameA, strcol, strrow, r1cellstr, r1cellmer, strrow2, r2cellstr, r2cellmer, strrow3, r3cellstr, r3cellmer}
        End If
        Dim cmd As OleDbCommand
        Try
            cmd = New OleDbCommand(sql_str, conn)
            For Each sql_value As String In sql_values
                ' Nothing becomes an empty string, so every placeholder receives a value.
                cmd.Parameters.AddWithValue("?", If(sql_value, ""))
            Next
            cmd.ExecuteNonQuery()
            cmd = Nothing
            MsgBox(ItemName & "保存完成", MsgBoxStyle.Information, "系统提示")
        Catch ex As Exception
            MsgBox(ItemName & "保存存在问题", MsgBoxStyle.Information, "系统提示")
        End Try
        conn.Close()
    End Sub

    ''' <summary>
    ''' Handles SelectedIndexChanged. Pages 1 to 3 enable the save tools and disable Tool01 to
    ''' Tool15, and other pages disable the save tools.
    ''' </summary>
    Private Sub TabControl1_TabStopChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        If Me.TabControl1.SelectedIndex = 1 Then
            Me.savemobelTool.Enabled = True
            Me.Toolsave.Enabled = True
            Me.Tooldel.Enabled = True
            Me.Tool01.Enabled = False
            Me.Tool02.Enabled = False
            Me.Tool03.Enabled = False
            Me.Tool04.Enabled = False
            Me.Tool05.Enabled = False
            Me.Tool06.Enabled = False
            Me.Tool07.Enabled = False
            Me.Tool08.Enabled = False
            Me.Tool09.Enabled = False
            Me.Tool10.Enabled = False
            Me.Tool11.Enabled = False
            Me.Tool12.Enabled = False
            Me.Tool13.Enabled = False
            Me.Tool14.Enabled = False
            Me.Tool15.Enabled = False
            ToolStripStatusLabel2.Text = "正在设置【" & ItemName & "】模板..."
            ' Page 1 reloads only when itemchange is True. It clears the flag afterwards, so a
            ' repeat visit keeps the grid as edited.
            If Me.itemchange = True Then
                ' Shrinking Grid2 to one row and one column clears the previous layout before the
                ' new one is loaded.
                Me.Grid2.Rows = 1
                Me.Grid2.Cols = 1
                Dim path As String = Application.StartupPath & "\data.mdb"
                If Not File.Exists(path) Then
                    MsgBox("系统没有找到数据库！", MsgBoxStyle.Critical, "系统提示")
                    Exit Sub
                End If
                Dim Connstr As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & path
                Dim conn = New OleDb.OleDbConnection(Connstr) '分配实例

                Dim ds As New DataSet
                conn.Open()
                Dim myOleDbDataAdapter = New OleDb.OleDbDataAdapter("select *  from [" & ItemName & "]", conn)
                Try
                    myOleDbDataAdapter.Fill(ds, "tables")
                Catch
                    conn.Close()
                    Throw
                End Try
                conn.Close()
                Dim ds_Count As Integer '记录特定表中记录数
                ds_Count = ds.Tables("tables").Rows.Count
                If ds_Count > 0 Then
                    ToolStripStatusLabel2.Text = "已有【" & ItemName & "】模板！"
                    ' A stored template is loaded by name. Without one, loadJLtable supplies the
                    ' default layout.
                    Call loadDBtable(ItemName)
                Else
                    ToolStripStatusLabel2.Text = "没有【" & ItemName & "】模板，使用默认模板！"
                    Call loadJLtable()
                End If
                Me.itemchange = False
            End If
        ElseIf Me.TabControl1.SelectedIndex = 2 Then
            Me.savemobelTool.Enabled = True
            Me.Toolsave.Enabled = True
            Me.Tooldel.Enabled = True
            Me.Tool01.Enabled = False
            Me.Tool02.Enabled = False
            Me.Tool03.Enabled = False
            Me.Tool04.Enabled = False
            Me.Tool05.Enabled = False
            Me.Tool06.Enabled = False
            Me.Tool07.Enabled = False
            Me.Tool08.Enabled = False
            Me.Tool09.Enabled = False
            Me.Tool10.Enabled = False
            Me.Tool11.Enabled = False
            Me.Tool12.Enabled = False
            Me.Tool13.Enabled = False
            Me.Tool14.Enabled = False
            Me.Tool15.Enabled = False
            ToolStripStatusLabel2.Text = "正在设置【石子】模板..."
            ' hz_JSMB is not changed here, so while it is False this page reloads on every visit.
            If Me.hz_JSMB = False Then
                Me.Grid2.Rows = 1
                Me.Grid2.Cols = 1
                Dim path As String = Application.StartupPath & "\data.mdb"
                If Not File.Exists(path) Then
                    MsgBox("系统没有找到数据库！", MsgBoxStyle.Critical, "系统提示")
                    Exit Sub
                End If
                Dim Connstr As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & path
                Dim conn = New OleDb.OleDbConnection(Connstr) '分配实例

                Dim ds As New DataSet
                conn.Open()
                Dim myOleDbDataAdapter = New OleDb.OleDbDataAdapter("select *  from [石子]", conn)
                ' This read of [石子] decides between loading the stored template and building the
                ' default one.
                myOleDbDataAdapter.Fill(ds, "tables")
                conn.Close()
                Dim ds_Count As Integer '记录特定表中记录数
                ds_Count = ds.Tables("tables").Rows.Count
                If ds_Count > 0 Then
                    ToolStripStatusLabel2.Text = "已有【石子】模板！"
                    Call loadDBtable("石子")
                Else
                    ToolStripStatusLabel2.Text = "没有【石子】模板，使用默认模板！"
                    Call loadJStable()
                End If
                ' Setting itemchange makes the next visit to page 1 reload Grid2.
                Me.itemchange = True
            End If
        ElseIf Me.TabControl1.SelectedIndex = 3 Then
            Me.savemobelTool.Enabled = True
            Me.Toolsave.Enabled = True
            Me.Tooldel.Enabled = True
            Me.Tool01.Enabled = False
            Me.Tool02.Enabled = False
            Me.Tool03.Enabled = False
            Me.Tool04.Enabled = False
            Me.Tool05.Enabled = False
            Me.Tool06.Enabled = False
            Me.Tool07.Enabled = False
            Me.Tool08.Enabled = False
            Me.Tool09.Enabled = False
            Me.Tool10.Enabled = False
            Me.Tool11.Enabled = False
            Me.Tool12.Enabled = False
            Me.Tool13.Enabled = False
            Me.Tool14.Enabled = False
            Me.Tool15.Enabled = False
            ToolStripStatusLabel2.Text = "正在设置【石子】模板..."
            ' Same flow as page 2, gated by hz_MCMB and reading the table [外加剂].
            If Me.hz_MCMB = False Then
                Me.Grid2.Rows = 1
                Me.Grid2.Cols = 1
                Dim path As String = Application.StartupPath & "\data.mdb"
                If Not File.Exists(path) Then
                    MsgBox("系统没有找到数据库！", MsgBoxStyle.Critical, "系统提示")
                    Exit Sub
                End If
                Dim Connstr As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & path
                Dim conn = New OleDb.OleDbConnection(Connstr) '分配实例

                Dim ds As New DataSet
                conn.Open()
                Dim myOleDbDataAdapter = New OleDb.OleDbDataAdapter("select *  from [外加剂]", conn)
                myOleDbDataAdapter.Fill(ds, "tables")
                conn.Close()
                Dim ds_Count As Integer '记录特定表中记录数
                ds_Count = ds.Tables("tables").Rows.Count
                If ds_Count > 0 Then
                    ToolStripStatusLabel2.Text = "已有【外加剂】模板！"
                    Call loadDBtable("外加剂")
                Else
                    ToolStripStatusLabel2.Text = "没有【外加剂】模板，使用默认模板！"
                    Call loadMCtable()

                End If
                ' As on page 2, this forces page 1 to reload on its next visit.
                Me.itemchange = True
            End If

        Else
            ' Any other page turns off both save tools but keeps Tooldel enabled. Tool15 keeps
            ' whatever state it had.
            ToolStripStatusLabel2.Text = "参数设置中"
            Me.savemobelTool.Enabled = False
            Me.Toolsave.Enabled = False
            Me.Tooldel.Enabled = True
            Me.Tool01.Enabled = False
            Me.Tool02.Enabled = False
            Me.Tool03.Enabled = False
            Me.Tool04.Enabled = False
            Me.Tool05.Enabled = False
            Me.Tool06.Enabled = False
            Me.Tool07.Enabled = False
            Me.Tool08.Enabled = False
            Me.Tool09.Enabled = False
            Me.Tool10.Enabled = False
            Me.Tool11.Enabled = False
            Me.Tool12.Enabled = False
            Me.Tool13.Enabled = False
            Me.Tool14.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Builds the default 9-row, 5-column layout on Grid3. Column 0 and row 0 serve as headers, and
    ''' the form occupies rows 1 to 8 and columns 1 to 4.
    ''' </summary>
    Private Sub loadJStable()
        Me.Grid3.Cols = 5
        Me.Grid3.Rows = 9

        Me.Grid3.Row(0).Height = 20
        Me.Grid3.Column(1).Width = 80
        Me.Grid3.Column(2).Width = 160
        Me.Grid3.Column(3).Width = 80
        Me.Grid3.Column(4).Width = 160
        ' Rows 1 and 2 span all four form columns to hold the title and subtitle.
        Me.Grid3.Range(1, 1, 1, 4).Merge()
        Me.Grid3.Range(2, 1, 2, 4).Merge()
        Me.Grid3.Cell(1, 1).Text = "实验结果反馈单"
        Me.Grid3.Cell(1, 1).FontSize = 16
        Me.Grid3.Row(1).Height = 75
        Me.Grid3.Cell(1, 1).Alignment = FlexCell.AlignmentEnum.CenterCenter

        Me.Grid3.Cell(2, 1).Text = "试计算结果"
        Me.Grid3.Cell(2, 1).FontSize = 12
        Me.Grid3.Cell(2, 1).Alignment = FlexCell.AlignmentEnum.CenterCenter
        Me.Grid3.Row(2).Height = 30
        ' Rows 3 to 5 hold label and value pairs: columns 1 and 3 carry labels, and columns 2 and
        ' 4 carry the values.
        Me.Grid3.Cell(3, 1).Text = "仪器容量"
        Me.Grid3.Cell(3, 2).Text = "xx KN"
        Me.Grid3.Cell(3, 3).Text = "下压反力架中心距"
        Me.Grid3.Cell(3, 4).Text = "xx mm"
        Me.Grid3.Row(3).Height = 25
        Me.Grid3.Cell(4, 1).Text = "抗压强度（MPa）"
        Me.Grid3.Cell(4, 3).Text = "弯拉强度（MPa）"
        Me.Grid3.Cell(5, 1).Text = "平均抗压强度（MPa）"
        Me.Grid3.Cell(5, 3).Text = "平均弯拉强度（MPa）"
        Me.Grid3.Cell(6, 1).Text = "检测单位及人员"
        ' In rows 6 and 7 the value cell spans columns 2 to 4, next to a single label in column 1.
        Me.Grid3.Range(6, 2, 6, 4).Merge()
        Me.Grid3.Range(7, 2, 7, 4).Merge()
        Me.Grid3.Cell(7, 1).Text = "备注："
        Me.Grid3.Row(4).Height = 25
        Me.Grid3.Row(5).Height = 25
        Me.Grid3.Row(6).Height = 25
        Me.Grid3.Row(7).Height = 25
        ' Thin borders are drawn only around the bordered body, rows 3 to 7. The title rows and
        ' the footer stay without borders.
        Me.Grid3.Range(3, 1, 7, 4).Borders(207) = FlexCell.LineStyleEnum.Thin
        Me.Grid3.Cell(8, 1).Text = "受检单位："
        Me.Grid3.Cell(8, 1).Alignment = FlexCell.AlignmentEnum.CenterLeft
        Me.Grid3.Row(8).Height = 25
        ' Row 8 is a single left-aligned footer line spanning all four columns.
        Me.Grid3.Range(8, 1, 8, 4).Merge()
    End Sub
End Class
End Namespace
