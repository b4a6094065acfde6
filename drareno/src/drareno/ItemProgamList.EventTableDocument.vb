' Appends one event's program to the Aspose.Words document that the form builds. It writes a
' centered title line, then, for each team, a heading and a table of entries read from the
' Item_program table of the Jet database at ModuleMain.OpenFileName. The records arrive in
' Program_num order and are walked once. Team changes are found by comparing each record's column
' 5 with the next record's, so one team's records must be adjacent to land in one table.
' RadioStyle1, RadioStyle2 or the remaining option picks one of three layouts, and CheckBoxNN with
' the ItemANum, ItemAname and ItemAUnit flags decides which rows or columns appear. Each Writeln
' and each EndRow is paired with an increment of the form's Now_line counter.
Imports System.Data.OleDb
Imports Aspose.Words
Imports Aspose.Words.Tables
Namespace drareno
Partial Public Class ItemProgamList
    Inherits System.Windows.Forms.Form

#Region " 导出Word "


    ''' <summary>
    ''' Builds the program for the item named by Item_group, Item_name and Item_type. pro_type picks
    ''' the label wording and whether the "信息" rules apply. time_sc prefixes the title line, and
    ''' Time_str is cut at its first "赛" before it is appended. The output goes through oWordApplic
    ''' at the current end of oDoc.
    ''' </summary>
    Private Sub WriteWord_ItemTable(ByVal Item_group As String, ByVal Item_name As String, ByVal Item_type As String, ByVal pro_type As String, ByVal time_sc As String, ByVal LQMC As Integer, ByVal Time_str As String)
        ' ab counts what has been placed in the row being built: records in the first two layouts,
        ' cells in the third. Its implicit starting value of 0 matters for the first record.
        ' ChangciNum holds the per-team count from get_TemNum.
        Dim ab, ChangciNum As Integer
        ' CurTeam and NextTeam hold the team values of the current and the following record. Every
        ' layout compares them to decide where a heading goes, where a table starts and where the
        ' previous table is closed.
        Dim NextTeam, CurTeam, LastSCText, WillSCText, TitleStr As String
        ' Moving to the end first makes each call append after whatever earlier calls wrote, so
        ' events follow one another in call order.
        oWordApplic.MoveToDocumentEnd()
        ' These two settings change only the first section of oDoc, so repeated calls reapply the
        ' same values rather than setting up a section per event.
        oDoc.FirstSection.PageSetup.SectionStart = SectionStart.Continuous
        oDoc.FirstSection.PageSetup.RestartPageNumbering = True

        ' LastSCText helps choose the short two-line form below and is printed at the start of
        ' that form's second line.
        LastSCText = lastsc(Item_name, Item_group, Item_type)

        ' WillSCText is compared with "男子乙组" when the item type is "男子丙组" to choose the title
        ' wording. It is also passed to getItemNums for a count shown in that title.
        WillSCText = willsc(Item_name, Item_group, Item_type)
        Dim x_num As Integer
        ' x_num multiplies counts printed in titles. When it is 10 or less, position values 1 to
        ' 10 can be shown through track() instead of as plain digits.
        x_num = getItemAuNum(Item_name, Item_group)
        ' Maxlqms caps the number printed in the table titles: when the record count passes it,
        ' Maxlqms itself is shown.
        Dim Maxlqms As Integer = getItemLQMC(Item_name, Item_group)
        ' MaxNum is read only by the short two-line form.
        Dim MaxNum As Integer = getItemNums(Item_name, Item_group, Item_type)
        ' And binds tighter than Or in Visual Basic, so this branch runs for every "男子甲组" item and
        ' for "男子乙组" only when LastSCText is non-empty. It writes two centered lines and neither
        ' queries the database nor builds a table.
        If Item_type = "男子甲组" Or Item_type = "男子乙组" And LastSCText <> "" Then
            oWordApplic.ParagraphFormat.Alignment = ParagraphAlignment.Center
            Me.oWordApplic.Font.Name = ComboBox1.Text
            oWordApplic.Font.Size = Me.TitleFontsize
            oWordApplic.Font.Name = Me.TitleFont
            ' Only the text before the first "赛" is kept: a value "A赛B" prints as "A". A value
            ' without "赛" stays whole, and an empty value still follows the comma.
            If Time_str <> "" Then
                If InStr(Time_str, "赛") <> 0 Then
                    Time_str = Strings.Left(Time_str, InStr(Time_str, "赛") - 1)
                End If
            End If
            ' The title line is two spaces, time_sc, then group, name and type run together, a
            ' comma, and the trimmed time.
            Me.oWordApplic.Writeln("  " + time_sc + Item_group + Item_name + Item_type + "," + Time_str)
            ' Each written line counts once in Now_line.
            Me.Now_line = Me.Now_line + 1
            Me.oWordApplic.ParagraphFormat.Alignment = ParagraphAlignment.Center
            Me.oWordApplic.Font.Size = Me.BodyFontSize
            Me.oWordApplic.Font.Name = Me.BodyFont
            ' For "男子乙组" the first number printed is Maxlqms. For any other type it is x_num times
            ' MaxNum, so x_num 3 and MaxNum 4 print 12. The second number is MaxNum in both cases.
            If Item_type = "男子乙组" Then
                Me.oWordApplic.Writeln("    " + LastSCText + "参加组委会派遣参加" + CStr(Maxlqms) + "运动会" + CStr(MaxNum) + "人" + Item_type)
            Else
                Me.oWordApplic.Writeln("    " + LastSCText + "参加组委会派遣参加" + CStr(x_num * MaxNum) + "运动会" + CStr(MaxNum) + "人" + Item_type)
            End If
            Me.Now_line = Me.Now_line + 1
        Else
            ' The connection uses the Jet 4.0 OLE DB provider on the currently opened file and
            ' serves only the single query below.
            Dim mycon1 As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ModuleMain.OpenFileName)
            Dim D_set1 As New DataSet
            Me.oWordApplic.ParagraphFormat.Alignment = ParagraphAlignment.Center
            Me.oWordApplic.Font.Size = Me.NumericUpDown1.Value
            Me.oWordApplic.Font.Name = Me.ComboBox1.Text
            ' OLE DB binds "?" placeholders by position, not by the names given to AddWithValue.
            ' The three parameters must therefore be added in the order Item_type, Item_group,
            ' Item_name. Sorting by Program_num fixes both the printed order and the team
            ' grouping.
            Dim sql1 As String = "select * from Item_program  where Item_type=? and  Item_group=? and  Item_name=? order by  Program_num asc "
            D_set1.Clear()
            mycon1.Open()
            ' The Finally closes the connection whether or not Fill throws. An exception still
            ' leaves the method, so a failed query writes nothing for this item in this branch.
            Try
            ' The adapter runs on the connection opened above, so Fill uses it as it stands.
            Dim mydata1 As New OleDbDataAdapter(sql1, mycon1)
            mydata1.SelectCommand.Parameters.AddWithValue("@Item_type", Item_type)
            mydata1.SelectCommand.Parameters.AddWithValue("@Item_group", Item_group)
            mydata1.SelectCommand.Parameters.AddWithValue("@Item_name", Item_name)
            ' The rows are stored under "View_Item_Grouplist", the name every later lookup uses.
            ' Columns are read by position: 0 a number, 1 an id passed to IdToName, 2 a unit, 5
            ' the team value, and 6 the position value written in each table's first row.
            mydata1.Fill(D_set1, "View_Item_Grouplist")
            Finally
            mycon1.Close()
            End Try
            ' i is the index of the last record. It is -1 for an empty result, which skips
            ' everything below, title included.
            Dim i As Integer = D_set1.Tables("View_Item_Grouplist").Rows.Count - 1
            ' Team, No, C_name and UnitStr collect one table row each as cells joined by "，". They
            ' are split apart again when the row is written.
            Dim Team, No, C_name, UnitStr As String
            Dim NewTeam As Boolean = False
            ' shuzus holds the cells of the row currently being written.
            Dim shuzus() As String
            ' lns is the width of a table row: records per row in the first two layouts, cells per
            ' row in the third. RowsNum and ColNum help derive it, Increase keeps the cell count
            ' after each write loop, and j1 drives the padding loops.
            Dim lns, RowsNum, ColNum, Increase, j1, J, k, FillNo As Integer
            CurTeam = ""
            NextTeam = ""
            Team = ""
            No = ""
            C_name = ""
            UnitStr = ""
            NewTeam = False
            ' The whole title and table part runs only when at least one record came back.
            If i >= 0 Then
                CurTeam = ""
                ' The first record's team seeds NextTeam while CurTeam stays empty. When that team
                ' value is present, the first loop pass sees a change and opens a heading and a
                ' table.
                If Not IsDBNull(D_set1.Tables("View_Item_Grouplist").Rows(0).Item(5)) Then
                    NextTeam = D_set1.Tables("View_Item_Grouplist").Rows(0).Item(5)
                Else
                    NextTeam = ""
                End If
                ' The title wording has three cases, chosen by item type and WillSCText. In each
                ' case the count shown is capped by a limit, and below the cap ConJYLQ lowers the
                ' count by one.
                If Item_type = "男子丙组" And WillSCText = "男子乙组" Then
                    Dim Itemtemnnums As Integer = getItemNums(Item_name, Item_group, WillSCText)
                    ' With 9 records, i = 8. If Maxlqms is 6 the title shows 6. If Maxlqms is 10
                    ' it shows 7 when ConJYLQ is set and 8 otherwise.
                    If i > Maxlqms Then
                        ' The pieces are: the total i + 1; "单位" when pro_type contains "信息",
                        ' otherwise "，录取"; then the first record's team value up to its first "队".
                        ' That value must contain "队", because with InStr at 0 Strings.Left is
                        ' given length -1.
                        TitleStr = "共" & CStr(i + 1) + IIf(InStr(pro_type, "信息") > 0, "单位", "，录取") & Strings.Left(NextTeam, InStr(NextTeam, "队") - 1) & "组成" & "," & "，破" & CStr(Maxlqms) & "纪录" & CStr(Itemtemnnums) & "米," & WillSCText
                    Else
                        If ConJYLQ Then
                            TitleStr = "共" & CStr(i + 1) + IIf(InStr(pro_type, "信息") > 0, "单位", "，录取") & Strings.Left(NextTeam, InStr(NextTeam, "队") - 1) & "组成" & "," & "，破" & CStr(i - 1) & "人" & WillSCText
                        Else
                            TitleStr = "共" & CStr(i + 1) + IIf(InStr(pro_type, "信息") > 0, "单位", "，录取") & Strings.Left(NextTeam, InStr(NextTeam, "队") - 1) & "组成" & "," & "，破" & CStr(i) & "人" & WillSCText
                        End If
                    End If
                Else
                    ' For "男子丙组" when WillSCText is anything else, the limit becomes x_num times
                    ' the getItemNums count for WillSCText.
                    If Item_type = "男子丙组" And WillSCText <> "男子乙组" Then
                        Dim Itemijinum As Integer = getItemNums(Item_name, Item_group, WillSCText)
                        ' With x_num 2 and a count of 3 the cap is 6. Ten records (i = 9) then
                        ' print 6 along with the per-person 3. Five records (i = 4) print 4.
                        If i > x_num * Itemijinum Then
                            TitleStr = "共" & CStr(i + 1) + IIf(InStr(pro_type, "信息") > 0, "单位", "，录取") & Strings.Left(NextTeam, InStr(NextTeam, "队") - 1) & "组成" & "," & "，破" & CStr(x_num * Itemijinum) & "人，个人" & CStr(Itemijinum) & "米," & WillSCText
                        Else
                            TitleStr = "共" & CStr(i + 1) + IIf(InStr(pro_type, "信息") > 0, "单位", "，录取") & Strings.Left(NextTeam, InStr(NextTeam, "队") - 1) & "组成" & "," & "，破" & CStr(i) & "人" & WillSCText
                        End If
                    Else
                        ' For all other types, with Maxlqms 8: 5 records (i = 4) print 4 when
                        ' ConJYLQ is set and 5 otherwise, and 12 records (i = 11) print 8.
                        If i > Maxlqms Then
                            TitleStr = "共" & CStr(i + 1) + IIf(InStr(pro_type, "信息") > 0, "单位", "，录取") & Strings.Left(NextTeam, InStr(NextTeam, "队") - 1) & "组成" & "," & "，可录取更多选手：" & CStr(Maxlqms) & "人"
                        Else
                            If ConJYLQ Then
                                TitleStr = "共" & CStr(i + 1) + IIf(InStr(pro_type, "信息") > 0, "单位", "，录取") & Strings.Left(NextTeam, InStr(NextTeam, "队") - 1) & "组成" & "," & "，可录取更多选手：" & CStr(i) & "人"
                            Else
                                TitleStr = "共" & CStr(i + 1) + IIf(InStr(pro_type, "信息") > 0, "单位", "，录取") & Strings.Left(NextTeam, InStr(NextTeam, "队") - 1) & "组成" & "," & "，可录取更多选手：" & CStr(i + 1) & "人"
                            End If
                        End If
                    End If
                End If

                ' The time is trimmed as in the short form but appended only when non-empty, after
                ' a fullwidth comma.
                If Time_str <> "" Then
                    If InStr(Time_str, "赛") <> 0 Then
                        Time_str = Strings.Left(Time_str, InStr(Time_str, "赛") - 1)
                    End If
                    TitleStr = TitleStr & "，" & Time_str
                End If
                ' The title font settings are applied just before the title line so it always uses
                ' TitleFontsize and TitleFont.
                oWordApplic.Font.Size = TitleFontsize
                oWordApplic.Font.Name = TitleFont
                ' RowFormat.Height is builder state, so it stays in effect for rows created later
                ' until a layout sets another height at table start.
                oWordApplic.RowFormat.Height = 16
                ' TitleStr follows the item type directly, so TitleStr's own text supplies any
                ' separator.
                Me.oWordApplic.Writeln("  " + time_sc + Item_group + Item_name + Item_type + TitleStr)
                Me.Now_line = Me.Now_line + 1
                ' Label14.Refresh repaints the progress text at once, because the export keeps
                ' running without returning to the message loop.
                Label14.Text = Item_group + Item_name + " 安排表构建中"
                Label14.Refresh()

                Dim IsTrackGroup As Boolean = False
                ' First layout: each team gets a heading and a table made of horizontal rows. A
                ' row of position values is followed by rows of numbers, names and units, each row
                ' led by a label cell and holding up to lns records.
                If RadioStyle1.Checked Then
                    For J = 0 To i
                        ' A team change writes a heading and starts a table. Rows are only written
                        ' when the team ends or a row fills, so this StartTable comes before any
                        ' of their InsertCell calls.
                        If NextTeam <> CurTeam Then
                            ' ChangciNum is fetched again for each team, so each team's table gets
                            ' its own row width.
                            ChangciNum = get_TemNum(Item_group, Item_name, Item_type, NextTeam)
                            oWordApplic.ParagraphFormat.Alignment = ParagraphAlignment.Center
                            ' The heading uses the title font. The body font is set again on every
                            ' cell written later.
                            oWordApplic.Font.Size = Me.TitleFontsize
                            oWordApplic.Font.Name = Me.TitleFont
                            ' The heading is the part of the team value after its first "队", then
                            ' the part before it. For "A队B" it reads B, then A.
                            Me.oWordApplic.Writeln("，即" + Strings.Right(NextTeam, NextTeam.Length - InStr(NextTeam, "队")) + "，由" + Strings.Left(NextTeam, InStr(NextTeam, "队") - 1) + "组成")
                            Me.Now_line = Me.Now_line + 1
                            ' Forcing NewTeam resets the label cells below, so the new table's
                            ' rows start fresh.
                            NewTeam = True
                            ' The defaults set after StartTable (left alignment, no borders,
                            ' height 20.2) apply until each written cell sets its own centered,
                            ' single-bordered format.
                            oWordApplic.StartTable()
                            oWordApplic.ParagraphFormat.Alignment = ParagraphAlignment.Left
                            PreferredWidth.FromPercent(100)
                            oWordApplic.CellFormat.Borders.LineStyle = LineStyle.None
                            oWordApplic.RowFormat.Height = 20.2
                        End If
                        ' lns spreads the records evenly over the fewest rows of at most
                        ' ListRNumber - 1 records. RowsNum is ceil(ChangciNum / (ListRNumber - 1))
                        ' and lns is ceil(ChangciNum / RowsNum). With ListRNumber 9 and ChangciNum
                        ' 10, RowsNum = 2 and lns = 5, so the rows hold 5 and 5 instead of 8 and
                        ' 2. A count of 0 falls back to ListRNumber - 1.
                        If ChangciNum = 0 Then
                            lns = ListRNumber - 1
                        Else
                            ' Floating division exceeds integer division exactly when there is a
                            ' remainder, which is how the ceiling is taken. ListRNumber must be
                            ' greater than 1 for these divisions.
                            If ChangciNum / (ListRNumber - 1) > ChangciNum \ (ListRNumber - 1) Then
                                RowsNum = ChangciNum \ (ListRNumber - 1) + 1
                            Else
                                RowsNum = ChangciNum \ (ListRNumber - 1)
                            End If
                            ' The second ceiling can differ from the first division. For 11
                            ' records over 2 rows, 11 / 2 = 5.5 gives lns 6.
                            If ChangciNum / RowsNum > ChangciNum \ RowsNum Then
                                lns = ChangciNum \ RowsNum + 1
                            Else
                                lns = ChangciNum \ RowsNum
                            End If
                        End If
                        ' After lns records ab is lns + 1, so the next record triggers a reset and
                        ' starts a new row in the same table.
                        If ab > lns Then
                            NewTeam = True
                        End If
                        If NewTeam Then
                            ' The position row's label is "队名" for the four listed pro_type values
                            ' and "第" otherwise. IsTrackGroup also decides below whether track()
                            ' is used.
                            If pro_type = "计录" Or pro_type = "道次" Or pro_type = "单排" Or pro_type = "信息" Then
                                Team = "队名"
                                IsTrackGroup = True
                            Else
                                Team = "第"
                                IsTrackGroup = False
                            End If
                            ' With CheckBoxNN checked, the number row carries both the number and
                            ' the name of each record. C_name is not reset, and no separate name
                            ' row is written in this mode.
                            If CheckBoxNN.Checked Then
                                No = "号码"
                            Else
                                ' Without CheckBoxNN, each label is set only when its flag is on.
                                ' A string whose flag is off is never written, so its content does
                                ' not matter.
                                If ItemANum Then
                                    No = "号码"
                                End If

                                If ItemAname Then
                                    C_name = "姓名"
                                End If
                            End If
                            ' The unit row appears when ItemAUnit is set or pro_type contains
                            ' "信息". The same test guards every unit append and write, which keeps
                            ' label and values in step.
                            If ItemAUnit Or InStr(pro_type, "信息") > 0 Then
                                UnitStr = "单位"
                            End If
                            ' ab starts at 1 after a reset and grows by one per record.
                            ab = 1
                            NewTeam = False
                        End If
                        ' Position value: a null gives an empty cell. Values 1 to 10 go through
                        ' track() when IsTrackGroup is set and x_num is at most 10. Anything else
                        ' prints as text. With x_num 8, value 3 becomes track(3) and value 12
                        ' prints "12".
                        If IsDBNull(D_set1.Tables("View_Item_Grouplist").Rows(J).Item(6)) Then  '输出道次
                            Team = Team & "，"
                        Else
                            ' Visual Basic's And evaluates both sides, so both CInt conversions
                            ' run for every non-null value even when IsTrackGroup is false. Column
                            ' 6 must therefore convert to Integer.
                            If IsTrackGroup And x_num <= 10 And CInt(D_set1.Tables("View_Item_Grouplist").Rows(J).Item(6)) < 11 And CInt(D_set1.Tables("View_Item_Grouplist").Rows(J).Item(6)) > 0 Then
                                Team = Team & "，" & track(CInt(D_set1.Tables("View_Item_Grouplist").Rows(J).Item(6)))
                            Else
                                Team = Team & "，" & CStr(D_set1.Tables("View_Item_Grouplist").Rows(J).Item(6))
                            End If

                        End If
                        ' ab is raised once per record, whichever optional rows are on.
                        ab = ab + 1
                        ' Under CheckBoxNN each record adds its number (an empty cell if null)
                        ' and, when column 1 is non-null, the IdToName result. The number row can
                        ' thus hold two cells per record. pro_type values containing "信息" add
                        ' nothing here.
                        If CheckBoxNN.Checked Then  '个人号码
                            If InStr(pro_type, "信息") <= 0 Then
                                If IsDBNull(D_set1.Tables("View_Item_Grouplist").Rows(J).Item(0)) Then
                                    No = No & "，"
                                Else
                                    No = No & "，" & CStr(D_set1.Tables("View_Item_Grouplist").Rows(J).Item(0))
                                End If
                                If Not IsDBNull(D_set1.Tables("View_Item_Grouplist").Rows(J).Item(1)) Then
                                    No = No & "，" & IdToName(D_set1.Tables("View_Item_Grouplist").Rows(J).Item(1))
                                End If
                            End If
                        Else
                            ' Without CheckBoxNN, numbers and names go into separate strings, each
                            ' governed by its own flag and skipped for "信息" types.
                            If ItemANum And InStr(pro_type, "信息") <= 0 Then
                                If IsDBNull(D_set1.Tables("View_Item_Grouplist").Rows(J).Item(0)) Then
                                    No = No & "，"
                                Else
                                    No = No & "，" & CStr(D_set1.Tables("View_Item_Grouplist").Rows(J).Item(0))
                                End If
                            End If
                            If ItemAname And InStr(pro_type, "信息") <= 0 Then
                                C_name = C_name & "，" & IdToName(D_set1.Tables("View_Item_Grouplist").Rows(J).Item(1))
                            End If
                        End If

                        ' A null unit adds an empty cell, so the unit row stays aligned with the
                        ' position row.
                        If ItemAUnit Or InStr(pro_type, "信息") > 0 Then
                            UnitStr = UnitStr & "，" & If(IsDBNull(D_set1.Tables("View_Item_Grouplist").Rows(J).Item(2)), "", CStr(D_set1.Tables("View_Item_Grouplist").Rows(J).Item(2)))
                        End If

                        ' The lookahead runs only before the last record. Null team values leave
                        ' CurTeam or NextTeam unchanged, so a record without a team counts as part
                        ' of the team before it.
                        If J < i Then
                            If Not IsDBNull(D_set1.Tables("View_Item_Grouplist").Rows(J).Item(5)) Then
                                CurTeam = D_set1.Tables("View_Item_Grouplist").Rows(J).Item(5)
                            End If
                            If Not IsDBNull(D_set1.Tables("View_Item_Grouplist").Rows(J + 1).Item(5)) Then
                                NextTeam = D_set1.Tables("View_Item_Grouplist").Rows(J + 1).Item(5)
                            End If
                            ' When the team ends, every collected row is written, padded to lns +
                            ' 1 cells, and the table is closed at full width.
                            If NextTeam <> CurTeam Then

                                ' Splitting on the fullwidth comma yields the label followed by
                                ' one element per record. A value that itself contains "，" spreads
                                ' over extra cells.
                                shuzus = Split(Team, "，")
                                For Increase = 0 To UBound(shuzus)
                                    oWordApplic.InsertCell()
                                    ' Every cell sets its own alignment, border and font because
                                    ' CellFormat and Font are builder state that later cells
                                    ' inherit.
                                    oWordApplic.CellFormat.VerticalAlignment = CellVerticalAlignment.Center
                                    oWordApplic.ParagraphFormat.Alignment = ParagraphAlignment.Center
                                    oWordApplic.CellFormat.Borders.LineStyle = LineStyle.Single
                                    oWordApplic.Font.Size = Me.BodyFontSize
                                    oWordApplic.Font.Name = Me.BodyFont
                                    oWordApplic.Bold = False
                                    Me.oWordApplic.Write(shuzus(Increase))
                                Next
                                ' After the loop Increase equals the number of cells written, so
                                ' this adds lns + 1 - Increase blank cells. A label plus 3 records
                                ' is 4 cells, and with lns = 5 two blanks are added, giving each
                                ' row lns + 1 cells.
                                For j1 = Increase To lns
                                    oWordApplic.InsertCell()
                                    oWordApplic.Bold = False
                                Next
                                ' Each finished table row counts once in Now_line.
                                Now_line = Now_line + 1
                                oWordApplic.EndRow()
                                ' Rows follow the same order and tests used to build the strings:
                                ' numbers (with names under CheckBoxNN), or else numbers and names
                                ' separately, then units.
                                If CheckBoxNN.Checked Then
                                    If InStr(pro_type, "信息") <= 0 Then
                                        shuzus = Split(No, "，")
                                        For Increase = 0 To UBound(shuzus)
                                            oWordApplic.InsertCell()
                                            oWordApplic.CellFormat.VerticalAlignment = CellVerticalAlignment.Center
                                            oWordApplic.ParagraphFormat.Alignment = ParagraphAlignment.Center
                                            oWordApplic.CellFormat.Borders.LineStyle = LineStyle.Single
                                            oWordApplic.Font.Size = Me.BodyFontSize
                                            oWordApplic.Font.Name = Me.BodyFont
                                            oWordApplic.Bold = False
                                            Me.oWordApplic.Write(shuzus(Increase))
                                        Next
                                        For j1 = Increase To lns
                                            oWordApplic.InsertCell()
                                            oWordApplic.Bold = False
                                        Next
                                        Now_line = Now_line + 1
                                        oWordApplic.EndRow()
                                    End If
                                Else
                                    If ItemANum And InStr(pro_type, "信息") <= 0 Then
                                        shuzus = Split(No, "，")
                                        For Increase = 0 To UBound(shuzus)
                                            oWordApplic.InsertCell()
                                            oWordApplic.CellFormat.VerticalAlignment = CellVerticalAlignment.Center
                                            oWordApplic.ParagraphFormat.Alignment = ParagraphAlignment.Center
                                            oWordApplic.CellFormat.Borders.LineStyle = LineStyle.Single
                                            oWordApplic.Font.Size = Me.BodyFontSize
                                            oWordApplic.Font.Name = Me.BodyFont
                                            oWordApplic.Bold = False
                                            Me.oWordApplic.Write(shuzus(Increase))
                                        Next
                                        For j1 = Increase To lns
                                            oWordApplic.InsertCell()
                                            oWordApplic.Bold = False
                                        Next
                                        Now_line = Now_line + 1
                                        oWordApplic.EndRow()
                                    End If
                                    If ItemAname And InStr(pro_type, "信息") <= 0 Then
                                        shuzus = Split(C_name, "，")
                                        For Increase = 0 To UBound(shuzus)
                                            oWordApplic.InsertCell()
                                            oWordApplic.CellFormat.VerticalAlignment = CellVerticalAlignment.Center
                                            oWordApplic.ParagraphFormat.Alignment = ParagraphAlignment.Center
                                            oWordApplic.CellFormat.Borders.LineStyle = LineStyle.Single
                                            oWordApplic.Font.Size = Me.BodyFontSize
                                            oWordApplic.Font.Name = Me.BodyFont
                                            oWordApplic.Bold = False
                                            Me.oWordApplic.Write(shuzus(Increase))
                                        Next
                                        For j1 = Increase To lns
                                            oWordApplic.InsertCell()
                                            oWordApplic.Bold = False
                                        Next
                                        Now_line = Now_line + 1
                                        oWordApplic.EndRow()
                                    End If
                                End If

                                ' The unit row is written last, after the number and name rows for
                                ' the same records.
                                If ItemAUnit Or InStr(pro_type, "信息") > 0 Then
                                    shuzus = Split(UnitStr, "，")
                                    For Increase = 0 To UBound(shuzus)
                                        oWordApplic.InsertCell()
                                        oWordApplic.CellFormat.VerticalAlignment = CellVerticalAlignment.Center
                                        oWordApplic.ParagraphFormat.Alignment = ParagraphAlignment.Center
                                        oWordApplic.CellFormat.Borders.LineStyle = LineStyle.Single
                                        oWordApplic.Font.Size = Me.BodyFontSize
                                        oWordApplic.Font.Name = Me.BodyFont
                                        oWordApplic.Bold = False
                                        Me.oWordApplic.Write(shuzus(Increase))
                                    Next
                                    For j1 = Increase To lns
                                        oWordApplic.InsertCell()
                                        oWordApplic.Bold = False
                                    Next
                                    Now_line = Now_line + 1
                                    oWordApplic.EndRow()
                                End If
                                ' EndTable returns the finished table, and setting its
                                ' PreferredWidth makes it span the full page width.
                                oWordApplic.EndTable().PreferredWidth = PreferredWidth.FromPercent(100)

                            Else
                                ' A full row inside the same team is written without the table
                                ' being closed, so the next row continues the same table. The rows
                                ' already hold lns + 1 cells; the unit block's padding loop starts
                                ' at lns + 1 and adds nothing.
                                If ab > lns Then
                                    shuzus = Split(Team, "，")
                                    For Increase = 0 To UBound(shuzus)
                                        oWordApplic.InsertCell()
                                        oWordApplic.CellFormat.VerticalAlignment = CellVerticalAlignment.Center
                                        oWordApplic.ParagraphFormat.Alignment = ParagraphAlignment.Center
                                        oWordApplic.CellFormat.Borders.LineStyle = LineStyle.Single
                                        oWordApplic.Font.Size = Me.BodyFontSize
                                        oWordApplic.Font.Name = Me.BodyFont
                                        oWordApplic.Bold = False
                                        Me.oWordApplic.Write(shuzus(Increase))
                                    Next
                                    Now_line = Now_line + 1
                                    oWordApplic.EndRow()

                                    ' The number row or rows here mirror the team-end case, minus
                                    ' padding, because the row is already full.
                                    If CheckBoxNN.Checked Then
                                        If InStr(pro_type, "信息") <= 0 Then
                                            shuzus = Split(No, "，")
                                            For Increase = 0 To UBound(shuzus)
                                                oWordApplic.InsertCell()
                                                oWordApplic.CellFormat.VerticalAlignment = CellVerticalAlignment.Center
                                                oWordApplic.ParagraphFormat.Alignment = ParagraphAlignment.Center
                                                oWordApplic.CellFormat.Borders.LineStyle = LineStyle.Single
                                                oWordApplic.Font.Size = Me.BodyFontSize
                                                oWordApplic.Font.Name = Me.BodyFont
                                                oWordApplic.Bold = False
                                                Me.oWordApplic.Write(shuzus(Increase))
                                            Next
                                            Now_line = Now_line + 1
                                            oWordApplic.EndRow()
                                        End If
                                    Else
                                        If ItemANum And InStr(pro_type, "信息") <= 0 Then
                                            shuzus = Split(No, "，")
                                            For Increase = 0 To UBound(shuzus)
                                                oWordApplic.InsertCell()
                                                oWordApplic.CellFormat.VerticalAlignment = CellVerticalAlignment.Center
                                                oWordApplic.ParagraphFormat.Alignment = ParagraphAlignment.Center
                                                oWordApplic.CellFormat.Borders.LineStyle = LineStyle.Single
                                                oWordApplic.Font.Size = Me.BodyFontSize
                                                oWordApplic.Font.Name = Me.BodyFont
                                                oWordApplic.Bold = False
                                                Me.oWordApplic.Write(shuzus(Increase))
                                            Next
                                            Now_line = Now_line + 1
                                            oWordApplic.EndRow()
                                        End If
                                        If ItemAname And InStr(pro_type, "信息") <= 0 Then
                                            shuzus = Split(C_name, "，")
                                            For Increase = 0 To UBound(shuzus)
                                                oWordApplic.InsertCell()
                                                oWordApplic.CellFormat.VerticalAlignment = CellVerticalAlignment.Center
                                                oWordApplic.ParagraphFormat.Alignment = ParagraphAlignment.Center
                                                oWordApplic.CellFormat.Borders.LineStyle = LineStyle.Single
                                                oWordApplic.Font.Size = Me.BodyFontSize
                                                oWordApplic.Font.Name = Me.BodyFont
                                                oWordApplic.Bold = False
                                                Me.oWordApplic.Write(shuzus(Increase))
                                            Next
                                            Now_line = Now_line + 1
                                            oWordApplic.EndRow()
                                        End If
                                    End If

                                    ' Units are written through the same test used when they were
                                    ' collected.
                                    If ItemAUnit Or InStr(pro_type, "信息") > 0 Then
                                        shuzus = Split(UnitStr, "，")
                                        For Increase = 0 To UBound(shuzus)
                                            oWordApplic.InsertCell()
                                            oWordApplic.CellFormat.VerticalAlignment = CellVerticalAlignment.Center
                                            oWordApplic.ParagraphFormat.Alignment = ParagraphAlignment.Center
                                            oWordApplic.CellFormat.Borders.LineStyle = LineStyle.Single
                                            oWordApplic.Font.Size = Me.BodyFontSize
                                            oWordApplic.Font.Name = Me.BodyFont
                                            oWordApplic.Bold = False
                                            Me.oWordApplic.Write(shuzus(Increase))
                                        Next
                                        For j1 = Increase To lns
                                            oWordApplic.InsertCell()
                                            oWordApplic.Bold = False
                                        Next
                                        Now_line = Now_line + 1
                                        oWordApplic.EndRow()
                                    End If
                                End If
                            End If
                        Else
                            ' At the last record the remaining rows are written, padded, and the
                            ' table is closed whether or not the row is full.
                            shuzus = Split(Team, "，")
                            For Increase = 0 To UBound(shuzus)
                                oWordApplic.InsertCell()
                                oWordApplic.CellFormat.VerticalAlignment = CellVerticalAlignment.Center
                                oWordApplic.ParagraphFormat.Alignment = ParagraphAlignment.Center
                                oWordApplic.CellFormat.Borders.LineStyle = LineStyle.Single
                                oWordApplic.Font.Size = Me.BodyFontSize
                                oWordApplic.Font.Name = Me.BodyFont
                                oWordApplic.Bold = False
                                Me.oWordApplic.Write(shuzus(Increase))
                            Next
                            For j1 = Increase To lns
                                oWordApplic.InsertCell()
                                oWordApplic.Bold = False
                            Next
                            Now_line = Now_line + 1
                            oWordApplic.EndRow()

                            ' As at a team end, CheckBoxNN decides between the combined number row
                            ' and separate number and name rows.
                            If CheckBoxNN.Checked Then
                                If InStr(pro_type, "信息") <= 0 Then
                                    shuzus = Split(No, "，")
                                    For Increase = 0 To UBound(shuzus)
                                        oWordApplic.InsertCell()
                                        oWordApplic.CellFormat.VerticalAlignment = CellVerticalAlignment.Center
                                        oWordApplic.ParagraphFormat.Alignment = ParagraphAlignment.Center
                                        oWordApplic.CellFormat.Borders.LineStyle = LineStyle.Single
                                        oWordApplic.Font.Size = Me.BodyFontSize
                                        oWordApplic.Font.Name = Me.BodyFont
                                        oWordApplic.Bold = False
                                        Me.oWordApplic.Write(shuzus(Increase))
                                    Next
                                    For j1 = Increase To lns
                                        oWordApplic.InsertCell()
                                        oWordApplic.Bold = False
                                    Next
                                    Now_line = Now_line + 1
                                    oWordApplic.EndRow()
                                End If
                            Else
                                If ItemANum And InStr(pro_type, "信息") <= 0 Then
                                    shuzus = Split(No, "，")
                                    For Increase = 0 To UBound(shuzus)
                                        oWordApplic.InsertCell()
                                        oWordApplic.CellFormat.VerticalAlignment = CellVerticalAlignment.Center
                                        oWordApplic.ParagraphFormat.Alignment = ParagraphAlignment.Center
                                        oWordApplic.CellFormat.Borders.LineStyle = LineStyle.Single
                                        oWordApplic.Font.Size = Me.BodyFontSize
                                        oWordApplic.Font.Name = Me.BodyFont
                                        oWordApplic.Bold = False
                                        Me.oWordApplic.Write(shuzus(Increase))
                                    Next
                                    For j1 = Increase To lns
                                        oWordApplic.InsertCell()
                                        oWordApplic.Bold = False
                                    Next
                                    Now_line = Now_line + 1
                                    oWordApplic.EndRow()
                                End If
                                If ItemAname And InStr(pro_type, "信息") <= 0 Then
                                    shuzus = Split(C_name, "，")
                                    For Increase = 0 To UBound(shuzus)
                                        oWordApplic.InsertCell()
                                        oWordApplic.CellFormat.VerticalAlignment = CellVerticalAlignment.Center
                                        oWordApplic.ParagraphFormat.Alignment = ParagraphAlignment.Center
                                        oWordApplic.CellFormat.Borders.LineStyle = LineStyle.Single
                                        oWordApplic.Font.Size = Me.BodyFontSize
                                        oWordApplic.Font.Name = Me.BodyFont
                                        oWordApplic.Bold = False
                                        Me.oWordApplic.Write(shuzus(Increase))
                                    Next
                                    For j1 = Increase To lns
                                        oWordApplic.InsertCell()
                                        oWordApplic.Bold = False
                                    Next
                                    Now_line = Now_line + 1
                                    oWordApplic.EndRow()
                                End If
                            End If

                            ' The unit row is again written last before the table closes.
                            If ItemAUnit Or InStr(pro_type, "信息") > 0 Then
                                shuzus = Split(UnitStr, "，")
                                For Increase = 0 To UBound(shuzus)
                                    oWordApplic.InsertCell()
                                    oWordApplic.CellFormat.VerticalAlignment = CellVerticalAlignment.Center
                                    oWordApplic.ParagraphFormat.Alignment = ParagraphAlignment.Center
                                    oWordApplic.CellFormat.Borders.LineStyle = LineStyle.Single
                                    oWordApplic.Font.Size = Me.BodyFontSize
                                    oWordApplic.Font.Name = Me.BodyFont
                                    oWordApplic.Bold = False
                                    Me.oWordApplic.Write(shuzus(Increase))
                                Next
                                For j1 = Increase To lns
                                    oWordApplic.InsertCell()
                                    oWordApplic.Bold = False
                                Next
                                Now_line = Now_line + 1
                                oWordApplic.EndRow()
                            End If
                            ' The final table also gets full page width.
                            oWordApplic.EndTable().PreferredWidth = PreferredWidth.FromPercent(100)
                        End If
                    Next
                ElseIf RadioStyle2.Checked Then
                    Dim Lnu As Integer
                    ' chengji is the per-team caption that replaces the label cell at a team's
                    ' first row.
                    Dim chengji As String = ""
                    ' Lnu from getMaxdc sets the row width, using the same ceiling rule as the
                    ' first layout.
                    Lnu = getMaxdc(Item_group, Item_name, Item_type, pro_type)
                    If Lnu = 0 Then
                        lns = ListRNumber - 1
                    Else
                        If Lnu / (ListRNumber - 1) > Lnu \ (ListRNumber - 1) Then
                            RowsNum = Lnu \ (ListRNumber - 1) + 1
                        Else
                            RowsNum = Lnu \ (ListRNumber - 1)
                        End If
                        If Lnu / RowsNum > Lnu \ RowsNum Then
                            lns = Lnu \ RowsNum + 1
                        Else
                            lns = Lnu \ RowsNum
                        End If
                    End If

                    ' The shared header is a label plus positions 1 to Lnu. With Lnu 6 that is 7
                    ' cells, padded to lns + 1.
                    If Lnu <= lns Then
                        ' Unlike the first layout, only "计录" and "道次" count as track groups here.
                        If pro_type = "计录" Or pro_type = "道次" Then
                            Team = "队名"
                            IsTrackGroup = True
                        Else
                            Team = "第"
                            IsTrackGroup = False
                        End If
                        ' Header positions use track(k) only when IsTrackGroup is set and x_num is
                        ' at most 10; otherwise they are plain numbers.
                        If IsTrackGroup And x_num <= 10 Then
                            For k = 1 To Lnu
                                Team = Team & "，" & track(k)
                            Next
                        Else
                            For k = 1 To Lnu
                                Team = Team & "，" & k
                            Next
                        End If

                        shuzus = Split(Team, "，")
                        For Increase = 0 To UBound(shuzus)
                            oWordApplic.InsertCell()
                            oWordApplic.CellFormat.VerticalAlignment = CellVerticalAlignment.Center
                            ' Cells in this layout are set to width 20 points, and later cells
                            ' inherit that width until it is changed.
                            oWordApplic.CellFormat.Width = 20
                            oWordApplic.ParagraphFormat.Alignment = ParagraphAlignment.Center
                            oWordApplic.CellFormat.Borders.LineStyle = LineStyle.Single
                            oWordApplic.Font.Size = Me.BodyFontSize
                            oWordApplic.Font.Name = Me.BodyFont
                            oWordApplic.Bold = False
                            Me.oWordApplic.Write(shuzus(Increase))
                        Next
                        For j1 = Increase To lns
                            oWordApplic.InsertCell()
                            oWordApplic.Bold = False
                        Next
                        Now_line = Now_line + 1
                        oWordApplic.EndRow()
                    End If
                    ' Records are walked as in the first layout, but no heading line or StartTable
                    ' is written at team changes. The team caption travels inside the rows
                    ' instead.
                    For J = 0 To i
                        If NextTeam <> CurTeam Then
                            ' chengji is "成绩", then the part of the team value after its first
                            ' "队", then "组成". It is set only on the record where the team changes
                            ' and cleared otherwise, so it appears once per team.
                            chengji = "成绩" & Strings.Right(NextTeam, NextTeam.Length - InStr(NextTeam, "队")) & "组成"
                            NewTeam = True
                        Else
                            chengji = ""
                        End If
                        ' After lns positions the next record starts a new row, as in the first
                        ' layout.
                        If ab > lns Then
                            NewTeam = True
                        End If
                        If NewTeam Then   '开始行列输出
                            ' With per-row position rows (Lnu > lns) and pro_type not exactly
                            ' "信息", the caption leads the position row. Otherwise it leads the
                            ' first enabled row among number, name and unit, checked in that
                            ' order, or the unit row for "信息" types.
                            If Lnu > lns And pro_type <> "信息" Then
                                Team = chengji
                                chengji = ""
                                No = ""
                                C_name = ""
                                UnitStr = ""
                            Else
                                If InStr(pro_type, "信息") <= 0 Then

                                    If CheckBoxNN.Checked Then
                                        No = chengji
                                        C_name = ""
                                        UnitStr = ""
                                    Else
                                        If ItemANum Then
                                            No = chengji
                                            C_name = ""
                                            UnitStr = ""
                                        Else
                                            If ItemAname Then
                                                No = ""
                                                C_name = chengji
                                                UnitStr = ""
                                            Else
                                                If ItemAUnit Then
                                                    No = ""
                                                    C_name = ""
                                                    UnitStr = chengji
                                                End If
                                            End If
                                        End If
                                    End If
                                Else
                                    No = ""
                                    C_name = ""
                                    UnitStr = chengji
                                End If
                            End If

                            ' ab restarts at 1 for the new row.
                            ab = 1
                            NewTeam = False
                        End If

                        ' A null position adds an empty position cell and still counts toward the
                        ' row.
                        If IsDBNull(D_set1.Tables("View_Item_Grouplist").Rows(J).Item(6)) Then  '输出道次
                            Team = Team & "，"
                            ab = ab + 1
                        Else
                            ' When is_NewTeam returns True for any of the four strings and the
                            ' position is not 1, blank cells for positions 1 through value - 1 go
                            ' into all four strings. This places the record under its own
                            ' position.
                            If (is_NewTeam(Team) Or is_NewTeam(No) Or is_NewTeam(C_name) Or is_NewTeam(UnitStr)) And CInt(D_set1.Tables("View_Item_Grouplist").Rows(J).Item(6)) <> 1 Then
                                For FillNo = 1 To CInt(D_set1.Tables("View_Item_Grouplist").Rows(J).Item(6)) - 1
                                    ' If that record's position is 4, positions 1, 2 and 3 are
                                    ' added to Team, with empty number, name and unit cells beside
                                    ' them, and ab rises by 3.
                                    Team = Team & "，" & FillNo
                                    No = No & "，"
                                    C_name = C_name & "，"
                                    UnitStr = UnitStr & "，"
                                    ab = ab + 1
                                Next
                            End If
                            ' The position number itself goes into Team only when rows carry their
                            ' own position row.
                            If Lnu > lns Then
                                Team = Team & "，" & CStr(D_set1.Tables("View_Item_Grouplist").Rows(J).Item(6))
                                ab = ab + 1
                            End If

                        End If
                        ' Numbers, names and units are collected as in the first layout. ab is not
                        ' raised here, so row width counts positions only.
                        If CheckBoxNN.Checked Then  '个人号码
                            If InStr(pro_type, "信息") <= 0 Then
                                If IsDBNull(D_set1.Tables("View_Item_Grouplist").Rows(J).Item(0)) Then
                                    No = No & "，"
                                Else
                                    No = No & "，" & CStr(D_set1.Tables("View_Item_Grouplist").Rows(J).Item(0))
                                End If
                                If Not IsDBNull(D_set1.Tables("View_Item_Grouplist").Rows(J).Item(1)) Then
                                    No = No & "，" & IdToName(D_set1.Tables("View_Item_Grouplist").Rows(J).Item(1))
                                End If
                            End If
                        Else
                            If ItemANum And InStr(pro_type, "信息") <= 0 Then
                                If IsDBNull(D_set1.Tables("View_Item_Grouplist").Rows(J).Item(0)) Then
                                    No = No & "，"
                                Else
                                    No = No & "，" & CStr(D_set1.Tables("View_Item_Grouplist").Rows(J).Item(0))
                                End If
                            End If
                            If ItemAname And InStr(pro_type, "信息") <= 0 Then
                                C_name = C_name & "，" & IdToName(D_set1.Tables("View_Item_Grouplist").Rows(J).Item(1))
                            End If
                        End If

                        If ItemAUnit Or InStr(pro_type, "信息") > 0 Then
                            UnitStr = UnitStr & "，" & If(IsDBNull(D_set1.Tables("View_Item_Grouplist").Rows(J).Item(2)), "", CStr(D_set1.Tables("View_Item_Grouplist").Rows(J).Item(2)))
                        End If

                        ' Same lookahead as the first layout: null team values keep the previous
                        ' value.
                        If J < i Then
                            If Not IsDBNull(D_set1.Tables("View_Item_Grouplist").Rows(J).Item(5)) Then
                                CurTeam = D_set1.Tables("View_Item_Grouplist").Rows(J).Item(5)
                            End If
                            If Not IsDBNull(D_set1.Tables("View_Item_Grouplist").Rows(J + 1).Item(5)) Then
                                NextTeam = D_set1.Tables("View_Item_Grouplist").Rows(J + 1).Item(5)
                            End If
                            ' When the team ends, the rows are written in order: the position row
                            ' (when rows carry one), then number, name and unit rows, each padded
                            ' to lns + 1 cells.
                            If NextTeam <> CurTeam Then   '次行列输出
                                If Lnu > lns Then
                                    ' Here pro_type is compared exactly with "信息", while the other
                                    ' tests check whether it contains "信息".
                                    If pro_type <> "信息" Then
                                        shuzus = Split(Team, "，")
                                        For Increase = 0 To UBound(shuzus)
                                            oWordApplic.InsertCell()
                                            oWordApplic.CellFormat.VerticalAlignment = CellVerticalAlignment.Center
                                            oWordApplic.CellFormat.Width = 20
                                            oWordApplic.ParagraphFormat.Alignment = ParagraphAlignment.Center
                                            oWordApplic.CellFormat.Borders.LineStyle = LineStyle.Single
                                            oWordApplic.Font.Size = Me.BodyFontSize
                                            oWordApplic.Font.Name = Me.BodyFont
                                            oWordApplic.Bold = False
                                            Me.oWordApplic.Write(shuzus(Increase))
                                        Next
                                        For j1 = Increase To lns
                                            oWordApplic.InsertCell()
                                            oWordApplic.Bold = False
                                        Next
                                        Now_line = Now_line + 1
                                        oWordApplic.EndRow()
                                    End If
                                End If
                                If CheckBoxNN.Checked Then
                                    If InStr(pro_type, "信息") <= 0 Then
                                        shuzus = Split(No, "，")
                                        For Increase = 0 To UBound(shuzus)
                                            oWordApplic.InsertCell()
                                            oWordApplic.CellFormat.VerticalAlignment = CellVerticalAlignment.Center
                                            oWordApplic.CellFormat.Width = 20
                                            oWordApplic.ParagraphFormat.Alignment = ParagraphAlignment.Center
                                            oWordApplic.CellFormat.Borders.LineStyle = LineStyle.Single
                                            oWordApplic.Font.Size = Me.BodyFontSize
                                            oWordApplic.Font.Name = Me.BodyFont
                                            oWordApplic.Bold = False
                                            Me.oWordApplic.Write(shuzus(Increase))
                                        Next
                                        For j1 = Increase To lns
                                            oWordApplic.InsertCell()
                                            oWordApplic.Bold = False
                                        Next
                                        Now_line = Now_line + 1
                                        oWordApplic.EndRow()
                                    End If
                                Else
                                    If ItemANum And InStr(pro_type, "信息") <= 0 Then
                                        shuzus = Split(No, "，")
                                        For Increase = 0 To UBound(shuzus)
                                            oWordApplic.InsertCell()
                                            oWordApplic.CellFormat.VerticalAlignment = CellVerticalAlignment.Center
                                            oWordApplic.CellFormat.Width = 20
                                            oWordApplic.ParagraphFormat.Alignment = ParagraphAlignment.Center
                                            oWordApplic.CellFormat.Borders.LineStyle = LineStyle.Single
                                            oWordApplic.Font.Size = Me.BodyFontSize
                                            oWordApplic.Font.Name = Me.BodyFont
                                            oWordApplic.Bold = False
                                            Me.oWordApplic.Write(shuzus(Increase))
                                        Next
                                        For j1 = Increase To lns
                                            oWordApplic.InsertCell()
                                            oWordApplic.Bold = False
                                        Next
                                        Now_line = Now_line + 1
                                        oWordApplic.EndRow()
                                    End If
                                    If ItemAname And InStr(pro_type, "信息") <= 0 Then
                                        shuzus = Split(C_name, "，")
                                        For Increase = 0 To UBound(shuzus)
                                            oWordApplic.InsertCell()
                                            oWordApplic.CellFormat.VerticalAlignment = CellVerticalAlignment.Center
                                            oWordApplic.CellFormat.Width = 20
                                            oWordApplic.ParagraphFormat.Alignment = ParagraphAlignment.Center
                                            oWordApplic.CellFormat.Borders.LineStyle = LineStyle.Single
                                            oWordApplic.Font.Size = Me.BodyFontSize
                                            oWordApplic.Font.Name = Me.BodyFont
                                            oWordApplic.Bold = False
                                            Me.oWordApplic.Write(shuzus(Increase))
                                        Next
                                        For j1 = Increase To lns
                                            oWordApplic.InsertCell()
                                            oWordApplic.Bold = False
                                        Next
                                        Now_line = Now_line + 1
                                        oWordApplic.EndRow()
                                    End If
                                End If

                                If ItemAUnit Or InStr(pro_type, "信息") > 0 Then
                                    shuzus = Split(UnitStr, "，")
                                    For Increase = 0 To UBound(shuzus)
                                        oWordApplic.InsertCell()
                                        oWordApplic.CellFormat.VerticalAlignment = CellVerticalAlignment.Center
                                        oWordApplic.CellFormat.Width = 20
                                        oWordApplic.ParagraphFormat.Alignment = ParagraphAlignment.Center
                                        oWordApplic.CellFormat.Borders.LineStyle = LineStyle.Single
                                        oWordApplic.Font.Size = Me.BodyFontSize
                                        oWordApplic.Font.Name = Me.BodyFont
                                        oWordApplic.Bold = False
                                        Me.oWordApplic.Write(shuzus(Increase))
                                    Next
                                    For j1 = Increase To lns
                                        oWordApplic.InsertCell()
                                        oWordApplic.Bold = False
                                    Next
                                    Now_line = Now_line + 1
                                    oWordApplic.EndRow()
                                End If
                                ' The table is closed without a preferred width, so its width
                                ' comes from the 20-point cells.
                                oWordApplic.EndTable()

                            Else
                                ' A full row is written as it stands and the table stays open for
                                ' the rest of the team.
                                If ab > lns Then   ' 输出尾行

                                    ' The position row is repeated for each full row only when
                                    ' positions span more than one row.
                                    If Lnu > lns Then
                                        If pro_type <> "信息" Then
                                            shuzus = Split(Team, "，")
                                            For Increase = 0 To UBound(shuzus)
                                                oWordApplic.InsertCell()
                                                oWordApplic.CellFormat.VerticalAlignment = CellVerticalAlignment.Center
                                                oWordApplic.CellFormat.Width = 20
                                                oWordApplic.ParagraphFormat.Alignment = ParagraphAlignment.Center
                                                oWordApplic.CellFormat.Borders.LineStyle = LineStyle.Single
                                                oWordApplic.Font.Size = Me.BodyFontSize
                                                oWordApplic.Font.Name = Me.BodyFont
                                                oWordApplic.Bold = False
                                                Me.oWordApplic.Write(shuzus(Increase))
                                            Next
                                            Now_line = Now_line + 1
                                            oWordApplic.EndRow()
                                        End If
                                    End If
                                    ' Number and name rows follow the same CheckBoxNN rule as at a
                                    ' team end.
                                    If CheckBoxNN.Checked Then
                                        If InStr(pro_type, "信息") <= 0 Then
                                            shuzus = Split(No, "，")
                                            For Increase = 0 To UBound(shuzus)
                                                oWordApplic.InsertCell()
                                                oWordApplic.CellFormat.VerticalAlignment = CellVerticalAlignment.Center
                                                oWordApplic.CellFormat.Width = 20
                                                oWordApplic.ParagraphFormat.Alignment = ParagraphAlignment.Center
                                                oWordApplic.CellFormat.Borders.LineStyle = LineStyle.Single
                                                oWordApplic.Font.Size = Me.BodyFontSize
                                                oWordApplic.Font.Name = Me.BodyFont
                                                oWordApplic.Bold = False
                                                Me.oWordApplic.Write(shuzus(Increase))
                                            Next
                                            Now_line = Now_line + 1
                                            oWordApplic.EndRow()
                                        End If
                                    Else
                                        If ItemANum And InStr(pro_type, "信息") <= 0 Then
                                            shuzus = Split(No, "，")
                                            For Increase = 0 To UBound(shuzus)
                                                oWordApplic.InsertCell()
                                                oWordApplic.CellFormat.VerticalAlignment = CellVerticalAlignment.Center
                                                oWordApplic.CellFormat.Width = 20
                                                oWordApplic.ParagraphFormat.Alignment = ParagraphAlignment.Center
                                                oWordApplic.CellFormat.Borders.LineStyle = LineStyle.Single
                                                oWordApplic.Font.Size = Me.BodyFontSize
                                                oWordApplic.Font.Name = Me.BodyFont
                                                oWordApplic.Bold = False
                                                Me.oWordApplic.Write(shuzus(Increase))
                                            Next
                                            Now_line = Now_line + 1
                                            oWordApplic.EndRow()
                                        End If
                                        If ItemAname And InStr(pro_type, "信息") <= 0 Then
                                            shuzus = Split(C_name, "，")
                                            For Increase = 0 To UBound(shuzus)
                                                oWordApplic.InsertCell()
                                                oWordApplic.CellFormat.VerticalAlignment = CellVerticalAlignment.Center
                                                oWordApplic.CellFormat.Width = 20
                                                oWordApplic.ParagraphFormat.Alignment = ParagraphAlignment.Center
                                                oWordApplic.CellFormat.Borders.LineStyle = LineStyle.Single
                                                oWordApplic.Font.Size = Me.BodyFontSize
                                                oWordApplic.Font.Name = Me.BodyFont
                                                oWordApplic.Bold = False
                                                Me.oWordApplic.Write(shuzus(Increase))
                                            Next
                                            Now_line = Now_line + 1
                                            oWordApplic.EndRow()
                                        End If
                                    End If

                                    ' Only the unit row is padded in this case.
                                    If ItemAUnit Or InStr(pro_type, "信息") > 0 Then
                                        shuzus = Split(UnitStr, "，")
                                        For Increase = 0 To UBound(shuzus)
                                            oWordApplic.InsertCell()
                                            oWordApplic.CellFormat.VerticalAlignment = CellVerticalAlignment.Center
                                            oWordApplic.CellFormat.Width = 20
                                            oWordApplic.ParagraphFormat.Alignment = ParagraphAlignment.Center
                                            oWordApplic.CellFormat.Borders.LineStyle = LineStyle.Single
                                            oWordApplic.Font.Size = Me.BodyFontSize
                                            oWordApplic.Font.Name = Me.BodyFont
                                            oWordApplic.Bold = False
                                            Me.oWordApplic.Write(shuzus(Increase))
                                        Next
                                        For j1 = Increase To lns
                                            oWordApplic.InsertCell()
                                            oWordApplic.Bold = False
                                        Next
                                        Now_line = Now_line + 1
                                        oWordApplic.EndRow()
                                    End If
                                End If
                            End If
                        Else
                            ' At the last record the pending rows are written, padded, and the
                            ' table is closed.
                            If Lnu > lns Then
                                If pro_type <> "信息" Then
                                    shuzus = Split(Team, "，")
                                    For Increase = 0 To UBound(shuzus)
                                        oWordApplic.InsertCell()
                                        oWordApplic.CellFormat.VerticalAlignment = CellVerticalAlignment.Center
                                        oWordApplic.CellFormat.Width = 20
                                        oWordApplic.ParagraphFormat.Alignment = ParagraphAlignment.Center
                                        oWordApplic.CellFormat.Borders.LineStyle = LineStyle.Single
                                        oWordApplic.Font.Size = Me.BodyFontSize
                                        oWordApplic.Font.Name = Me.BodyFont
                                        oWordApplic.Bold = False
                                        Me.oWordApplic.Write(shuzus(Increase))
                                    Next
                                    For j1 = Increase To lns
                                        oWordApplic.InsertCell()
                                        oWordApplic.Bold = False
                                    Next
                                    Now_line = Now_line + 1
                                    oWordApplic.EndRow()
                                End If
                            End If
                            ' The last record's number and name rows follow the same CheckBoxNN
                            ' rule.
                            If CheckBoxNN.Checked Then
                                If InStr(pro_type, "信息") <= 0 Then
                                    shuzus = Split(No, "，")
                                    For Increase = 0 To UBound(shuzus)
                                        oWordApplic.InsertCell()
                                        oWordApplic.CellFormat.VerticalAlignment = CellVerticalAlignment.Center
                                        oWordApplic.CellFormat.Width = 20
                                        oWordApplic.ParagraphFormat.Alignment = ParagraphAlignment.Center
                                        oWordApplic.CellFormat.Borders.LineStyle = LineStyle.Single
                                        oWordApplic.Font.Size = Me.BodyFontSize
                                        oWordApplic.Font.Name = Me.BodyFont
                                        oWordApplic.Bold = False
                                        Me.oWordApplic.Write(shuzus(Increase))
                                    Next
                                    For j1 = Increase To lns
                                        oWordApplic.InsertCell()
                                        oWordApplic.Bold = False
                                    Next
                                    Now_line = Now_line + 1
                                    oWordApplic.EndRow()
                                End If
                            Else
                                If ItemANum And InStr(pro_type, "信息") <= 0 Then
                                    shuzus = Split(No, "，")
                                    For Increase = 0 To UBound(shuzus)
                                        oWordApplic.InsertCell()
                                        oWordApplic.CellFormat.VerticalAlignment = CellVerticalAlignment.Center
                                        oWordApplic.CellFormat.Width = 20
                                        oWordApplic.ParagraphFormat.Alignment = ParagraphAlignment.Center
                                        oWordApplic.CellFormat.Borders.LineStyle = LineStyle.Single
                                        oWordApplic.Font.Size = Me.BodyFontSize
                                        oWordApplic.Font.Name = Me.BodyFont
                                        oWordApplic.Bold = False
                                        Me.oWordApplic.Write(shuzus(Increase))
                                    Next
                                    For j1 = Increase To lns
                                        oWordApplic.InsertCell()
                                        oWordApplic.Bold = False
                                    Next
                                    Now_line = Now_line + 1
                                    oWordApplic.EndRow()
                                End If
                                If ItemAname And InStr(pro_type, "信息") <= 0 Then
                                    shuzus = Split(C_name, "，")
                                    For Increase = 0 To UBound(shuzus)
                                        oWordApplic.InsertCell()
                                        oWordApplic.CellFormat.VerticalAlignment = CellVerticalAlignment.Center
                                        oWordApplic.CellFormat.Width = 20
                                        oWordApplic.ParagraphFormat.Alignment = ParagraphAlignment.Center
                                        oWordApplic.CellFormat.Borders.LineStyle = LineStyle.Single
                                        oWordApplic.Font.Size = Me.BodyFontSize
                                        oWordApplic.Font.Name = Me.BodyFont
                                        oWordApplic.Bold = False
                                        Me.oWordApplic.Write(shuzus(Increase))
                                    Next
                                    For j1 = Increase To lns
                                        oWordApplic.InsertCell()
                                        oWordApplic.Bold = False
                                    Next
                                    Now_line = Now_line + 1
                                    oWordApplic.EndRow()
                                End If
                            End If

                            ' The unit row again closes the set of rows.
                            If ItemAUnit Or InStr(pro_type, "信息") > 0 Then
                                shuzus = Split(UnitStr, "，")
                                For Increase = 0 To UBound(shuzus)
                                    oWordApplic.InsertCell()
                                    oWordApplic.CellFormat.VerticalAlignment = CellVerticalAlignment.Center
                                    oWordApplic.CellFormat.Width = 20
                                    oWordApplic.ParagraphFormat.Alignment = ParagraphAlignment.Center
                                    oWordApplic.CellFormat.Borders.LineStyle = LineStyle.Single
                                    oWordApplic.Font.Size = Me.BodyFontSize
                                    oWordApplic.Font.Name = Me.BodyFont
                                    oWordApplic.Bold = False
                                    Me.oWordApplic.Write(shuzus(Increase))
                                Next
                                For j1 = Increase To lns
                                    oWordApplic.InsertCell()
                                    ' Padding cells here get width 20 explicitly. Earlier padding
                                    ' cells keep whatever width the builder last held.
                                    oWordApplic.CellFormat.Width = 20
                                    oWordApplic.Bold = False
                                Next
                                Now_line = Now_line + 1
                                oWordApplic.EndRow()
                            End If
                            ' The final table closes without a preferred width, as at team ends in
                            ' this layout.
                            oWordApplic.EndTable()
                        End If
                    Next
                Else
                    ' Third layout: each table row packs several records side by side. Each record
                    ' takes ColNum cells: position, then number, name and unit as enabled.
                    ColNum = 1
                    lns = 1

                    ' Number and name columns are left out for "信息" types, and the unit column is
                    ' always in for them.
                    If ItemANum And InStr(pro_type, "信息") <= 0 Then
                        ColNum = ColNum + 1
                    End If
                    If ItemAname And InStr(pro_type, "信息") <= 0 Then
                        ColNum = ColNum + 1
                    End If
                    If ItemAUnit Or InStr(pro_type, "信息") > 0 Then
                        ColNum = ColNum + 1
                    End If
                    ' RowsNum is how many records fit in ListRNumber - 1 cells, with a minimum of
                    ' 1. With ListRNumber 9 and ColNum 3, RowsNum is 8 \ 3 = 2. With ListRNumber 3
                    ' and ColNum 4, 2 \ 4 is 0, so RowsNum becomes 1.
                    If (ListRNumber - 1) \ ColNum > 0 Then
                        RowsNum = (ListRNumber - 1) \ ColNum
                    Else
                        RowsNum = (ListRNumber - 1) \ ColNum + 1
                    End If
                    ' lns counts cells here: ColNum 3 times RowsNum 2 gives 6 cells per row.
                    lns = ColNum * RowsNum
                    ' In this layout ab counts cells placed in the current row, not records.
                    ab = 0
                    For J = 0 To i
                        ' A team change writes the heading and starts a table with a label row.
                        ' The heading's font name is not set here, so it keeps the builder's
                        ' current font.
                        If NextTeam <> CurTeam Then
                            oWordApplic.ParagraphFormat.Alignment = ParagraphAlignment.Center
                            oWordApplic.Font.Size = Me.BodyFontSize
                            oWordApplic.Writeln("，即" + Strings.Right(NextTeam, NextTeam.Length - InStr(NextTeam, "队")) + "，由" + Strings.Left(NextTeam, InStr(NextTeam, "队") - 1) + "组成")
                            Now_line = Now_line + 1
                            NewTeam = True
                            oWordApplic.StartTable()
                            oWordApplic.ParagraphFormat.Alignment = ParagraphAlignment.Left
                            PreferredWidth.FromPercent(100)
                            oWordApplic.CellFormat.Borders.LineStyle = LineStyle.None
                            oWordApplic.RowFormat.Height = 20.2
                            ' The label row repeats the column labels once per record slot.
                            ' RowsNum 2 with number and name on gives the label, "号码", "姓名" twice
                            ' over.
                            For j1 = 1 To RowsNum
                                oWordApplic.InsertCell()
                                oWordApplic.CellFormat.VerticalAlignment = CellVerticalAlignment.Center
                                oWordApplic.ParagraphFormat.Alignment = ParagraphAlignment.Center
                                oWordApplic.CellFormat.Borders.LineStyle = LineStyle.Single
                                oWordApplic.Font.Size = Me.BodyFontSize
                                oWordApplic.Font.Name = Me.BodyFont
                                oWordApplic.Bold = False
                                ' The position label uses the same four pro_type values as the
                                ' first layout.
                                If pro_type = "计录" Or pro_type = "道次" Or pro_type = "单排" Or pro_type = "信息" Then
                                    oWordApplic.Write("队名")
                                Else
                                    oWordApplic.Write("第")
                                End If
                                If ItemANum And InStr(pro_type, "信息") <= 0 Then
                                    oWordApplic.InsertCell()
                                    oWordApplic.CellFormat.VerticalAlignment = CellVerticalAlignment.Center
                                    oWordApplic.ParagraphFormat.Alignment = ParagraphAlignment.Center
                                    oWordApplic.CellFormat.Borders.LineStyle = LineStyle.Single
                                    oWordApplic.Font.Size = Me.BodyFontSize
                                    oWordApplic.Font.Name = Me.BodyFont
                                    oWordApplic.Bold = False
                                    oWordApplic.Write("号码")

                                End If
                                If ItemAname And InStr(pro_type, "信息") <= 0 Then
                                    oWordApplic.InsertCell()
                                    oWordApplic.CellFormat.VerticalAlignment = CellVerticalAlignment.Center
                                    oWordApplic.ParagraphFormat.Alignment = ParagraphAlignment.Center
                                    oWordApplic.CellFormat.Borders.LineStyle = LineStyle.Single
                                    oWordApplic.Font.Size = Me.BodyFontSize
                                    oWordApplic.Font.Name = Me.BodyFont
                                    oWordApplic.Bold = False
                                    oWordApplic.Write("姓名")

                                End If

                                If ItemAUnit Or InStr(pro_type, "信息") > 0 Then
                                    oWordApplic.InsertCell()
                                    oWordApplic.CellFormat.VerticalAlignment = CellVerticalAlignment.Center
                                    oWordApplic.ParagraphFormat.Alignment = ParagraphAlignment.Center
                                    oWordApplic.CellFormat.Borders.LineStyle = LineStyle.Single
                                    oWordApplic.Font.Size = Me.BodyFontSize
                                    oWordApplic.Font.Name = Me.BodyFont
                                    oWordApplic.Bold = False
                                    oWordApplic.Write("单位")

                                End If
                            Next
                            ' ab restarts at 0 after the label row so that only record cells count
                            ' toward lns.
                            ab = 0
                            Now_line = Now_line + 1
                            oWordApplic.EndRow()
                        End If
                        ' A null position still inserts a cell, so every record keeps ColNum cells
                        ' and the columns stay aligned.
                        If IsDBNull(D_set1.Tables("View_Item_Grouplist").Rows(J).Item(6)) Then  '输出道次
                            oWordApplic.InsertCell()
                            oWordApplic.Bold = False
                        Else
                            oWordApplic.InsertCell()
                            oWordApplic.CellFormat.VerticalAlignment = CellVerticalAlignment.Center
                            oWordApplic.ParagraphFormat.Alignment = ParagraphAlignment.Center
                            oWordApplic.CellFormat.Borders.LineStyle = LineStyle.Single
                            oWordApplic.Font.Size = Me.BodyFontSize
                            oWordApplic.Font.Name = Me.BodyFont
                            oWordApplic.Bold = False
                            ' Positions print as plain text in this layout, with no track()
                            ' mapping.
                            oWordApplic.Write(CStr(D_set1.Tables("View_Item_Grouplist").Rows(J).Item(6)))
                        End If
                        ab = ab + 1
                        ' The number cell counts toward ab even when it is empty, keeping each
                        ' record at its full width.
                        If ItemANum And InStr(pro_type, "信息") <= 0 Then  '个人号码
                            If IsDBNull(D_set1.Tables("View_Item_Grouplist").Rows(J).Item(0)) Then
                                oWordApplic.InsertCell()
                                oWordApplic.Bold = False
                            Else
                                oWordApplic.InsertCell()
                                oWordApplic.CellFormat.VerticalAlignment = CellVerticalAlignment.Center
                                oWordApplic.ParagraphFormat.Alignment = ParagraphAlignment.Center
                                oWordApplic.CellFormat.Borders.LineStyle = LineStyle.Single
                                oWordApplic.Font.Size = Me.BodyFontSize
                                oWordApplic.Font.Name = Me.BodyFont
                                oWordApplic.Bold = False
                                oWordApplic.Write(CStr(D_set1.Tables("View_Item_Grouplist").Rows(J).Item(0)))
                            End If
                            ab = ab + 1
                        End If
                        If ItemAname And InStr(pro_type, "信息") <= 0 Then
                            oWordApplic.InsertCell()
                            oWordApplic.CellFormat.VerticalAlignment = CellVerticalAlignment.Center
                            oWordApplic.ParagraphFormat.Alignment = ParagraphAlignment.Center
                            oWordApplic.CellFormat.Borders.LineStyle = LineStyle.Single
                            oWordApplic.Font.Size = Me.BodyFontSize
                            oWordApplic.Font.Name = Me.BodyFont
                            oWordApplic.Bold = False
                            ' The name comes from ModuleMain.IdToName applied to column 1.
                            oWordApplic.Write(ModuleMain.IdToName(D_set1.Tables("View_Item_Grouplist").Rows(J).Item(1)))
                            ab = ab + 1
                        End If

                        If ItemAUnit Or InStr(pro_type, "信息") > 0 Then
                            oWordApplic.InsertCell()
                            oWordApplic.CellFormat.VerticalAlignment = CellVerticalAlignment.Center
                            oWordApplic.ParagraphFormat.Alignment = ParagraphAlignment.Center
                            oWordApplic.CellFormat.Borders.LineStyle = LineStyle.Single
                            oWordApplic.Font.Size = Me.BodyFontSize
                            oWordApplic.Font.Name = Me.BodyFont
                            oWordApplic.Bold = False
                            ' The unit is column 2 converted with CStr.
                            oWordApplic.Write(CStr(D_set1.Tables("View_Item_Grouplist").Rows(J).Item(2)))
                            ab = ab + 1
                        End If
                        ' Same lookahead as the other layouts: null team values keep the previous
                        ' one.
                        If J < i Then
                            If Not IsDBNull(D_set1.Tables("View_Item_Grouplist").Rows(J).Item(5)) Then
                                CurTeam = D_set1.Tables("View_Item_Grouplist").Rows(J).Item(5)
                            End If
                            If Not IsDBNull(D_set1.Tables("View_Item_Grouplist").Rows(J + 1).Item(5)) Then
                                NextTeam = D_set1.Tables("View_Item_Grouplist").Rows(J + 1).Item(5)
                            End If
                            ' At a team change the current row is padded from ab + 1 to lns,
                            ' ended, and the table closed at full width. With lns 6 and a single
                            ' 3-cell record, 3 blank cells are added.
                            If CurTeam <> NextTeam Then
                                For j1 = ab + 1 To lns
                                    oWordApplic.InsertCell()
                                    oWordApplic.Bold = False
                                Next
                                ab = 0
                                Now_line = Now_line + 1
                                oWordApplic.EndRow()
                                oWordApplic.EndTable().PreferredWidth = PreferredWidth.FromPercent(100)
                            Else
                                ' A full row is ended and the table stays open, so the next record
                                ' of the same team starts a new row.
                                If ab >= lns Then

                                    ab = 0
                                    Now_line = Now_line + 1
                                    oWordApplic.EndRow()
                                End If
                            End If
                        Else
                            ' After the last record the row is padded to lns cells, then ended,
                            ' and the table is closed at full page width.
                            For j1 = ab + 1 To lns
                                oWordApplic.InsertCell()
                                oWordApplic.Bold = False
                            Next
                            ab = 0
                            Now_line = Now_line + 1
                            oWordApplic.EndRow()
                            oWordApplic.EndTable().PreferredWidth = PreferredWidth.FromPercent(100)
                        End If

                    Next


                End If
            End If
        End If

    End Sub

#End Region

End Class
End Namespace
