' Builds a printable grouping sheet in Grid1 for the group, item and item type picked in the combo
' boxes. It first reads the paper type for the group from the item's cover table in the open
' database, retries in other.mdb if nothing is found, and goes on only for A4 paper. Entrant rows
' from out1 are then laid out one block per entrant, either from the '总表' template in other.mdb or
' from a fixed five-column layout. Spacer rows after each block are sized from all_A4_px so that a
' whole number of blocks fills each page.
Imports System.Data.OleDb
Imports FlexCell

Imports Aspose.Cells


Namespace drareno
Partial Public Class ItemCheck
    Inherits System.Windows.Forms.Form

    ' 查询选项
    Private Sub gridshow3()

        Dim i, j, rowall As Integer

        Dim group As String = Trim(Me.ComboBoxGroup.Text)
        Dim item As String = Trim(Me.ComboBoxItem.Text)
        Dim itemtype As String = Trim(Me.ComboBoxItemType.Text)


        Dim sheet_w As String
        Dim sheet_str As String = ""
        Dim strsql_G2 As String = ""

        i = 0 : j = 0

        Dim constr As String = OpenFileName

        ' This connection stays open until out1 has been read, or until the non-A4 path closes it.
        Dim MyConnection As OleDbConnection = New OleDbConnection(Provider + constr)
        Dim MyData As OleDbDataAdapter
        Dim DS As New DataSet
        MyConnection.Open()

        Dim dh, dh_, dbstr As String
        Dim chs_len, chs_len_, cc, q As Integer

        Dim MyConnection__ As OleDbConnection
        ' The table name is built from the item text, so only groupname is passed as a parameter.
        ' OleDb binds the ? markers by position, not by their @ names.
        MyData = New OleDbDataAdapter("select blanknum from [" & item & "_cover] where groupname=?", MyConnection)
        MyData.SelectCommand.Parameters.AddWithValue("@groupname", group)
        MyData.Fill(DS, "table1")
        j = DS.Tables("table1").Rows.Count

        Me.TabControl1.SelectTab(0)

        ' Only the first blanknum row counts. If there is none, the lookup is repeated in
        ' other.mdb.
        If j > 0 Then
            sheet_str = DS.Tables("table1").Rows(0).Item(0)
        Else
            dbstr = Application.StartupPath & "\other.mdb"

            ' item must contain a dot here. Without one, InStr returns 0 and Left gets a length of
            ' -1, which throws. For an item "A.B", dh is "A" and dh_ is "B".
            dh = Strings.Left(item, InStr(item, ".") - 1)

            dh_ = Strings.Right(item, Len(item) - InStr(item, "."))

            MyConnection__ = New OleDbConnection(Provider + dbstr)

            MyConnection__.Open()

            MyData = New OleDbDataAdapter("select blanknum from [" & dh & "_cover] where groupname=?", MyConnection__)
            MyData.SelectCommand.Parameters.AddWithValue("@groupname", dh_)
            ' This fills the same table1, which is still empty, so Rows(0) below is the first
            ' match from other.mdb.
            MyData.Fill(DS, "table1")
            MyConnection__.Close()
            j = DS.Tables("table1").Rows.Count

            If j > 0 Then

                sheet_str = DS.Tables("table1").Rows(0).Item(0)

            End If


        End If

        ' Every other paper type, including no match at all, ends in the message at the bottom.
        If sheet_str = "A4" Or sheet_str = "A4纵向" Then


            Grid1.Rows = 1
            ' Redraw stays off while rows are built and is turned back on at the end of this
            ' branch.
            Grid1.AutoRedraw = False

            chs_len_ = 0 : chs_len = 0

            ' Empties the rows of every table in DS, so the cover lookup rows are gone before
            ' table2 is filled.
            DS.Clear()


            With Grid1.PageSetup
                Dim h_str As String = Application.StartupPath & "\set.ini"
                ' Header and footer templates come from set.ini. An empty value selects the
                ' built-in text.
                Dim getcenterheader As String = GetINI("PrintSet", "CenterHeader", "", h_str)
                Dim getCenterFooter As String = GetINI("PrintSet", "CenterFooter", "", h_str)
                If getcenterheader <> "" Then
                    getcenterheader = getcenterheader.Replace("组别", group)
                    getcenterheader = getcenterheader.Replace("项目", item)
                    getcenterheader = getcenterheader.Replace("比赛类型", itemtype)
                    ' The time token is replaced by a date pattern string, not by a date value.
                    getcenterheader = getcenterheader.Replace("时间", "yyyy年M月d日")
                    .CenterHeader = getcenterheader
                Else
                    .CenterHeader = Sportifo & group & "  " & item & itemtype & "  " & sheet_str & "yyyy年M月d日"
                End If
                If getCenterFooter <> "" Then
                    .CenterFooter = getCenterFooter
                Else
                    .CenterFooter = "第 &P 页,共 &Q 页"
                End If
            End With

            strsql_G2 = "select distinct outname,outnum,outclass,sex,distnum from out1 where item=? and groupname=? and itemtype=?"

            MyData = New OleDbDataAdapter(strsql_G2, MyConnection)
            MyData.SelectCommand.Parameters.AddWithValue("@item", item)
            MyData.SelectCommand.Parameters.AddWithValue("@groupname", group)
            MyData.SelectCommand.Parameters.AddWithValue("@itemtype", itemtype)
            MyData.Fill(DS, "table2")
            MyConnection.Close()

            ' j is the last row index, so -1 means no rows. With exactly one row (j = 0), Maximum
            ' is left as it was.
            j = DS.Tables("table2").Rows.Count - 1

            Grid1.Column(0).Width = 20
            sheet_w = ""
            cc = 0

            q = 1
            ToolStripProgressBar1.Value = 0

            If j > 0 Then
                ToolStripProgressBar1.Maximum = j
            End If

            ToolStripProgressBar1.Visible = True


            If j < 0 Then
                MsgBox("无下场记录!", MsgBoxStyle.Critical, "提示")
                ToolStripProgressBar1.Visible = False
            Else
                Dim mdbpath_ As String = Application.StartupPath & "\other.mdb"
                Dim MyConnection2 As OleDbConnection = New OleDbConnection(Provider + mdbpath_)
                Dim MyData2 As OleDbDataAdapter
                Dim DS2 As New DataSet
                MyConnection2.Open()
                ' Only the first row of this template is used. If it has none, the fixed layout
                ' below is used.
                MyData2 = New OleDbDataAdapter("select outname,outnum,outclass,dist,sex,distnum from out_template where groupname='总表'", MyConnection2)
                MyData2.Fill(DS2, "table1")
                rowall = DS2.Tables("table1").Rows.Count
                MyConnection2.Close()
                If rowall > 0 Then
                    Dim sw_outname, sw_outnum, sw_outclass, sw_distnum, sw_cellstr As String

                    ' Template values are read by position: widths come from the third selected
                    ' column, row heights from the fourth, cell text from the fifth and the merge
                    ' spec from the sixth.
                    sw_outname = DS2.Tables("table1").Rows(0).Item(2)
                    sw_outnum = DS2.Tables("table1").Rows(0).Item(3)
                    sw_outclass = DS2.Tables("table1").Rows(0).Item(4)
                    sw_distnum = DS2.Tables("table1").Rows(0).Item(5)
                    Dim sw_strs() As String = Split(sw_outname, "\")

                    ' Widths are backslash-separated. For example, "80\180\80" gives Cols = 4,
                    ' with columns 1 to 3 set to 80, 180 and 80. Column 0 keeps its width of 20.
                    Grid1.Cols = sw_strs.Length + 1

                    Grid1.Rows = 1

                    For q = 0 To UBound(sw_strs)
                        Grid1.Column(q + 1).Width = Int(sw_strs(q))
                    Next

                    Grid1.Rows = 1

                    Dim cur_rows As Integer
                    ' Each out1 row gets one block of rows appended below the current last row.
                    ' cur_rows is the index of the block's first row.
                    For i = 0 To j
                        cur_rows = Grid1.Rows

                        Dim sw_rows() As String = Split(sw_outnum, "\")

                        ' Heights are backslash-separated too. For example, "25\25\30" adds 3 rows
                        ' and makes chs_len_ = 80, the block height.
                        Grid1.Rows = Grid1.Rows + sw_rows.Length

                        chs_len_ = 0
                        For q = 0 To UBound(sw_rows)
                            Grid1.Row(q + cur_rows).Height = Int(sw_rows(q))
                            chs_len_ = chs_len_ + Int(sw_rows(q))
                        Next

                        ' 设置空白区
                        sw_cellstr = sw_outclass

                        ToolStripProgressBar1.Value = i
                        Dim mystr As String
                        If IsDBNull(DS.Tables("table2").Rows(i).Item(0)) Then
                            mystr = ""
                        Else
                            mystr = DS.Tables("table2").Rows(i).Item(0)
                        End If


                        ' This value must contain a comma. For "3,12", 序号 becomes "3" and 编号
                        ' becomes "12". Without a comma, Left gets a length of -1 and throws.
                        sheet_w = DS.Tables("table2").Rows(i).Item(3)
                        Dim a1, a2 As String
                        a1 = DS.Tables("table2").Rows(i).Item(1)
                        a2 = DS.Tables("table2").Rows(i).Item(2)
                        Dim shuzhi As String = DS.Tables("table2").Rows(i).Item(4)


                        sw_cellstr = Replace(sw_cellstr, "全称", Sportifo, 1, -1, CompareMethod.Binary)
                        sw_cellstr = Replace(sw_cellstr, "组别", group, 1, -1, CompareMethod.Binary)
                        sw_cellstr = Replace(sw_cellstr, "项目", item, 1, -1, CompareMethod.Binary)
                        sw_cellstr = Replace(sw_cellstr, "类型", itemtype, 1, -1, CompareMethod.Binary)
                        sw_cellstr = Replace(sw_cellstr, "序号", Strings.Left(sheet_w, InStr(sheet_w, ",") - 1), 1, -1, CompareMethod.Binary)
                        sw_cellstr = Replace(sw_cellstr, "编号", Strings.Right(sheet_w, sheet_w.Length - InStr(sheet_w, ",")), 1, -1, CompareMethod.Binary)
                        sw_cellstr = Replace(sw_cellstr, "姓名", mystr, 1, -1, CompareMethod.Binary)

                        sw_cellstr = Replace(sw_cellstr, "人员1", mystr, 1, -1, CompareMethod.Binary)
                        sw_cellstr = Replace(sw_cellstr, "班级", IdToName(a1), 1, -1, CompareMethod.Binary)
                        ' 单位1 and 单位2 are replaced before 单位. Replacing the shorter token first
                        ' would leave a stray "1" or "2" behind.
                        sw_cellstr = Replace(sw_cellstr, "单位1", a2, 1, -1, CompareMethod.Binary)
                        sw_cellstr = Replace(sw_cellstr, "单位2", a2, 1, -1, CompareMethod.Binary)
                        sw_cellstr = Replace(sw_cellstr, "单位", a2, 1, -1, CompareMethod.Binary)
                        ' The fifth out1 column fills both 成绩 and 名次.
                        sw_cellstr = Replace(sw_cellstr, "成绩", shuzhi, 1, -1, CompareMethod.Binary)
                        sw_cellstr = Replace(sw_cellstr, "名次", shuzhi, 1, -1, CompareMethod.Binary)
                        ' The filled template text and the block's first row go to
                        ' setGrid1_styles. The merge spec goes to setGrid1mercell with the row
                        ' before the block.
                        setGrid1_styles(cur_rows, sw_cellstr)
                        setGrid1mercell(cur_rows - 1, sw_distnum)
                        ' chs_len is the height already used on the current page, now including
                        ' this block.
                        chs_len = chs_len + chs_len_

                        Dim allpx As Integer


                        Dim onepage_num As Integer

                        ' Each block is counted with a 25 px spacer. For example, with all_A4_px =
                        ' 1000 and chs_len_ = 275, three blocks fit (3 × 300 = 900). The 100 px
                        ' left over is split across 2 gaps, so allpx = 50.
                        onepage_num = (Me.all_A4_px) \ (chs_len_ + 25)
                        If onepage_num > 1 Then


                            allpx = (Me.all_A4_px - (chs_len_ + 25) * onepage_num) \ (onepage_num - 1)

                            ' This checks whether one more block still fits on the page. If it
                            ' does, a merged spacer row of 25 + allpx is added. If not, the count
                            ' restarts for the next page.
                            If chs_len + chs_len_ <= Me.all_A4_px Then


                                Grid1.AddItem(vbTab, True)
                                Grid1.Range(Grid1.Rows - 1, 1, Grid1.Rows - 1, Grid1.Cols - 1).Merge()
                                Grid1.Cell(Grid1.Rows - 1, 1).Alignment = AlignmentEnum.RightCenter

                                cc = cc + 1
                                Grid1.Row(Grid1.Rows - 1).Height = 25 + allpx

                                chs_len = chs_len + 25 + allpx
                            Else


                                chs_len = 0
                            End If


                        Else

                            ' With room for at most one block, the spacer takes all remaining
                            ' height. For example, 1000 − (600 + 25) gives allpx = 375 and a
                            ' spacer row of 400.
                            allpx = Me.all_A4_px - (chs_len_ + 25) * onepage_num
                            ' After this reset, the counter restarts at the spacer's own height.
                            chs_len = 0


                            Grid1.AddItem(vbTab, True)

                            Grid1.Cell(Grid1.Rows - 1, 1).Alignment = AlignmentEnum.RightCenter

                            cc = cc + 1
                            Grid1.Row(Grid1.Rows - 1).Height = 25 + allpx

                            chs_len = chs_len + 25 + allpx

                        End If

                    Next

                Else

                    '*******************************************************************************************************
                    Grid1.Cols = 5
                    ' Fixed layout, used when there is no template row: column 0 plus four columns
                    ' of 80, 180, 80 and 180.
                    Grid1.Rows = 1

                    Grid1.Row(0).Height = 20
                    Grid1.Column(1).Width = 80
                    Grid1.Column(2).Width = 180
                    Grid1.Column(3).Width = 80
                    Grid1.Column(4).Width = 180



                    For i = 0 To j

                        ToolStripProgressBar1.Value = i
                        Dim mystr As String
                        If IsDBNull(DS.Tables("table2").Rows(i).Item(0)) Then
                            ' When the name is null, the converted second column is shown in its
                            ' place.
                            mystr = IdToName(DS.Tables("table2").Rows(i).Item(1))
                        Else
                            mystr = DS.Tables("table2").Rows(i).Item(0)
                        End If

                        Dim a1 As String

                        a1 = DS.Tables("table2").Rows(i).Item(1)

                        ' Reading column 4 as a string fails on DBNull. That shows a message and
                        ' stops the loop, keeping the blocks already built.
                        Try
                            sheet_w = DS.Tables("table2").Rows(i).Item(3)

                        Catch ex As Exception
                            MsgBox("语法错误或设置有问题！", MsgBoxStyle.Information, "提示")
                            Exit For
                        End Try


                        Dim shuzhi As String = DS.Tables("table2").Rows(i).Item(4)

                        ' Rows starts at 1 and every AddItem is paired with cc + 1, so cc is
                        ' always the index of the row just added.
                        Grid1.AddItem(Sportifo & group & item & itemtype & "竞赛分组表", True)
                        cc = cc + 1
                        Grid1.Cell(cc, 1).Alignment = AlignmentEnum.CenterBottom
                        Grid1.Range(cc, 1, cc, 4).Merge()
                        Grid1.Cell(cc, 1).FontBold = True
                        Grid1.Cell(cc, 1).FontSize = 12
                        Grid1.Row(cc).Height = 75 '设置表格的行高
                        chs_len_ = 75
                        ' The two parts of the comma value are joined with nothing between them.
                        ' For "3,12", the heading ends in "(312)".
                        Grid1.AddItem(group & "组" & item & itemtype & "竞赛分组表(" & Strings.Left(sheet_w, InStr(sheet_w, ",") - 1) & "" & Strings.Right(sheet_w, sheet_w.Length - InStr(sheet_w, ",")) & ")", True)
                        cc = cc + 1
                        Grid1.Cell(cc, 1).Alignment = AlignmentEnum.CenterBottom
                        Grid1.Range(cc, 1, cc, 4).Merge()
                        Grid1.Cell(cc, 1).FontSize = 12
                        Grid1.Row(cc).Height = 25

                        chs_len_ = chs_len_ + 25
                        Grid1.AddItem("第" & mystr & "赛道成绩公告表" & "(第" & shuzhi, True)

                        cc = cc + 1
                        Grid1.Row(cc).Height = 25

                        chs_len_ = chs_len_ + 25
                        Grid1.AddItem("姓名", True)
                        cc = cc + 1
                        Grid1.Row(cc).Height = 25

                        chs_len_ = chs_len_ + 25
                        Grid1.AddItem("", True)
                        cc = cc + 1
                        Grid1.Row(cc).Height = 25

                        chs_len_ = chs_len_ + 25
                        ' Columns 2 to 4 are merged in the 姓名 row and the blank row. The title's
                        ' lower rows, from cc − 3 to cc, are then boxed with solid borders.
                        Grid1.Range(cc - 1, 2, cc - 1, 4).Merge()
                        Grid1.Range(cc, 2, cc, 4).Merge()
                        Grid1.Range(cc - 3, 1, cc, 4).Alignment = AlignmentEnum.CenterBottom
                        Grid1.Range(cc - 3, 1, cc, 4).SelectCells()
                        Grid1.Selection.Borders(EdgeEnum.Left) = LineStyleEnum.Solid
                        Grid1.Selection.Borders(EdgeEnum.Top) = LineStyleEnum.Solid
                        Grid1.Selection.Borders(EdgeEnum.Right) = LineStyleEnum.Solid
                        Grid1.Selection.Borders(EdgeEnum.Bottom) = LineStyleEnum.Solid
                        Grid1.Selection.Borders(EdgeEnum.InsideHorizontal) = LineStyleEnum.Solid
                        Grid1.Selection.Borders(EdgeEnum.InsideVertical) = LineStyleEnum.Solid
                        Grid1.AddItem("名次/成绩/积分", True)
                        cc = cc + 1
                        Grid1.Row(cc).Height = 25

                        chs_len_ = chs_len_ + 25

                        ' The second 25 reserves the base height of the trailing spacer. The rows
                        ' added so far total 200 (75 + 5 × 25), and the block counts as 225.
                        chs_len_ = chs_len_ + 25

                        chs_len = chs_len + chs_len_

                        '每行的行高在调整
                        Dim allpx As Integer


                        Dim onepage_num As Integer

                        ' Here chs_len_ already includes the spacer. For example, with all_A4_px =
                        ' 1000, 1000 \ 225 = 4 blocks per page, and allpx = (1000 − 900) \ 3 = 33,
                        ' giving a spacer of 58.
                        onepage_num = (Me.all_A4_px) \ chs_len_

                        If onepage_num > 1 Then

                            allpx = (Me.all_A4_px - chs_len_ * onepage_num) \ (onepage_num - 1)

                            If chs_len + chs_len_ <= Me.all_A4_px Then

                                Grid1.AddItem("姓名/单位/积分" & vbCrLf & "名次/成绩/积分", True)
                                cc = cc + 1
                                Grid1.Row(cc).Height = 25 + allpx

                                chs_len = chs_len + 25 + allpx
                            Else


                                ' The next block does not fit, so a plain 25 px row ends this page
                                ' and the count restarts at 0.
                                chs_len = 0
                                Grid1.AddItem("", True)
                                cc = cc + 1
                                Grid1.Row(cc).Height = 25
                            End If


                        Else

                            ' With one block or none per page, the spacer fills the rest of the
                            ' page height.
                            allpx = Me.all_A4_px - chs_len_ * onepage_num
                            chs_len = 0
                            Grid1.AddItem("", True)
                            cc = cc + 1
                            Grid1.Row(cc).Height = 25 + allpx

                        End If

                        ' Every spacer row, whichever branch added it, spans columns 1 to 4.
                        Grid1.Range(cc, 1, cc, 4).Merge()
                        Grid1.Cell(cc, 1).Alignment = AlignmentEnum.CenterBottom
                    Next
                End If

                ToolStripProgressBar1.Visible = False

            End If

            ' Turns redraw back on and repaints the grid once, now that it is fully built.
            Grid1.AutoRedraw = True
            Grid1.Refresh()
        Else
            ' The connection is closed here because the out1 query, which would close it, never
            ' runs on this path.
            MyConnection.Close()
            MsgBox("用这个打印模板必须是A4纸！", MsgBoxStyle.Information, "提示")

        End If
        
        

    End Sub
End Class
End Namespace
