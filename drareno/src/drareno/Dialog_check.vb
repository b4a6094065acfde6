Imports FlexCell
Imports System.Data.OleDb
Imports System.Drawing.Printing
Namespace drareno
''' <summary>
''' Shows the referee score-sheet summary for the group, item and round held in the three public
''' fields. The caller must set them before the dialog is shown.
''' </summary>
Public Class Dialog_check
    ''' <summary>
    ''' Read on Shown and by the refresh button, and passed to JLFUNCTION.
    ''' </summary>
    Public Group_name_check, Item_name_check, quence_name_check As String
    ''' <summary>
    ''' Page height available for the layout, in paper units. It is set in Load and again after page
    ''' setup, and stays 0 if Load fails before computing it.
    ''' </summary>
    Private all_A4_px As Integer
    Private all_mpp_itme As String

    ''' <summary>
    ''' Sets DialogResult before Close so the caller of ShowDialog sees OK. The handler itself
    ''' writes no settings and returns nothing built in the grid.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Same as OK but reports Cancel. Page setup, copy count and the remember flag were already
    ''' written to the ini files by their own handlers, so cancelling does not undo them.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Applies the stored paper, margins and header and footer when remembering is on, and computes
    ''' the page height used for paging. It also restores the copy count.
    ''' </summary>
    Private Sub Dialog_check_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' strPath holds the build\print.ini path, which every key below uses except the copy
        ' count.
        Dim strPath As String
        ' The margins are Single, so fractional stored values such as the 2.5 defaults survive the
        ' read. printwidth is handed to the NumericUpDown at the end of the Try.
        Dim top_m, bottom_m, left_m, right_m, printwidth As Single
        Dim head_m, foot_m As String

        Dim sizename As String
        ' GetINI's result is converted to Integer on assignment, so a stored width or height that
        ' is not numeric throws and lands in the Catch.
        Dim h_size, w_size As Integer

        Try
            ' The list is loaded once per dialog, so later changes to it need a reopen.
            all_mpp_itme = ModuleMain.head_mpp_sports()

            strPath = Application.StartupPath & "\build\print.ini"
            ' The stored name is only one match candidate. The stored width and height below can
            ' also match a printer paper on their own.
            sizename = ModuleMain.GetINI("print", "PaperKind", "", strPath)
            ' The defaults 827 by 1169 are A4 portrait in hundredths of an inch. The page-height
            ' formula below scales from the same 1169.
            w_size = ModuleMain.GetINI("print", "PaperWidth", 827, strPath)
            h_size = ModuleMain.GetINI("print", "PaperHeight", 1169, strPath)
            ' The margins reach the grid only when remembering is on. The two vertical ones always
            ' feed the page-height formula, even when the box is off.
            bottom_m = ModuleMain.GetINI("print", "场次页眉边距", 3, strPath)
            top_m = ModuleMain.GetINI("print", "场次页脚边距", 3, strPath)
            ' Left and right margins affect only the grid's page setup, never the paging
            ' calculation.
            left_m = ModuleMain.GetINI("print", "场次左页边距", 2.5, strPath)
            right_m = ModuleMain.GetINI("print", "场员右页边距", 2.5, strPath)
            ' The copy count is read from print.ini in the startup folder itself, not from
            ' build\print.ini. NumericUpDown1_ValueChanged writes to that same file, so the two
            ' paths must stay in step.
            printwidth = ModuleMain.GetINI("print", "列印倍数", 1, Application.StartupPath & "\print.ini")
            ' Headers saved by Button6 hold $ markers in place of names. Load applies the text as
            ' stored, and JLFUNCTION fills the markers on each build.
            head_m = ModuleMain.GetINI("print", "场次统计页眉", "", strPath)
            foot_m = ModuleMain.GetINI("print", "场次统计页脚", "", strPath)

            ' The setting defaults to on when the key is missing. Assigning it also raises
            ' CheckedChanged, which writes the value back.
            CheckBox1.Checked = ModuleMain.GetINI("check_mpp_score", "saveps", True, strPath)
            ' When remembering is off, the grid keeps its current page setup, and only the page
            ' height is computed from the stored values.
            If CheckBox1.Checked = True Then
                ' ps1 only serves as a probe for the comparison below. It is never assigned to the
                ' grid itself.
                Dim ps1 As PaperSize = New PaperSize(sizename, w_size, h_size)

                ' The first printer paper matching by name or by exact width and height is applied
                ' to both the grid and PrintDocument1. With no match the paper is left unchanged.
                For Each ps As PaperSize In PrintDocument1.PrinterSettings.PaperSizes
                    ' The tests are joined with OrElse, so a paper whose name matches wins even if
                    ' its size differs. The loop takes the first hit in the printer's list order.
                    If ps.PaperName = ps1.PaperName OrElse (ps.Kind = ps1.Kind AndAlso ps1.Kind <> System.Drawing.Printing.PaperKind.Custom) OrElse (ps.Width = ps1.Width AndAlso ps.Height = ps1.Height) Then
                        ' Setting both keeps the grid's preview and PrintDocument1 on the same
                        ' paper.
                        Grid1.PageSetup.PaperSize = ps
                        Me.PrintDocument1.DefaultPageSettings.PaperSize = ps
                        Exit For
                    End If
                Next

                ' Margins are set even if no paper matched, in whatever unit the grid's PageSetup
                ' uses. Button6 saves the values read back from these same properties, so a round
                ' trip keeps the unit.
                Grid1.PageSetup.BottomMargin = bottom_m
                Grid1.PageSetup.TopMargin = top_m
                Grid1.PageSetup.LeftMargin = left_m
                Grid1.PageSetup.RightMargin = right_m
                ' An empty stored header or footer leaves the grid's current one in place.
                If Not (head_m = "") Then

                    Grid1.PageSetup.CenterHeader = head_m

                End If

                If Not (foot_m = "") Then

                    Grid1.PageSetup.CenterFooter = foot_m
                End If
            End If

            ' Usable page height for the layout, in the paper's hundredths of an inch. The margins
            ' are treated as centimetres: 1169/29.7 ≈ 39.36 units per centimetre, with an extra
            ' 1.5 added to the two margins. Example with the defaults: 1169 - (3 + 3 + 1.5) *
            ' 39.36 = 1169 - 295.2 = 873.8, stored as 874.
            all_A4_px = h_size - ((bottom_m + top_m + 1.5) * (1169 / 29.7))

            ' Assigning the value also raises ValueChanged, which writes it back. A stored value
            ' outside 1 to 4 throws and lands in the Catch below.
            NumericUpDown1.Value = printwidth

        Catch ex As Exception
            ' Any failure stops the remaining steps and shows one message, but the dialog still
            ' opens.
            MsgBox("发生错误，无法打开委员统计表", MsgBoxStyle.Information, "警告")
        End Try

    End Sub
    ''' <summary>
    ''' Builds the summary grid for one group, item and round. It picks the rule name, applies the
    ''' print header and footer, loads the records ordered by au_row, and lays them out through
    ''' either the stored template or one of the fixed layouts. Spacer rows are inserted so that
    ''' group blocks fall across pages.
    ''' </summary>
    Private Sub JLFUNCTION(ByVal GroupName As String, ByVal Itemname As String, ByVal Itemsequence As String)

        ' The number of judge slots for a combined entry. It is set only on the combined-entry
        ' path and, being declared once per call, keeps its value for later records and later
        ' copies in the same call.
        Dim Authority_number As Integer = 0
        ' These are the judge names for the current record. On the combined-entry path they are
        ' joined with the full-width comma, which the multi-judge test splits on.
        Dim au_string As String = ""
        Dim i As Integer
        Dim new_Itemplay As String = ""
        Dim isql1 As String
        ' all_row is reused: first as the rule-row count, then as the last record index. all2_row
        ' is how many blocks of the current height fit on a page, and i_1 is the extra height
        ' given to a spacer row.
        Dim all_row, all2_row, i_1 As Integer
        Dim au_name As String = ""
        Dim au_id As String = ""
        Dim au_item As String = ""
        Dim au_remark As String = ""
        ' x1 and x2 are loop counters whose final values are read after their loops for merges. da
        ' and db count score columns in the team layout, and dc builds comma-separated row text.
        Dim x1, x2, da, db As Integer
        Dim dc As String
        ' style_row is the first grid row a template style string is applied to. Au_row is the
        ' base that template merge offsets count from. item_amount is the number of rows the last
        ' score block added.
        Dim style_row, Au_row, item_amount As Integer
        Dim head_str As String
        isql1 = ""
        all_row = 0
        i = 0

        ' The competition database is opened before the Try, so a failure to open propagates to
        ' the caller without reaching the Finally.
        Dim conn11 As New OleDbConnection(ModuleMain.ConnStr1 & ModuleMain.OpenFileName)
        Dim ds11 As New DataSet
        conn11.Open()
        Try

        '获取规则
        isql1 = "select [运动会道次分布表].*  from [运动会道次分布表] where [项目名称]=? and [团体名称]=?"
        ' OleDb binds ? placeholders by position, not by name. The AddWithValue calls must
        ' therefore follow the placeholder order: item name first, then group name.
        Dim cmd As New OleDbDataAdapter(isql1, conn11)
        cmd.SelectCommand.Parameters.AddWithValue("?", Itemname)
        cmd.SelectCommand.Parameters.AddWithValue("?", GroupName)
        cmd.Fill(ds11, "Table1")
        ' Only the count matters here. The rows are cleared before the records are loaded into the
        ' same DataSet.
        all_row = ds11.Tables("Table1").Rows.Count
        If all_row > 0 Then
            ' The first column of the first matching rule row selects the fixed layout when no
            ' template exists.
            new_Itemplay = ds11.Tables("Table1").Rows(0).Item(0)
        Else

            ' The fallback reads the rule table from the build database in the startup folder
            ' rather than from the competition file.
            Dim ss_build As String = Application.StartupPath & "\build\运动会道次分布表.mdb"
            ' Fallback lookup. Itemname must contain "(" here, since InStr returning 0 makes
            ' Strings.Left throw. Example: "100米(决赛)" gives ss_name "100米" and ss_shenji "决赛)", so
            ' the pattern becomes "%100米%决赛)".
            Dim ss_name As String = Strings.Left(Itemname, InStr(Itemname, "(") - 1)
            ' ss_shenji keeps everything after the first "(", including the closing ")". Since the
            ' pattern has no trailing %, a stored name only matches if it ends with exactly that
            ' text.
            Dim ss_shenji As String = Strings.Right(Itemname, Len(Itemname) - InStr(Itemname, "("))
            Dim conn22 As New OleDbConnection(ModuleMain.ConnStr1 & ss_build)
            conn22.Open()
            isql1 = "select [运动会道次分布表].*  from [运动会道次分布表] where [项目名称] like ?"
            Dim cmd2 As New OleDbDataAdapter(isql1, conn22)
            ' Through OleDb, % is the LIKE wildcard. The pattern needs ss_name somewhere in the
            ' name and ss_shenji at its very end.
            cmd2.SelectCommand.Parameters.AddWithValue("?", "%" & ss_name & "%" & ss_shenji)
            ' Filling the existing Table1 appends to its zero rows, so the count below reflects
            ' only the fallback query.
            cmd2.Fill(ds11, "Table1")
            conn22.Close()
            all_row = ds11.Tables("Table1").Rows.Count
            If all_row > 0 Then
                ' Only the first matching row is used, even when the pattern matches several
                ' items. If neither lookup finds a row, new_Itemplay keeps its initial value and
                ' none of the named fixed layouts is chosen.
                new_Itemplay = ds11.Tables("Table1").Rows(0).Item(0)

            End If
        End If
        ' Only the rows are cleared. Table1 stays in the DataSet, and Table2 is filled into the
        ' same DataSet below.
        ds11.Clear()

        'head解析
        Dim head_m, foot_m As String
        ' The header and footer are read from build\print.ini on every build and override whatever
        ' Load applied.
        With Grid1.PageSetup
            ' isql holds a file path here, not SQL.
            Dim isql As String = Application.StartupPath & "\build\print.ini"
            ' These are the keys Load applies. Reading them again on every build means a header
            ' saved through Button6 takes effect on the next refresh without reopening the dialog.
            head_m = ModuleMain.GetINI("print", "场次统计页眉", "", isql)
            foot_m = ModuleMain.GetINI("print", "场次统计页脚", "", isql)

            ' The three $ markers in the stored header are filled with this build's values.
            If Not (head_m = "") Then
                ' String.Replace is case-sensitive and replaces every occurrence of each marker,
                ' not just the first.
                head_m = head_m.Replace("$团体名称$", GroupName)
                head_m = head_m.Replace("$项目名称$", Itemname)
                head_m = head_m.Replace("$报名时序$", Itemsequence)
                .CenterHeader = head_m
            Else

                ' Used when no header is stored.
                .CenterHeader = ModuleMain.Sportifo & GroupName & " " & Itemname & Itemsequence & " " & new_Itemplay & "委员统计表"

            End If

            ' When the stored footer is empty, the page-count text is used. Unlike Load, this
            ' branch always overwrites the grid's footer.
            If Not (foot_m = "") Then

                .CenterFooter = foot_m
            Else
                .CenterFooter = "第&P页/共&N页"
            End If
        End With

        ' A new header and footer are triggered by comparing each record's column 3 with the next
        ' record's. Groups must therefore be contiguous in au_row order; a group split by that
        ' order gets two headers.
        Dim sql2 As String = "select [committee].*  from [Committee] where [项目名称]=? and [团体名称]=? and [报名时序]=? order by [committee].[au_row]"

        Dim cmd3 As New OleDbDataAdapter(sql2, conn11)
        ' The parameters follow the placeholder order: item, group, then sequence.
        cmd3.SelectCommand.Parameters.AddWithValue("?", Itemname)
        cmd3.SelectCommand.Parameters.AddWithValue("?", GroupName)
        cmd3.SelectCommand.Parameters.AddWithValue("?", Itemsequence)

        ' Table2 sits beside the emptied Table1 in ds11. All layout loops below read records from
        ' it by index.
        cmd3.Fill(ds11, "Table2")

        ' Both queries on this connection are done. Everything after this works on the filled
        ' DataSet and the build database.
        Finally
        conn11.Close()
        End Try
        ' This is the last row index, not a count, and it is -1 when the query returned nothing.
        all_row = ds11.Tables.Item("Table2").Rows.Count - 1
        ' Column 0 is the fixed column. Button3 hides it for printing and restores this same width
        ' of 20.
        Grid1.Column(0).Width = 20

        Dim Group_new As String = ""
        ' Group_new holds the current record's group key and Group_old the previous one. A group
        ' header is emitted whenever the two differ.
        Dim Group_old As String = "："

        ' In the fixed layouts all_score_row tracks the index of the last grid row. In the
        ' template layout it only counts blocks and spacers, and rows are addressed through
        ' Grid1.Rows - 1 instead.
        Dim all_score_row As Integer = 0
        ' y counts records since the last group header. It restarts at 1 with each header and
        ' after each spacer.
        Dim y As Integer = 1
        ' all_height is the height of the current group's block and decides how many such blocks
        ' fit on a page. page_height is the height already used on the current page.
        Dim all_height As Integer
        Dim page_height As Integer

        ' process_bar is a separate form, shown by the caller of JLFUNCTION. This sub only drives
        ' its bar and hides it at the end.
        process_bar.ProgressBar1.Value = 0
        ' Maximum is only raised when there are at least two records. With one record, Value stays
        ' 0 and Maximum keeps its previous setting.
        If all_row > 0 Then
            ' In each layout's loop, Value runs from 0 to all_row, so a Maximum of all_row keeps
            ' every assignment in range.
            process_bar.ProgressBar1.Maximum = all_row
        End If
        process_bar.ProgressBar1.Visible = True

        ' With no records, all layout work is skipped and the grid keeps its old rows. Redraw is
        ' still switched on at the end.
        If all_row < 0 Then
            MsgBox("数据库中没有比赛数据，可能项目和团体不对！", MsgBoxStyle.Critical, "警告")
            process_bar.ProgressBar1.Visible = False
        Else

            all_height = 0
            page_height = 0
            ' Only the fixed row 0 is kept, so a refresh rebuilds from scratch. Cols is not reset
            ' here; each branch sets it.
            Grid1.Rows = 1
            ' Redraw stays off while rows are added and is switched back on after every path. An
            ' exception escaping this sub leaves it off and the progress bar visible.
            Grid1.AutoRedraw = False
            Dim ss As Integer = Grid1.Rows
            ' The whole summary is appended this many times (1 to 4) in the same grid, without
            ' clearing between copies.
            Dim all_numeber1 As Integer = CInt(NumericUpDown1.Value)

            ' x is declared by the For itself. Each pass appends a full copy below the previous
            ' one, and page_height and all_height carry over from copy to copy.
            For x = 1 To all_numeber1
                ' i restarts, so the group-key lookahead begins again at the first record.
                i = 0
                ' Group_old restarts as "：" for each copy. The first record therefore always opens
                ' a group, unless its column 3 is exactly "：".
                Group_new = ds11.Tables.Item("Table2").Rows(i).Item(3)
                Group_old = "："

                ' The template row is read from the 项目名称 table of the build database, once per
                ' copy.
                Dim item_build As String = Application.StartupPath & "\build\运动会道次分布表.mdb"
                Dim conn33 As New OleDbConnection(ModuleMain.ConnStr1 & item_build)
                Dim ds33 As New DataSet
                conn33.Open()
                Dim cmd11 As New OleDbDataAdapter("select * from 项目名称 where 项目名称=?", conn33)
                cmd11.SelectCommand.Parameters.AddWithValue("?", Itemname)
                cmd11.Fill(ds33, "Table1")
                ' Only whether a row exists decides the layout. When several rows match, the first
                ' one is used.
                Dim tt_num As Integer = ds33.Tables("Table1").Rows.Count
                conn33.Close()

                Group_new = ds11.Tables.Item("Table2").Rows(i).Item(3)

                ' A row for this item in 项目名称 selects the template layout. Without one, the fixed
                ' layouts below are chosen by new_Itemplay.
                If tt_num > 0 Then

                    ' Columns 2 to 11 of the template row hold, in order: column widths, header
                    ' row heights, header styles, header merges, score-block row heights, the
                    ' score-block style string, score-block merges, footer row heights, footer
                    ' styles and footer merges.
                    Dim FieldsName As String = ds33.Tables("Table1").Rows(0).Item(2)  '项目名称制式字符串
                    Dim Head_group As String = ds33.Tables("Table1").Rows(0).Item(3)
                    Dim Head_group_merall As String = ds33.Tables("Table1").Rows(0).Item(4)
                    Dim Head_group_mer As String = ds33.Tables("Table1").Rows(0).Item(5)
                    Dim Arrscore_str As String = ds33.Tables("Table1").Rows(0).Item(6)
                    Dim tmp_str5 As String = ds33.Tables("Table1").Rows(0).Item(7)
                    Dim ArrscoreNote_item As String = ds33.Tables("Table1").Rows(0).Item(8)
                    Dim Foot_group As String = ds33.Tables("Table1").Rows(0).Item(9)
                    Dim Foot_group_merall As String = ds33.Tables("Table1").Rows(0).Item(10)
                    Dim Foot_group_mer As String = ds33.Tables("Table1").Rows(0).Item(11)

                    ' In the row-height lists, empty entries are skipped, so a trailing "@" adds
                    ' no row. In the width list, every entry must be numeric.
                    Dim group_foot() As String = Split(Foot_group, "@")
                    Dim Arrscore_item() As String = Split(Arrscore_str, "@")
                    Dim title_camp() As String = Split(FieldsName, "@")

                    ' Column 0 is the fixed header column, so the template widths start at column
                    ' 1. Example: "40@80@120" gives Cols = 4 and widths for columns 1 to 3.
                    Grid1.Cols = title_camp.Length + 1

                    '定义项目名称的列宽
                    For tt2 = 0 To UBound(title_camp)

                        ' Int converts the string entry first. A non-numeric width therefore
                        ' throws out of JLFUNCTION, because this loop sits outside any Try.
                        Grid1.Column(tt2 + 1).Width = Int(title_camp(tt2))

                    Next

                    ' These are reset for each copy, and the first group header of the copy sets
                    ' Au_row and style_row again.
                    Au_row = 0
                    style_row = 1
                    item_amount = 0
                    For i = 0 To all_row
                        process_bar.ProgressBar1.Value = i
                        ' Items listed in all_mpp_itme are matched as "@name@", so the list needs
                        ' "@" on both sides of every name. For these items column 1 must convert
                        ' with CInt.
                        If InStr(all_mpp_itme, "@" & Itemname & "@") > 0 Then
                            au_name = ds11.Tables.Item("Table2").Rows(i).Item(1)
                            ' CInt throws when column 1 is not numeric, so for listed items column
                            ' 1 must hold a number.
                            Dim num_au_id As String = ModuleMain.get_all_au(CInt(au_name), Itemname)
                            ' When no combined entry is found, the record falls back to the same
                            ' id and name lookup used for other items.
                            If num_au_id <> "" Then
                                ' The ids and names of the combined entry come back as strings.
                                ' The multi-judge test below splits both on the full-width comma.
                                au_id = ModuleMain.get_Au_number(num_au_id)
                                au_string = ModuleMain.get_Au_name(num_au_id)
                                ' The slot count comes from the item, not from how many names were
                                ' found. It can therefore be larger or smaller than the name list.
                                Authority_number = ModuleMain.get_mpp_itemnumber(Itemname)
                            Else
                                ' Only column 0 gets a null check. Columns 1, 2 and 4 are
                                ' converted to String directly, so a null in any of them throws.
                                If IsDBNull(ds11.Tables("Table2").Rows(i).Item(0)) = True Then
                                    au_id = ""
                                Else
                                    au_id = ds11.Tables("Table2").Rows(i).Item(0)
                                End If
                                ' IdToName is given the raw column 1 value, the same value that
                                ' failed to find a combined entry.
                                au_string = ModuleMain.IdToName(au_name)
                            End If
                        Else
                            If IsDBNull(ds11.Tables("Table2").Rows(i).Item(0)) = True Then
                                au_id = ""
                            Else
                                au_id = ds11.Tables("Table2").Rows(i).Item(0)
                            End If
                            au_string = ModuleMain.IdToName(ds11.Tables("Table2").Rows(i).Item(1))
                        End If
                        ' au_item and au_remark are substituted into the score-block template
                        ' through the single-character markers below.
                        au_item = ds11.Tables.Item("Table2").Rows(i).Item(2)
                        au_remark = ds11.Tables.Item("Table2").Rows(i).Item(4)
                        au_item = ds11.Tables.Item("Table2").Rows(i).Item(2)
                        au_remark = ds11.Tables.Item("Table2").Rows(i).Item(4)

                        ' all_height restarts below, so it measures only the current group's block
                        ' for the paging decision.
                        If Group_new <> Group_old Then

                            ' Each Group_title entry is the height of one header row. An empty
                            ' entry adds no row.
                            Dim Group_title() As String = Split(Head_group, "@")
                            ' Au_row is the base row for the template merge offsets. It is set to
                            ' the last existing row before the group header rows are added, and it
                            ' advances by item_amount after each score block.
                            Au_row = Grid1.Rows - 1
                            ' style_row is the first header row about to be added, so template row
                            ' 0 of Head_group_merall lands on it.
                            style_row = Grid1.Rows
                            all_height = 0
                            For tt2 = 0 To UBound(Group_title)
                                If Group_title(tt2) <> "" Then
                                    Grid1.AddItem("", True)
                                    Grid1.Row(Grid1.Rows - 1).Height = Int(Group_title(tt2))
                                    ' Header rows count toward all_height, so the paging decision
                                    ' for this group includes them.
                                    all_height = all_height + Int(Group_title(tt2))
                                End If
                            Next

                            ' Head_group_merall is the styled header content. Its $ markers are
                            ' filled for each group before styling.
                            head_str = Head_group_merall
                            head_str = Replace(head_str, "$体育系统名称$", ModuleMain.Sportifo)
                            head_str = Replace(head_str, "$团体名称$", GroupName)
                            head_str = Replace(head_str, "$项目名称$", Itemname)
                            head_str = Replace(head_str, "$报名时序$", Itemsequence)
                            ' Every value in column 3 must contain "$委员统计$". Otherwise InStr
                            ' returns 0, Strings.Left receives -1 and throws.
                            head_str = Replace(head_str, "$多人项目道次$", Strings.Left(Group_new, InStr(Group_new, "$委员统计$") - 1))
                            head_str = Replace(head_str, "$委员统计$", Strings.Right(Group_new, Group_new.Length - InStr(Group_new, "$委员统计$")))
                            ' "组别" is plain text, not a $ marker. Because this runs last, every
                            ' occurrence is replaced, including any inside the names substituted
                            ' above.
                            head_str = Replace(head_str, "组别", recourd.get_recours(Itemname, GroupName, Itemsequence))

                            ' A template error in the header is reported and building continues
                            ' with the next rows.
                            Try
                                setGrid1_styles(style_row, head_str)
                                ' Au_row is one less than style_row here. A row offset of 1 in
                                ' Head_group_mer therefore names the first header row, which
                                ' setGrid1_styles counts as row 0.
                                setGrid1mercell(Au_row, Head_group_mer)
                            Catch ex As Exception
                                MsgBox("模板有问题，可能修改不完整，请还原！", MsgBoxStyle.Critical, "警告")
                            End Try
                            ' y restarts at the group header.
                            y = 1
                        End If

                        ' Authority_number keeps its value from the last record that set it. It
                        ' starts at 0, so this path needs an earlier record that found a combined
                        ' entry.
                        If Authority_number > 1 And InStr(au_string, "，") > 0 Then
                            ' AU_NAMES decides which slots get a name, and AU_num is read with the
                            ' same index. au_id therefore needs at least as many parts as
                            ' au_string.
                            Dim AU_NAMES As String() = Split(au_string, "，")
                            Dim AU_num As String() = Split(au_id, "，")

                            ' One score block is added per judge slot. Slots beyond the listed
                            ' names get blank placeholders.
                            For x1 = 0 To Authority_number - 1
                                ' Each judge slot starts its own block, so its styles begin at the
                                ' row about to be added.
                                style_row = Grid1.Rows
                                item_amount = 0
                                For i_i As Integer = 0 To UBound(Arrscore_item)
                                    If Arrscore_item(i_i) <> "" Then
                                        Grid1.AddItem("", True)
                                        item_amount += 1
                                        ' Block rows count toward all_height for this group's
                                        ' paging.
                                        Grid1.Row(Grid1.Rows - 1).Height = Int(Arrscore_item(i_i))
                                        all_height = all_height + Int(Arrscore_item(i_i))
                                    End If
                                Next

                                ' tmp_str5 is copied for each slot, so substitutions never pile up
                                ' across slots or records.
                                Dim sss As String = tmp_str5
                                If AU_NAMES.Length > x1 Then
                                    ' $裁判$ and $裁判员$ both receive the slot's id, and $姓名$ receives
                                    ' the slot's name.
                                    sss = Replace(sss, "$裁判$", AU_num(x1))
                                    sss = Replace(sss, "$裁判员$", AU_num(x1))
                                    sss = Replace(sss, "$姓名$", AU_NAMES(x1))
                                Else
                                    ' For slots past the name list, the markers are removed so no
                                    ' raw marker is printed.
                                    sss = Replace(sss, "$裁判$", "")
                                    sss = Replace(sss, "$裁判员$", "")
                                    sss = Replace(sss, "$姓名$", "")

                                End If

                                ' These single characters are replaced after the names and ids are
                                ' inserted. The same characters inside an inserted name or id are
                                ' replaced too, and a "?" inside au_item becomes au_remark.
                                sss = Replace(sss, "*", au_item)
                                sss = Replace(sss, "&", au_item)
                                sss = Replace(sss, "？", au_item)
                                sss = Replace(sss, "?", au_remark)
                                sss = Replace(sss, "！", au_remark)

                                ' A Binary comparison matches the marker only with the exact same
                                ' characters.
                                If InStr(sss, "$成绩公式$", CompareMethod.Binary) > 0 Then
                                    Dim old_str1_10 As String = "" ''数组的公式
                                    ' The list is built from the whole au_id, not from AU_num(x1).
                                    ' Every slot's block therefore shows all ids of the record.
                                    Dim single_Au_name_camp() As String = Split(au_id, "，")

                                    For tt3 = 0 To UBound(single_Au_name_camp)
                                        Dim single_au_name As String
                                        Try
                                            ' A failed name lookup gives an empty name instead of
                                            ' stopping the build.
                                            single_au_name = ModuleMain.NumToName(single_Au_name_camp(tt3))
                                        Catch ex As Exception
                                            single_au_name = ""
                                        End Try

                                        old_str1_10 = old_str1_10 & single_Au_name_camp(tt3) & "：" & single_au_name & "，"
                                    Next
                                    ' Appending "，" and removing "，，" drops the trailing
                                    ' separator. Example: ids "3，5" with names A and B give
                                    ' "3：A，5：B，，", which becomes "3：A，5：B".
                                    old_str1_10 = old_str1_10 & "，"
                                    old_str1_10 = Replace(old_str1_10, "，，", "")
                                    sss = Replace(sss, "$成绩公式$", old_str1_10)
                                End If

                                If InStr(sss, "$成绩公式2$", CompareMethod.Binary) > 0 Then
                                    Dim old_str1_10 As String = "" ''数组的公式
                                    Dim single_Au_name_camp() As String = Split(au_id, "，")

                                    For tt3 = 0 To UBound(single_Au_name_camp)
                                        Dim single_au_name As String
                                        Try
                                            single_au_name = ModuleMain.NumToName(single_Au_name_camp(tt3))
                                        Catch ex As Exception
                                            single_au_name = ""
                                        End Try
                                        ' Only the names are listed here. An empty name still adds
                                        ' its comma.
                                        old_str1_10 = old_str1_10 & single_au_name & "，"
                                    Next
                                    ' Every doubled comma is removed, not only the trailing one.
                                    ' Two adjacent empty names therefore collapse together with
                                    ' their separators.
                                    old_str1_10 = old_str1_10 & "，"
                                    old_str1_10 = Replace(old_str1_10, "，，", "")
                                    sss = Replace(sss, "$成绩公式2$", old_str1_10)
                                End If

                                Try
                                    ' style_row points at this slot's first block row, so template
                                    ' row 0 of tmp_str5 lands there.
                                    setGrid1_styles(style_row, sss)
                                    ' Au_row has not moved past the header rows. These offsets
                                    ' therefore count from the same base as the header merges,
                                    ' shifted by item_amount for each earlier block in the group.
                                    setGrid1mercell(Au_row, ArrscoreNote_item)
                                Catch ex As Exception
                                    MsgBox("模板有问题，可能修改不完整，请还原！", MsgBoxStyle.Critical, "警告")
                                End Try
                                ' The next score block's merge offsets are measured from the row
                                ' after this block.
                                Au_row = Au_row + item_amount
                                ' In this layout all_score_row counts blocks, not grid rows.
                                all_score_row = all_score_row + 1
                                y = y + 1
                            Next

                            ' After the loop x1 equals Authority_number, so this spans the last x1
                            ' grid rows from column 3 rightward.
                            For x2 = 3 To Grid1.Cols - 1
                                Grid1.Range(Grid1.Rows - x1, x2, Grid1.Rows - 1, x2).Merge()
                            Next
                        Else
                            ' Single-entry path: one block built from the record's whole id and
                            ' name strings.
                            style_row = Grid1.Rows
                            item_amount = 0
                            For i_i As Integer = 0 To UBound(Arrscore_item)
                                If Arrscore_item(i_i) <> "" Then
                                    Grid1.AddItem("", True)
                                    item_amount += 1
                                    Grid1.Row(Grid1.Rows - 1).Height = Int(Arrscore_item(i_i))
                                    all_height = all_height + Int(Arrscore_item(i_i))
                                End If
                            Next

                            Dim sss As String = tmp_str5

                            ' Unlike the slot path, the full id string and full name string go
                            ' into the markers, commas included.
                            sss = Replace(sss, "$裁判$", au_id)
                            sss = Replace(sss, "$裁判员$", au_id)
                            sss = Replace(sss, "$姓名$", au_string)
                            ' These are the same single-character substitutions as in the slot
                            ' path, applied after the id and name are inserted.
                            sss = Replace(sss, "*", au_item)
                            sss = Replace(sss, "&", au_item)
                            sss = Replace(sss, "？", au_item)
                            sss = Replace(sss, "?", au_remark)
                            sss = Replace(sss, "！", au_remark)
                            ' The two list blocks work as in the slot path, again over the whole
                            ' au_id.
                            If InStr(sss, "$成绩公式$", CompareMethod.Binary) > 0 Then
                                Dim old_str1_10 As String = "" ''数组的公式
                                Dim single_Au_name_camp() As String = Split(au_id, "，")

                                For tt3 = 0 To UBound(single_Au_name_camp)
                                    Dim single_au_name As String
                                    Try
                                        single_au_name = ModuleMain.NumToName(single_Au_name_camp(tt3))
                                    Catch ex As Exception
                                        single_au_name = ""
                                    End Try
                                    old_str1_10 = old_str1_10 & single_Au_name_camp(tt3) & "：" & single_au_name & "，"
                                Next
                                old_str1_10 = old_str1_10 & "，"
                                old_str1_10 = Replace(old_str1_10, "，，", "")
                                sss = Replace(sss, "$成绩公式$", old_str1_10)
                            End If

                            If InStr(sss, "$成绩公式2$", CompareMethod.Binary) > 0 Then
                                Dim old_str1_10 As String = "" ''数组的公式
                                Dim single_Au_name_camp() As String = Split(au_id, "，")

                                For tt3 = 0 To UBound(single_Au_name_camp)
                                    Dim single_au_name As String
                                    Try
                                        single_au_name = ModuleMain.NumToName(single_Au_name_camp(tt3))
                                    Catch ex As Exception
                                        single_au_name = ""
                                    End Try
                                    old_str1_10 = old_str1_10 & single_au_name & "，"
                                Next
                                old_str1_10 = old_str1_10 & "，"
                                old_str1_10 = Replace(old_str1_10, "，，", "")
                                sss = Replace(sss, "$成绩公式2$", old_str1_10)
                            End If
                            Try
                                ' Template errors here are reported once per record, and the loop
                                ' then goes on with the next record.
                                setGrid1_styles(style_row, sss)
                                setGrid1mercell(Au_row, ArrscoreNote_item)
                            Catch ex As Exception
                                MsgBox("模板有问题，可能修改不完整，请还原！", MsgBoxStyle.Critical, "警告")
                            End Try
                            ' Advancing by the rows this block added keeps the next block's merge
                            ' offsets aligned.
                            Au_row = Au_row + item_amount
                            all_score_row = all_score_row + 1
                            y = y + 1
                        End If
                        ' The footer is only written when the next record belongs to a different
                        ' group. The last group's footer is added after the loop.
                        Group_old = Group_new

                        ' The lookahead reads the next record's group key. The last record has no
                        ' next one, so its footer is added after the loop.
                        If (i + 1) <= all_row Then
                            Group_new = ds11.Tables.Item("Table2").Rows(i + 1).Item(3)
                            If Group_new <> Group_old Then

                                ' Footer styles start at the first footer row about to be added.
                                style_row = Grid1.Rows
                                For tt2 = 0 To UBound(group_foot)
                                    ' An empty footer height entry adds no row.
                                    If group_foot(tt2) <> "" Then
                                        Grid1.AddItem("", True)
                                        Grid1.Row(Grid1.Rows - 1).Height = Int(group_foot(tt2))
                                        all_height = all_height + Int(group_foot(tt2))
                                    End If
                                Next

                                ' These two calls are not inside a Try, so a template error in the
                                ' footer strings propagates out of this sub.
                                setGrid1_styles(style_row, Foot_group_merall)
                                ' The footer merge offsets are measured from the start of the last
                                ' score block.
                                setGrid1mercell(Au_row - item_amount, Foot_group_mer)
                                ' The 25 accounts for the spacer row added below.
                                all_height = all_height + 25
                                page_height = page_height + all_height

                                ' Counts how many whole blocks of the current height fit on one
                                ' page. Example: 874 \ 200 = 4. The height is never zero here
                                ' because 25 was just added.
                                all2_row = all_A4_px \ all_height

                                If all2_row > 1 Then
                                    ' Spreads the leftover page height over the gaps between those
                                    ' blocks. Example: (874 - 4 * 200) \ 3 = 24, so the spacer row
                                    ' becomes 25 + 24 = 49.
                                    i_1 = (all_A4_px - all_height * all2_row) \ (all2_row - 1)

                                    ' page_height already includes the block just finished. If one
                                    ' more block of the same height still fits, a "续下页" spacer row
                                    ' grown by i_1 is added. Otherwise the page count restarts at
                                    ' 0 and a plain 25-high row is added.
                                    If page_height + all_height <= all_A4_px Then

                                        ' This spacer is made taller by i_1, so the leftover page
                                        ' height is shared out between the blocks on the page.
                                        Grid1.AddItem("续下页", True)
                                        all_score_row = all_score_row + 1
                                        ' The template layout addresses the new row through
                                        ' Grid1.Rows - 1.
                                        Grid1.Row(Grid1.Rows - 1).Height = 25 + i_1
                                        ' The spacer's full height counts toward the current page.
                                        page_height = page_height + 25 + i_1

                                    Else

                                        ' The next block is expected on a new page. The count
                                        ' restarts at 0, and this spacer's 25 is not carried over.
                                        page_height = 0
                                        Grid1.AddItem("", True)
                                        all_score_row = all_score_row + 1
                                        Grid1.Row(Grid1.Rows - 1).Height = 25

                                    End If

                                Else

                                    ' At most one block fits, so the spacer takes the whole
                                    ' remainder. Example: a 500-high block gives 874 - 500 = 374
                                    ' and a spacer of 399. A block taller than the page gives
                                    ' all2_row 0, and the spacer gets the full 874 plus 25.
                                    i_1 = all_A4_px - all_height * all2_row
                                    ' This spacer pushes the next group to a new page, so the page
                                    ' count restarts.
                                    page_height = 0
                                    Grid1.AddItem("", True)
                                    Grid1.Row(Grid1.Rows - 1).Height = 25 + i_1

                                End If
                                Grid1.Cell(Grid1.Rows - 1, 1).Alignment = 2 + 6
                                ' Merging the spacer across every visible column turns it into one
                                ' cell, so its text or blank spans the whole row.
                                Grid1.Range(Grid1.Rows - 1, 1, Grid1.Rows - 1, Grid1.Cols - 1).Merge()
                                y = 1

                            End If
                        End If

                    Next

                    ' This is the footer for the final group. Its spacing is handled by the common
                    ' tail after the branches.
                    style_row = Grid1.Rows
                    For tt2 = 0 To UBound(group_foot)
                        If group_foot(tt2) <> "" Then
                            Grid1.AddItem("", True)
                            Grid1.Row(Grid1.Rows - 1).Height = Int(group_foot(tt2))
                            all_height = all_height + Int(group_foot(tt2))
                            ' Unlike the footers between groups, these heights are added straight
                            ' to page_height as well.
                            page_height = page_height + Int(group_foot(tt2))
                        End If
                    Next
                    ' These calls are not inside a Try either, so a template error in the final
                    ' footer propagates out of JLFUNCTION.
                    setGrid1_styles(style_row, Foot_group_merall)
                    setGrid1mercell(Au_row - item_amount, Foot_group_mer)

                ElseIf new_Itemplay = "男子长距离赛跑团体2" Then

                    ' Fixed layout with six visible columns. Column 0 stays the narrow fixed
                    ' column.
                    Grid1.Cols = 7
                    ' Row 0 is the fixed header row. Button3 restores this same height after the
                    ' preview.
                    Grid1.Row(0).Height = 20

                    Grid1.Column(1).Width = 70
                    Grid1.Column(2).Width = 70
                    Grid1.Column(3).Width = 140
                    Grid1.Column(4).Width = 70
                    Grid1.Column(5).Width = 180
                    Grid1.Column(6).Width = 60

                    For i = 0 To all_row

                        process_bar.ProgressBar1.Value = i

                        ' Records are resolved as in the template layout, so listed items may
                        ' expand into several judges.
                        If InStr(all_mpp_itme, "@" & Itemname & "@") > 0 Then
                            au_name = ds11.Tables.Item("Table2").Rows(i).Item(1)
                            Dim num_au_id As String = ModuleMain.get_all_au(CInt(au_name), Itemname)
                            If num_au_id <> "" Then
                                au_id = ModuleMain.get_Au_number(num_au_id)
                                au_string = ModuleMain.get_Au_name(num_au_id)
                                Authority_number = ModuleMain.get_mpp_itemnumber(Itemname)
                            Else
                                If IsDBNull(ds11.Tables("Table2").Rows(i).Item(0)) = True Then
                                    au_id = ""
                                Else
                                    au_id = ds11.Tables("Table2").Rows(i).Item(0)
                                End If
                                au_string = ModuleMain.IdToName(au_name)
                            End If
                        Else
                            If IsDBNull(ds11.Tables("Table2").Rows(i).Item(0)) = True Then
                                au_id = ""
                            Else
                                au_id = ds11.Tables("Table2").Rows(i).Item(0)
                            End If
                            au_string = ModuleMain.IdToName(ds11.Tables("Table2").Rows(i).Item(1))
                        End If

                        au_item = ds11.Tables.Item("Table2").Rows(i).Item(2)
                        au_remark = ds11.Tables.Item("Table2").Rows(i).Item(4)

                        ' Group_new was read before the loop or by the previous iteration's
                        ' lookahead.
                        If Group_new <> Group_old Then
                            ' The header takes three rows of 75, 25 and 20, so a new group's block
                            ' starts at 120.
                            Grid1.AddItem(ModuleMain.Sportifo & GroupName & Itemname & Itemsequence & "裁判记分表统计", True)
                            all_score_row = all_score_row + 1

                            ' all_score_row is used as the new row's index. Every AddItem in the
                            ' fixed layouts must be paired with an increment to keep it equal to
                            ' Grid1.Rows - 1.
                            Grid1.Cell(all_score_row, 1).Alignment = 2 + 6
                            Grid1.Cell(all_score_row, 1).WrapText = True
                            ' The title spans the six visible columns.
                            Grid1.Range(all_score_row, 1, all_score_row, 6).Merge()
                            Grid1.Cell(all_score_row, 1).FontBold = True
                            Grid1.Cell(all_score_row, 1).FontSize = 12
                            Grid1.Row(all_score_row).Height = 75
                            all_height = 75

                            ' Group_new must contain "$委员统计$" here too, because the same Left and
                            ' Right split is used to build this row.
                            Grid1.AddItem("（" & GroupName & Itemname & Itemsequence & "：" & recourd.get_recours(Itemname, GroupName, Itemsequence) & "委员部分" & Strings.Left(Group_new, InStr(Group_new, "$委员统计$") - 1) & "$委员统计$" & Strings.Right(Group_new, Group_new.Length - InStr(Group_new, "$委员统计$")) & "）", True)
                            all_score_row = all_score_row + 1

                            Grid1.Cell(all_score_row, 1).Alignment = 2 + 6
                            Grid1.Range(all_score_row, 1, all_score_row, 6).Merge()
                            Grid1.Cell(all_score_row, 1).FontSize = 12
                            Grid1.Row(all_score_row).Height = 25
                            all_height = all_height + 25

                            ' Only four headings are given, so columns 5 and 6 of this row stay
                            ' empty but still get borders.
                            Grid1.AddItem("编号,裁判员,运动员,记分表数", True)
                            all_score_row = all_score_row + 1

                            ' The header total goes into page_height in one step, once all three
                            ' header rows exist.
                            Grid1.Row(all_score_row).Height = 20
                            all_height = all_height + 20
                            page_height = page_height + all_height
                            ' Borders are applied through the selection, so SelectCells must come
                            ' right before the Borders assignments.
                            Grid1.Range(all_score_row, 1, all_score_row, 6).SelectCells()

                            Grid1.Selection.Borders(FlexCell.EdgeEnum.BottommostEdge) = FlexCell.LineStyleEnum.flcThin
                            Grid1.Selection.Borders(FlexCell.EdgeEnum.LeftMostEdge) = FlexCell.LineStyleEnum.flcThin
                            Grid1.Selection.Borders(FlexCell.EdgeEnum.RightmostEdge) = FlexCell.LineStyleEnum.flcThin
                            Grid1.Selection.Borders(FlexCell.EdgeEnum.TopMostEdge) = FlexCell.LineStyleEnum.flcThin
                            Grid1.Selection.Borders(FlexCell.EdgeEnum.CellRight) = FlexCell.LineStyleEnum.flcThin
                            Grid1.Selection.Borders(FlexCell.EdgeEnum.CellLeft) = FlexCell.LineStyleEnum.flcThin

                            Grid1.Range(all_score_row, 1, all_score_row, 6).FontBold = True
                            Grid1.Range(all_score_row, 1, all_score_row, 6).Alignment = 2 + 6
                            y = 1

                        End If

                        ' This is the same multi-judge test as in the template layout.
                        If Authority_number > 1 And InStr(au_string, "，") > 0 Then

                            Dim AU_NAMES As String() = Split(au_string, "，")
                            Dim AU_num As String() = Split(au_id, "，")
                            For x1 = 0 To Authority_number - 1

                                If AU_NAMES.Length > x1 Then
                                    ' Every judge row repeats the record's item and remark. They
                                    ' are merged into shared cells after the loop.
                                    Grid1.AddItem(AU_num(x1) & "," & AU_NAMES(x1) & "," & au_item & "," & au_remark, True)
                                Else
                                    ' A slot without a name still gets a bordered row 20 high.
                                    Grid1.AddItem("", True)
                                End If

                                all_score_row = all_score_row + 1
                                Grid1.Range(all_score_row, 1, all_score_row, 6).SelectCells()
                                Grid1.Selection.Alignment = 2 + 6

                                Grid1.Selection.Borders(FlexCell.EdgeEnum.BottommostEdge) = FlexCell.LineStyleEnum.flcThin
                                Grid1.Selection.Borders(FlexCell.EdgeEnum.LeftMostEdge) = FlexCell.LineStyleEnum.flcThin
                                Grid1.Selection.Borders(FlexCell.EdgeEnum.RightmostEdge) = FlexCell.LineStyleEnum.flcThin
                                Grid1.Selection.Borders(FlexCell.EdgeEnum.TopMostEdge) = FlexCell.LineStyleEnum.flcThin
                                Grid1.Selection.Borders(FlexCell.EdgeEnum.CellRight) = FlexCell.LineStyleEnum.flcThin
                                Grid1.Selection.Borders(FlexCell.EdgeEnum.CellLeft) = FlexCell.LineStyleEnum.flcThin

                                ' Judge rows are 20 high and single-entry rows 25, and each adds
                                ' to both the block and the page height.
                                Grid1.Row(all_score_row).Height = 20
                                all_height = all_height + 20
                                page_height = page_height + 20

                            Next

                            ' The loop leaves x1 at Authority_number, so this merges exactly the
                            ' rows just added. The shared item and remark cells from column 3
                            ' onward become one cell each.
                            For x2 = 3 To Grid1.Cols - 1

                                Grid1.Range(all_score_row - x1 + 1, x2, all_score_row, x2).Merge()

                            Next
                        Else

                            ' Single-entry row: the whole id string and name string go into one
                            ' row.
                            Grid1.AddItem(au_id & "," & au_string & "," & au_item & "," & au_remark, True)
                            all_score_row = all_score_row + 1
                            Grid1.Range(all_score_row, 1, all_score_row, 6).SelectCells()
                            Grid1.Selection.Alignment = 2 + 6

                            Grid1.Selection.Borders(FlexCell.EdgeEnum.BottommostEdge) = FlexCell.LineStyleEnum.flcThin
                            Grid1.Selection.Borders(FlexCell.EdgeEnum.LeftMostEdge) = FlexCell.LineStyleEnum.flcThin
                            Grid1.Selection.Borders(FlexCell.EdgeEnum.RightmostEdge) = FlexCell.LineStyleEnum.flcThin
                            Grid1.Selection.Borders(FlexCell.EdgeEnum.TopMostEdge) = FlexCell.LineStyleEnum.flcThin
                            Grid1.Selection.Borders(FlexCell.EdgeEnum.CellRight) = FlexCell.LineStyleEnum.flcThin
                            Grid1.Selection.Borders(FlexCell.EdgeEnum.CellLeft) = FlexCell.LineStyleEnum.flcThin

                            Grid1.Row(all_score_row).Height = 25
                            all_height = all_height + 25
                            page_height = page_height + 25

                        End If
                        y = y + 1

                        ' Group_old now holds the group just finished, for the lookahead below.
                        Group_old = Group_new

                        If (i + 1) <= all_row Then
                            Group_new = ds11.Tables.Item("Table2").Rows(i + 1).Item(3)
                            If Group_new <> Group_old Then

                                ' A 备注 row closes every group except the last, whose 备注 row is
                                ' added after the loop.
                                Grid1.AddItem("备注", True)
                                all_score_row = all_score_row + 1
                                Grid1.Range(all_score_row, 1, all_score_row, 6).SelectCells()
                                Grid1.Range(all_score_row, 1, all_score_row, 6).Merge()
                                Grid1.Row(all_score_row).Height = 25
                                ' page_height gets only the 备注 row's 25 now. The spacer's height
                                ' is added when the spacer is placed, or the count restarts.
                                all_height = all_height + 25
                                all_height = all_height + 25
                                page_height = page_height + 25
                                ' Same paging rule as in the template layout.
                                all2_row = all_A4_px \ all_height
                                If all2_row > 1 Then
                                    i_1 = (all_A4_px - all_height * all2_row) \ (all2_row - 1)

                                    If page_height + all_height <= all_A4_px Then

                                        Grid1.AddItem("续下页", True)
                                        all_score_row = all_score_row + 1
                                        Grid1.Row(all_score_row).Height = 25 + i_1
                                        page_height = page_height + 25 + i_1

                                    Else

                                        page_height = 0
                                        Grid1.AddItem("", True)
                                        all_score_row = all_score_row + 1
                                        Grid1.Row(all_score_row).Height = 25
                                    End If

                                Else
                                    ' Same whole-remainder rule as in the template layout.
                                    i_1 = all_A4_px - all_height * all2_row
                                    page_height = 0
                                    Grid1.AddItem("", True)
                                    all_score_row = all_score_row + 1
                                    Grid1.Row(all_score_row).Height = 25 + i_1
                                End If

                                Grid1.Cell(all_score_row, 1).Alignment = 2 + 6
                                Grid1.Range(all_score_row, 1, all_score_row, 6).Merge()
                                y = 1
                            End If
                        End If

                    Next
                    ' Closing 备注 for the last group. The common tail after the branches adds its
                    ' spacer.
                    Grid1.AddItem("备注", True)
                    all_score_row = all_score_row + 1
                    Grid1.Row(all_score_row).Height = 25
                    Grid1.Range(all_score_row - y, 1, all_score_row, 6).SelectCells()
                    Grid1.Range(all_score_row, 1, all_score_row, 6).Merge()

                ElseIf new_Itemplay = "甲组团体" Or new_Itemplay = "乙组团体" Then

                    ' ts_numForm falls back to 4 when there is no rule row or the lookup fails.
                    db = ts_numForm(Itemname)
                    ' Team items use three columns per score. Example: db = 3 becomes (3 - 1) * 3
                    ' + 1 = 7, giving Cols = 13.
                    If InStr(Itemname, "团体") > 0 Then db = (db - 1) * 3 + 1
                    ' Columns 1 to 4 are fixed, db - 1 score columns follow from column 5, then
                    ' come 总成绩 and 备注. Example: db = 4 gives Cols = 10, with score columns 5 to 7,
                    ' 总成绩 in 8 and 备注 in 9.
                    Grid1.Cols = 6 + db
                    Grid1.Row(0).Height = 20

                    ' These are fixed widths for 编号, 姓名, 单位 and 道次. The score columns share 280
                    ' below.
                    Grid1.Column(1).Width = 40
                    Grid1.Column(2).Width = 70
                    Grid1.Column(3).Width = 110
                    Grid1.Column(4).Width = 30
                    For da = 1 To db - 1
                        ' The score columns share 280 units. Example: db = 7 gives columns 5 to 10
                        ' at Int(280 / 6) = 46 each. With db = 1 the loop does not run.
                        Grid1.Column(da + 4).Width = Int(280 / (db - 1))
                    Next
                    ' The last column holds 备注 and the one before it 总成绩.
                    Grid1.Column(Grid1.Cols - 1).Width = 40
                    Grid1.Column(Grid1.Cols - 2).Width = 30

                    For i = 0 To all_row

                        process_bar.ProgressBar1.Value = i

                        If InStr(all_mpp_itme, "@" & Itemname & "@") > 0 Then
                            au_name = ds11.Tables.Item("Table2").Rows(i).Item(1)
                            Dim num_au_id As String = ModuleMain.get_all_au(CInt(au_name), Itemname)
                            If num_au_id <> "" Then
                                au_id = ModuleMain.get_Au_number(num_au_id)
                                au_string = ModuleMain.get_Au_name(num_au_id)
                                Authority_number = ModuleMain.get_mpp_itemnumber(Itemname)
                            Else
                                If IsDBNull(ds11.Tables("Table2").Rows(i).Item(0)) = True Then
                                    au_id = ""
                                Else
                                    au_id = ds11.Tables("Table2").Rows(i).Item(0)
                                End If
                                au_string = ModuleMain.IdToName(au_name)
                            End If
                        Else
                            If IsDBNull(ds11.Tables("Table2").Rows(i).Item(0)) = True Then
                                au_id = ""
                            Else
                                au_id = ds11.Tables("Table2").Rows(i).Item(0)
                            End If
                            au_string = ModuleMain.IdToName(ds11.Tables("Table2").Rows(i).Item(1))
                        End If

                        au_item = ds11.Tables.Item("Table2").Rows(i).Item(2)
                        au_remark = ds11.Tables.Item("Table2").Rows(i).Item(4)

                        If Group_new <> Group_old Then
                            ' The team layout's title row is 100 high, and all_height restarts
                            ' from it.
                            Grid1.AddItem(ModuleMain.Sportifo & GroupName & Itemname & Itemsequence & "裁判记分表统计", True)
                            all_score_row = all_score_row + 1

                            Grid1.Cell(all_score_row, 1).Alignment = 2 + 6
                            Grid1.Cell(all_score_row, 1).WrapText = True
                            ' The title spans every visible column, whatever number db gave Cols.
                            Grid1.Range(all_score_row, 1, all_score_row, Grid1.Cols - 1).Merge()
                            Grid1.Cell(all_score_row, 1).FontBold = True
                            Grid1.Cell(all_score_row, 1).FontSize = 12
                            Grid1.Row(all_score_row).Height = 100
                            all_height = 100

                            Grid1.AddItem("（" & GroupName & Itemname & Itemsequence & "：" & recourd.get_recours(Itemname, GroupName, Itemsequence) & "委员部分" & Strings.Left(Group_new, InStr(Group_new, "$委员统计$") - 1) & "$委员统计$" & Strings.Right(Group_new, Group_new.Length - InStr(Group_new, "$委员统计$")) & "）", True)
                            all_score_row = all_score_row + 1

                            Grid1.Cell(all_score_row, 1).Alignment = 2 + 6
                            Grid1.Range(all_score_row, 1, all_score_row, Grid1.Cols - 1).Merge()
                            Grid1.Cell(all_score_row, 1).FontSize = 12
                            Grid1.Row(all_score_row).Height = 25
                            all_height = all_height + 25

                            ' There are db + 5 fields in total, so 备注 lands in the last column and
                            ' "成绩" in column 5, which is merged across the score columns below.
                            dc = "编号,姓名,单位,道次,成绩"
                            For da = 1 To db - 1
                                dc = dc & ","
                            Next
                            dc = dc & ",备注"
                            Grid1.AddItem(dc, True)
                            all_score_row = all_score_row + 1
                            Grid1.Row(all_score_row).Height = 20
                            all_height = all_height + 20
                            ' Column 4, headed 道次, wraps in this heading row.
                            Grid1.Cell(all_score_row, 4).WrapText = True

                            ' The second heading row numbers the score columns for non-team items
                            ' and puts 总成绩 under column Cols - 2. Example: db = 4 gives
                            ' ",,,,1,2,3,总成绩", which numbers columns 5 to 7 and puts 总成绩 in column
                            ' 8.
                            dc = ",,,"
                            For da = 1 To db - 1
                                dc = dc & ","
                                ' Team items leave these cells empty. Their third heading row
                                ' labels each three-column group instead.
                                If InStr(Itemname, "团体") < 1 Then dc = dc & CStr(da)
                            Next
                            dc = dc & ",总成绩"
                            Grid1.AddItem(dc, True)
                            all_score_row = all_score_row + 1
                            Grid1.Row(all_score_row).Height = 20
                            all_height = all_height + 20

                            If InStr(Itemname, "团体") > 0 Then
                                dc = ",,,,"
                                ' The team row adds one "成绩" label per three-column group.
                                ' Example: db = 7 gives 2 groups, merging columns 5 to 7 and 8 to
                                ' 10.
                                For da = 1 To CInt((db - 1) / 3)
                                    dc = dc & "成绩,,,"
                                    ' These merges act on all_score_row, which is still the second
                                    ' heading row, because the third row is only added after the
                                    ' loop.
                                    Grid1.Range(all_score_row, 2 + da * 3, all_score_row, 4 + da * 3).Merge()
                                Next
                                Grid1.AddItem(dc, True)
                                all_score_row = all_score_row + 1
                                Grid1.Row(all_score_row).Height = 20
                                all_height = all_height + 20
                                ' The three heading rows are styled together, with all_score_row -
                                ' 2 as the first heading row.
                                Grid1.Range(all_score_row - 2, 1, all_score_row, Grid1.Cols - 1).FontBold = True
                                Grid1.Range(all_score_row - 2, 1, all_score_row, Grid1.Cols - 1).Alignment = 2 + 6
                                ' Columns 1 to 4 and 备注 span all three heading rows. The "成绩" cell
                                ' in the first row spans columns 5 to Cols - 2, and 总成绩 spans the
                                ' lower two rows.
                                Grid1.Range(all_score_row - 2, 1, all_score_row, 1).Merge()
                                Grid1.Range(all_score_row - 2, 2, all_score_row, 2).Merge()
                                Grid1.Range(all_score_row - 2, 3, all_score_row, 3).Merge()
                                Grid1.Range(all_score_row - 2, 4, all_score_row, 4).Merge()
                                Grid1.Range(all_score_row - 2, Grid1.Cols - 1, all_score_row, Grid1.Cols - 1).Merge()
                                Grid1.Range(all_score_row - 2, 5, all_score_row - 2, Grid1.Cols - 2).Merge()
                                Grid1.Range(all_score_row - 1, Grid1.Cols - 2, all_score_row, Grid1.Cols - 2).Merge()
                                Grid1.Range(all_score_row - 2, 1, all_score_row, Grid1.Cols - 1).SelectCells()
                            Else
                                ' Non-team items have two heading rows, so the same merges reach
                                ' back one row instead of two.
                                Grid1.Range(all_score_row - 1, 1, all_score_row, Grid1.Cols - 1).FontBold = True
                                Grid1.Range(all_score_row - 1, 1, all_score_row, Grid1.Cols - 1).Alignment = 2 + 6
                                Grid1.Range(all_score_row - 1, 1, all_score_row, 1).Merge()
                                Grid1.Range(all_score_row - 1, 2, all_score_row, 2).Merge()
                                Grid1.Range(all_score_row - 1, 3, all_score_row, 3).Merge()
                                Grid1.Range(all_score_row - 1, 4, all_score_row, 4).Merge()
                                Grid1.Range(all_score_row - 1, Grid1.Cols - 1, all_score_row, Grid1.Cols - 1).Merge()
                                Grid1.Range(all_score_row - 1, 5, all_score_row - 1, Grid1.Cols - 2).Merge()
                                Grid1.Range(all_score_row - 1, 1, all_score_row, Grid1.Cols - 1).SelectCells()
                            End If

                            Grid1.Selection.Borders(FlexCell.EdgeEnum.BottommostEdge) = FlexCell.LineStyleEnum.flcThin
                            Grid1.Selection.Borders(FlexCell.EdgeEnum.LeftMostEdge) = FlexCell.LineStyleEnum.flcThin
                            Grid1.Selection.Borders(FlexCell.EdgeEnum.RightmostEdge) = FlexCell.LineStyleEnum.flcThin
                            Grid1.Selection.Borders(FlexCell.EdgeEnum.TopMostEdge) = FlexCell.LineStyleEnum.flcThin
                            Grid1.Selection.Borders(FlexCell.EdgeEnum.CellRight) = FlexCell.LineStyleEnum.flcThin
                            Grid1.Selection.Borders(FlexCell.EdgeEnum.CellLeft) = FlexCell.LineStyleEnum.flcThin
                            ' The heading height goes into the page in one step, once all its rows
                            ' exist.
                            page_height = page_height + all_height
                            y = 1
                        End If

                        If Authority_number > 1 And InStr(au_string, "，") > 0 Then

                            Dim AU_NAMES As String() = Split(au_string, "，")
                            Dim AU_num As String() = Split(au_id, "，")
                            For x1 = 0 To Authority_number - 1

                                If AU_NAMES.Length > x1 Then
                                    ' Only four fields are written, filling columns 1 to 4. The
                                    ' score, 总成绩 and 备注 columns stay empty.
                                    Grid1.AddItem(AU_num(x1) & "," & AU_NAMES(x1) & "," & au_item & "," & au_remark, True)
                                Else
                                    Grid1.AddItem("", True)
                                End If

                                all_score_row = all_score_row + 1
                                Grid1.Range(all_score_row, 1, all_score_row, Grid1.Cols - 1).SelectCells()
                                Grid1.Selection.Alignment = 2 + 6

                                Grid1.Selection.Borders(FlexCell.EdgeEnum.BottommostEdge) = FlexCell.LineStyleEnum.flcThin
                                Grid1.Selection.Borders(FlexCell.EdgeEnum.LeftMostEdge) = FlexCell.LineStyleEnum.flcThin
                                Grid1.Selection.Borders(FlexCell.EdgeEnum.RightmostEdge) = FlexCell.LineStyleEnum.flcThin
                                Grid1.Selection.Borders(FlexCell.EdgeEnum.TopMostEdge) = FlexCell.LineStyleEnum.flcThin
                                Grid1.Selection.Borders(FlexCell.EdgeEnum.CellRight) = FlexCell.LineStyleEnum.flcThin
                                Grid1.Selection.Borders(FlexCell.EdgeEnum.CellLeft) = FlexCell.LineStyleEnum.flcThin

                                Grid1.Row(all_score_row).Height = 20
                                all_height = all_height + 20
                                page_height = page_height + 20

                            Next

                            ' x1 equals Authority_number after the loop. The merge therefore
                            ' covers this record's judge rows in every column from 3 on, including
                            ' the empty score columns.
                            For x2 = 3 To Grid1.Cols - 1

                                Grid1.Range(all_score_row - x1 + 1, x2, all_score_row, x2).Merge()

                            Next
                        Else

                            Grid1.AddItem(au_id & "," & au_string & "," & au_item & "," & au_remark, True)
                            all_score_row = all_score_row + 1
                            ' Unlike the multi-judge rows, this row gets borders but no alignment.
                            Grid1.Range(all_score_row, 1, all_score_row, Grid1.Cols - 1).SelectCells()

                            Grid1.Selection.Borders(FlexCell.EdgeEnum.BottommostEdge) = FlexCell.LineStyleEnum.flcThin
                            Grid1.Selection.Borders(FlexCell.EdgeEnum.LeftMostEdge) = FlexCell.LineStyleEnum.flcThin
                            Grid1.Selection.Borders(FlexCell.EdgeEnum.RightmostEdge) = FlexCell.LineStyleEnum.flcThin
                            Grid1.Selection.Borders(FlexCell.EdgeEnum.TopMostEdge) = FlexCell.LineStyleEnum.flcThin
                            Grid1.Selection.Borders(FlexCell.EdgeEnum.CellRight) = FlexCell.LineStyleEnum.flcThin
                            Grid1.Selection.Borders(FlexCell.EdgeEnum.CellLeft) = FlexCell.LineStyleEnum.flcThin

                            Grid1.Row(all_score_row).Height = 25
                            all_height = all_height + 25
                            page_height = page_height + 25

                        End If
                        y = y + 1

                        Group_old = Group_new

                        If (i + 1) <= all_row Then
                            Group_new = ds11.Tables.Item("Table2").Rows(i + 1).Item(3)
                            If Group_new <> Group_old Then

                                Grid1.AddItem("备注", True)
                                all_score_row = all_score_row + 1
                                Grid1.Row(all_score_row).Height = 25
                                Grid1.Range(all_score_row, 1, all_score_row, Grid1.Cols - 1).Merge()
                                ' The block height counts both the 25-high 备注 row and the 25-high
                                ' spacer that follows.
                                all_height = all_height + 25
                                all_height = all_height + 25
                                page_height = page_height + 25
                                all2_row = all_A4_px \ all_height
                                If all2_row > 1 Then
                                    i_1 = (all_A4_px - all_height * all2_row) \ (all2_row - 1)

                                    If page_height + all_height <= all_A4_px Then

                                        Grid1.AddItem("续下页", True)
                                        all_score_row = all_score_row + 1
                                        Grid1.Row(all_score_row).Height = 25 + i_1
                                        page_height = page_height + 25 + i_1

                                    Else

                                        page_height = 0
                                        Grid1.AddItem("", True)
                                        all_score_row = all_score_row + 1
                                        Grid1.Row(all_score_row).Height = 25

                                    End If

                                Else
                                    i_1 = all_A4_px - all_height * all2_row
                                    page_height = 0
                                    Grid1.AddItem("", True)
                                    all_score_row = all_score_row + 1
                                    Grid1.Row(all_score_row).Height = 25 + i_1
                                End If
                                Grid1.Cell(all_score_row, 1).Alignment = 2 + 6
                                Grid1.Range(all_score_row, 1, all_score_row, Grid1.Cols - 1).Merge()
                                y = 1

                            End If
                        End If

                    Next
                    Grid1.AddItem("备注", True)
                    all_score_row = all_score_row + 1
                    Grid1.Row(all_score_row).Height = 25
                    Grid1.Range(all_score_row, 1, all_score_row, Grid1.Cols - 1).Merge()

                ElseIf new_Itemplay = "十项全能" Then
                    ' The "男子" prefix selects the 10-column layout with four judge columns. Other
                    ' items use the 6-column layout.
                    If Strings.Left(Itemname, 2) = "男子" Then
                        ' Ten visible columns: number, name, a label column, four judge columns,
                        ' 记分表数 and two more.
                        Grid1.Cols = 11
                        Grid1.Row(0).Height = 20

                        Grid1.Column(1).Width = 40
                        Grid1.Column(2).Width = 100
                        Grid1.Column(3).Width = 55
                        Grid1.Column(4).Width = 55
                        Grid1.Column(5).Width = 55
                        Grid1.Column(6).Width = 55
                        Grid1.Column(7).Width = 55
                        Grid1.Column(8).Width = 60
                        Grid1.Column(9).Width = 55
                        Grid1.Column(10).Width = 55

                        For i = 0 To all_row

                            process_bar.ProgressBar1.Value = i

                            ' There is no combined-entry lookup in this layout. Column 1 is shown
                            ' through IdToName when the row is written.
                            au_string = ds11.Tables.Item("Table2").Rows(i).Item(1)
                            au_item = ds11.Tables.Item("Table2").Rows(i).Item(2)
                            au_remark = ds11.Tables.Item("Table2").Rows(i).Item(4)
                            If IsDBNull(ds11.Tables("Table2").Rows(i).Item(0)) = True Then
                                au_id = ""

                            Else
                                au_id = ds11.Tables("Table2").Rows(i).Item(0)

                            End If

                            If Group_new <> Group_old Then
                                Grid1.AddItem(ModuleMain.Sportifo & GroupName & Itemname & Itemsequence & "裁判记分表统计", True)
                                all_score_row = all_score_row + 1

                                Grid1.Cell(all_score_row, 1).Alignment = 2 + 6
                                Grid1.Cell(all_score_row, 1).WrapText = True
                                ' The title spans columns 1 to 10.
                                Grid1.Range(all_score_row, 1, all_score_row, 10).Merge()
                                Grid1.Cell(all_score_row, 1).FontBold = True
                                Grid1.Cell(all_score_row, 1).FontSize = 12
                                Grid1.Row(all_score_row).Height = 50
                                all_height = 50

                                Grid1.AddItem("（" & GroupName & Itemname & Itemsequence & "：" & recourd.get_recours(Itemname, GroupName, Itemsequence) & "委员部分" & Strings.Left(Group_new, InStr(Group_new, "$委员统计$") - 1) & "$委员统计$" & Strings.Right(Group_new, Group_new.Length - InStr(Group_new, "$委员统计$")) & "）", True)
                                all_score_row = all_score_row + 1

                                Grid1.Range(all_score_row, 1, all_score_row, 10).Merge()
                                Grid1.Cell(all_score_row, 1).Alignment = 2 + 6
                                Grid1.Cell(all_score_row, 1).FontSize = 12
                                Grid1.Row(all_score_row).Height = 25
                                all_height = all_height + 25

                                ' There are eight headings for ten columns, so columns 9 and 10
                                ' have no heading.
                                Grid1.AddItem("序号,姓名,类别,裁判一,裁判二,裁判三,裁判四,记分表数", True)
                                all_score_row = all_score_row + 1

                                Grid1.Row(all_score_row).Height = 20
                                all_height = all_height + 20
                                Grid1.Range(all_score_row, 1, all_score_row, 10).SelectCells()

                                Grid1.Selection.Borders(FlexCell.EdgeEnum.BottommostEdge) = FlexCell.LineStyleEnum.flcThin
                                Grid1.Selection.Borders(FlexCell.EdgeEnum.LeftMostEdge) = FlexCell.LineStyleEnum.flcThin
                                Grid1.Selection.Borders(FlexCell.EdgeEnum.RightmostEdge) = FlexCell.LineStyleEnum.flcThin
                                Grid1.Selection.Borders(FlexCell.EdgeEnum.TopMostEdge) = FlexCell.LineStyleEnum.flcThin
                                Grid1.Selection.Borders(FlexCell.EdgeEnum.CellRight) = FlexCell.LineStyleEnum.flcThin
                                Grid1.Selection.Borders(FlexCell.EdgeEnum.CellLeft) = FlexCell.LineStyleEnum.flcThin

                                Grid1.Range(all_score_row, 1, all_score_row, 10).FontBold = True
                                Grid1.Range(all_score_row, 1, all_score_row, 10).Alignment = 2 + 6
                                y = 1
                                ' The header is added to page_height only after its rows exist, as
                                ' in the other fixed layouts.
                                page_height = page_height + all_height
                            End If

                            ' The ids are padded to four parts for the four judge columns.
                            ' Example: "12，15" becomes "12，15，，", giving "12", "15", "" and "".
                            ' More than four parts are left unpadded.
                            Dim ss1() As String = {"", "", "", ""}

                            ' An empty id leaves ss1 as four empty strings, so the judge columns
                            ' stay blank.
                            If au_id <> "" Then
                                ss1 = Split(au_id, "，")
                                For tt1 = 1 To (4 - ss1.Length)
                                    au_id = au_id & "，"
                                Next
                                ss1 = Split(au_id, "，")
                            End If

                            ' The first row holds the number, the name, the label 编号, the four ids
                            ' and the remark.
                            Grid1.AddItem(CStr(i + 1) & "," & ModuleMain.IdToName(au_string) & "," & "编号" & "," & IIf(ss1.Length >= 1, ss1(0), "") & ControlChars.Tab & IIf(ss1.Length >= 2, ss1(1), "") & ControlChars.Tab & IIf(ss1.Length >= 3, ss1(2), "") & ControlChars.Tab & IIf(ss1.Length >= 4, ss1(3), "") & ControlChars.Tab & au_remark, True)
                            all_score_row = all_score_row + 1
                            ' This second row reads the ids back from columns 4 to 7 of the row
                            ' just added. all_score_row must point at that row.
                            Grid1.AddItem(",,姓名," & IIf(Grid1.Cell(all_score_row, 4).Text <> "", ModuleMain.NumToName(Grid1.Cell(all_score_row, 4).Text), "") & ControlChars.Tab & IIf(Grid1.Cell(all_score_row, 5).Text <> "", ModuleMain.NumToName(Grid1.Cell(all_score_row, 5).Text), "") & ControlChars.Tab & IIf(Grid1.Cell(all_score_row, 6).Text <> "", ModuleMain.NumToName(Grid1.Cell(all_score_row, 6).Text), "") & ControlChars.Tab & IIf(Grid1.Cell(all_score_row, 7).Text <> "", ModuleMain.NumToName(Grid1.Cell(all_score_row, 7).Text), "") & ControlChars.Tab & au_remark, True)
                            ' NumToName is not wrapped in a Try here, so a failed lookup stops the
                            ' build, unlike in the template layout.
                            all_score_row = all_score_row + 1

                            ' Number, name and the last three columns span both rows. The four
                            ' judge columns keep an id row over a name row.
                            Grid1.Range(all_score_row - 1, 1, all_score_row, 1).Merge()
                            Grid1.Range(all_score_row - 1, 2, all_score_row, 2).Merge()
                            Grid1.Range(all_score_row - 1, 8, all_score_row, 8).Merge()
                            Grid1.Range(all_score_row - 1, 9, all_score_row, 9).Merge()
                            Grid1.Range(all_score_row - 1, 10, all_score_row, 10).Merge()
                            Grid1.Cell(all_score_row - 1, 2).WrapText = True
                            Grid1.Cell(all_score_row - 1, 2).Alignment = 2 + 8
                            Grid1.Cell(all_score_row - 1, 8).Alignment = 2 + 8
                            Grid1.Cell(all_score_row - 1, 1).Alignment = 2 + 8
                            ' Both rows are 25 high, matching the 50 added to the heights below.
                            Grid1.Row(all_score_row - 1).Height = 25
                            Grid1.Row(all_score_row).Height = 25
                            ' Each record uses two 25-high rows.
                            all_height = all_height + 50
                            page_height = page_height + 50

                            Grid1.Range(all_score_row - 1, 1, all_score_row, 10).SelectCells()

                            Grid1.Selection.Borders(FlexCell.EdgeEnum.BottommostEdge) = FlexCell.LineStyleEnum.flcThin
                            Grid1.Selection.Borders(FlexCell.EdgeEnum.LeftMostEdge) = FlexCell.LineStyleEnum.flcThin
                            Grid1.Selection.Borders(FlexCell.EdgeEnum.RightmostEdge) = FlexCell.LineStyleEnum.flcThin
                            Grid1.Selection.Borders(FlexCell.EdgeEnum.TopMostEdge) = FlexCell.LineStyleEnum.flcThin
                            Grid1.Selection.Borders(FlexCell.EdgeEnum.CellRight) = FlexCell.LineStyleEnum.flcThin
                            Grid1.Selection.Borders(FlexCell.EdgeEnum.CellLeft) = FlexCell.LineStyleEnum.flcThin

                            y = y + 1

                            Group_old = Group_new

                            If (i + 1) <= all_row Then
                                Group_new = ds11.Tables.Item("Table2").Rows(i + 1).Item(3)
                                If Group_new <> Group_old Then

                                    Grid1.AddItem("备注", True)
                                    all_score_row = all_score_row + 1
                                    Grid1.Row(all_score_row).Height = 25
                                    Grid1.Range(all_score_row, 1, all_score_row, 10).Merge()
                                    all_height = all_height + 25
                                    all_height = all_height + 25
                                    page_height = page_height + 25
                                    ' Same paging rule as the other layouts. In this layout
                                    ' all_height counts each two-row record as 50.
                                    all2_row = all_A4_px \ all_height
                                    If all2_row > 1 Then
                                        i_1 = (all_A4_px - all_height * all2_row) \ (all2_row - 1)

                                        If page_height + all_height <= all_A4_px Then

                                            Grid1.AddItem("续下页", True)
                                            all_score_row = all_score_row + 1
                                            Grid1.Row(all_score_row).Height = 25 + i_1
                                            page_height = page_height + 25 + i_1

                                        Else

                                            page_height = 0

                                            Grid1.AddItem("", True)
                                            all_score_row = all_score_row + 1
                                            Grid1.Row(all_score_row).Height = 25

                                        End If

                                    Else
                                        i_1 = all_A4_px - all_height * all2_row
                                        page_height = 0
                                        Grid1.AddItem("", True)
                                        all_score_row = all_score_row + 1
                                        Grid1.Row(all_score_row).Height = 25 + i_1
                                    End If
                                    Grid1.Cell(all_score_row, 1).Alignment = 2 + 6
                                    Grid1.Range(all_score_row, 1, all_score_row, Grid1.Cols - 1).Merge()
                                    y = 1

                                End If
                            End If

                        Next
                        Grid1.AddItem("备注", True)
                        all_score_row = all_score_row + 1
                        Grid1.Row(all_score_row).Height = 25
                        Grid1.Range(all_score_row, 1, all_score_row, 10).Merge()

                    Else
                        ' Six visible columns, used for the other items under this rule.
                        Grid1.Cols = 7
                        Grid1.Row(0).Height = 20

                        Grid1.Column(1).Width = 40
                        Grid1.Column(2).Width = 150
                        Grid1.Column(3).Width = 150
                        Grid1.Column(4).Width = 70
                        Grid1.Column(5).Width = 80
                        Grid1.Column(6).Width = 60

                        For i = 0 To all_row

                            process_bar.ProgressBar1.Value = i

                            au_string = ds11.Tables.Item("Table2").Rows(i).Item(1)
                            au_item = ds11.Tables.Item("Table2").Rows(i).Item(2)
                            au_remark = ds11.Tables.Item("Table2").Rows(i).Item(4)
                            If IsDBNull(ds11.Tables("Table2").Rows(i).Item(0)) = True Then
                                au_id = ""

                            Else
                                au_id = ds11.Tables("Table2").Rows(i).Item(0)

                            End If

                            If Group_new <> Group_old Then
                                Grid1.AddItem(ModuleMain.Sportifo & GroupName & Itemname & Itemsequence & "裁判记分表统计", True)
                                all_score_row = all_score_row + 1

                                Grid1.Cell(all_score_row, 1).Alignment = 2 + 6
                                Grid1.Cell(all_score_row, 1).WrapText = True
                                Grid1.Range(all_score_row, 1, all_score_row, 6).Merge()
                                Grid1.Cell(all_score_row, 1).FontBold = True
                                Grid1.Cell(all_score_row, 1).FontSize = 12
                                Grid1.Row(all_score_row).Height = 100
                                all_height = 100

                                Grid1.AddItem("（" & GroupName & Itemname & Itemsequence & "：" & recourd.get_recours(Itemname, GroupName, Itemsequence) & "委员部分" & Strings.Left(Group_new, InStr(Group_new, "$委员统计$") - 1) & "$委员统计$" & Strings.Right(Group_new, Group_new.Length - InStr(Group_new, "$委员统计$")) & "）", True)
                                all_score_row = all_score_row + 1

                                Grid1.Range(all_score_row, 1, all_score_row, 6).Merge()
                                Grid1.Cell(all_score_row, 1).FontSize = 12
                                Grid1.Row(all_score_row).Height = 25
                                all_height = all_height + 25

                                ' Six headings, one for each visible column.
                                Grid1.AddItem("名次,编号,姓名,所在单位,记分表数,备注", True)
                                all_score_row = all_score_row + 1
                                Grid1.Range(all_score_row, 1, all_score_row, 6).SelectCells()

                                Grid1.Selection.Borders(FlexCell.EdgeEnum.BottommostEdge) = FlexCell.LineStyleEnum.flcThin
                                Grid1.Selection.Borders(FlexCell.EdgeEnum.LeftMostEdge) = FlexCell.LineStyleEnum.flcThin
                                Grid1.Selection.Borders(FlexCell.EdgeEnum.RightmostEdge) = FlexCell.LineStyleEnum.flcThin
                                Grid1.Selection.Borders(FlexCell.EdgeEnum.TopMostEdge) = FlexCell.LineStyleEnum.flcThin
                                Grid1.Selection.Borders(FlexCell.EdgeEnum.CellRight) = FlexCell.LineStyleEnum.flcThin
                                Grid1.Selection.Borders(FlexCell.EdgeEnum.CellLeft) = FlexCell.LineStyleEnum.flcThin

                                Grid1.Range(all_score_row, 1, all_score_row, 6).FontBold = True
                                Grid1.Range(all_score_row, 1, all_score_row, 6).Alignment = 2 + 6
                                ' The header total goes into page_height in one step.
                                page_height = page_height + all_height
                                y = 1
                            End If

                            ' The rank column is the record's position in au_row order and
                            ' restarts at 1 for every copy.
                            Grid1.AddItem(CStr(i + 1) & "," & ModuleMain.IdToName(au_string) & "," & au_id & "," & au_remark, True)

                            all_score_row = all_score_row + 1
                            Grid1.Row(all_score_row).Height = 25
                            all_height = all_height + 25
                            page_height = page_height + 25
                            Grid1.Range(all_score_row, 1, all_score_row, 6).SelectCells()

                            Grid1.Selection.Borders(FlexCell.EdgeEnum.BottommostEdge) = FlexCell.LineStyleEnum.flcThin
                            Grid1.Selection.Borders(FlexCell.EdgeEnum.LeftMostEdge) = FlexCell.LineStyleEnum.flcThin
                            Grid1.Selection.Borders(FlexCell.EdgeEnum.RightmostEdge) = FlexCell.LineStyleEnum.flcThin
                            Grid1.Selection.Borders(FlexCell.EdgeEnum.TopMostEdge) = FlexCell.LineStyleEnum.flcThin
                            Grid1.Selection.Borders(FlexCell.EdgeEnum.CellRight) = FlexCell.LineStyleEnum.flcThin
                            Grid1.Selection.Borders(FlexCell.EdgeEnum.CellLeft) = FlexCell.LineStyleEnum.flcThin
                            y = y + 1

                            Group_old = Group_new

                            If (i + 1) <= all_row Then
                                Group_new = ds11.Tables.Item("Table2").Rows(i + 1).Item(3)
                                If Group_new <> Group_old Then

                                    Grid1.AddItem("备注", True)
                                    all_score_row = all_score_row + 1
                                    Grid1.Row(all_score_row).Height = 25
                                    Grid1.Range(all_score_row, 1, all_score_row, 6).Merge()
                                    all_height = all_height + 25
                                    all_height = all_height + 25
                                    page_height = page_height + 25
                                    all2_row = all_A4_px \ all_height
                                    If all2_row > 1 Then
                                        i_1 = (all_A4_px - all_height * all2_row) \ (all2_row - 1)

                                        If page_height + all_height <= all_A4_px Then

                                            Grid1.AddItem("续下页", True)
                                            all_score_row = all_score_row + 1
                                            Grid1.Row(all_score_row).Height = 25 + i_1
                                            page_height = page_height + 25 + i_1

                                        Else

                                            page_height = 0

                                            Grid1.AddItem("", True)
                                            all_score_row = all_score_row + 1
                                            Grid1.Row(all_score_row).Height = 25

                                        End If

                                    Else
                                        i_1 = all_A4_px - all_height * all2_row
                                        page_height = 0
                                        Grid1.AddItem("", True)
                                        all_score_row = all_score_row + 1
                                        Grid1.Row(all_score_row).Height = 25 + i_1
                                    End If
                                    Grid1.Cell(all_score_row, 1).Alignment = 2 + 6
                                    Grid1.Range(all_score_row, 1, all_score_row, 6).Merge()
                                    y = 1

                                End If
                            End If

                        Next
                        Grid1.AddItem("备注", True)
                        all_score_row = all_score_row + 1
                        Grid1.Row(all_score_row).Height = 25
                        Grid1.Range(all_score_row, 1, all_score_row, 6).Merge()

                    End If

                ElseIf new_Itemplay = "甲组女子全能团体" Or new_Itemplay = "乙组女子全能团体" Then
                    ' This is the same column set as the six-column 十项全能 layout.
                    Grid1.Cols = 7
                    Grid1.Row(0).Height = 20

                    Grid1.Column(1).Width = 40
                    Grid1.Column(2).Width = 150
                    Grid1.Column(3).Width = 150
                    Grid1.Column(4).Width = 70
                    Grid1.Column(5).Width = 80
                    Grid1.Column(6).Width = 60

                    For i = 0 To all_row

                        process_bar.ProgressBar1.Value = i

                        au_string = ds11.Tables.Item("Table2").Rows(i).Item(1)
                        au_item = ds11.Tables.Item("Table2").Rows(i).Item(2)
                        au_remark = ds11.Tables.Item("Table2").Rows(i).Item(4)
                        If IsDBNull(ds11.Tables("Table2").Rows(i).Item(0)) = True Then
                            au_id = ""

                        Else
                            au_id = ds11.Tables("Table2").Rows(i).Item(0)

                        End If

                        If Group_new <> Group_old Then
                            Grid1.AddItem(ModuleMain.Sportifo & GroupName & Itemname & Itemsequence & "裁判记分表统计", True)
                            all_score_row = all_score_row + 1

                            Grid1.Cell(all_score_row, 1).Alignment = 2 + 6
                            Grid1.Cell(all_score_row, 1).WrapText = True
                            Grid1.Range(all_score_row, 1, all_score_row, 6).Merge()
                            Grid1.Cell(all_score_row, 1).FontBold = True
                            Grid1.Cell(all_score_row, 1).FontSize = 12
                            Grid1.Row(all_score_row).Height = 100
                            all_height = 100

                            Grid1.AddItem("（" & GroupName & Itemname & Itemsequence & "：" & recourd.get_recours(Itemname, GroupName, Itemsequence) & "委员部分" & Strings.Left(Group_new, InStr(Group_new, "$委员统计$") - 1) & "$委员统计$" & Strings.Right(Group_new, Group_new.Length - InStr(Group_new, "$委员统计$")) & "）", True)
                            all_score_row = all_score_row + 1

                            Grid1.Range(all_score_row, 1, all_score_row, 6).Merge()
                            Grid1.Cell(all_score_row, 1).FontSize = 12
                            Grid1.Row(all_score_row).Height = 25
                            all_height = all_height + 25

                            ' There are six headings, but each record fills only the first three
                            ' columns.
                            Grid1.AddItem("排位,姓名,单位,编号,姓名,单位", True)
                            all_score_row = all_score_row + 1
                            Grid1.Row(all_score_row).Height = 20
                            all_height = all_height + 20
                            Grid1.Range(all_score_row, 1, all_score_row, 6).SelectCells()

                            Grid1.Selection.Borders(FlexCell.EdgeEnum.BottommostEdge) = FlexCell.LineStyleEnum.flcThin
                            Grid1.Selection.Borders(FlexCell.EdgeEnum.LeftMostEdge) = FlexCell.LineStyleEnum.flcThin
                            Grid1.Selection.Borders(FlexCell.EdgeEnum.RightmostEdge) = FlexCell.LineStyleEnum.flcThin
                            Grid1.Selection.Borders(FlexCell.EdgeEnum.TopMostEdge) = FlexCell.LineStyleEnum.flcThin
                            Grid1.Selection.Borders(FlexCell.EdgeEnum.CellRight) = FlexCell.LineStyleEnum.flcThin
                            Grid1.Selection.Borders(FlexCell.EdgeEnum.CellLeft) = FlexCell.LineStyleEnum.flcThin

                            Grid1.Range(all_score_row, 1, all_score_row, 6).FontBold = True
                            Grid1.Range(all_score_row, 1, all_score_row, 6).Alignment = 2 + 6
                            page_height = page_height + all_height
                        End If

                        ' Column 4 (the remark) goes first in this layout.
                        Grid1.AddItem(au_remark & "," & ModuleMain.IdToName(au_string) & "," & au_id & ",", True)

                        all_score_row = all_score_row + 1
                        Grid1.Row(all_score_row).Height = 25
                        all_height = all_height + 25
                        page_height = page_height + 25
                        Grid1.Range(all_score_row, 1, all_score_row, 6).SelectCells()

                        Grid1.Selection.Borders(FlexCell.EdgeEnum.BottommostEdge) = FlexCell.LineStyleEnum.flcThin
                        Grid1.Selection.Borders(FlexCell.EdgeEnum.LeftMostEdge) = FlexCell.LineStyleEnum.flcThin
                        Grid1.Selection.Borders(FlexCell.EdgeEnum.RightmostEdge) = FlexCell.LineStyleEnum.flcThin
                        Grid1.Selection.Borders(FlexCell.EdgeEnum.TopMostEdge) = FlexCell.LineStyleEnum.flcThin
                        Grid1.Selection.Borders(FlexCell.EdgeEnum.CellRight) = FlexCell.LineStyleEnum.flcThin
                        Grid1.Selection.Borders(FlexCell.EdgeEnum.CellLeft) = FlexCell.LineStyleEnum.flcThin

                        ' This layout never updates y. Otherwise its group handling matches the
                        ' other fixed layouts.
                        Group_old = Group_new

                        If (i + 1) <= all_row Then
                            Group_new = ds11.Tables.Item("Table2").Rows(i + 1).Item(3)
                            If Group_new <> Group_old Then

                                Grid1.AddItem("备注", True)
                                all_score_row = all_score_row + 1
                                Grid1.Row(all_score_row).Height = 25
                                Grid1.Range(all_score_row, 1, all_score_row, 6).Merge()
                                all_height = all_height + 25
                                all_height = all_height + 25
                                page_height = page_height + 25
                                all2_row = all_A4_px \ all_height
                                If all2_row > 1 Then
                                    i_1 = (all_A4_px - all_height * all2_row) \ (all2_row - 1)

                                    If page_height + all_height <= all_A4_px Then

                                        Grid1.AddItem("续下页", True)
                                        all_score_row = all_score_row + 1
                                        Grid1.Row(all_score_row).Height = 25 + i_1
                                        page_height = page_height + 25 + i_1

                                    Else

                                        page_height = 0

                                        Grid1.AddItem("", True)
                                        all_score_row = all_score_row + 1
                                        Grid1.Row(all_score_row).Height = 25

                                    End If

                                Else
                                    i_1 = all_A4_px - all_height * all2_row
                                    page_height = 0
                                    Grid1.AddItem("", True)
                                    all_score_row = all_score_row + 1
                                    Grid1.Row(all_score_row).Height = 25 + i_1
                                End If
                                Grid1.Cell(all_score_row, 1).Alignment = 2 + 6
                                Grid1.Range(all_score_row, 1, all_score_row, 6).Merge()

                            End If
                        End If

                    Next
                    ' Closing 备注 for the last group, followed by the common tail's spacer.
                    Grid1.AddItem("备注", True)
                    all_score_row = all_score_row + 1
                    Grid1.Row(all_score_row).Height = 25
                    Grid1.Range(all_score_row, 1, all_score_row, 6).Merge()

                End If

                ' This tail runs after every branch and for every copy. It adds 50 to the block
                ' height and 25 to the page height, then makes the same spacing decision as
                ' between groups. If no branch matched, this spacer is the only row added for the
                ' copy.
                all_height = all_height + 25
                all_height = all_height + 25
                page_height = page_height + 25
                ' If no branch matched, all_height and page_height still hold the values left by
                ' the previous copy, or 0 on the first copy.
                all2_row = all_A4_px \ all_height
                If all2_row > 1 Then
                    i_1 = (all_A4_px - all_height * all2_row) \ (all2_row - 1)

                    If page_height + all_height <= all_A4_px Then

                        ' When there are several copies, this spacer also separates one copy from
                        ' the next.
                        Grid1.AddItem("续下页", True)

                        all_score_row = all_score_row + 1

                        ' Grid1.Rows - 1 is used so the tail works for the template layout too,
                        ' where all_score_row is not a row index.
                        Grid1.Row(Grid1.Rows - 1).Height = 25 + i_1
                        page_height = page_height + 25 + i_1

                    Else

                        page_height = 0

                        Grid1.AddItem("", True)
                        all_score_row = all_score_row + 1
                        Grid1.Row(Grid1.Rows - 1).Height = 25

                    End If

                Else
                    i_1 = all_A4_px - all_height * all2_row
                    page_height = 0
                    Grid1.AddItem("", True)
                    all_score_row = all_score_row + 1
                    Grid1.Row(Grid1.Rows - 1).Height = 25 + i_1
                End If

                Grid1.Cell(Grid1.Rows - 1, 1).Alignment = 2 + 6
                ' The tail spacer is merged across every visible column, as the spacers between
                ' groups are.
                Grid1.Range(Grid1.Rows - 1, 1, Grid1.Rows - 1, Grid1.Cols - 1).Merge()

            Next
        End If
        ' Redraw is switched back on for both the empty path and the built path, then the grid is
        ' repainted.
        Grid1.AutoRedraw = True
        Grid1.Refresh()

        ' Only the bar is hidden here. The progress form itself is hidden by the caller.
        process_bar.ProgressBar1.Visible = False

    End Sub
    ''' <summary>
    ''' Returns the 成绩 value of the rule row with 顺位 = 1, plus 1. It returns 4 when there is no such
    ''' row or the lookup fails.
    ''' </summary>
    Private Function ts_numForm(ByVal str1 As String) As Integer
        Dim strPath As String
        ' The rule table is read from the build database, not from the competition file.
        strPath = Application.StartupPath & "\build\运动会道次分布表.mdb"
        Try

            Dim conn11 As New OleDbConnection(ModuleMain.ConnStr1 & strPath)
            Dim ds11 As New DataSet
            conn11.Open()
            ' Only the row with 顺位 = 1 is read, and its 成绩 value is taken as the score count.
            Dim cmd As New OleDbDataAdapter("select 成绩 from [运动会道次分布表] where [项目名称]=? and [顺位]=1", conn11)
            cmd.SelectCommand.Parameters.AddWithValue("?", str1)
            cmd.Fill(ds11, "Table1")
            ' The connection is closed before the result is checked, and the DataSet keeps the
            ' rows.
            conn11.Close()
            If ds11.Tables("Table1").Rows.Count > 0 Then
                ' Example: 成绩 = 2 gives 3. For a team item JLFUNCTION turns that into (3 - 1) * 3
                ' + 1 = 7, which gives Cols = 13.
                ts_numForm = Int(ds11.Tables("Table1").Rows(0).Item(0)) + 1
            Else
                ' The default of 4 gives Cols = 10 for non-team items, with three score columns.
                ts_numForm = 4
            End If

            ds11 = Nothing
            cmd = Nothing
            conn11 = Nothing
        Catch ex As Exception
            ' Any failure, including a non-numeric 成绩, gives the same default of 4.
            ts_numForm = 4
        End Try
    End Function

    ''' <summary>
    ''' Row 0 and column 0 are hidden by zero size during the preview so they are not printed. They
    ''' are restored afterwards even if the preview fails.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Grid1.Column(0).Width = 0
        Grid1.Row(0).Height = 0
        ' CenterHorizontally stays on after the preview, so it also applies to later previews.
        Grid1.PageSetup.CenterHorizontally = True

        Try
            Grid1.PrintPreview()

        Catch ex As Exception
            MsgBox("打印参数错误", MsgBoxStyle.Critical, "警告")
        End Try

        ' These are the same values JLFUNCTION gives column 0 and the fixed layouts give row 0.
        Grid1.Column(0).Width = 20
        Grid1.Row(0).Height = 20
    End Sub

    ''' <summary>
    ''' The build runs on Shown rather than Load, so the dialog is already on screen. The UI thread
    ''' is busy during JLFUNCTION, which is why the label and bar are refreshed by hand first.
    ''' </summary>
    Private Sub Dialog_check_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        ' The progress form is shown non-modally, with Itemprocess as its owner, while the build
        ' runs on this thread.
        process_bar.Show(Itemprocess)
        process_bar.Label1.Text = "正在统计裁判记分表...请耐心等待。"
        process_bar.Label1.Refresh()
        process_bar.ProgressBar1.Refresh()

        ' The three public fields are read here, after the caller set them and after Load applied
        ' the page settings.
        JLFUNCTION(Group_name_check, Item_name_check, quence_name_check)
        ' An exception from JLFUNCTION skips this Hide and leaves the progress form visible.
        process_bar.Hide()

    End Sub

    ''' <summary>
    ''' Only available while remembering is on. It starts the dialog from the stored values rather
    ''' than from the grid's current page setup.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Try
            If CheckBox1.Checked = True Then
                Dim strPath As String
                strPath = Application.StartupPath & "\build\print.ini"
                ' These are read from the same keys Load uses, with the same defaults.
                Dim sizename As String = ModuleMain.GetINI("print", "PaperKind", "", strPath)
                Dim w_size As Integer = ModuleMain.GetINI("print", "PaperWidth", 827, strPath)
                Dim h_size As Integer = ModuleMain.GetINI("print", "PaperHeight", 1169, strPath)
                Dim bottom_m As Single = ModuleMain.GetINI("print", "场次页眉边距", 3, strPath)
                Dim top_m As Single = ModuleMain.GetINI("print", "场次页脚边距", 3, strPath)
                Dim left_m As Single = ModuleMain.GetINI("print", "场次左页边距", 2.5, strPath)
                Dim right_m As Single = ModuleMain.GetINI("print", "场员右页边距", 2.5, strPath)
                Dim head_m As String = ModuleMain.GetINI("print", "场次统计页眉", "", strPath)
                Dim foot_m As String = ModuleMain.GetINI("print", "场次统计页脚", "", strPath)
                ' Unlike Load, the stored size is applied directly as a custom paper, without
                ' matching it against the printer's list.
                Grid1.PageSetup.PaperSize = New PaperSize(sizename, w_size, h_size)
                Grid1.PageSetup.BottomMargin = bottom_m
                Grid1.PageSetup.TopMargin = top_m
                Grid1.PageSetup.LeftMargin = left_m
                Grid1.PageSetup.RightMargin = right_m
                If Not (head_m = "") Then
                    Grid1.PageSetup.CenterHeader = head_m
                End If

                If Not (foot_m = "") Then
                    Grid1.PageSetup.CenterFooter = foot_m

                End If
                ' The values are read back and saved whichever button closed the dialog.
                Grid1.ShowPageSetupDialog()
                ' Whatever the dialog left in PageSetup is read back, including the header as the
                ' grid shows it now.
                sizename = Grid1.PageSetup.PaperSize.PaperName
                w_size = Grid1.PageSetup.PaperSize.Width
                h_size = Grid1.PageSetup.PaperSize.Height
                bottom_m = Grid1.PageSetup.BottomMargin  '底靠边距离英寸，
                top_m = Grid1.PageSetup.TopMargin   ' 顶部靠边距离
                left_m = Grid1.PageSetup.LeftMargin  '左边距离
                right_m = Grid1.PageSetup.RightMargin  ''右边距离
                ' After a build, the header holds the filled-in names, which are turned back into
                ' markers below.
                head_m = Grid1.PageSetup.CenterHeader
                ' Names from ModuleMain are turned back into the $ markers, so the stored header
                ' can be reused for other events. ModuleMain's values are used here, not this
                ' dialog's fields.
                If ModuleMain.GroupName <> "" Then
                    ' Replace substitutes every occurrence, so the name text anywhere in the
                    ' header becomes a marker, not only where a marker once was.
                    head_m = head_m.Replace(ModuleMain.GroupName, "$团体名称$")
                End If
                If ModuleMain.ItemName <> "" Then
                    head_m = head_m.Replace(ModuleMain.ItemName, "$项目名称$")
                End If
                If ModuleMain.ItemSequence <> "" Then
                    head_m = head_m.Replace(ModuleMain.ItemSequence, "$报名时序$")
                End If
                ' The three plain-text rewrites run in this order. Example: "…委员统计表" becomes
                ' "…委员统计", and any literal 组别 is rewritten to 委员统计 as well.
                head_m = head_m.Replace("委员统计表", "委员统计")
                head_m = head_m.Replace("委员统计部分", "委员统计")
                head_m = head_m.Replace("组别", "委员统计")
                foot_m = Grid1.PageSetup.CenterFooter
                ' These keys pair with the same variables as in Load, so each margin reads back
                ' into the margin it came from.
                ModuleMain.WriteINI("print", "PaperKind", sizename, strPath)
                ModuleMain.WriteINI("print", "PaperWidth", w_size, strPath)
                ModuleMain.WriteINI("print", "PaperHeight", h_size, strPath)
                ModuleMain.WriteINI("print", "场次页眉边距", bottom_m, strPath)
                ModuleMain.WriteINI("print", "场次页脚边距", top_m, strPath)
                ModuleMain.WriteINI("print", "场次左页边距", left_m, strPath)
                ModuleMain.WriteINI("print", "场员右页边距", right_m, strPath)
                ModuleMain.WriteINI("print", "场次统计页眉", head_m, strPath)
                ' The footer is stored exactly as the dialog left it, with no marker rewriting.
                ModuleMain.WriteINI("print", "场次统计页脚", foot_m, strPath)
                ' Only the paging height is updated. The grid keeps its layout until the next
                ' refresh.
                all_A4_px = h_size - ((bottom_m + top_m + 1.5) * (1169 / 29.7))
            Else
                MsgBox("请先开启这个功能", MsgBoxStyle.Information, "警告")
            End If
        Catch ex As Exception
            ' Errors from the page-setup round trip, including the ini writes, are shown with the
            ' exception's own message.
            MsgBox(ex.Message, MsgBoxStyle.Critical)

        End Try
    End Sub

    ''' <summary>
    ''' Every change is saved, including the one made during Load.
    ''' </summary>
    Private Sub NumericUpDown1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown1.ValueChanged
        Dim strPath As String
        ' This is the same startup-folder file that Load reads 列印倍数 from.
        strPath = Application.StartupPath & "\print.ini"

        ' The value is written immediately, so the new copy count applies to the next build and to
        ' the next time the dialog opens.
        ModuleMain.WriteINI("print", "列印倍数", NumericUpDown1.Value, strPath)

    End Sub
    ''' <summary>
    ''' Each "@" entry holds four full-width-comma numbers: start row offset, start column, end row
    ''' offset, end column. The row offsets are added to srow.
    ''' </summary>
    Private Sub setGrid1mercell(ByVal srow As Integer, ByVal merstrs As String)
        ' srow is the row the offsets count from. JLFUNCTION passes Au_row or Au_row -
        ' item_amount.
        Dim strs() As String = Split(merstrs, "@")
        For tt2 = 0 To UBound(strs)

            ' Empty entries, such as the one after a trailing "@", are skipped.
            If strs(tt2) <> "" Then
                ' An entry with fewer than four parts throws on indexing, and a non-numeric part
                ' throws in CInt. Both reach the caller.
                Dim strs2() As String = Split(strs(tt2), "，")

                ' The string plus Integer addition is numeric here. Example: "0，1，0，5" with srow
                ' 10 merges row 10, columns 1 to 5.
                Grid1.Range(CInt(strs2(0) + srow), CInt(strs2(1)), CInt(strs2(2) + srow), CInt(strs2(3))).Merge()

            End If
        Next

    End Sub
    ''' <summary>
    ''' The template format is rows separated by "@", cells by "#", and fields by "]%]%]%]?[?[". The
    ''' field order is text, font name, size, bold, italic, strikeout, underline, alignment, the six
    ''' borders, then wrap. Any bad field throws to the caller.
    ''' </summary>
    Private Sub setGrid1_styles(ByVal srow As Integer, ByVal Cellstrs As String)
        ' Template row index tt1 maps to grid row srow + tt1.
        Dim strs() As String = Split(Cellstrs, "@")

        For tt1 = 0 To UBound(strs)

            ' Cells map to columns starting at 1, so column 0 is never styled.
            Dim strs1() As String = Split(strs(tt1), "#")
            For tt2 = 0 To UBound(strs1)
                If strs1(tt2) <> "" Then

                    ' A cell string that contains "%" anywhere takes the border-only branch below.
                    If InStr(strs1(tt2), "%") < 1 Then
                        ' Full form: all fifteen fields are applied to the cell, each string
                        ' converted to the property's type on assignment.
                        Dim strs2() As String = Split(strs1(tt2), "]%]%]%]?[?[")

                        ' Empty cell entries still advance the column. Example: "a##b" fills
                        ' columns 1 and 3 of row srow.
                        Grid1.Cell(tt1 + srow, tt2 + 1).Text = strs2(0)
                        Grid1.Cell(tt1 + srow, tt2 + 1).FontName = strs2(1)
                        Grid1.Cell(tt1 + srow, tt2 + 1).FontSize = strs2(2)
                        Grid1.Cell(tt1 + srow, tt2 + 1).FontBold = strs2(3)
                        Grid1.Cell(tt1 + srow, tt2 + 1).FontItalic = strs2(4)
                        Grid1.Cell(tt1 + srow, tt2 + 1).FontStrikeout = strs2(5)
                        Grid1.Cell(tt1 + srow, tt2 + 1).FontUnderline = strs2(6)
                        Grid1.Cell(tt1 + srow, tt2 + 1).Alignment = strs2(7)
                        Grid1.Cell(tt1 + srow, tt2 + 1).Border(FlexCell.EdgeEnum.BottommostEdge) = strs2(8)
                        Grid1.Cell(tt1 + srow, tt2 + 1).Border(FlexCell.EdgeEnum.LeftMostEdge) = strs2(9)
                        Grid1.Cell(tt1 + srow, tt2 + 1).Border(FlexCell.EdgeEnum.RightmostEdge) = strs2(10)
                        Grid1.Cell(tt1 + srow, tt2 + 1).Border(FlexCell.EdgeEnum.TopMostEdge) = strs2(11)
                        Grid1.Cell(tt1 + srow, tt2 + 1).Border(FlexCell.EdgeEnum.CellRight) = strs2(12)
                        Grid1.Cell(tt1 + srow, tt2 + 1).Border(FlexCell.EdgeEnum.CellLeft) = strs2(13)
                        Grid1.Cell(tt1 + srow, tt2 + 1).WrapText = strs2(14)
                    Else
                        ' Border-only form: field 0 is skipped, so text and font stay as they are.
                        ' Fields 1 to 6 set the borders and field 7 the wrap.
                        Dim strs2() As String = Split(strs1(tt2), "]%]%]%]?[?[")

                        Grid1.Cell(tt1 + srow, tt2 + 1).Border(FlexCell.EdgeEnum.BottommostEdge) = strs2(1)
                        Grid1.Cell(tt1 + srow, tt2 + 1).Border(FlexCell.EdgeEnum.LeftMostEdge) = strs2(2)
                        Grid1.Cell(tt1 + srow, tt2 + 1).Border(FlexCell.EdgeEnum.RightmostEdge) = strs2(3)
                        Grid1.Cell(tt1 + srow, tt2 + 1).Border(FlexCell.EdgeEnum.TopMostEdge) = strs2(4)
                        Grid1.Cell(tt1 + srow, tt2 + 1).Border(FlexCell.EdgeEnum.CellRight) = strs2(5)
                        Grid1.Cell(tt1 + srow, tt2 + 1).Border(FlexCell.EdgeEnum.CellLeft) = strs2(6)
                        Grid1.Cell(tt1 + srow, tt2 + 1).WrapText = strs2(7)
                    End If
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' This is the same rebuild as on Shown. The grid is reset inside JLFUNCTION.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Progress is handled as in Shown, so a changed copy count or page setup shows up on this
        ' rebuild.
        process_bar.Show(Itemprocess)
        process_bar.Label1.Text = "正在统计裁判记分表...请耐心等待。"
        process_bar.Label1.Refresh()
        process_bar.ProgressBar1.Refresh()

        JLFUNCTION(Group_name_check, Item_name_check, quence_name_check)
        process_bar.Hide()
    End Sub

    ''' <summary>
    ''' This also runs when Load assigns the stored value.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        Dim strPath As String
        strPath = Application.StartupPath & "\build\print.ini"
        ' The flag is stored in build\print.ini under its own section. Load reads this key with
        ' True as the default.
        ModuleMain.WriteINI("check_mpp_score", "saveps", CheckBox1.Checked, strPath)
    End Sub
End Class
End Namespace
