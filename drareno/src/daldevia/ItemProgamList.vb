' Appends one item's lane-assignment section to the Aspose.Words document that the shared builder
' oWordApplic writes into. For the "接力跑" type, and for "对抗赛" when lastsc returns text, it writes
' two centred paragraphs and reads no database. Every other type reads its TemplateTable rows from
' the Access file named by OpenFileName, writes a title paragraph, and lays the rows out as tables
' in one of three styles chosen by RadioStyle1, RadioStyle2 or neither. The flags CheckBoxNN,
' ItemANum, ItemAname and ItemAUnit decide which label rows or columns go with each lane. Each
' paragraph and table row written adds one to the shared Now_line counter.
Imports System.Data.OleDb
Imports Aspose.Words

Namespace daldevia
    Partial Public Class ItemProgamList
        Inherits Form

        ''' <summary>
        ''' Item_group, Item_name and Item_type select the TemplateTable rows and also form the
        ''' title text. pro_type picks the first-cell label; when it contains "单人", the number and
        ''' name rows are dropped in favour of the member row. time_sc is written before the title.
        ''' LQMC caps the per-team count quoted in the title. Time_str is appended to the title once
        ''' any tail from "分组" onward has been cut. Time_str is passed ByVal, so that trimming never
        ''' reaches the caller's string.
        ''' </summary>
        Private Sub WriteWord_ItemTable(ByVal Item_group As String, ByVal Item_name As String, ByVal Item_type As String, ByVal pro_type As String, ByVal time_sc As String, ByVal LQMC As Integer, ByVal Time_str As String)

            ' Moving to the end first means each call adds its section after whatever earlier
            ' calls wrote, wherever the builder was left.
            oWordApplic.MoveToDocumentEnd()
            ' Only the document's first section gets a continuous start and restarted page
            ' numbering. Both settings are written again on every call, and sections added later
            ' are not affected here.
            oDoc.FirstSection.PageSetup.SectionStart = SectionStart.Continuous
            oDoc.FirstSection.PageSetup.RestartPageNumbering = True
            ' lastsc's result serves twice: it decides the branch below, and it becomes the
            ' opening text of the second paragraph in that branch.
            Dim lastXstr As String = lastsc(Item_name, Item_group, Item_type)
            ' VB evaluates And before Or. So this branch runs for every "接力跑" item even when
            ' lastXstr is empty, and for "对抗赛" only when lastXstr is non-empty; every other type
            ' goes to the database branch.
            If Item_type = "接力跑" Or Item_type = "对抗赛" And lastXstr <> "" Then
                ' Paragraph alignment 1 centres the text; the tables further down switch to 0,
                ' which is left.
                oWordApplic.ParagraphFormat.Alignment = 1
                ' The ComboBox1 font name is replaced by TitleFont two statements later, before
                ' anything is written, so this title comes out in TitleFont at TitleFontsize.
                oWordApplic.Font.Name = ComboBox1.Text
                oWordApplic.Font.Size = TitleFontsize
                oWordApplic.Font.Name = TitleFont
                If Time_str <> "" Then
                    ' InStr returns 0 when "分组" is absent, and 0 converts to False, so the string
                    ' is kept whole. A found position keeps only the text before it: for "AB分组3"
                    ' the position is 3 and Left(..., 2) leaves "AB".
                    If InStr(Time_str, "分组") Then
                        Time_str = Strings.Left(Time_str, InStr(Time_str, "分组") - 1)
                    End If
                End If
                ' The title joins time_sc, group, name and type with the fixed first-round marker
                ' and the trimmed time, and ends the paragraph.
                oWordApplic.Writeln(time_sc & Item_group & Item_name & Item_type & "（第一轮）" & Time_str)
                ' Now_line follows every paragraph and table row this method emits, so code
                ' reading it sees how much output this call added.
                Now_line = Now_line + 1
                oWordApplic.ParagraphFormat.Alignment = 1
                ' The body font is switched in before the second paragraph, so the lane line is
                ' written smaller than the title.
                oWordApplic.Font.Size = BodyFontSize
                oWordApplic.Font.Name = BodyFont
                ' getItemAuNum and getItemNums supply two factors whose product is the per-team
                ' head count. With aunum 2 and ListXNumber 4, the line reads 每队8人 and 每个单位4人,
                ' preceded by lastXstr.
                Dim aunum As Integer = getItemAuNum(Item_name, Item_group)
                Dim ListXNumber As Integer = getItemNums(Item_name, Item_group, Item_type)
                oWordApplic.Writeln(lastXstr & "第1组第1道，每队" & aunum * ListXNumber & "人（每个单位" & ListXNumber & "人" & Item_type)
                Now_line = Now_line + 1
            Else
                ' Each call builds its own connection from OpenFileName through the Jet 4.0
                ' provider, so switching files between calls is enough to read a different
                ' database.
                Dim OleDbCon As OleDbConnection
                Dim DSet As DataSet
                Dim DAdapter As OleDbDataAdapter
                Dim rcount As Integer
                OleDbCon = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Persist Security Info=False;Data Source=" & OpenFileName)
                DSet = New DataSet()
                oWordApplic.ParagraphFormat.Alignment = 1
                ' The size and name set here are overwritten by the title settings before the
                ' first Writeln in this branch.
                oWordApplic.Font.Size = CDbl(NumericUpDown1.Value)
                oWordApplic.Font.Name = ComboBox1.Text

                ' OLE DB matches ? placeholders by position, not by name, so the three
                ' AddWithValue calls must stay in Item_type, Item_group, Item_name order. The
                ' layouts below treat each run of consecutive rows with the same column-5 value as
                ' one group. That makes this ORDER BY decide how rows are grouped and in which
                ' order they fill the tables.
                Dim strSQL As String = "SELECT * FROM TemplateTable where Item_type=? AND Item_group=? and Item_name=? Order By 道次"
                DSet.Clear()
                ' Open happens outside the Try, so a failed open throws before any Close is
                ' needed.
                OleDbCon.Open()
                ' Finally closes the connection whether Fill succeeds or throws. From here on
                ' every read uses the disconnected DSet only.
                Try
                DAdapter = New OleDbDataAdapter(strSQL, OleDbCon)
                DAdapter.SelectCommand.Parameters.AddWithValue("@Item_type", Item_type)
                DAdapter.SelectCommand.Parameters.AddWithValue("@Item_group", Item_group)
                DAdapter.SelectCommand.Parameters.AddWithValue("@Item_name", Item_name)
                DAdapter.Fill(DSet, "TemplateTable")
                Finally
                OleDbCon.Close()
                End Try
                ' rcount is the index of the last row, and -1 when nothing matched. In that case
                ' the whole block below is skipped and not even the title is written.
                rcount = DSet.Tables("TemplateTable").Rows.Count - 1
                ' itemgroup1 holds the group label of the row about to be laid out and oldgroup
                ' that of the row just laid out; a difference between them marks a group start.
                ' itemgroup2, company_name, userName and GroupHao each collect one table row as
                ' tab-separated cell texts until that row is flushed.
                Dim itemgroup1 As String = ""
                Dim oldgroup As String = ""
                Dim itemgroup2 As String = ""
                Dim ZHao As String
                Dim GroupHao As String = ""
                Dim company_name As String = ""
                Dim userName As String = ""
                Dim unit_Head As Boolean = False
                Dim i As Integer
                ' td_num counts cells in the row being built. Styles one and two count the leading
                ' label cell as 1; style three counts every data cell from 0.
                Dim td_num As Integer
                Dim ItemGroupMaxdc As Integer
                ' RNumber is the number of data cells allowed per row. bb is the number of row
                ' blocks needed in styles one and two, and the number of side-by-side record
                ' blocks in style three.
                Dim RNumber, bb As Integer
                ' vat holds the cells of one collected row after it is split on tabs. Each element
                ' becomes one Word cell, so an empty element still produces a cell and keeps the
                ' columns aligned.
                Dim vat() As String
                Dim k, j As Integer
                ' tableWidth stays Nothing until a style-one or style-three table is started. It
                ' is then applied through EndTable so those tables span the full page width.
                Dim tableWidth As Aspose.Words.Tables.PreferredWidth = Nothing
                If rcount >= 0 Then
                    '发第一组
                    oldgroup = ""
                    ' Column 5 carries the group label. A null on the first row leaves itemgroup1
                    ' empty, and the Left call below then fails because no "第" can be found.
                    If Not IsDBNull(DSet.Tables("TemplateTable").Rows(0).Item(5)) Then
                        itemgroup1 = DSet.Tables("TemplateTable").Rows(0).Item(5)
                    End If
                    ' When Item_type equals itemName1, the title count uses willsc's follow-up
                    ' text and the matching getItemNums value instead of the one-per-unit wording.
                    If Item_type = itemName1 Then
                        Dim aunum As Integer = getItemAuNum(Item_name, Item_group)
                        Dim nextXstr As String = willsc(Item_name, Item_group, Item_type)
                        Dim ListXNumber As Integer = getItemNums(Item_name, Item_group, nextXstr)
                        ' Example: 12 rows give rcount 11; with aunum 2 and ListXNumber 5 the
                        ' limit is 10. Since 11 > 10, the title quotes the larger of LQMC and 10.
                        ' With 8 rows, rcount 7 is quoted as is.
                        If rcount > aunum * ListXNumber Then
                            ' Strings.Left with InStr(itemgroup1, "第") - 1 keeps the text before
                            ' the first "第". When the label has no "第", the length is -1 and Left
                            ' throws ArgumentException, so every group label must contain that
                            ' character. A pro_type containing "单人" words the total as members
                            ' instead of units.
                            ZHao = "共" & CStr(rcount + 1) + IIf(InStr(pro_type, "单人") > 0, "队员", "个单元，") & Strings.Left(itemgroup1, InStr(itemgroup1, "第") - 1) & "）" & "分组，第1组第1道，每队" & IIf(LQMC > aunum * ListXNumber, LQMC, aunum * ListXNumber) & "人（每个单位" & nextXstr
                        Else
                            ZHao = "共" & CStr(rcount + 1) + IIf(InStr(pro_type, "单人") > 0, "队员", "个单元，") & Strings.Left(itemgroup1, InStr(itemgroup1, "第") - 1) & "）" & "分组，第1组第1道，每队" & rcount & "人（每个单位" & nextXstr
                        End If
                    Else
                        ' For other item types each unit sends one person. With LQMC 8, 12 rows
                        ' (rcount 11) quote 8 per team, while 6 rows (rcount 5) quote 5.
                        If rcount > LQMC Then
                            ZHao = "共" & CStr(rcount + 1) + IIf(InStr(pro_type, "单人") > 0, "队员", "个单元，") & Strings.Left(itemgroup1, InStr(itemgroup1, "第") - 1) & "）" & "分组，第1组第1道，每队" & LQMC & "人（每个单位1人）"
                        Else
                            ZHao = "共" & CStr(rcount + 1) + IIf(InStr(pro_type, "单人") > 0, "队员", "个单元，") & Strings.Left(itemgroup1, InStr(itemgroup1, "第") - 1) & "）" & "分组，第1组第1道，每队" & rcount & "人（每个单位1人）"
                        End If
                    End If
                    ' Time_str gets the same "分组" trimming as in the first branch before it is
                    ' attached to the title with the first-round label.
                    If Time_str <> "" Then
                        '已纠正错误的time_str时间，不含分组数，
                        If InStr(Time_str, "分组") Then
                            Time_str = Strings.Left(Time_str, InStr(Time_str, "分组") - 1)
                        End If
                        ZHao = ZHao & "。第一轮赛：" & Time_str
                    End If
                    oWordApplic.Font.Size = TitleFontsize
                    oWordApplic.Font.Name = TitleFont
                    ' The title is written as its own paragraph, so every table below starts on a
                    ' fresh line after it.
                    oWordApplic.Writeln(time_sc & Item_group & Item_name & Item_type & ZHao)

                    Now_line = Now_line + 1
                    ' Refresh repaints the label at once. The loop runs without yielding to the
                    ' message loop, so without it the progress text would not show until the
                    ' method returned.
                    Label14.Text = Item_group & Item_name & "在整理中...."
                    Label14.Refresh()
                    '建表
                    If RadioStyle1.Checked = True Then
                        For i = 0 To rcount
                            ' On a group start, the group's own largest lane count is fetched.
                            ' RNumber is then sized per group, unlike style two, where one width
                            ' serves the whole item.
                            If itemgroup1 <> oldgroup Then
                                ItemGroupMaxdc = get_TemNum(Item_group, Item_name, Item_type, itemgroup1)
                                oWordApplic.ParagraphFormat.Alignment = 1
                                oWordApplic.Font.Size = TitleFontsize
                                oWordApplic.Font.Name = TitleFont
                                ' Right(itemgroup1, Length - InStr) keeps the text after the first
                                ' "第", and Left keeps the text before it. A label "A第3" gives
                                ' "（3分组，第1道(...)，A）".
                                oWordApplic.Writeln("（" & Strings.Right(itemgroup1, itemgroup1.Length - InStr(itemgroup1, "第")) & "分组，第1道(括号内是指每个单位安排的人数)," & Strings.Left(itemgroup1, InStr(itemgroup1, "第") - 1) & "）")
                                Now_line = Now_line + 1
                                unit_Head = True
                                ' The table's paragraphs are left-aligned. Borders start as None
                                ' and every text cell turns its own borders to Single, while the
                                ' 20.2-point row height applies to every row until changed.
                                oWordApplic.StartTable()
                                oWordApplic.ParagraphFormat.Alignment = 0
                                tableWidth = Aspose.Words.Tables.PreferredWidth.FromPercent(100)
                                oWordApplic.CellFormat.Borders.LineStyle = Aspose.Words.LineStyle.None
                                oWordApplic.RowFormat.Height = 20.2
                            End If
                            '获取行数
                            If ItemGroupMaxdc = 0 Then
                                RNumber = ListRNumber - 1
                            Else
                                ' bb is the ceiling of ItemGroupMaxdc over ListRNumber - 1, and
                                ' RNumber is then the ceiling of ItemGroupMaxdc over bb. Example:
                                ' 10 lanes with ListRNumber 9 give bb = 2 and RNumber = 5, so the
                                ' table gets two rows of 5 rather than 8 and 2.
                                If ItemGroupMaxdc / (ListRNumber - 1) > (ItemGroupMaxdc \ (ListRNumber - 1)) Then
                                    bb = (ItemGroupMaxdc \ (ListRNumber - 1)) + 1
                                Else
                                    bb = ItemGroupMaxdc \ (ListRNumber - 1)
                                End If
                                If ItemGroupMaxdc / bb > (ItemGroupMaxdc \ bb) Then
                                    RNumber = (ItemGroupMaxdc \ bb) + 1
                                Else
                                    RNumber = ItemGroupMaxdc \ bb
                                End If
                            End If
                            ' A previous row that reached RNumber + 1 cells (label plus RNumber
                            ' lanes) was already flushed, so this record starts a new row block
                            ' with fresh labels.
                            If td_num > RNumber Then
                                unit_Head = True
                            End If
                            ' Each new row block starts every collected row from its label alone.
                            ' Only the rows whose flags are on are reset here; the others are
                            ' never written.
                            If unit_Head = True Then
                                ' The four "分档次"/"不分档次" variants get "/" as the first-cell label;
                                ' every other pro_type gets "行：道次/".
                                If pro_type = "分档次" Or pro_type = "不分档次" Or pro_type = "分档次决赛" Or pro_type = "不分档次决赛" Then
                                    itemgroup2 = "/"
                                Else
                                    itemgroup2 = "行：道次/"
                                End If

                                ' With CheckBoxNN checked, a single "单位" row carries both the
                                ' column-0 value and the IdToName text. Otherwise number and name
                                ' rows are built separately, each only if its flag is set.
                                If CheckBoxNN.Checked = True Then
                                    company_name = "单位"
                                Else
                                    If ItemANum = True Then
                                        company_name = "编号"
                                    End If
                                    If ItemAname = True Then
                                        userName = "姓名"
                                    End If
                                End If
                                If ItemAUnit = True Or InStr(pro_type, "单人") > 0 Then
                                    GroupHao = "队员"
                                End If
                                ' td_num restarts at 1 because the label cell already occupies the
                                ' first position of the row.
                                td_num = 1
                                unit_Head = False
                            End If

                            ' A null lane in column 6 still adds an empty cell, so this record's
                            ' unit, name and member cells stay under the same column.
                            If IsDBNull(DSet.Tables("TemplateTable").Rows(i).Item(6)) Then
                                itemgroup2 = itemgroup2 & vbTab
                            Else
                                itemgroup2 = itemgroup2 & vbTab & DSet.Tables("TemplateTable").Rows(i).Item(6)
                            End If
                            td_num = td_num + 1
                            ' Unit cells are collected only when pro_type lacks "单人".
                            ' Single-person items show members instead.
                            If CheckBoxNN.Checked = True Then
                                If InStr(pro_type, "单人") <= 0 Then
                                    If IsDBNull(DSet.Tables("TemplateTable").Rows(i).Item(0)) Then
                                        company_name = company_name & vbTab
                                    Else
                                        company_name = company_name & vbTab & DSet.Tables("TemplateTable").Rows(i).Item(0)
                                    End If
                                    If Not IsDBNull(DSet.Tables("TemplateTable").Rows(i).Item(1)) Then
                                        ' vbCr is not a split character, so the IdToName text
                                        ' stays inside the same cell as the column-0 value and
                                        ' appears there as a second line.
                                        company_name = company_name & vbCr & IdToName(DSet.Tables("TemplateTable").Rows(i).Item(1))
                                    End If

                                End If
                            Else
                                ' Without CheckBoxNN, the number row holds column-0 values only,
                                ' and names go into their own row below.
                                If ItemANum = True And InStr(pro_type, "单人") <= 0 Then
                                    If IsDBNull(DSet.Tables("TemplateTable").Rows(i).Item(0)) Then
                                        company_name = company_name & vbTab
                                    Else
                                        company_name = company_name & vbTab & DSet.Tables("TemplateTable").Rows(i).Item(0)
                                    End If
                                End If
                                If ItemAname = True And InStr(pro_type, "单人") <= 0 Then
                                    ' A null column 1 leaves an empty name cell instead of calling
                                    ' IdToName, keeping the name row aligned with the lane row.
                                    userName = userName & vbTab & If(IsDBNull(DSet.Tables("TemplateTable").Rows(i).Item(1)), "", IdToName(DSet.Tables("TemplateTable").Rows(i).Item(1)))
                                End If

                            End If
                            ' The member row is built when ItemAUnit is set or pro_type contains
                            ' "单人". A null column 2 gives an empty cell.
                            If ItemAUnit = True Or InStr(pro_type, "单人") > 0 Then
                                GroupHao = GroupHao & vbTab & IIf(IsDBNull(DSet.Tables("TemplateTable").Rows(i).Item(2)), "", DSet.Tables("TemplateTable").Rows(i).Item(2))
                            End If
                            '判断是否换组
                            If i < rcount Then
                                If Not IsDBNull(DSet.Tables("TemplateTable").Rows(i).Item(5)) Then
                                    oldgroup = DSet.Tables("TemplateTable").Rows(i).Item(5)
                                End If
                                If Not IsDBNull(DSet.Tables("TemplateTable").Rows(i + 1).Item(5)) Then
                                    itemgroup1 = DSet.Tables("TemplateTable").Rows(i + 1).Item(5)
                                End If
                                ' The next row belongs to another group. Every collected row is
                                ' written out and the table is closed, and the next iteration
                                ' opens a new heading and table.
                                If itemgroup1 <> oldgroup Then
                                    ' Split yields one element per cell: the label first, then one
                                    ' per lane. k ends one past the last index, which equals the
                                    ' number of cells written.
                                    vat = Split(itemgroup2, vbTab)
                                    For k = 0 To UBound(vat)
                                        oWordApplic.InsertCell()
                                        oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                                        oWordApplic.ParagraphFormat.Alignment = 1
                                        oWordApplic.CellFormat.Borders.LineStyle = Aspose.Words.LineStyle.Single
                                        oWordApplic.Font.Size = BodyFontSize
                                        oWordApplic.Font.Name = BodyFont
                                        oWordApplic.Bold = False
                                        oWordApplic.Write(vat(k))
                                    Next
                                    ' Padding fills the row up to RNumber + 1 cells so short rows
                                    ' match full ones. Example: label plus 3 lanes leaves k = 4;
                                    ' with RNumber 5, blank cells 4 and 5 are added, giving 6.
                                    For j = k To RNumber
                                        oWordApplic.InsertCell()
                                        oWordApplic.Bold = False
                                    Next
                                    ' Every EndRow in this method is matched by an increment of
                                    ' Now_line, so the counter grows once for each table row and
                                    ' paragraph.
                                    Now_line = Now_line + 1
                                    oWordApplic.EndRow()
                                    ' The unit, number, name and member rows below are emitted in
                                    ' that fixed order under each lane row, each guarded by the
                                    ' same conditions used when it was collected.
                                    If CheckBoxNN.Checked = True Then
                                        If InStr(pro_type, "单人") <= 0 Then
                                            vat = Split(company_name, vbTab)
                                            For k = 0 To UBound(vat)
                                                oWordApplic.InsertCell()
                                                oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                                                oWordApplic.ParagraphFormat.Alignment = 1
                                                oWordApplic.CellFormat.Borders.LineStyle = Aspose.Words.LineStyle.Single
                                                oWordApplic.Font.Size = BodyFontSize
                                                oWordApplic.Font.Name = BodyFont
                                                oWordApplic.Bold = False
                                                oWordApplic.Write(vat(k))
                                            Next
                                            For j = k To RNumber
                                                oWordApplic.InsertCell()
                                                oWordApplic.Bold = False
                                            Next
                                            Now_line = Now_line + 1
                                            oWordApplic.EndRow()
                                        End If
                                    Else
                                        If ItemANum = True And InStr(pro_type, "单人") <= 0 Then
                                            vat = Split(company_name, vbTab)
                                            For k = 0 To UBound(vat)
                                                oWordApplic.InsertCell()
                                                oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                                                oWordApplic.ParagraphFormat.Alignment = 1
                                                oWordApplic.CellFormat.Borders.LineStyle = Aspose.Words.LineStyle.Single
                                                oWordApplic.Font.Size = BodyFontSize
                                                oWordApplic.Font.Name = BodyFont
                                                oWordApplic.Bold = False
                                                oWordApplic.Write(vat(k))
                                            Next
                                            For j = k To RNumber
                                                oWordApplic.InsertCell()
                                                oWordApplic.Bold = False
                                            Next
                                            Now_line = Now_line + 1
                                            oWordApplic.EndRow()
                                        End If
                                        If ItemAname = True And InStr(pro_type, "单人") <= 0 Then
                                            vat = Split(userName, vbTab)
                                            For k = 0 To UBound(vat)
                                                oWordApplic.InsertCell()
                                                oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                                                oWordApplic.ParagraphFormat.Alignment = 1
                                                oWordApplic.CellFormat.Borders.LineStyle = Aspose.Words.LineStyle.Single
                                                oWordApplic.Font.Size = BodyFontSize
                                                oWordApplic.Font.Name = BodyFont
                                                oWordApplic.Bold = False
                                                oWordApplic.Write(vat(k))
                                            Next
                                            For j = k To RNumber
                                                oWordApplic.InsertCell()
                                                oWordApplic.Bold = False
                                            Next
                                            Now_line = Now_line + 1
                                            oWordApplic.EndRow()
                                        End If
                                    End If
                                    ' The member row closes the block, since each group ends after
                                    ' all its label rows are written.
                                    If ItemAUnit = True Or InStr(pro_type, "单人") > 0 Then
                                        vat = Split(GroupHao, vbTab)
                                        For k = 0 To UBound(vat)
                                            oWordApplic.InsertCell()
                                            oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                                            oWordApplic.ParagraphFormat.Alignment = 1
                                            oWordApplic.CellFormat.Borders.LineStyle = Aspose.Words.LineStyle.Single
                                            oWordApplic.Font.Size = BodyFontSize
                                            oWordApplic.Font.Name = BodyFont
                                            oWordApplic.Bold = False
                                            oWordApplic.Write(vat(k))

                                        Next
                                        For j = k To RNumber
                                            oWordApplic.InsertCell()
                                            oWordApplic.Bold = False
                                        Next
                                        Now_line = Now_line + 1
                                        oWordApplic.EndRow()
                                    End If
                                    ' EndTable returns the finished table, and the 100 percent
                                    ' preferred width is set on it here. Without this the width
                                    ' chosen when the table was started would never be applied.
                                    oWordApplic.EndTable().PreferredWidth = tableWidth

                                Else
                                    ' Within the same group, rows are written only once the lane
                                    ' row is full, that is when td_num has passed RNumber. Shorter
                                    ' rows keep collecting, and the next iteration resets the
                                    ' labels for a new block.
                                    If td_num > RNumber Then
                                        ' A full row already has exactly RNumber + 1 cells, so the
                                        ' lane and unit rows here skip padding, and the table
                                        ' stays open for the group's next block.
                                        vat = Split(itemgroup2, vbTab)
                                        For k = 0 To UBound(vat)
                                            oWordApplic.InsertCell()
                                            oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                                            oWordApplic.ParagraphFormat.Alignment = 1
                                            oWordApplic.CellFormat.Borders.LineStyle = Aspose.Words.LineStyle.Single
                                            oWordApplic.Font.Size = BodyFontSize
                                            oWordApplic.Font.Name = BodyFont
                                            oWordApplic.Bold = False
                                            oWordApplic.Write(vat(k))
                                        Next
                                        Now_line = Now_line + 1
                                        oWordApplic.EndRow()
                                        If CheckBoxNN.Checked = True Then
                                            If InStr(pro_type, "单人") <= 0 Then
                                                vat = Split(company_name, vbTab)
                                                For k = 0 To UBound(vat)
                                                    oWordApplic.InsertCell()
                                                    oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                                                    oWordApplic.ParagraphFormat.Alignment = 1
                                                    oWordApplic.CellFormat.Borders.LineStyle = Aspose.Words.LineStyle.Single
                                                    oWordApplic.Font.Size = BodyFontSize
                                                    oWordApplic.Font.Name = BodyFont
                                                    oWordApplic.Bold = False
                                                    oWordApplic.Write(vat(k))
                                                Next
                                                Now_line = Now_line + 1
                                                oWordApplic.EndRow()
                                            End If
                                        Else
                                            If ItemANum = True And InStr(pro_type, "单人") <= 0 Then
                                                vat = Split(company_name, vbTab)
                                                For k = 0 To UBound(vat)
                                                    oWordApplic.InsertCell()
                                                    oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                                                    oWordApplic.ParagraphFormat.Alignment = 1
                                                    oWordApplic.CellFormat.Borders.LineStyle = Aspose.Words.LineStyle.Single
                                                    oWordApplic.Font.Size = BodyFontSize
                                                    oWordApplic.Font.Name = BodyFont
                                                    oWordApplic.Bold = False
                                                    oWordApplic.Write(vat(k))
                                                Next
                                                Now_line = Now_line + 1
                                                oWordApplic.EndRow()
                                            End If
                                            If ItemAname = True And InStr(pro_type, "单人") <= 0 Then
                                                vat = Split(userName, vbTab)
                                                For k = 0 To UBound(vat)
                                                    oWordApplic.InsertCell()
                                                    oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                                                    oWordApplic.ParagraphFormat.Alignment = 1
                                                    oWordApplic.CellFormat.Borders.LineStyle = Aspose.Words.LineStyle.Single
                                                    oWordApplic.Font.Size = BodyFontSize
                                                    oWordApplic.Font.Name = BodyFont
                                                    oWordApplic.Bold = False
                                                    oWordApplic.Write(vat(k))
                                                Next
                                                Now_line = Now_line + 1
                                                oWordApplic.EndRow()
                                            End If
                                        End If
                                        ' The member row keeps the padding loop, which adds
                                        ' nothing when its row is already full.
                                        If ItemAUnit = True Or InStr(pro_type, "单人") > 0 Then
                                            vat = Split(GroupHao, vbTab)
                                            For k = 0 To UBound(vat)
                                                oWordApplic.InsertCell()
                                                oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                                                oWordApplic.ParagraphFormat.Alignment = 1
                                                oWordApplic.CellFormat.Borders.LineStyle = Aspose.Words.LineStyle.Single
                                                oWordApplic.Font.Size = BodyFontSize
                                                oWordApplic.Font.Name = BodyFont
                                                oWordApplic.Bold = False
                                                oWordApplic.Write(vat(k))
                                            Next
                                            For j = k To RNumber
                                                oWordApplic.InsertCell()
                                                oWordApplic.Bold = False
                                            Next
                                            Now_line = Now_line + 1
                                            oWordApplic.EndRow()
                                        End If
                                    End If
                                End If
                            Else
                                ' The last record flushes the partly filled row block, pads it
                                ' like a group change, and closes the final table of the item.
                                vat = Split(itemgroup2, vbTab)
                                For k = 0 To UBound(vat)
                                    oWordApplic.InsertCell()
                                    oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                                    oWordApplic.ParagraphFormat.Alignment = 1
                                    oWordApplic.CellFormat.Borders.LineStyle = Aspose.Words.LineStyle.Single
                                    oWordApplic.Font.Size = BodyFontSize
                                    oWordApplic.Font.Name = BodyFont
                                    oWordApplic.Bold = False
                                    oWordApplic.Write(vat(k))
                                Next
                                For j = k To RNumber
                                    oWordApplic.InsertCell()
                                    oWordApplic.Bold = False
                                Next
                                Now_line = Now_line + 1
                                oWordApplic.EndRow()
                                If CheckBoxNN.Checked = True Then
                                    If InStr(pro_type, "单人") <= 0 Then
                                        vat = Split(company_name, vbTab)
                                        For k = 0 To UBound(vat)
                                            oWordApplic.InsertCell()
                                            oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                                            oWordApplic.ParagraphFormat.Alignment = 1
                                            oWordApplic.CellFormat.Borders.LineStyle = Aspose.Words.LineStyle.Single
                                            oWordApplic.Font.Size = BodyFontSize
                                            oWordApplic.Font.Name = BodyFont
                                            oWordApplic.Bold = False
                                            oWordApplic.Write(vat(k))
                                        Next
                                        For j = k To RNumber
                                            oWordApplic.InsertCell()
                                            oWordApplic.Bold = False
                                        Next
                                        Now_line = Now_line + 1
                                        oWordApplic.EndRow()
                                    End If
                                Else
                                    If ItemANum = True And InStr(pro_type, "单人") <= 0 Then
                                        vat = Split(company_name, vbTab)
                                        For k = 0 To UBound(vat)
                                            oWordApplic.InsertCell()
                                            oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                                            oWordApplic.ParagraphFormat.Alignment = 1
                                            oWordApplic.CellFormat.Borders.LineStyle = Aspose.Words.LineStyle.Single
                                            oWordApplic.Font.Size = BodyFontSize
                                            oWordApplic.Font.Name = BodyFont
                                            oWordApplic.Bold = False
                                            oWordApplic.Write(vat(k))
                                        Next
                                        For j = k To RNumber
                                            oWordApplic.InsertCell()
                                            oWordApplic.Bold = False
                                        Next
                                        Now_line = Now_line + 1
                                        oWordApplic.EndRow()
                                    End If
                                    If ItemAname = True And InStr(pro_type, "单人") <= 0 Then
                                        vat = Split(userName, vbTab)
                                        For k = 0 To UBound(vat)
                                            oWordApplic.InsertCell()
                                            oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                                            oWordApplic.ParagraphFormat.Alignment = 1
                                            oWordApplic.CellFormat.Borders.LineStyle = Aspose.Words.LineStyle.Single
                                            oWordApplic.Font.Size = BodyFontSize
                                            oWordApplic.Font.Name = BodyFont
                                            oWordApplic.Bold = False
                                            oWordApplic.Write(vat(k))
                                        Next
                                        For j = k To RNumber
                                            oWordApplic.InsertCell()
                                            oWordApplic.Bold = False
                                        Next
                                        Now_line = Now_line + 1
                                        oWordApplic.EndRow()
                                    End If
                                End If
                                If ItemAUnit = True Or InStr(pro_type, "单人") > 0 Then
                                    vat = Split(GroupHao, vbTab)
                                    For k = 0 To UBound(vat)
                                        oWordApplic.InsertCell()
                                        oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                                        oWordApplic.ParagraphFormat.Alignment = 1
                                        oWordApplic.CellFormat.Borders.LineStyle = Aspose.Words.LineStyle.Single
                                        oWordApplic.Font.Size = BodyFontSize
                                        oWordApplic.Font.Name = BodyFont
                                        oWordApplic.Bold = False
                                        oWordApplic.Write(vat(k))
                                    Next
                                    For j = k To RNumber
                                        oWordApplic.InsertCell()
                                        oWordApplic.Bold = False
                                    Next
                                    Now_line = Now_line + 1
                                    oWordApplic.EndRow()
                                End If
                                ' After the loop the builder sits after the last table, ready for
                                ' the next call's MoveToDocumentEnd.
                                oWordApplic.EndTable().PreferredWidth = tableWidth
                            End If

                        Next
                    ElseIf RadioStyle2.Checked = True Then
                        ' Style two writes no heading paragraph per group; instead zijian puts the
                        ' group text in the first cell of the group's first lane row. One RNumber
                        ' from getMaxdc serves every group, so all of the item's tables share a
                        ' column count.
                        Dim zijian As String = ""
                        ' getMaxdc gives the item's overall largest lane count. The same ceiling
                        ' arithmetic as style one then spreads it evenly: 10 with ListRNumber 9
                        ' again yields RNumber 5.
                        Dim td_nums As Integer = getMaxdc(Item_group, Item_name, Item_type, pro_type)
                        '获取行数
                        If td_nums = 0 Then
                            RNumber = ListRNumber - 1
                        Else
                            If td_nums / (ListRNumber - 1) > (td_nums \ (ListRNumber - 1)) Then
                                bb = (td_nums \ (ListRNumber - 1)) + 1
                            Else
                                bb = td_nums \ (ListRNumber - 1)
                            End If
                            If td_nums / bb > (td_nums \ bb) Then
                                RNumber = (td_nums \ bb) + 1
                            Else
                                RNumber = td_nums \ bb
                            End If
                        End If
                        For i = 0 To rcount
                            ' Only a group start sets the first-cell text. Rows that wrap inside a
                            ' group begin with an empty first cell, because zijian is cleared once
                            ' it has been used.
                            If itemgroup1 <> oldgroup Then
                                '行增加分组要求
                                zijian = "（" & Strings.Right(itemgroup1, itemgroup1.Length - InStr(itemgroup1, "第")) & "）"
                                ' Setting unit_Head on a group change also resets td_num, so a new
                                ' group always starts a fresh row even if the previous one was not
                                ' full.
                                unit_Head = True
                            End If
                            If td_num > RNumber Then
                                unit_Head = True
                            End If

                            If unit_Head = True Then
                                ' The unit, name and member rows start empty rather than with a
                                ' label text. Each record adds a tab before its value, so their
                                ' first cell stays blank under the group cell.
                                itemgroup2 = zijian
                                zijian = ""
                                company_name = ""
                                userName = ""
                                GroupHao = ""
                                td_num = 1
                                unit_Head = False
                            End If

                            ' A null lane still takes a column and counts toward td_num, so the
                            ' row wraps at the same width.
                            If IsDBNull(DSet.Tables("TemplateTable").Rows(i).Item(6)) Then
                                itemgroup2 = itemgroup2 & vbTab
                                td_num = td_num + 1
                            Else
                                ' This runs only on a group's first record, when itemgroup2 still
                                ' ends with the group text's closing bracket. If that record's
                                ' lane is not 1, numbered placeholder columns fill the gap.
                                ' Example: first lane 3 adds columns 1 and 2 with empty cells
                                ' beneath, then lane 3. CInt throws if column 6 is not numeric.
                                If Strings.Right(itemgroup2, 1) = "）" And CInt(DSet.Tables("TemplateTable").Rows(i).Item(6)) <> 1 Then
                                    For ic As Integer = 1 To CInt(DSet.Tables("TemplateTable").Rows(i).Item(6)) - 1
                                        itemgroup2 = itemgroup2 & vbTab & ic
                                        company_name = company_name & vbTab
                                        userName = userName & vbTab
                                        GroupHao = GroupHao & vbTab
                                        ' For "分档次" and "不分档次" every lane column gets the "段"
                                        ' suffix, the placeholders included. The "决赛" variants
                                        ' keep bare numbers.
                                        If pro_type = "分档次" Or pro_type = "不分档次" Then
                                            itemgroup2 = itemgroup2 & "段"
                                        End If
                                        ' Placeholder columns count toward td_num like real lanes,
                                        ' so they shorten how many records fit before the row
                                        ' wraps.
                                        td_num = td_num + 1
                                    Next

                                End If
                                ' The real lane value follows any placeholders, giving each record
                                ' its own column.
                                itemgroup2 = itemgroup2 & vbTab & DSet.Tables("TemplateTable").Rows(i).Item(6)
                                If pro_type = "分档次" Or pro_type = "不分档次" Then
                                    itemgroup2 = itemgroup2 & "段"
                                End If
                                td_num = td_num + 1
                            End If
                            ' The unit, number, name and member cells follow the same rules as
                            ' style one, but start with no label text.
                            If CheckBoxNN.Checked = True Then
                                If InStr(pro_type, "单人") <= 0 Then
                                    If IsDBNull(DSet.Tables("TemplateTable").Rows(i).Item(0)) Then
                                        company_name = company_name & vbTab
                                    Else
                                        company_name = company_name & vbTab & DSet.Tables("TemplateTable").Rows(i).Item(0)
                                    End If
                                    If Not IsDBNull(DSet.Tables("TemplateTable").Rows(i).Item(1)) Then
                                        company_name = company_name & vbCr & IdToName(DSet.Tables("TemplateTable").Rows(i).Item(1))
                                    End If
                                End If
                            Else
                                If ItemANum = True And InStr(pro_type, "单人") <= 0 Then
                                    If IsDBNull(DSet.Tables("TemplateTable").Rows(i).Item(0)) Then
                                        company_name = company_name & vbTab
                                    Else
                                        company_name = company_name & vbTab & DSet.Tables("TemplateTable").Rows(i).Item(0)
                                    End If
                                End If
                                If ItemAname = True And InStr(pro_type, "单人") <= 0 Then
                                    userName = userName & vbTab & If(IsDBNull(DSet.Tables("TemplateTable").Rows(i).Item(1)), "", IdToName(DSet.Tables("TemplateTable").Rows(i).Item(1)))
                                End If
                            End If
                            If ItemAUnit = True Or InStr(pro_type, "单人") > 0 Then
                                GroupHao = GroupHao & vbTab & IIf(IsDBNull(DSet.Tables("TemplateTable").Rows(i).Item(2)), "", DSet.Tables("TemplateTable").Rows(i).Item(2))
                            End If
                            '判断是否换组
                            If i < rcount Then
                                ' Group-change detection works as in style one, with a null label
                                ' treated as unchanged.
                                If Not IsDBNull(DSet.Tables("TemplateTable").Rows(i).Item(5)) Then
                                    oldgroup = DSet.Tables("TemplateTable").Rows(i).Item(5)
                                End If
                                If Not IsDBNull(DSet.Tables("TemplateTable").Rows(i + 1).Item(5)) Then
                                    itemgroup1 = DSet.Tables("TemplateTable").Rows(i + 1).Item(5)
                                End If
                                ' A group change writes every collected row and ends the table.
                                ' The next record's group text starts a new row and a new table.
                                If itemgroup1 <> oldgroup Then
                                    vat = Split(itemgroup2, vbTab)
                                    For k = 0 To UBound(vat)
                                        oWordApplic.InsertCell()
                                        oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                                        ' Style two fixes every cell at 20 points wide, including
                                        ' the padding cells, instead of setting a percentage width
                                        ' on the finished table.
                                        oWordApplic.CellFormat.Width = 20
                                        oWordApplic.ParagraphFormat.Alignment = 1
                                        oWordApplic.CellFormat.Borders.LineStyle = Aspose.Words.LineStyle.Single
                                        oWordApplic.Font.Size = BodyFontSize
                                        oWordApplic.Font.Name = BodyFont
                                        oWordApplic.Bold = False
                                        oWordApplic.Write(vat(k))
                                    Next
                                    For j = k To RNumber
                                        oWordApplic.InsertCell()
                                        oWordApplic.Bold = False
                                    Next
                                    Now_line = Now_line + 1
                                    oWordApplic.EndRow()
                                    If CheckBoxNN.Checked = True Then
                                        If InStr(pro_type, "单人") <= 0 Then
                                            vat = Split(company_name, vbTab)
                                            For k = 0 To UBound(vat)
                                                oWordApplic.InsertCell()
                                                oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                                                oWordApplic.CellFormat.Width = 20
                                                oWordApplic.ParagraphFormat.Alignment = 1
                                                oWordApplic.CellFormat.Borders.LineStyle = Aspose.Words.LineStyle.Single
                                                oWordApplic.Font.Size = BodyFontSize
                                                oWordApplic.Font.Name = BodyFont
                                                oWordApplic.Bold = False
                                                oWordApplic.Write(vat(k))
                                            Next
                                            For j = k To RNumber
                                                oWordApplic.InsertCell()
                                                oWordApplic.Bold = False
                                            Next
                                            Now_line = Now_line + 1
                                            oWordApplic.EndRow()
                                        End If
                                    Else
                                        If ItemANum = True And InStr(pro_type, "单人") <= 0 Then
                                            vat = Split(company_name, vbTab)
                                            For k = 0 To UBound(vat)
                                                oWordApplic.InsertCell()
                                                oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                                                oWordApplic.CellFormat.Width = 20
                                                oWordApplic.ParagraphFormat.Alignment = 1
                                                oWordApplic.CellFormat.Borders.LineStyle = Aspose.Words.LineStyle.Single
                                                oWordApplic.Font.Size = BodyFontSize
                                                oWordApplic.Font.Name = BodyFont
                                                oWordApplic.Bold = False
                                                oWordApplic.Write(vat(k))
                                            Next
                                            For j = k To RNumber
                                                oWordApplic.InsertCell()
                                                oWordApplic.Bold = False
                                            Next
                                            Now_line = Now_line + 1
                                            oWordApplic.EndRow()
                                        End If
                                        If ItemAname = True And InStr(pro_type, "单人") <= 0 Then
                                            vat = Split(userName, vbTab)
                                            For k = 0 To UBound(vat)
                                                oWordApplic.InsertCell()
                                                oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                                                oWordApplic.CellFormat.Width = 20
                                                oWordApplic.ParagraphFormat.Alignment = 1
                                                oWordApplic.CellFormat.Borders.LineStyle = Aspose.Words.LineStyle.Single
                                                oWordApplic.Font.Size = BodyFontSize
                                                oWordApplic.Font.Name = BodyFont
                                                oWordApplic.Bold = False
                                                oWordApplic.Write(vat(k))
                                            Next
                                            For j = k To RNumber
                                                oWordApplic.InsertCell()
                                                oWordApplic.Bold = False
                                            Next
                                            Now_line = Now_line + 1
                                            oWordApplic.EndRow()
                                        End If
                                    End If
                                    If ItemAUnit = True Or InStr(pro_type, "单人") > 0 Then
                                        vat = Split(GroupHao, vbTab)
                                        For k = 0 To UBound(vat)
                                            oWordApplic.InsertCell()
                                            oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                                            oWordApplic.CellFormat.Width = 20
                                            oWordApplic.ParagraphFormat.Alignment = 1
                                            oWordApplic.CellFormat.Borders.LineStyle = Aspose.Words.LineStyle.Single
                                            oWordApplic.Font.Size = BodyFontSize
                                            oWordApplic.Font.Name = BodyFont
                                            oWordApplic.Bold = False
                                            oWordApplic.Write(vat(k))
                                        Next
                                        For j = k To RNumber
                                            oWordApplic.InsertCell()
                                            oWordApplic.Bold = False
                                        Next
                                        Now_line = Now_line + 1
                                        oWordApplic.EndRow()
                                    End If
                                    ' No preferred width is applied here, so each style-two table
                                    ' keeps its fixed 20-point cells.
                                    oWordApplic.EndTable()

                                Else
                                    ' A full row within a group is written without padding, and
                                    ' the table stays open for the next row block.
                                    If td_num > RNumber Then
                                        vat = Split(itemgroup2, vbTab)
                                        For k = 0 To UBound(vat)
                                            oWordApplic.InsertCell()
                                            oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                                            oWordApplic.CellFormat.Width = 20
                                            oWordApplic.ParagraphFormat.Alignment = 1
                                            oWordApplic.CellFormat.Borders.LineStyle = Aspose.Words.LineStyle.Single
                                            oWordApplic.Font.Size = BodyFontSize
                                            oWordApplic.Font.Name = BodyFont
                                            oWordApplic.Bold = False
                                            oWordApplic.Write(vat(k))
                                        Next
                                        Now_line = Now_line + 1
                                        oWordApplic.EndRow()
                                        If CheckBoxNN.Checked = True Then
                                            If InStr(pro_type, "单人") <= 0 Then
                                                vat = Split(company_name, vbTab)
                                                For k = 0 To UBound(vat)
                                                    oWordApplic.InsertCell()
                                                    oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                                                    oWordApplic.CellFormat.Width = 20
                                                    oWordApplic.ParagraphFormat.Alignment = 1
                                                    oWordApplic.CellFormat.Borders.LineStyle = Aspose.Words.LineStyle.Single
                                                    oWordApplic.Font.Size = BodyFontSize
                                                    oWordApplic.Font.Name = BodyFont
                                                    oWordApplic.Bold = False
                                                    oWordApplic.Write(vat(k))
                                                Next
                                                Now_line = Now_line + 1
                                                oWordApplic.EndRow()
                                            End If
                                        Else
                                            If ItemANum = True And InStr(pro_type, "单人") <= 0 Then
                                                vat = Split(company_name, vbTab)
                                                For k = 0 To UBound(vat)
                                                    oWordApplic.InsertCell()
                                                    oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                                                    oWordApplic.CellFormat.Width = 20
                                                    oWordApplic.ParagraphFormat.Alignment = 1
                                                    oWordApplic.CellFormat.Borders.LineStyle = Aspose.Words.LineStyle.Single
                                                    oWordApplic.Font.Size = BodyFontSize
                                                    oWordApplic.Font.Name = BodyFont
                                                    oWordApplic.Bold = False
                                                    oWordApplic.Write(vat(k))
                                                Next
                                                Now_line = Now_line + 1
                                                oWordApplic.EndRow()
                                            End If
                                            If ItemAname = True And InStr(pro_type, "单人") <= 0 Then
                                                vat = Split(userName, vbTab)
                                                For k = 0 To UBound(vat)
                                                    oWordApplic.InsertCell()
                                                    oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                                                    oWordApplic.CellFormat.Width = 20
                                                    oWordApplic.ParagraphFormat.Alignment = 1
                                                    oWordApplic.CellFormat.Borders.LineStyle = Aspose.Words.LineStyle.Single
                                                    oWordApplic.Font.Size = BodyFontSize
                                                    oWordApplic.Font.Name = BodyFont
                                                    oWordApplic.Bold = False
                                                    oWordApplic.Write(vat(k))
                                                Next
                                                Now_line = Now_line + 1
                                                oWordApplic.EndRow()
                                            End If
                                        End If
                                        If ItemAUnit = True Or InStr(pro_type, "单人") > 0 Then
                                            vat = Split(GroupHao, vbTab)
                                            For k = 0 To UBound(vat)
                                                oWordApplic.InsertCell()
                                                oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                                                oWordApplic.CellFormat.Width = 20
                                                oWordApplic.ParagraphFormat.Alignment = 1
                                                oWordApplic.CellFormat.Borders.LineStyle = Aspose.Words.LineStyle.Single
                                                oWordApplic.Font.Size = BodyFontSize
                                                oWordApplic.Font.Name = BodyFont
                                                oWordApplic.Bold = False
                                                oWordApplic.Write(vat(k))
                                            Next
                                            For j = k To RNumber
                                                oWordApplic.InsertCell()
                                                oWordApplic.Bold = False
                                            Next
                                            Now_line = Now_line + 1
                                            oWordApplic.EndRow()
                                        End If
                                    End If
                                End If
                            Else
                                ' The final record flushes whatever is collected, pads each row to
                                ' RNumber + 1 cells, and closes the last table.
                                vat = Split(itemgroup2, vbTab)
                                For k = 0 To UBound(vat)
                                    oWordApplic.InsertCell()
                                    oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                                    oWordApplic.CellFormat.Width = 20
                                    oWordApplic.ParagraphFormat.Alignment = 1
                                    oWordApplic.CellFormat.Borders.LineStyle = Aspose.Words.LineStyle.Single
                                    oWordApplic.Font.Size = BodyFontSize
                                    oWordApplic.Font.Name = BodyFont
                                    oWordApplic.Bold = False
                                    oWordApplic.Write(vat(k))
                                Next
                                For j = k To RNumber
                                    oWordApplic.InsertCell()
                                    oWordApplic.Bold = False
                                Next
                                Now_line = Now_line + 1
                                oWordApplic.EndRow()
                                If CheckBoxNN.Checked = True Then
                                    If InStr(pro_type, "单人") <= 0 Then
                                        vat = Split(company_name, vbTab)
                                        For k = 0 To UBound(vat)
                                            oWordApplic.InsertCell()
                                            oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                                            oWordApplic.CellFormat.Width = 20
                                            oWordApplic.ParagraphFormat.Alignment = 1
                                            oWordApplic.CellFormat.Borders.LineStyle = Aspose.Words.LineStyle.Single
                                            oWordApplic.Font.Size = BodyFontSize
                                            oWordApplic.Font.Name = BodyFont
                                            oWordApplic.Bold = False
                                            oWordApplic.Write(vat(k))
                                        Next
                                        For j = k To RNumber
                                            oWordApplic.InsertCell()
                                            oWordApplic.Bold = False
                                        Next
                                        Now_line = Now_line + 1
                                        oWordApplic.EndRow()
                                    End If
                                Else
                                    If ItemANum = True And InStr(pro_type, "单人") <= 0 Then
                                        vat = Split(company_name, vbTab)
                                        For k = 0 To UBound(vat)
                                            oWordApplic.InsertCell()
                                            oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                                            oWordApplic.CellFormat.Width = 20
                                            oWordApplic.ParagraphFormat.Alignment = 1
                                            oWordApplic.CellFormat.Borders.LineStyle = Aspose.Words.LineStyle.Single
                                            oWordApplic.Font.Size = BodyFontSize
                                            oWordApplic.Font.Name = BodyFont
                                            oWordApplic.Bold = False
                                            oWordApplic.Write(vat(k))
                                        Next
                                        For j = k To RNumber
                                            oWordApplic.InsertCell()
                                            oWordApplic.Bold = False
                                        Next
                                        Now_line = Now_line + 1
                                        oWordApplic.EndRow()
                                    End If
                                    If ItemAname = True And InStr(pro_type, "单人") <= 0 Then
                                        vat = Split(userName, vbTab)
                                        For k = 0 To UBound(vat)
                                            oWordApplic.InsertCell()
                                            oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                                            oWordApplic.CellFormat.Width = 20
                                            oWordApplic.ParagraphFormat.Alignment = 1
                                            oWordApplic.CellFormat.Borders.LineStyle = Aspose.Words.LineStyle.Single
                                            oWordApplic.Font.Size = BodyFontSize
                                            oWordApplic.Font.Name = BodyFont
                                            oWordApplic.Bold = False
                                            oWordApplic.Write(vat(k))
                                        Next
                                        For j = k To RNumber
                                            oWordApplic.InsertCell()
                                            oWordApplic.Bold = False
                                        Next
                                        Now_line = Now_line + 1
                                        oWordApplic.EndRow()
                                    End If
                                End If
                                If ItemAUnit = True Or InStr(pro_type, "单人") > 0 Then
                                    vat = Split(GroupHao, vbTab)
                                    For k = 0 To UBound(vat)
                                        oWordApplic.InsertCell()
                                        oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                                        oWordApplic.CellFormat.Width = 20
                                        oWordApplic.ParagraphFormat.Alignment = 1
                                        oWordApplic.CellFormat.Borders.LineStyle = Aspose.Words.LineStyle.Single
                                        oWordApplic.Font.Size = BodyFontSize
                                        oWordApplic.Font.Name = BodyFont
                                        oWordApplic.Bold = False
                                        oWordApplic.Write(vat(k))
                                    Next
                                    ' In this last member row only, the padding cells also get the
                                    ' 20-point width, matching the cells written before them.
                                    For j = k To RNumber
                                        oWordApplic.InsertCell()
                                        oWordApplic.CellFormat.Width = 20
                                        oWordApplic.Bold = False
                                    Next
                                    Now_line = Now_line + 1
                                    oWordApplic.EndRow()
                                End If
                                oWordApplic.EndTable()
                            End If

                        Next
                    Else
                        ' Style three puts each record's cells side by side. tehs_num is the
                        ' number of cells per record: one lane cell plus one each for number, name
                        ' and member when their conditions hold.
                        Dim tehs_num As Integer = 1
                        RNumber = 1
                        If ItemANum = True And InStr(pro_type, "单人") <= 0 Then
                            tehs_num = tehs_num + 1
                        End If
                        If ItemAname = True And InStr(pro_type, "单人") <= 0 Then
                            tehs_num = tehs_num + 1
                        End If
                        If ItemAUnit = True Or InStr(pro_type, "单人") > 0 Then
                            tehs_num = tehs_num + 1
                        End If
                        ' bb is how many record blocks fit in ListRNumber - 1 columns, with a
                        ' minimum of 1. Example: ListRNumber 9 and tehs_num 3 give bb 2 and
                        ' RNumber 6. A quotient of 0, including when ListRNumber is 1, becomes 1,
                        ' so no division by zero can occur here.
                        If (ListRNumber - 1) \ tehs_num > 0 Then
                            bb = (ListRNumber - 1) \ tehs_num
                        Else
                            bb = ((ListRNumber - 1) \ tehs_num) + 1
                        End If
                        RNumber = tehs_num * bb
                        ' td_num counts data cells in the current row from 0. A row is full when
                        ' it reaches RNumber, the width of the header row.
                        td_num = 0
                        For i = 0 To rcount
                            ' Each group gets a heading paragraph, a new full-width table and a
                            ' header row that repeats the block labels bb times. CheckBoxNN plays
                            ' no part in this layout.
                            If itemgroup1 <> oldgroup Then
                                oWordApplic.ParagraphFormat.Alignment = 1
                                oWordApplic.Font.Size = BodyFontSize
                                ' Only the size is set for this heading, so its font name is
                                ' whatever the builder used last.
                                oWordApplic.Writeln("（" & Strings.Right(itemgroup1, itemgroup1.Length - InStr(itemgroup1, "第")) & "分组，第1道(括号内是指每个单位安排的人数)," & Strings.Left(itemgroup1, InStr(itemgroup1, "第") - 1) & "）")
                                Now_line = Now_line + 1
                                unit_Head = True
                                oWordApplic.StartTable()
                                oWordApplic.ParagraphFormat.Alignment = 0
                                tableWidth = Aspose.Words.Tables.PreferredWidth.FromPercent(100)
                                oWordApplic.CellFormat.Borders.LineStyle = Aspose.Words.LineStyle.None
                                oWordApplic.RowFormat.Height = 20.2
                                ' Each header block holds the same labels, in the same order and
                                ' under the same conditions, as each record's cells, so every data
                                ' cell lines up under its label.
                                For j = 1 To bb
                                    oWordApplic.InsertCell()
                                    oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                                    oWordApplic.ParagraphFormat.Alignment = 1
                                    oWordApplic.CellFormat.Borders.LineStyle = Aspose.Words.LineStyle.Single
                                    oWordApplic.Font.Size = BodyFontSize
                                    oWordApplic.Font.Name = BodyFont
                                    oWordApplic.Bold = False
                                    If pro_type = "分档次" Or pro_type = "不分档次" Or pro_type = "分档次决赛" Or pro_type = "不分档次决赛" Then
                                        oWordApplic.Write("/")
                                    Else
                                        oWordApplic.Write("行：道次/")
                                    End If
                                    If ItemANum = True And InStr(pro_type, "单人") <= 0 Then
                                        oWordApplic.InsertCell()
                                        oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                                        oWordApplic.ParagraphFormat.Alignment = 1
                                        oWordApplic.CellFormat.Borders.LineStyle = Aspose.Words.LineStyle.Single
                                        oWordApplic.Font.Size = BodyFontSize
                                        oWordApplic.Font.Name = BodyFont
                                        oWordApplic.Bold = False
                                        oWordApplic.Write("编号")
                                    End If
                                    If ItemAname = True And InStr(pro_type, "单人") <= 0 Then
                                        oWordApplic.InsertCell()
                                        oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                                        oWordApplic.ParagraphFormat.Alignment = 1
                                        oWordApplic.CellFormat.Borders.LineStyle = Aspose.Words.LineStyle.Single
                                        oWordApplic.Font.Size = BodyFontSize
                                        oWordApplic.Font.Name = BodyFont
                                        oWordApplic.Bold = False
                                        oWordApplic.Write("姓名")
                                    End If
                                    If ItemAUnit = True Or InStr(pro_type, "单人") > 0 Then
                                        oWordApplic.InsertCell()
                                        oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                                        oWordApplic.ParagraphFormat.Alignment = 1
                                        oWordApplic.CellFormat.Borders.LineStyle = Aspose.Words.LineStyle.Single
                                        oWordApplic.Font.Size = BodyFontSize
                                        oWordApplic.Font.Name = BodyFont
                                        oWordApplic.Bold = False
                                        oWordApplic.Write("队员")
                                    End If
                                Next
                                ' The header row has RNumber cells and is closed at once, so the
                                ' first record starts a new row at td_num 0.
                                td_num = 0
                                Now_line = Now_line + 1
                                oWordApplic.EndRow()

                            End If
                            ' A null lane inserts a bare cell that keeps the builder's current
                            ' cell and font settings, so it still occupies one column.
                            If IsDBNull(DSet.Tables("TemplateTable").Rows(i).Item(6)) Then
                                oWordApplic.InsertCell()
                                oWordApplic.Bold = False
                            Else
                                oWordApplic.InsertCell()
                                oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                                oWordApplic.ParagraphFormat.Alignment = 1
                                oWordApplic.CellFormat.Borders.LineStyle = Aspose.Words.LineStyle.Single
                                oWordApplic.Font.Size = BodyFontSize
                                oWordApplic.Font.Name = BodyFont
                                oWordApplic.Bold = False
                                oWordApplic.Write(DSet.Tables("TemplateTable").Rows(i).Item(6))
                            End If
                            ' td_num rises once for each cell a record writes, so it always equals
                            ' the number of cells already placed in the current row.
                            td_num = td_num + 1
                            If ItemANum = True And InStr(pro_type, "单人") <= 0 Then
                                If IsDBNull(DSet.Tables("TemplateTable").Rows(i).Item(0)) Then
                                    oWordApplic.InsertCell()
                                    oWordApplic.Bold = False
                                Else
                                    oWordApplic.InsertCell()
                                    oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                                    oWordApplic.ParagraphFormat.Alignment = 1
                                    oWordApplic.CellFormat.Borders.LineStyle = Aspose.Words.LineStyle.Single
                                    oWordApplic.Font.Size = BodyFontSize
                                    oWordApplic.Font.Name = BodyFont
                                    oWordApplic.Bold = False
                                    oWordApplic.Write(DSet.Tables("TemplateTable").Rows(i).Item(0))
                                End If
                                td_num = td_num + 1
                            End If
                            If ItemAname = True And InStr(pro_type, "单人") <= 0 Then
                                oWordApplic.InsertCell()
                                oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                                oWordApplic.ParagraphFormat.Alignment = 1
                                oWordApplic.CellFormat.Borders.LineStyle = Aspose.Words.LineStyle.Single
                                oWordApplic.Font.Size = BodyFontSize
                                oWordApplic.Font.Name = BodyFont
                                oWordApplic.Bold = False
                                ' The name cell shows IdToName of column 1, or an empty string
                                ' when that value is null.
                                oWordApplic.Write(If(IsDBNull(DSet.Tables("TemplateTable").Rows(i).Item(1)), "", IdToName(DSet.Tables("TemplateTable").Rows(i).Item(1))))
                                td_num = td_num + 1
                            End If
                            If ItemAUnit = True Or InStr(pro_type, "单人") > 0 Then
                                oWordApplic.InsertCell()
                                oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                                oWordApplic.ParagraphFormat.Alignment = 1
                                oWordApplic.CellFormat.Borders.LineStyle = Aspose.Words.LineStyle.Single
                                oWordApplic.Font.Size = BodyFontSize
                                oWordApplic.Font.Name = BodyFont
                                oWordApplic.Bold = False
                                oWordApplic.Write(IIf(IsDBNull(DSet.Tables("TemplateTable").Rows(i).Item(2)), "", DSet.Tables("TemplateTable").Rows(i).Item(2)))
                                td_num = td_num + 1
                            End If
                            ' Group-change detection again treats a null label as the previous
                            ' group, as in the other styles.
                            If i < rcount Then
                                If Not IsDBNull(DSet.Tables("TemplateTable").Rows(i).Item(5)) Then
                                    oldgroup = DSet.Tables("TemplateTable").Rows(i).Item(5)
                                End If
                                If Not IsDBNull(DSet.Tables("TemplateTable").Rows(i + 1).Item(5)) Then
                                    itemgroup1 = DSet.Tables("TemplateTable").Rows(i + 1).Item(5)
                                End If
                                ' At a group change the current row is padded to RNumber cells,
                                ' then the row and the table are ended. The next iteration writes
                                ' the new group's heading and header row.
                                If oldgroup <> itemgroup1 Then
                                    ' Example: RNumber 6 with one three-cell record in the row
                                    ' leaves td_num 3, so cells 4 to 6 are added blank.
                                    For j = td_num + 1 To RNumber
                                        oWordApplic.InsertCell()
                                        oWordApplic.Bold = False
                                    Next
                                    td_num = 0
                                    Now_line = Now_line + 1
                                    oWordApplic.EndRow()
                                    oWordApplic.EndTable().PreferredWidth = tableWidth
                                Else
                                    ' Within a group, a row ends only once it holds RNumber cells,
                                    ' and the next record starts a fresh row in the same table.
                                    If td_num >= RNumber Then
                                        td_num = 0
                                        Now_line = Now_line + 1
                                        oWordApplic.EndRow()
                                    End If
                                End If
                            Else
                                ' The last record pads and closes its row and the table. If the
                                ' row is already full the padding loop adds nothing.
                                For j = td_num + 1 To RNumber
                                    oWordApplic.InsertCell()
                                    oWordApplic.Bold = False
                                Next
                                td_num = 0
                                Now_line = Now_line + 1
                                oWordApplic.EndRow()
                                ' Style three tables, like style one, get the full-width
                                ' preference when they end.
                                oWordApplic.EndTable().PreferredWidth = tableWidth
                            End If
                        Next
                    End If
                End If
            End If
        End Sub


    End Class
End Namespace
