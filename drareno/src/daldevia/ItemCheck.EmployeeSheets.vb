' When run, the handler looks up the id of the selected item, first in the open database and then
' in setting.mdb beside the executable. For ids "8" and "38" it lays out one printable block per
' matching employee in Grid1. The chosen group, item and work type select both the termo record
' and the employee rows from Расходы_нормативн. The first row of the Настройка table decides the
' layout: its widths, heights and placeholder text drive a template layout, and with no row a
' fixed four-column form is built instead. Both layouts keep a running page height and add spacer
' rows so blocks fit an A4 page.
Imports System.Data.OleDb

Namespace daldevia
Partial Public Class ItemCheck
    Inherits System.Windows.Forms.Form

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        itemchange = True
        Dim kolvotermo As Integer
        Dim termogroup, termoitem, termoitemtype, ispolnit As String
        Dim idterm As String = ""
        Dim sql As String = ""
        Dim i As Integer
        Dim me1 As Integer
        Dim numw As Integer
        kolvotermo = 0
        i = 0
        ' The three trimmed combo box texts drive every query and the text written into the grid.
        ' termogroup and termoitem pick the termo record.
        termogroup = Trim(ComboBoxGroup.Text)
        termoitem = Trim(ComboBoxItem.Text)
        termoitemtype = Trim(ComboBoxItemType.Text)
        Dim conn As OleDbConnection
        Dim da As OleDbDataAdapter
        ' One DataSet serves every query on the main database. The lookups fill "kol", and the
        ' employee rows later go into "ispolnit".
        Dim ds As New DataSet()
        conn = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ModuleMain.OpenFileName)
        conn.Open()
        Try
        ' OleDb binds "?" placeholders by position and ignores parameter names, so the
        ' AddWithValue calls must follow the order of the placeholders.
        da = New OleDbDataAdapter("SELECT id_termo FROM termo WHERE name=? AND WorkNormsGroup=?", conn)
        da.SelectCommand.Parameters.AddWithValue("@name", termoitem)
        da.SelectCommand.Parameters.AddWithValue("@group", termogroup)
        da.Fill(ds, "kol")
        ' One row per matching termo record; idterm receives the first one's id_termo, held as
        ' text.
        kolvotermo = ds.Tables("kol").Rows.Count
        TabControl1.SelectTab(0)
        If kolvotermo > 0 Then
            idterm = ds.Tables("kol").Rows(0).Item(0)
        Else
            Dim setting_XML As String = Application.StartupPath & "\setting.mdb"
            ' The fallback splits termoitem at its first "[": the text before it is the group and
            ' the text after it is the name. For "Abc[12", InStr gives 4, so the group is "Abc"
            ' and the name is "12"; for "Abc[12]" the name keeps the bracket as "12]".
            Dim group As String = Microsoft.VisualBasic.Left(termoitem, InStr(termoitem, "[") - 1)
            Dim id_group As String = Microsoft.VisualBasic.Right(termoitem, Len(termoitem) - InStr(termoitem, "["))
            Dim conn_setting_xml As OleDbConnection
            conn_setting_xml = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & setting_XML)
            conn_setting_xml.Open()
            ' Here the group comes before the name, the reverse of the first query, and the
            ' parameters follow that order.
            da = New OleDbDataAdapter("SELECT id_termo FROM termo WHERE WorkNormsGroup=? AND name=?", conn_setting_xml)
            da.SelectCommand.Parameters.AddWithValue("@group", group)
            da.SelectCommand.Parameters.AddWithValue("@name", id_group)
            ' Filling "kol" again appends to the same table, which has no rows on this path, so
            ' Rows(0) is the fallback's first match.
            da.Fill(ds, "kol")
            conn_setting_xml.Close()
            kolvotermo = ds.Tables("kol").Rows.Count
            If kolvotermo > 0 Then
                idterm = ds.Tables("kol").Rows(0).Item(0)
            End If
        End If
        ' Only the ids "8" and "38" get sheets. Any other id, including the empty one left when
        ' neither database matched, goes to the message at the end. idterm is text, so these are
        ' string comparisons.
        If idterm = "8" Or idterm = "38" Then
            Dim ispolnit_id, work_row1, doljnost_id, doljnost As String
            Dim termo_table_parts1 As String
            Dim summ_pixels As Integer
            Dim my_pixels_page As Integer
            Dim fio As String
            Dim me3, my_list, km As Integer

            summ_pixels = 0
            my_pixels_page = 0

            'очищаем таблицу
            ds.Clear()
            Dim PageSetup As FlexCell.PageSetup
            PageSetup = Grid1.PageSetup
            With PageSetup
                .CenterHeader = ModuleMain.Sportifo & termogroup & " " & termoitem & termoitemtype & " " & idterm & " "
                .CenterFooter = ""
            End With

            PageSetup = Nothing
            ispolnit = "SELECT Расходы_нормативн.ФИО, Расходы_нормативн.Должность FROM Расходы_нормативн WHERE Расходы_нормативн.Наименование=? AND Расходы_нормативн.Группа=? AND Расходы_нормативн.ВидРаботНорм=?"
            da = New OleDbDataAdapter(ispolnit, conn)
            da.SelectCommand.Parameters.AddWithValue("@name", termoitem)
            da.SelectCommand.Parameters.AddWithValue("@group", termogroup)
            da.SelectCommand.Parameters.AddWithValue("@type", termoitemtype)
            da.Fill(ds, "ispolnit")
            ' The main connection is closed here, after its last query. The Finally block closes
            ' it again, which OleDbConnection allows without error.
            conn.Close()
            ' i is the last row index: -1 when no employee matched. Both loops run from 0 to i
            ' inclusive.
            i = ds.Tables("ispolnit").Rows.Count - 1
            Grid1.Column(0).Width = 20
            doljnost = ""
            me3 = 0

            me1 = 1
            ToolStripProgressBar1.Value = 0
            ' Maximum is set only for two or more rows. numw never exceeds i, so Value stays
            ' within range; with one row it stays 0.
            If i > 0 Then ToolStripProgressBar1.Maximum = i
            ToolStripProgressBar1.Visible = True
            'таблица каждого сотрудника
            If i < 0 Then
                MsgBox("Выберите хотя бы одного сотрудника!", MsgBoxStyle.Critical, "Внимание")
                ToolStripProgressBar1.Visible = False
            Else

                Dim setting_XML As String = Application.StartupPath & "\setting.mdb"
                Dim conn_setting_xml As OleDbConnection
                Dim ds_setting_xml As New DataSet()
                conn_setting_xml = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & setting_XML)
                conn_setting_xml.Open()
                Dim da_setting_xml As OleDbDataAdapter
                ' Only the first row of Настройка is read. Any row selects the template layout; an
                ' empty table selects the fixed layout.
                da_setting_xml = New OleDbDataAdapter("SELECT * FROM Настройка", conn_setting_xml)
                da_setting_xml.Fill(ds_setting_xml, "kol")

                Dim kol_no_table As Integer
                kol_no_table = ds_setting_xml.Tables("kol").Rows.Count
                conn_setting_xml.Close()
                If kol_no_table > 0 Then
                    'здесь будем обновлять таблицу
                    Dim heder_row_kolonka, kolonka As String
                    Dim my_str_kolonka() As String
                    Dim work_row_old As Integer
                    Dim group_termo As String
                    Dim Group_termo_parts() As String
                    Dim kolonka_1 As String
                    ' Items 2 to 5 are a comma list of column widths, a comma list of row heights
                    ' for one block, the template text with {&...&} markers, and a value passed
                    ' unchanged to setGrid1mercell.
                    heder_row_kolonka = ds_setting_xml.Tables("kol").Rows(0).Item(2)
                    kolonka = ds_setting_xml.Tables("kol").Rows(0).Item(3)
                    group_termo = ds_setting_xml.Tables("kol").Rows(0).Item(4)
                    kolonka_1 = ds_setting_xml.Tables("kol").Rows(0).Item(5)
                    my_str_kolonka = Split(heder_row_kolonka, ",")

                    ' There is one grid column per listed width plus column 0, which keeps the
                    ' width of 20 set earlier. For example, "100,200,100" gives Cols = 4.
                    Grid1.Cols = my_str_kolonka.Length + 1
                    Grid1.Rows = 1
                    For me1 = 0 To UBound(my_str_kolonka)
                        ' Int truncates before CShort, so "100.7" gives a width of 100. Each part
                        ' must be numeric.
                        Grid1.Column(me1 + 1).Width = CShort(Int(my_str_kolonka(me1)))

                    Next
                    'добавляем строки
                    ' и добавляем в строки значения
                    'но сначала вычисляем ширину ячейки
                    Grid1.Rows = 1

                    For numw = 0 To i
                        ' work_row_old is the first row of the new block, and the grid grows by
                        ' one row per listed height.
                        work_row_old = Grid1.Rows
                        Group_termo_parts = Split(kolonka, ",")
                        work_row1 = Grid1.Rows + Group_termo_parts.Length
                        Grid1.Rows = work_row1
                        summ_pixels = 0
                        For me1 = 0 To UBound(Group_termo_parts)
                            Grid1.Row(me1 + work_row_old).Height = CShort(Int(Group_termo_parts(me1)))
                            ' summ_pixels becomes the block height used for paging; for example,
                            ' heights "30,30,40" give 100.
                            summ_pixels = summ_pixels + Int(Group_termo_parts(me1))
                        Next
                        ' The template is copied fresh for each employee, so markers filled for
                        ' one employee are not carried into the next.
                        termo_table_parts1 = group_termo
                        ToolStripProgressBar1.Value = numw
                        If IsDBNull(ds.Tables("ispolnit").Rows(numw).Item(0)) Then fio = "" Else fio = ds.Tables("ispolnit").Rows(numw).Item(0)
                        doljnost = ds.Tables("ispolnit").Rows(numw).Item(3)
                        ispolnit_id = ds.Tables("ispolnit").Rows(numw).Item(1)
                        work_row1 = ds.Tables("ispolnit").Rows(numw).Item(2)
                        doljnost_id = ds.Tables("ispolnit").Rows(numw).Item(4)
                        ' With start 1 and no count given, Replace substitutes every occurrence of
                        ' the marker, not just the first.
                        termo_table_parts1 = Replace(termo_table_parts1, "{&фирма&}", Sportifo, 1)
                        termo_table_parts1 = Replace(termo_table_parts1, "{&термогруп&}", termogroup, 1)
                        termo_table_parts1 = Replace(termo_table_parts1, "{&термонаим&}", termoitem, 1)
                        termo_table_parts1 = Replace(termo_table_parts1, "{&термовидрабнорм&}", termoitemtype, 1)
                        ' doljnost holds the two dates either side of "от". Without it, the first is empty.
                        termo_table_parts1 = Replace(termo_table_parts1, "{&DateVsia&}", Microsoft.VisualBasic.Left(doljnost, Math.Max(InStr(doljnost, "от") - 1, 0)), 1)
                        ' Sign adds 1 only when "от" exists, which skips its second letter. For
                        ' "01.02от05.06", InStr gives 6, so the length is 12 - 6 - 1 = 5, giving
                        ' "05.06". With no "от", the whole string goes to DateLast.
                        termo_table_parts1 = Replace(termo_table_parts1, "{&DateLast&}", Microsoft.VisualBasic.Right(doljnost, doljnost.Length - InStr(doljnost, "от") - Math.Sign(InStr(doljnost, "от"))), 1)

                        termo_table_parts1 = Replace(termo_table_parts1, "{&ФоФ_1&}", fio, 1)
                        termo_table_parts1 = Replace(termo_table_parts1, "{&Исполнитель&}", fio, 1)

                        termo_table_parts1 = Replace(termo_table_parts1, "{&СтоимостьРабот&}", ModuleMain.IdToName(ispolnit_id), 1)
                        termo_table_parts1 = Replace(termo_table_parts1, "{&ДолжностьИсполнителя&}", work_row1, 1)

                        termo_table_parts1 = Replace(termo_table_parts1, "{&выполнил&}", work_row1, 1)
                        termo_table_parts1 = Replace(termo_table_parts1, "{&ФоФ&}", work_row1, 1)
                        termo_table_parts1 = Replace(termo_table_parts1, "{&проверил&}", doljnost_id, 1)
                        termo_table_parts1 = Replace(termo_table_parts1, "{&утвердил&}", doljnost_id, 1)
                        ' setGrid1_styles receives the block's first row and the filled text.
                        ' setGrid1mercell receives the row just above the block, which is the
                        ' previous spacer or, for the first block, header row 0.
                        setGrid1_styles(work_row_old, termo_table_parts1)
                        setGrid1mercell(work_row_old - 1, kolonka_1)
                        'таблица заполнена

                        'проверяем поместилась ли таблица на страницу

                        my_pixels_page = my_pixels_page + summ_pixels

                        ' my_list is how many blocks, each with a 25 px spacer, fit on a page of
                        ' all_A4_px. For a 1000 px page and a 200 px block, that is 1000 \ 225 =
                        ' 4.
                        my_list = all_A4_px \ (summ_pixels + 25)
                        If my_list > 1 Then
                            ' km spreads the leftover page height over the gaps between those
                            ' blocks. In the example, (1000 - 900) \ 3 = 33, so each spacer is 58
                            ' px.
                            km = (all_A4_px - (summ_pixels + 25) * my_list) \ (my_list - 1)
                            ' This test asks whether another block of the same height still fits
                            ' after this one. If so, a spacer is added and counted on the page.
                            ' Otherwise the counter restarts and no spacer is added.
                            If my_pixels_page + summ_pixels <= all_A4_px Then
                                'добавляем пустую строку
                                Grid1.AddItem("", True)
                                Grid1.Range(Grid1.Rows - 1, 1, Grid1.Rows - 1, Grid1.Cols - 1).Merge()
                                Grid1.Cell(Grid1.Rows - 1, 1).Alignment = FlexCell.AlignmentEnum.CenterCenter
                                ' In this branch me3 only counts the spacer rows added; it is not
                                ' a row index.
                                me3 = me3 + 1
                                Grid1.Row(Grid1.Rows - 1).Height = 25 + km
                                my_pixels_page = my_pixels_page + 25 + km
                            Else
                                my_pixels_page = 0
                            End If
                        Else
                            ' When at most one block fits, km is what the page has left after one
                            ' block, or the whole page when my_list is 0. For a 600 px page and a
                            ' 400 px block, km = 600 - 425 = 175, so the spacer is 200 px and
                            ' starts the new page count.
                            km = all_A4_px - (summ_pixels + 25) * my_list
                            my_pixels_page = 0
                            'добавляем пустую строку
                            Grid1.AddItem("", True)
                            Grid1.Cell(Grid1.Rows - 1, 1).Alignment = FlexCell.AlignmentEnum.CenterCenter
                            me3 = me3 + 1
                            Grid1.Row(Grid1.Rows - 1).Height = 25 + km
                            my_pixels_page = my_pixels_page + 25 + km
                        End If
                    Next
                Else
                    ' если таблицу не надо обновлять
                    Grid1.Cols = 5
                    'очищаем строки
                    Grid1.Rows = 1
                    Grid1.Row(0).Height = 20
                    Grid1.Column(1).Width = 80
                    Grid1.Column(2).Width = 160
                    Grid1.Column(3).Width = 80
                    Grid1.Column(4).Width = 160
                    For numw = 0 To i
                        'заполняем шапку таблицы
                        ToolStripProgressBar1.Value = numw
                        ' When ФИО is null, the name comes from IdToName applied to column 1 of
                        ' the row.
                        If IsDBNull(ds.Tables("ispolnit").Rows(numw).Item(0)) Then fio = ModuleMain.IdToName(ds.Tables("ispolnit").Rows(numw).Item(1)) Else fio = ds.Tables("ispolnit").Rows(numw).Item(0)
                        ispolnit_id = ds.Tables("ispolnit").Rows(numw).Item(1)
                        ' If reading column 3 fails, the message appears and Exit For stops
                        ' building blocks for the remaining employees. Blocks already built stay
                        ' in the grid.
                        Try
                            doljnost = ds.Tables("ispolnit").Rows(numw).Item(3)
                        Catch ex As Exception
                            MsgBox("Нужна должность", MsgBoxStyle.Information, "Внимание")
                            Exit For
                        End Try
                        doljnost = ds.Tables("ispolnit").Rows(numw).Item(3)
                        doljnost_id = ds.Tables("ispolnit").Rows(numw).Item(4)
                        ' Every AddItem in this branch is followed by me3 + 1, and rows start
                        ' after header row 0, so me3 always holds the index of the last row added.
                        Grid1.AddItem(Sportifo & termogroup & termoitem & termoitemtype & " ", True)
                        me3 = me3 + 1
                        Grid1.Cell(me3, 1).Alignment = FlexCell.AlignmentEnum.GeneralCenter
                        Grid1.Range(me3, 1, me3, 4).Merge()
                        Grid1.Cell(me3, 1).FontBold = True
                        Grid1.Cell(me3, 1).FontSize = 12
                        Grid1.Row(me3).Height = 75
                        summ_pixels = 75
                        ' The subtitle splits doljnost at "от" the same way the template markers
                        ' do, giving the text before it and the text after it.
                        Grid1.AddItem(" " & termogroup & " " & termoitem & termoitemtype & " Для " & Microsoft.VisualBasic.Left(doljnost, Math.Max(InStr(doljnost, "от") - 1, 0)) & " " & Microsoft.VisualBasic.Right(doljnost, doljnost.Length - InStr(doljnost, "от") - Math.Sign(InStr(doljnost, "от"))) & " ", True)

                        me3 = me3 + 1
                        Grid1.Cell(me3, 1).Alignment = FlexCell.AlignmentEnum.GeneralCenter
                        Grid1.Range(me3, 1, me3, 4).Merge()
                        Grid1.Cell(me3, 1).FontSize = 12
                        Grid1.Row(me3).Height = 25

                        summ_pixels = summ_pixels + 25


                        Grid1.AddItem("№ стр 2-й страницы: " & fio & ":  " & doljnost_id, True)

                        me3 = me3 + 1
                        Grid1.Row(me3).Height = 25

                        summ_pixels = summ_pixels + 25
                        Grid1.AddItem("Количество   ", True)
                        me3 = me3 + 1
                        Grid1.Row(me3).Height = 25

                        summ_pixels = summ_pixels + 25
                        Grid1.AddItem("Коэффициент   ", True)
                        me3 = me3 + 1
                        Grid1.Row(me3).Height = 25

                        summ_pixels = summ_pixels + 25
                        Grid1.AddItem("Срок исполнения ", True)
                        me3 = me3 + 1
                        Grid1.Row(me3).Height = 25

                        summ_pixels = summ_pixels + 25


                        Grid1.AddItem("Итоги", True)
                        me3 = me3 + 1
                        Grid1.Row(me3).Height = 25

                        summ_pixels = summ_pixels + 25


                        ' Columns 2 to 4 are merged on the "Срок исполнения" row and the "Итоги"
                        ' row. me3 - 4 is the name row, so the alignment and borders cover the
                        ' name row through "Итоги" and leave the title rows unframed.
                        Grid1.Range(me3 - 1, 2, me3 - 1, 4).Merge()

                        Grid1.Range(me3, 2, me3, 4).Merge()
                        Grid1.Range(me3 - 4, 1, me3, 4).Alignment = FlexCell.AlignmentEnum.GeneralCenter
                        Grid1.Range(me3 - 4, 1, me3, 4).SelectCells()
                        ' The border settings apply to the current Selection, so SelectCells must
                        ' come first.
                        Grid1.Selection.Borders(FlexCell.EdgeEnum.Left) = FlexCell.LineStyleEnum.Thin
                        Grid1.Selection.Borders(FlexCell.EdgeEnum.Top) = FlexCell.LineStyleEnum.Thin
                        Grid1.Selection.Borders(FlexCell.EdgeEnum.Right) = FlexCell.LineStyleEnum.Thin
                        Grid1.Selection.Borders(FlexCell.EdgeEnum.Bottom) = FlexCell.LineStyleEnum.Thin
                        Grid1.Selection.Borders(FlexCell.EdgeEnum.InsideVertical) = FlexCell.LineStyleEnum.Thin
                        Grid1.Selection.Borders(FlexCell.EdgeEnum.InsideHorizontal) = FlexCell.LineStyleEnum.Thin

                        'строка подписи
                        Grid1.AddItem("выполнил                                  проверил                 утвердил", True)

                        me3 = me3 + 1
                        Grid1.Row(me3).Height = 25

                        ' The block height here is always 250: the 75 px title plus seven 25 px
                        ' rows.
                        summ_pixels = summ_pixels + 25

                        'проверяем влезает ли таблица на страницу
                        my_pixels_page = my_pixels_page + summ_pixels
                        ' This divides by the block height plus the 25 px spacer, as in the
                        ' template branch. summ_pixels is at least 250 here, so
                        ' there is no division by zero.
                        my_list = all_A4_px \ (summ_pixels + 25)
                        ' Paging follows the template branch. With a 1000 px page, my_list = 1000
                        ' \ 275 = 3 and km = (1000 - 825) \ 2 = 87, giving a 112 px spacer.
                        If my_list > 1 Then
                            km = (all_A4_px - (summ_pixels + 25) * my_list) \ (my_list - 1)
                            If my_pixels_page + summ_pixels <= all_A4_px Then
                                'добавляем пустую строку
                                Grid1.AddItem("", True)
                                Grid1.Range(Grid1.Rows - 1, 1, Grid1.Rows - 1, Grid1.Cols - 1).Merge()
                                Grid1.Cell(Grid1.Rows - 1, 1).Alignment = FlexCell.AlignmentEnum.CenterCenter
                                me3 = me3 + 1
                                Grid1.Row(Grid1.Rows - 1).Height = 25 + km
                                my_pixels_page = my_pixels_page + 25 + km
                            Else
                                my_pixels_page = 0
                            End If
                        Else
                            km = all_A4_px - (summ_pixels + 25) * my_list
                            my_pixels_page = 0
                            'добавляем пустую строку
                            Grid1.AddItem("", True)
                            Grid1.Range(Grid1.Rows - 1, 1, Grid1.Rows - 1, Grid1.Cols - 1).Merge()
                            Grid1.Cell(Grid1.Rows - 1, 1).Alignment = FlexCell.AlignmentEnum.CenterCenter
                            me3 = me3 + 1
                            Grid1.Row(Grid1.Rows - 1).Height = 25 + km
                            my_pixels_page = my_pixels_page + 25 + km
                        End If
                        ' me3 is the spacer row if one was added. Otherwise it is still the
                        ' signature row, and that row is merged and centred instead.
                        Grid1.Range(me3, 1, me3, 4).Merge()
                        Grid1.Cell(me3, 1).Alignment = FlexCell.AlignmentEnum.GeneralCenter
                    Next
                End If
                ' The progress bar is hidden after either layout, including after an Exit For.
                ToolStripProgressBar1.Visible = False
            End If


        Else
            ' This is reached for any id other than "8" or "38".
            MsgBox("Получи инфу о стоиости работ в других таблицах!", MsgBoxStyle.Information, "Внимание")
        End If
        Finally
            ' The Finally block runs on every path once the connection has opened, including query
            ' exceptions. The setting.mdb connections are closed where they are used.
            conn.Close()
        End Try
    End Sub
End Class
End Namespace
