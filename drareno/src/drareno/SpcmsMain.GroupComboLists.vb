' Scales the form's controls and fills its group lists and results grid. setTag records each
' control's original width, height, left, top and font size in its Tag, and setControls reads
' those values back to scale them, so setTag must run first. The group combo boxes are filled
' either by splitting the '#'-separated allgroupnames string or by reading rows over an OleDb
' connection built from OpenFileName. ItemREport3 uses the same connection pattern to build a
' read-only results table in Grid1.
Imports System.Runtime.InteropServices
Imports vb = Microsoft.VisualBasic
Imports System.Drawing
Imports System.Math
Imports System.Security.Cryptography

Namespace drareno
Partial Public Class SpcmsMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Walks the whole control tree under obj recursively. Each control's Tag gets
    ''' "width:height:left:top:fontsize", for example "100:20:10:5:9". This overwrites any Tag value
    ''' the control already had.
    ''' </summary>
    Private Sub setTag(ByVal obj As Object)
        Dim control As Control
        For Each control In obj.controls
            control.Tag = control.Width & ":" & control.Height & ":" & _
                 control.Left & ":" & control.Top & ":" & control.Font.Size
            If control.Controls.Count > 0 Then
                setTag(control)
            End If
        Next

    End Sub
    ''' <summary>
    ''' Scales each control from the values in its Tag, never from its current size, so repeated
    ''' calls with new factors do not compound. For Tag "100:20:10:5:9" with newx 1.5 and newy 2,
    ''' the control becomes 150 wide, 40 high, at left 15 and top 10, with a font size of 18.
    ''' </summary>
    Private Sub setControls(ByVal newx As Single, ByVal newy As Single, ByVal obj As Object)
        Dim newchild As Single
        Dim controlname() As String
        Dim control As Control

        For Each control In obj.controls
            ' A control with no Tag is skipped together with all of its children.
            If Not IsNothing(control.Tag) Then
                ' SplitContainer1.Panel1 and everything inside it keep their current layout,
                ' because the recursion never enters it.
                If control IsNot Me.SplitContainer1.Panel1 Then
                    ' AutoSize is turned off so that the assigned width and height are not
                    ' overridden by the control's own sizing.
                    control.AutoSize = False
                    controlname = control.Tag.ToString().Split(":")
                    control.Width = CDbl(controlname(0)) * newx
                    control.Height = CDbl(controlname(1)) * newy
                    control.Left = CDbl(controlname(2)) * newx
                    control.Top = CDbl(controlname(3)) * newy
                    ' The stored height cancels out of this expression, so the new font size is
                    ' the original size times newy. The horizontal factor has no effect on fonts.
                    newchild = CSng(CDbl(controlname(1)) * newy * CDbl(controlname(4)) / CDbl(controlname(1)))
                    control.Font = New System.Drawing.Font(control.Font.Name, newchild, control.Font.Style, control.Font.Unit)
                    If control.Controls.Count > 0 Then
                        setControls(newx, newy, control)
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds ComboBoxGroup from allgroupnames while keeping the user's current choice when
    ''' possible. For "#A#B" with current text "C", the items become A, B and a blank entry, and the
    ''' text falls back to "A".
    ''' </summary>
    Private Sub LoadList()
        Dim MyCurGrp As String
        Dim i As Integer
        Dim arrnames() As String

        Try
            MyCurGrp = ""
            MyCurGrp = ComboBoxGroup.Text
            arrnames = vb.Split(allgroupnames, "#")
            ComboBoxGroup.Items.Clear()
            For i = 0 To UBound(arrnames)
                ' Empty entries from the leading "#" are skipped.
                If arrnames(i) <> "" Then
                    ComboBoxGroup.Items.Add(arrnames(i))
                End If
            Next
            ' A blank entry always ends the list, so the count check below is always true. If
            ' allgroupnames holds no names, the only item is the blank one and the text becomes
            ' blank.
            ComboBoxGroup.Items.Add("")

            If ComboBoxGroup.Items.Count > 0 Then

                If MyCurGrp = "" Then
                    ComboBoxGroup.Text = ComboBoxGroup.Items(0)
                Else
                    Dim tmpok As Boolean = False

                    For i = 0 To ComboBoxGroup.Items.Count - 1
                        If ComboBoxGroup.Items(i) = MyCurGrp Then
                            ComboBoxGroup.Text = MyCurGrp

                            tmpok = True

                            Exit For
                        End If
                    Next
                    ' The previous choice no longer exists in the rebuilt list, so the first item
                    ' is selected instead.
                    If Not tmpok Then
                        ComboBoxGroup.Text = ComboBoxGroup.Items(0)

                    End If
                End If
            End If


        Catch ex As Exception
            ' Err.Number is the only error detail shown to the user. The exception itself is not
            ' reported.
            vb.MsgBox("载入数据时发生错误，错误代码:" & Err.Number & "", MsgBoxStyle.Critical, "消息")
        End Try
    End Sub
    ''' <summary>
    ''' Fills ComboBox2 with the first column of each query row, in query order, followed by one
    ''' blank entry. It then selects the first item.
    ''' </summary>
    Private Sub LoadList2()
        Dim oda As System.Data.OleDb.OleDbDataAdapter
        Dim conn As System.Data.OleDb.OleDbConnection
        Dim i As Integer
        Dim ds As DataSet
        Try
            conn = New System.Data.OleDb.OleDbConnection(ConnStr1 & OpenFileName)
            ds = New DataSet
            conn.Open()
            ' The groups: the item column of [group], which allgroupnames reads.
            oda = New System.Data.OleDb.OleDbDataAdapter("select item from [group] order by item", conn)
            oda.Fill(ds, "group")
            ComboBox2.Items.Clear()
            For i = 0 To ds.Tables("group").Rows.Count - 1
                ComboBox2.Items.Add(ds.Tables("group").Rows(i)(0))
            Next
            ComboBox2.Items.Add("")
            conn.Close()
            conn = Nothing

            If ComboBox2.Items.Count > 0 Then
                ComboBox2.Text = ComboBox2.Items(0)
            End If
        Catch ex As Exception
            ' The connection is disposed on failure only. On success, Close has already released
            ' it.
            If conn IsNot Nothing Then conn.Dispose()
            vb.MsgBox("载入数据时发生错误，错误代码:" & Err.Number & "", MsgBoxStyle.Critical, "消息")
        End Try
    End Sub
    ''' <summary>
    ''' Follows the same pattern as LoadList2, but for ComboBox3. Two blank entries are appended
    ''' after the query rows.
    ''' </summary>
    Private Sub LoadList3()
        Dim oda As System.Data.OleDb.OleDbDataAdapter
        Dim conn As System.Data.OleDb.OleDbConnection
        Dim i As Integer
        Dim ds As DataSet
        Try
            conn = New System.Data.OleDb.OleDbConnection("" & OpenFileName)
            ds = New DataSet
            conn.Open()
            oda = New System.Data.OleDb.OleDbDataAdapter("", conn)
            oda.Fill(ds, "")
            ComboBox3.Items.Clear()
            For i = 0 To ds.Tables("").Rows.Count - 1
                ComboBox3.Items.Add(ds.Tables("").Rows(i)(0))
            Next
            ComboBox3.Items.Add("")
            ComboBox3.Items.Add("")
            conn.Close()
            conn = Nothing
            If ComboBox3.Items.Count > 0 Then
                ComboBox3.Text = ComboBox3.Items(0)
            End If
        Catch ex As Exception
            If conn IsNot Nothing Then conn.Dispose()
            vb.MsgBox("载入数据时发生错误，错误代码:" & Err.Number & "", vb.MsgBoxStyle.Critical, "消息")
        End Try
    End Sub
    ''' <summary>
    ''' A blank ComboBox4 selection does nothing. Otherwise Grid1 is unbound and reset to one row
    ''' and eight columns before Nreportlist2 refills it.
    ''' </summary>
    Private Sub Button12_Click_1(sender As Object, e As EventArgs) Handles Button12.Click
        If ComboBox4.Text <> "" Then
            Grid1.DataSource = Nothing
            Grid1.Rows = 1
            Grid1.Cols = 8
            Nreportlist2(ComboBox4.Text, 0)
        End If
    End Sub

    ''' <summary>
    ''' Unlike LoadList, this adds no blank entry and always selects the first group, discarding any
    ''' earlier selection. With no names, the list stays empty and its text is left unchanged.
    ''' </summary>
    Private Sub LoadList4()
        Dim i As Integer

        Dim arrnames() As String
        Try

            arrnames = vb.Split(allgroupnames, "#")
            ComboBox4.Items.Clear()
            For i = 0 To UBound(arrnames)
                If arrnames(i) <> "" Then
                    ComboBox4.Items.Add(arrnames(i))
                End If
            Next

            If ComboBox4.Items.Count > 0 Then

                ComboBox4.Text = ComboBox4.Items(0)

            End If
        Catch ex As Exception
            vb.MsgBox("载入数据时发生错误，错误代码:" & Err.Number & "", vb.MsgBoxStyle.Critical, "消息")
        End Try

    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Windows.Forms.Application.Exit()
    End Sub
    ''' <summary>
    ''' The button image is chosen from the panel state before the toggle. A collapsed panel, which
    ''' is about to be shown, gets DH01.
    ''' </summary>
    Private Sub ToggleFoldersVisible()
        If SplitContainer.Panel1Collapsed Then
            FoldersToolStripButton.Image = My.Resources.DH01
        Else
            FoldersToolStripButton.Image = My.Resources.DH02
        End If
        ' Checked property tracks the state of FoldersToolStripMenu... it is not 
        '   a live check of the state of the container control
        FoldersToolStripMenuItem.Checked = Not FoldersToolStripMenuItem.Checked
        FoldersToolStripButton.Checked = FoldersToolStripMenuItem.Checked
        ' The panel follows the flipped menu check, so the menu item, the button and the panel
        ' stay in step only as long as every toggle goes through this method.
        SplitContainer.Panel1Collapsed = Not FoldersToolStripMenuItem.Checked

    End Sub
    Private Sub FoldersToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FoldersToolStripButton.Click
        ToggleFoldersVisible()
    End Sub
#Region "竞赛组成绩表"
    ''' <summary>
    ''' Switches the window into a read-only report mode: saving and deleting are disabled, export
    ''' to Excel is enabled, and changeed is cleared. It then builds a title row, a heading row, and
    ''' one row per query record.
    ''' </summary>
    Private Sub ItemREport3()
        Dim Sex As String
        Dim XH As String
        Dim Name As String
        Dim UnitName As String
        Dim ItemName As String
        Dim Rslt As String
        Dim Paiming As String
        Dim oda As System.Data.OleDb.OleDbDataAdapter
        Dim conn As System.Data.OleDb.OleDbConnection
        Dim ds As DataSet
        Dim strtmp As String
        Dim iii As Integer
        Try
            MyMsz.Visible = True
            MyMxd.Visible = False
            Grid1.DataSource = Nothing
            Grid1.AllowUserSort = False
            Grid1.ExtendLastCol = False
            Grid1.Locked = False
            ToolStripButtonsave.Visible = False
            changeed = False
            SaveToolStripMenuItem.Enabled = False
            ButtonSave.Enabled = False
            ToolStripButtonDel.Enabled = False
            ToolStripButtonToExcel.Enabled = True
            LabelDQWZ.Text = "成绩表单发放"
            StatusStrip.Items(0).Text = "成绩表单发放"

            Grid1.DataSource = Nothing

            Grid1.Cols = 9
            ' With only row 0 left, the title added next becomes row 1 and the headings become row
            ' 2, which matches the Cell(1, ...) and Cell(2, ...) indices below.
            Grid1.Rows = 1
            conn = New System.Data.OleDb.OleDbConnection("" & OpenFileName)
            ds = New DataSet
            conn.Open()
            oda = New System.Data.OleDb.OleDbDataAdapter("", conn)
            oda.Fill(ds, "")
            ' The connection is closed once the DataSet is filled. The grid is built entirely from
            ' the in-memory table.
            conn.Close()
            conn = Nothing
            Grid1.AddItem(Sportifo & "届晋中市运动会 成绩一览表", True)
            Grid1.Cell(1, 1).Alignment = FlexCell.AlignmentEnum.CenterCenter
            ' The title cell is merged across columns 1 to Cols - 1, the same columns that the
            ' headings use.
            Grid1.Range(1, 1, 1, Grid1.Cols - 1).Merge()
            Grid1.Cell(1, 1).FontBold = True
            Grid1.Cell(1, 1).FontSize = 12
            Grid1.Row(1).Height = 120
            Grid1.AddItem("", True)
            Grid1.Cell(2, 1).Text = "姓名"
            Grid1.Cell(2, 2).Text = "编号"
            Grid1.Cell(2, 3).Text = "性别"
            Grid1.Cell(2, 4).Text = "所在单位"
            Grid1.Cell(2, 5).Text = "竞赛组"

            Grid1.Cell(2, 6).Text = "成绩"
            Grid1.Cell(2, 7).Text = "排名"
            Grid1.Cell(2, 8).Text = "类别"

            Dim my_sportito As String = Sportifo
            With ds.Tables("")
                For iii = 0 To .Rows.Count - 1
                    If IsDBNull(.Rows(iii)(0)) Then
                        Name = ""
                    Else
                        Name = .Rows(iii)(0)
                    End If
                    If IsDBNull(.Rows(iii)(1)) Then
                        XH = ""
                    Else
                        XH = .Rows(iii)(1)
                    End If
                    ' Get_ItemCJGS is called with the name and number read from columns 0 and 1,
                    ' even when they are blank. Its result is used later by dec_cj_num to format
                    ' the value in column 5.
                    strtmp = Get_ItemCJGS(Name, XH)
                    If IsDBNull(.Rows(iii)(2)) Then
                        Sex = ""
                    Else
                        Sex = .Rows(iii)(2)
                    End If
                    If IsDBNull(.Rows(iii)(3)) Then
                        UnitName = ""
                    Else
                        ' Column 3 holds an id that is turned into a display name by IdToName.
                        UnitName = IdToName(.Rows(iii)(3))
                    End If
                    If IsDBNull(.Rows(iii)(4)) Then
                        ItemName = ""
                    Else
                        ItemName = .Rows(iii)(4)
                    End If
                    If IsDBNull(.Rows(iii)(5)) Then
                        Rslt = ""
                    Else
                        Rslt = dec_cj_num(strtmp, .Rows(iii)(5), True)
                    End If
                    If IsDBNull(.Rows(iii)(6)) Then
                        Paiming = ""
                    Else
                        Paiming = .Rows(iii)(6)
                    End If
                    ' The tab-separated fields fill the row's cells in heading order. The last
                    ' field repeats Sportifo in every row.
                    Grid1.AddItem(Name & vb.Chr(9) & XH & vb.Chr(9) & Sex & vb.Chr(9) & UnitName & vb.Chr(9) & ItemName & vb.Chr(9) & Rslt & vb.Chr(9) & Paiming & vb.Chr(9) & my_sportito, True)

                Next iii
            End With

            ' This hint is shown only after all rows have been added without an exception.
            helpme("", "和性别空白的所有行删除", "也可以隐藏该列不予显示")
        Catch ex As Exception
            If conn IsNot Nothing Then conn.Dispose()
            vb.MsgBox("载入数据时发生错误，错误代码:" & Err.Number & "", vb.MsgBoxStyle.Critical, "消息")
        End Try
    End Sub

#End Region

End Class
End Namespace
