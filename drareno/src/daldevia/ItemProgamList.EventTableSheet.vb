' Writes one item's section of a worksheet report. Using Aspose.Cells and the form's shared state
' (the workbook, ListRNumber, the font settings, isbold, the ItemANum/ItemAname/ItemAUnit flags,
' CheckBoxNN and the two style radio buttons), it renders that section starting at a
' caller-supplied row and returns the next free row. For one group of item types it writes only a
' merged title line and a summary line, built from helper lookups. Otherwise it reads the item's
' rows from an Access file through OleDb, writes a merged title, and lays the rows out in one of
' three layouts chosen by RadioStyle1, RadioStyle2 or neither. workbook and
' ModuleMain.OpenFileName must already be set before the call, and each call should receive the
' row returned by the previous one.
Imports ADODB
Imports morfungnet
Imports Aspose.Cells
Imports Microsoft.VisualBasic.DateAndTime
Imports System.Data.OleDb

Namespace daldevia

Partial Public Class ItemProgamList
    Inherits System.Windows.Forms.Form

#Region "  ÏîÄ¿Ë÷Òý±í"
    'ÏîÄ¿Ë÷Òý±í
    Private Function WriteCell_ItemTable(ByVal Item_group As String, ByVal Item_name As String, ByVal Item_type As String, ByVal pro_type$, ByVal time_cx$, ByVal LQMC As Integer, ByVal Now_row As Integer, ByVal Now_sheet As Integer, ByVal time_str As String) As Integer
        Dim WsObj As Aspose.Cells.Worksheet '¶ÔÏó
        Dim RNum As Integer '¡ü¡ý
        Dim CellObj As Aspose.Cells.Cell '¶ÔÏó
        Dim value_t As String

        ' The sheet is picked by the caller's index. RNum is the report width in columns, taken
        ' from ListRNumber; every merged heading spans columns 0 to RNum - 1 of its row.
        WsObj = workbook.Worksheets(Now_sheet)
        RNum = ListRNumber
        ' Title style for the merged heading lines. It is centred in both directions with wrapping
        ' on, so long headings fit within the 40-point rows set further down.
        Dim TitleStyle As New Aspose.Cells.Style()
        TitleStyle.Font.Name = TitleFont
        TitleStyle.Font.Size = TitleFontsize
        TitleStyle.HorizontalAlignment = TextAlignmentType.Center 'Ë®Æ½¾ÓÖÐ ·½·¨Ò»
        TitleStyle.VerticalAlignment = TextAlignmentType.Center   '´¹Ö±¾ÓÖÐ ·½·¨¶þ
        TitleStyle.Font.IsBold = False
        TitleStyle.IsTextWrapped = True  '×Ô¶¯»»ÐÐ

        ' BodyStyle is used for every data cell except column 0.
        Dim BodyStyle As New Aspose.Cells.Style()
        BodyStyle.Font.Name = BodyFont
        BodyStyle.Font.Size = BodyFontSize
        BodyStyle.HorizontalAlignment = TextAlignmentType.Center 'Ë®Æ½¾ÓÖÐ ·½·¨Ò»
        BodyStyle.VerticalAlignment = TextAlignmentType.Center   '´¹Ö±¾ÓÖÐ ·½·¨¶þ
        BodyStyle.Font.IsBold = False
        ' BodyStyle1 matches BodyStyle except that boldness follows the form's isbold setting. It
        ' is applied only to column 0 of each written line, which holds that line's label.
        Dim BodyStyle1 As New Aspose.Cells.Style()
        BodyStyle1.Font.Name = BodyFont
        BodyStyle1.Font.Size = BodyFontSize
        BodyStyle1.HorizontalAlignment = TextAlignmentType.Center 'Ë®Æ½¾ÓÖÐ ·½·¨Ò»
        BodyStyle1.VerticalAlignment = TextAlignmentType.Center   '´¹Ö±¾ÓÖÐ ·½·¨¶þ
        BodyStyle1.Font.IsBold = isbold
        ' The value returned for this item by lastsc decides the summary path below, and is later
        ' printed inside the summary line.
        value_t = lastsc(Item_name, Item_group, Item_type)
        ' And binds tighter than Or in VB, so the first literal selects the summary path on its
        ' own. The second literal selects it only when value_t is not empty. Every other item type
        ' falls through to the database layouts.
        If (Item_type = "ÏîÄ¿²ãÃæ" Or Item_type = "¼Æ»®³É¼¨" And value_t <> "") Then
            ' Merging one row across RNum columns turns the title into a single wide cell anchored
            ' at column 0, which is the cell written next.
            WsObj.Cells.Merge(Now_row, 0, 1, RNum)
            CellObj = WsObj.Cells(Now_row, 0)
            WsObj.Cells.SetRowHeight(Now_row, 40)
            ' Any text from the first "(" onward is cut from time_str, so "abc(def)" becomes
            ' "abc". An empty string or one without "(" is used as it is.
            If (time_str <> "") Then
                If (InStr(time_str, "(") <> 0) Then
                    time_str = Strings.Left(time_str, InStr(time_str, "(") - 1)
                End If
            End If
            ' The title joins the time prefix, group, name and type, then a fixed bracket literal
            ' and the trimmed time.
            CellObj.PutValue(time_cx & Item_group & Item_name & Item_type & "¡¾" & time_str)
            CellObj.SetStyle(TitleStyle)
            Now_row = Now_row + 1
            Dim item_au_num As Integer     '»ñµÃÐÐÕÕÊý
            ' Both counts come from helper lookups keyed by name and group (and type for the
            ' second one). The summary line prints their product and then item_nums; for example,
            ' 3 and 4 print 12 and then 4.
            item_au_num = getItemAuNum(Item_name, Item_group)
            Dim item_nums As Integer = getItemNums(Item_name, Item_group, Item_type)

            WsObj.Cells.Merge(Now_row, 0, 1, RNum)
            CellObj = WsObj.Cells(Now_row, 0)
            CellObj.PutValue("´øÉÏÁ¿£º" & value_t & "£¨" & item_au_num * item_nums & "£©×é" & item_nums & "¸ö" & Item_type)
            CellObj.SetStyle(BodyStyle)
            Now_row = Now_row + 1
        Else

            ' Connection string is the ACCESS_DBS4 prefix plus the file path held in
            ' ModuleMain.OpenFileName.
            Dim conn As New OleDbConnection(ACCESS_DBS4 & ModuleMain.OpenFileName)
            Dim ds As New System.Data.DataSet()
            Dim sqlct As String
            Dim oda As OleDb.OleDbDataAdapter
            ' OleDb parameters are positional, so the three "?" markers are filled in the order
            ' the values are added below: type, then group, then name. Reordering either the SQL
            ' or the AddWithValue calls would silently match the wrong columns. Rows come back
            ' sorted on column E, and the grouping logic below relies on that order.
            sqlct = "select a*,b*,c*,d*,e* from ÏîÄ¿Ë÷Òý±í where Ë÷Òý=?" & " and ÏîÄ¿·Ö×é=?" & " and ÏîÄ¿Ãû³Æ=?" & " order by E ASC"
            ds.Clear()
            conn.Open()
            Try
            oda = New OleDbDataAdapter(sqlct, conn)
            oda.SelectCommand.Parameters.AddWithValue("?", Item_type)
            oda.SelectCommand.Parameters.AddWithValue("?", Item_group)
            oda.SelectCommand.Parameters.AddWithValue("?", Item_name)
            ' Fill copies the rows into the disconnected DataSet. The Finally block can therefore
            ' close the connection before any row is read, and it closes it even when Fill throws.
            oda.Fill(ds, "ÏîÄ¿Ë÷Òý±í")
            Finally
            conn.Close()
            End Try
            Dim item_rows As Integer
            ' item_rows is the index of the last row, so it is -1 when the query returns nothing.
            ' In that case no title or data is written and the function returns Now_row unchanged.
            item_rows = ds.Tables("ÏîÄ¿Ë÷Òý±í").Rows.Count - 1
            Dim i As Integer
            Dim j As Integer
            Dim value_str As String = ""
            Dim old_value_str$ = ""
            Dim value_t_out As String = ""
            Dim value_t_group As String
            Dim value_t_name As String = ""
            Dim value_t_type As String = ""
            Dim value_t_link_str As String = ""
            Dim out_sign As Boolean = False                         'Êä³ö±êÖ¾
            Dim value_t_title As String
            Dim split_values() As String
            Dim temp_num As Integer
            Dim fill_num As Integer
            Dim max_c_num As Integer
            Dim min_r_num As Integer
            Dim big_c_num As Integer
            Dim big_r_num As Integer
            Dim big_item_type As String
            ' Layout code reads columns by position: 0, 1 and 2 are per-entry values, 5 is the
            ' grouping value whose change starts a new block, and 6 is the number printed for each
            ' entry.
            If item_rows >= 0 Then  '¸ÃÏîÄ¿ÓÐ¾ßÌåÄÚÈÝÊ±
                value_str = ""
                ' old_value_str is seeded from row 0's grouping value while value_str stays "".
                ' The first loop pass therefore sees a change and opens a block header, unless
                ' column 5 of row 0 is null or empty.
                If Not IsDBNull(ds.Tables("ÏîÄ¿Ë÷Òý±í").Rows(0).Item(5)) Then
                    old_value_str = ds.Tables("ÏîÄ¿Ë÷Òý±í").Rows(0).Item(5)
                End If
                ' For this one item type the cap printed in the title is getItemAuNum times
                ' getItemNums for the type returned by willsc. For all other types the cap is
                ' LQMC.
                If Item_type = "¼í³ÌÉè¼Æ" Then '²»²¹³äÏîÄ¿
                    big_c_num = getItemAuNum(Item_name, Item_group)
                    big_item_type = willsc(Item_name, Item_group, Item_type)
                    big_r_num = getItemNums(Item_name, Item_group, big_item_type)
                    ' Example: 6 rows with big_c_num = 2 and big_r_num = 2 give item_rows = 5,
                    ' which is over 4, so the title shows the larger of LQMC and 4. With 3 rows,
                    ' item_rows = 2 is printed instead. The first figure in the title is always
                    ' item_rows + 1, the fetched row count. The unit literal depends on whether
                    ' pro_type contains a fixed literal, and the prefix comes from the text before
                    ' the marker in row 0's grouping value.
                    If item_rows > big_c_num * big_r_num Then
                        value_t_title = "´øÉÏÁ¿£º" & CType(item_rows + 1, String) + IIf(InStr(pro_type, "²ÎÈü") > 0, "ÈË", "×é") & Strings.Left(old_value_str, InStr(old_value_str, "Âí³¡") - 1) & "£©" & "¡¾" & "Òª²ÎÈü" & CType(IIf(LQMC > big_c_num * big_r_num, LQMC, big_c_num * big_r_num), String) & "×é" & big_item_type
                    Else
                        value_t_title = "´øÉÏÁ¿£º" & CType(item_rows + 1, String) + IIf(InStr(pro_type, "²ÎÈü") > 0, "ÈË", "×é") & Strings.Left(old_value_str, InStr(old_value_str, "Âí³¡") - 1) & "£©" & "¡¾" & "Òª²ÎÈü" & CType(item_rows, String) & "×é" & big_item_type
                    End If
                Else
                    ' Example: with LQMC = 4, 7 rows give item_rows = 6, which is over 4, so 4 is
                    ' printed. 3 rows give item_rows = 2, which is printed as it is.
                    If item_rows > LQMC Then
                        value_t_title = "´øÉÏÁ¿£º" & CType(item_rows + 1, String) + IIf(InStr(pro_type, "²ÎÈü") > 0, "ÈË", "×é") & Strings.Left(old_value_str, InStr(old_value_str, "Âí³¡") - 1) & "£©" & "¡¾" & "Òª²ÎÈü" & CType(LQMC, String) & "×é"
                    Else
                        value_t_title = "´øÉÏÁ¿£º" & CType(item_rows + 1, String) + IIf(InStr(pro_type, "²ÎÈü") > 0, "ÈË", "×é") & Strings.Left(old_value_str, InStr(old_value_str, "Âí³¡") - 1) & "£©" & "¡¾" & "Òª²ÎÈü" & CType(item_rows, String) & "×é"
                    End If
                End If
                ' Same "(" trimming as the summary path. Here the trimmed time is appended to the
                ' title text only when time_str is not empty.
                If time_str <> "" Then
                    If (InStr(time_str, "(") <> 0) Then
                        time_str = Strings.Left(time_str, InStr(time_str, "(") - 1)
                    End If
                    value_t_title = value_t_title & "¡¾" & time_str
                End If
                WsObj.Cells.Merge(Now_row, 0, 1, RNum)
                CellObj = WsObj.Cells(Now_row, 0)
                WsObj.Cells.SetRowHeight(Now_row, 40)
                CellObj.PutValue(time_cx & Item_group & Item_name & Item_type & "¡¾" & value_t_title)
                CellObj.SetStyle(TitleStyle)
                Now_row = Now_row + 1
                ' The label shows which item is being written. Refresh repaints it at once,
                ' because this method runs on the UI thread and the form would otherwise not
                ' redraw until the export ends.
                Label14.Text = Item_group & Item_name & "ÏîÄ¿ÉÏ³¡Çé¿ö"
                Label14.Refresh()
                ' Three layouts follow. RadioStyle1 and RadioStyle2 build each line as ";"-joined
                ' strings that are split into cells. The final branch writes cells one by one into
                ' a grid of repeated column sets.
                If RadioStyle1.Checked = True Then
                    ' For each row, values are appended to up to four line buffers: value_t_out
                    ' for numbers, value_t_name, value_t_type and value_t_link_str. The buffers
                    ' are flushed as sheet lines when the next row starts a new group, when the
                    ' line is full, or after the last row.
                    For t = 0 To item_rows
                        ' old_value_str holds the next row's grouping value, set on the previous
                        ' pass. A difference from value_str means this row opens a new block, so a
                        ' merged block heading is written.
                        If (old_value_str <> value_str) Then
                            ' temp_num is fetched once per block and kept for the block's later
                            ' rows. The width calculation below reuses it on every pass.
                            temp_num = get_TemNum(Item_group, Item_name, Item_type, old_value_str)
                            WsObj.Cells.Merge(Now_row, 0, 1, RNum)
                            CellObj = WsObj.Cells(Now_row, 0)
                            WsObj.Cells.SetRowHeight(Now_row, 40)
                            ' The block heading puts the text after the marker's position first,
                            ' then the text before the marker in full-width brackets. Both parts
                            ' are cut from the grouping value by InStr on the same marker literal.
                            CellObj.PutValue("±ÈÈü×é±ð£º" & Strings.Right(old_value_str, old_value_str.Length - InStr(old_value_str, "Âí³¡")) & "£¨" & Strings.Left(old_value_str, InStr(old_value_str, "Âí³¡") - 1) & "£©")
                            CellObj.SetStyle(TitleStyle)
                            Now_row = Now_row + 1
                            out_sign = True
                        End If
                        ' Entries per line are balanced rather than packed. min_r_num is the
                        ' number of lines needed for temp_num entries in ListRNumber - 1 columns
                        ' (a ceiling division done by comparing / with \). max_c_num is then the
                        ' ceiling of temp_num over that line count. Example: ListRNumber = 9 and
                        ' temp_num = 10 give min_r_num = 2 and max_c_num = 5, so the entries fill
                        ' two lines of 5 rather than 8 and 2. ListRNumber must be above 1, since \
                        ' by zero throws.
                        If temp_num = 0 Then           '¡ª¡ª¼ÆËã×î´óµÄTChang 
                            max_c_num = ListRNumber - 1
                        Else
                            If (temp_num / (ListRNumber - 1) > temp_num \ (ListRNumber - 1)) Then
                                min_r_num = temp_num \ (ListRNumber - 1) + 1
                            Else
                                min_r_num = temp_num \ (ListRNumber - 1)
                            End If
                            If (temp_num / min_r_num > temp_num \ min_r_num) Then
                                max_c_num = temp_num \ min_r_num + 1
                            Else
                                max_c_num = temp_num \ min_r_num
                            End If
                        End If
                        ' j counts entries on the current line plus one. Once it passes max_c_num
                        ' the buffers are restarted on a new line. With max_c_num = 5, j runs from
                        ' 2 to 6 over five entries, so each line holds exactly five.
                        If j > max_c_num Then          'Õâ²»·ÅÒ¡È»±äÁ¿
                            out_sign = True
                        End If
                        ' Restarting a line reseeds each active buffer with its column-0 label.
                        ' The number label is one of two fixed literals, chosen by whether
                        ' pro_type matches one of four fixed values. Buffers for switched-off
                        ' flags keep whatever they held.
                        If out_sign = True Then '×é±ð¡¢×éÃû¡¢ÏîÄ¿Ãû³Æ(Ö»Êä³ö)
                            If (pro_type = "²ÎÈü" Or pro_type = "±»²ÎÈü" Or pro_type = "ÎÄ£Ó990−" Or pro_type = "ÆäËûÃüÓ°·¿Óï") Then
                                value_t_out = "×ÜÃû½ø"
                            Else
                                value_t_out = "¾ö  Èü"
                            End If
                            ' With CheckBoxNN checked, only the name buffer is reseeded, with its
                            ' own label. Otherwise the name and type buffers are reseeded
                            ' according to ItemANum and ItemAname.
                            If CheckBoxNN.Checked = True Then       'ÈÝÐí²»Ìí¼ÓÏîÄ¿·ÖÀà¼°ÖÆ¶¨£¬´Ó°¢À­·ÖÎª¡°÷½¡±£¬Ö²ÎªË®
                                value_t_name = "×Ô¶¯±àºÅ£º"
                            Else
                                If ItemANum = True Then               '²»²¹³äÏîÄ¿·ÖÀà
                                    value_t_name = "×Ô¶¯±àºÅ"
                                End If
                                If ItemAname = True Then              '²»²¹³äÏîÄ¿Ãû³Æ
                                    value_t_type = "ÏîÄ¿Ãû³Æ"
                                End If
                            End If

                            If ItemAUnit = True Or InStr(pro_type, "²ÎÈü") > 0 Then        '²»²¹³äÏîÄ¿µ¥Î»
                                value_t_link_str = "ÈË"
                            End If
                            ' j restarts at 1 so that the increment after the first entry makes it
                            ' 2. This keeps the "j > max_c_num" test consistent with the worked
                            ' count above.
                            j = 1
                            out_sign = False
                        End If
                        ' A null number still adds an empty cell. This keeps later numbers in the
                        ' same columns as their values in the other buffers.
                        If IsDBNull(ds.Tables("ÏîÄ¿Ë÷Òý±í").Rows(t).Item(6)) Then
                            value_t_out = value_t_out & ";"
                        Else

                            value_t_out = value_t_out & ";" & CType(ds.Tables("ÏîÄ¿Ë÷Òý±í").Rows(t).Item(6), String)
                        End If

                        j = j + 1
                        ' With CheckBoxNN checked, each entry adds column 0 and, when column 1 is
                        ' not null, the name that ModuleMain.IdToName returns for it. This happens
                        ' only when pro_type does not contain the fixed literal.
                        If CheckBoxNN.Checked = True Then      'ÈÝÐí²»Ìí¼ÓÏîÄ¿·ÖÀà¼°ÖÆ¶¨£¬´Ó°¢À­·ÖÎª¡°÷½¡±£¬Ö²ÎªË®
                            If InStr(pro_type, "²ÎÈü") <= 0 Then
                                If IsDBNull(ds.Tables("ÏîÄ¿Ë÷Òý±í").Rows(t).Item(0)) Then
                                    value_t_name = value_t_name & ";"
                                Else
                                    value_t_name = value_t_name & ";" & CType(ds.Tables("ÏîÄ¿Ë÷Òý±í").Rows(t).Item(0), String)
                                End If
                                If Not IsDBNull(ds.Tables("ÏîÄ¿Ë÷Òý±í").Rows(t).Item(1)) Then
                                    value_t_name = value_t_name & ";" & ModuleMain.IdToName(CType(ds.Tables("ÏîÄ¿Ë÷Òý±í").Rows(t).Item(1), String)) '½«Ñ§ºÅÊä³ö³ÉÐÕÃû
                                End If
                            End If
                        Else
                            ' Without CheckBoxNN, the name buffer takes column 0 when ItemANum is
                            ' set. The type buffer takes the IdToName result for column 1 when
                            ' ItemAname is set. In both cases pro_type must not contain the fixed
                            ' literal.
                            If ItemANum = True And InStr(pro_type, "²ÎÈü") <= 0 Then '²»²¹³äÏîÄ¿·ÖÀà
                                If IsDBNull(ds.Tables("ÏîÄ¿Ë÷Òý±í").Rows(t).Item(0)) Then
                                    value_t_name = value_t_name & ";"
                                Else
                                    value_t_name = value_t_name & ";" & CType(ds.Tables("ÏîÄ¿Ë÷Òý±í").Rows(t).Item(0), String)
                                End If
                            End If
                            If ItemAname = True And InStr(pro_type, "²ÎÈü") <= 0 Then '²»²¹³äÏîÄ¿Ãû³Æ
                                value_t_type = value_t_type & ";" & If(IsDBNull(ds.Tables("ÏîÄ¿Ë÷Òý±í").Rows(t).Item(1)), "", ModuleMain.IdToName(CType(ds.Tables("ÏîÄ¿Ë÷Òý±í").Rows(t).Item(1), String))) '½«Ñ§ºÅÊä³ö³ÉÐÕÃû
                            End If
                        End If
                        ' The link buffer takes column 2 whenever ItemAUnit is set or pro_type
                        ' contains the fixed literal. This is the reverse of the test above, so
                        ' for those pro_type values it is the only extra buffer.
                        If ItemAUnit = True Or InStr(pro_type, "²ÎÈü") > 0 Then   '²»²¹³äÏîÄ¿µ¥Î»
                            value_t_link_str = value_t_link_str & ";" & If(IsDBNull(ds.Tables("ÏîÄ¿Ë÷Òý±í").Rows(t).Item(2)), "", CType(ds.Tables("ÏîÄ¿Ë÷Òý±í").Rows(t).Item(2), String))
                        End If
                        ' Before the last row, value_str takes this row's grouping value and
                        ' old_value_str takes the next row's. A null in column 5 leaves the
                        ' previous value in place, so a null row counts as continuing the current
                        ' group.
                        If (t < item_rows) Then '²»ÊÇ×îºóÒ»¿éÁË
                            If Not IsDBNull(ds.Tables("ÏîÄ¿Ë÷Òý±í").Rows(t).Item(5)) Then
                                value_str = CType(ds.Tables("ÏîÄ¿Ë÷Òý±í").Rows(t).Item(5), String)
                            End If
                            If Not IsDBNull(ds.Tables("ÏîÄ¿Ë÷Òý±í").Rows(t + 1).Item(5)) Then
                                old_value_str = CType(ds.Tables("ÏîÄ¿Ë÷Òý±í").Rows(t + 1).Item(5), String)
                            End If

                            ' A group change flushes every active buffer. Each buffer becomes one
                            ' sheet line, split on ";" into columns 0, 1, 2 and so on, so the
                            ' label lands in column 0 with BodyStyle1.
                            If old_value_str <> value_str Then
                                split_values = Split(value_t_out, ";")
                                For i = 0 To UBound(split_values)
                                    CellObj = WsObj.Cells(Now_row, i)
                                    CellObj.PutValue(split_values(i))
                                    If i = 0 Then
                                        CellObj.SetStyle(BodyStyle1)
                                    Else
                                        CellObj.SetStyle(BodyStyle)
                                    End If
                                Next i
                                Now_row = Now_row + 1
                                ' The buffers that are flushed here are exactly those filled
                                ' above, under the same flag tests. Keeping the two sets of tests
                                ' identical is what keeps the number, name, type and link lines
                                ' aligned column for column.
                                If CheckBoxNN.Checked = True Then      'ÈÝÐí²»Ìí¼ÓÏîÄ¿·ÖÀà¼°ÖÆ¶¨£¬´Ó°¢À­·ÖÎª¡°÷½¡±£¬Ö²ÎªË®
                                    If InStr(pro_type, "²ÎÈü") <= 0 Then
                                        split_values = Split(value_t_name, ";")
                                        For i = 0 To UBound(split_values)
                                            CellObj = WsObj.Cells(Now_row, i)
                                            CellObj.PutValue(split_values(i))
                                            If i = 0 Then
                                                CellObj.SetStyle(BodyStyle1)
                                            Else
                                                CellObj.SetStyle(BodyStyle)
                                            End If
                                        Next i
                                        Now_row = Now_row + 1
                                    End If
                                Else
                                    If ItemANum = True And InStr(pro_type, "²ÎÈü") <= 0 Then '²»²¹³äÏîÄ¿·ÖÀà
                                        split_values = Split(value_t_name, ";")
                                        For i = 0 To UBound(split_values)
                                            CellObj = WsObj.Cells(Now_row, i)
                                            CellObj.PutValue(split_values(i))
                                            If i = 0 Then
                                                CellObj.SetStyle(BodyStyle1)
                                            Else
                                                CellObj.SetStyle(BodyStyle)
                                            End If
                                        Next i
                                        Now_row = Now_row + 1
                                    End If
                                    If ItemAname = True And InStr(pro_type, "²ÎÈü") <= 0 Then '²»²¹³äÏîÄ¿Ãû³Æ
                                        split_values = Split(value_t_type, ";")
                                        For i = 0 To UBound(split_values)
                                            CellObj = WsObj.Cells(Now_row, i)
                                            CellObj.PutValue(split_values(i))
                                            If i = 0 Then
                                                CellObj.SetStyle(BodyStyle1)
                                            Else
                                                CellObj.SetStyle(BodyStyle)
                                            End If
                                        Next i
                                        Now_row = Now_row + 1
                                    End If
                                End If
                                ' The link line is written last, so when every flag is on a block
                                ' line ends in the order number, name, type, link.
                                If ItemAUnit = True Or InStr(pro_type, "²ÎÈü") > 0 Then '²»²¹³äÏîÄ¿µ¥Î»
                                    split_values = Split(value_t_link_str, ";")
                                    For i = 0 To UBound(split_values)
                                        CellObj = WsObj.Cells(Now_row, i)
                                        CellObj.PutValue(split_values(i))
                                        If i = 0 Then
                                            CellObj.SetStyle(BodyStyle1)
                                        Else
                                            CellObj.SetStyle(BodyStyle)
                                        End If
                                    Next i
                                    Now_row = Now_row + 1
                                End If
                            Else
                                If j > max_c_num Then  '»¨Ç®ºÜ¶à
                                    split_values = Split(value_t_out, ";")
                                    For i = 0 To UBound(split_values)
                                        CellObj = WsObj.Cells(Now_row, i)
                                        CellObj.PutValue(split_values(i))
                                        If i = 0 Then
                                            CellObj.SetStyle(BodyStyle1)
                                        Else
                                            CellObj.SetStyle(BodyStyle)
                                        End If
                                    Next i
                                    Now_row = Now_row + 1

                                    If CheckBoxNN.Checked = True Then      'ÈÝÐí²»Ìí¼ÓÏîÄ¿·ÖÀà¼°ÖÆ¶¨£¬´Ó°¢À­·ÖÎª¡°÷½¡±£¬Ö²ÎªË®
                                        If InStr(pro_type, "²ÎÈü") <= 0 Then
                                            split_values = Split(value_t_name, ";")
                                            For i = 0 To UBound(split_values)
                                                CellObj = WsObj.Cells(Now_row, i)
                                                CellObj.PutValue(split_values(i))
                                                If i = 0 Then
                                                    CellObj.SetStyle(BodyStyle1)
                                                Else
                                                    CellObj.SetStyle(BodyStyle)
                                                End If
                                            Next i
                                            Now_row = Now_row + 1
                                        End If
                                    Else
                                        If ItemANum = True And InStr(pro_type, "²ÎÈü") <= 0 Then '²»²¹³äÏîÄ¿·ÖÀà
                                            split_values = Split(value_t_name, ";")
                                            For i = 0 To UBound(split_values)
                                                CellObj = WsObj.Cells(Now_row, i)
                                                CellObj.PutValue(split_values(i))
                                                If i = 0 Then
                                                    CellObj.SetStyle(BodyStyle1)
                                                Else
                                                    CellObj.SetStyle(BodyStyle)
                                                End If
                                            Next i
                                            Now_row = Now_row + 1
                                        End If
                                        If ItemAname = True And InStr(pro_type, "²ÎÈü") <= 0 Then '²»²¹³äÏîÄ¿Ãû³Æ
                                            split_values = Split(value_t_type, ";")
                                            For i = 0 To UBound(split_values)
                                                CellObj = WsObj.Cells(Now_row, i)
                                                CellObj.PutValue(split_values(i))
                                                If i = 0 Then
                                                    CellObj.SetStyle(BodyStyle1)
                                                Else
                                                    CellObj.SetStyle(BodyStyle)
                                                End If
                                            Next i
                                            Now_row = Now_row + 1
                                        End If
                                    End If
                                    If ItemAUnit = True Or InStr(pro_type, "²ÎÈü") > 0 Then '²»²¹³äÏîÄ¿µ¥Î»
                                        split_values = Split(value_t_link_str, ";")
                                        For i = 0 To UBound(split_values)
                                            CellObj = WsObj.Cells(Now_row, i)
                                            CellObj.PutValue(split_values(i))
                                            If i = 0 Then
                                                CellObj.SetStyle(BodyStyle1)
                                            Else
                                                CellObj.SetStyle(BodyStyle)
                                            End If
                                        Next i
                                        Now_row = Now_row + 1
                                    End If
                                End If
                            End If
                        Else
                            ' The last row always flushes whatever is buffered, so a partly filled
                            ' final line is still written.
                            split_values = Split(value_t_out, ";")
                            For i = 0 To UBound(split_values)
                                CellObj = WsObj.Cells(Now_row, i)
                                CellObj.PutValue(split_values(i))
                                If i = 0 Then
                                    CellObj.SetStyle(BodyStyle1)
                                Else
                                    CellObj.SetStyle(BodyStyle)
                                End If
                            Next i
                            Now_row = Now_row + 1
                            ' The final flush repeats the same flag tests as the appends, so the
                            ' last line's buffers stay aligned with the earlier lines.
                            If CheckBoxNN.Checked = True Then       'ÈÝÐí²»Ìí¼ÓÏîÄ¿·ÖÀà¼°ÖÆ¶¨£¬´Ó°¢À­·ÖÎª¡°÷½¡±£¬Ö²ÎªË®
                                If InStr(pro_type, "²ÎÈü") <= 0 Then
                                    split_values = Split(value_t_name, ";")
                                    For i = 0 To UBound(split_values)
                                        CellObj = WsObj.Cells(Now_row, i)
                                        CellObj.PutValue(split_values(i))
                                        If i = 0 Then
                                            CellObj.SetStyle(BodyStyle1)
                                        Else
                                            CellObj.SetStyle(BodyStyle)
                                        End If
                                    Next i
                                    Now_row = Now_row + 1
                                End If
                            Else
                                If ItemANum = True And InStr(pro_type, "²ÎÈü") <= 0 Then '²»²¹³äÏîÄ¿·ÖÀà
                                    split_values = Split(value_t_name, ";")
                                    For i = 0 To UBound(split_values)
                                        CellObj = WsObj.Cells(Now_row, i)
                                        CellObj.PutValue(split_values(i))
                                        If i = 0 Then
                                            CellObj.SetStyle(BodyStyle1)
                                        Else
                                            CellObj.SetStyle(BodyStyle)
                                        End If
                                    Next i
                                    Now_row = Now_row + 1
                                End If
                                If ItemAname = True And InStr(pro_type, "²ÎÈü") <= 0 Then '²»²¹³äÏîÄ¿Ãû³Æ
                                    split_values = Split(value_t_type, ";")
                                    For i = 0 To UBound(split_values)
                                        CellObj = WsObj.Cells(Now_row, i)
                                        CellObj.PutValue(split_values(i))
                                        If i = 0 Then
                                            CellObj.SetStyle(BodyStyle1)
                                        Else
                                            CellObj.SetStyle(BodyStyle)
                                        End If
                                    Next i
                                    Now_row = Now_row + 1
                                End If
                            End If
                            If ItemAUnit = True Or InStr(pro_type, "²ÎÈü") > 0 Then  '²»²¹³äÏîÄ¿µ¥Î»      
                                split_values = Split(value_t_link_str, ";")
                                For i = 0 To UBound(split_values)
                                    CellObj = WsObj.Cells(Now_row, i)
                                    CellObj.PutValue(split_values(i))
                                    If i = 0 Then
                                        CellObj.SetStyle(BodyStyle1)
                                    Else
                                        CellObj.SetStyle(BodyStyle)
                                    End If
                                Next i
                                Now_row = Now_row + 1
                            End If
                        End If
                    Next
                ElseIf RadioStyle2.Checked = True Then     '¼í³ÌÌôÔ¶£¬µ¥±íÐÐ
                    ' In this layout the line width comes from one getMaxdc call for the whole
                    ' item, not from a separate count per block. The same balanced ceiling
                    ' calculation as in the first layout then turns it into max_c_num.
                    temp_num = getMaxdc(Item_group, Item_name, Item_type, pro_type)
                    If temp_num = 0 Then           '¡ª¡ª¼ÆËã×î´óµÄTChang 
                        max_c_num = ListRNumber - 1
                    Else
                        If (temp_num / (ListRNumber - 1) > temp_num \ (ListRNumber - 1)) Then
                            min_r_num = temp_num \ (ListRNumber - 1) + 1
                        Else
                            min_r_num = temp_num \ (ListRNumber - 1)
                        End If
                        If (temp_num / min_r_num > temp_num \ min_r_num) Then
                            max_c_num = temp_num \ min_r_num + 1
                        Else
                            max_c_num = temp_num \ min_r_num
                        End If
                    End If
                    ' Here the block heading is not merged. It becomes cell 0 of the block's first
                    ' number line, and holds only the text after the marker's position plus a
                    ' closing literal.
                    value_t_group = ""
                    For t = 0 To item_rows

                        ' A group change stores the heading and forces a line restart. That
                        ' restart moves the heading into value_t_out.
                        If (old_value_str <> value_str) Then
                            value_t_group = "±ÈÈü×é±ð£º" & Strings.Right(old_value_str, old_value_str.Length - InStr(old_value_str, "Âí³¡")) & "£©"
                            out_sign = True
                        End If
                        If j > max_c_num Then
                            out_sign = True
                        End If
                        ' Unlike the first layout, a restart empties every buffer, and value_t_out
                        ' starts with the stored heading. After a width wrap the heading has
                        ' already been cleared, so continuation lines start with an empty cell 0.
                        If out_sign = True Then '×é±ð¡¢×éÃû¡¢ÏîÄ¿Ãû³Æ(Ö»Êä³ö)
                            value_t_out = value_t_group
                            value_t_group = ""
                            value_t_name = ""
                            value_t_type = ""
                            value_t_link_str = ""
                            j = 1
                            out_sign = False
                        End If
                        If IsDBNull(ds.Tables("ÏîÄ¿Ë÷Òý±í").Rows(t).Item(6)) Then
                            value_t_out = value_t_out & ";"
                        Else

                            ' Only a freshly started block line ends with the heading's closing
                            ' literal. For that first entry, a number n other than 1 is preceded
                            ' by filler cells 1 to n - 1; for example, n = 4 gives ";1;2;3;4". The
                            ' other buffers get matching blanks, and j advances per filler, so the
                            ' filler counts toward the line width. Column 6 must convert with CInt
                            ' here.
                            If Strings.Right(value_t_out, 1) = "£©" And CInt(ds.Tables("ÏîÄ¿Ë÷Òý±í").Rows(t).Item(6)) <> 1 Then
                                For fill_num = 1 To CInt(ds.Tables("ÏîÄ¿Ë÷Òý±í").Rows(t).Item(6)) - 1
                                    value_t_out = value_t_out & ";" & fill_num
                                    value_t_name = value_t_name & ";"
                                    value_t_type = value_t_type & ";"
                                    value_t_link_str = value_t_link_str & ";"
                                    j = j + 1
                                    ' For pro_type equal to either of two fixed literals, each
                                    ' number takes two cells, the number and an empty one. The
                                    ' fillers get the same second cell, so spacing matches.
                                    If pro_type = "²ÎÈü" Or pro_type = "±»²ÎÈü" Then  'ÆäËûÃüÓ°·¿Óï
                                        value_t_out = value_t_out & ";"
                                    End If
                                Next
                            End If
                            value_t_out = value_t_out & ";" & CType(ds.Tables("ÏîÄ¿Ë÷Òý±í").Rows(t).Item(6), String)
                            If pro_type = "²ÎÈü" Or pro_type = "±»²ÎÈü" Then
                                value_t_out = value_t_out & ";"
                            End If
                        End If

                        ' Buffer appends below follow the same flag rules as the first layout.
                        ' Because value_t_name and value_t_type were emptied on restart, their
                        ' lines start directly with the first entry.
                        j = j + 1
                        If CheckBoxNN.Checked = True Then      'ÈÝÐí²»Ìí¼ÓÏîÄ¿·ÖÀà¼°ÖÆ¶¨£¬´Ó°¢À­·ÖÎª¡°÷½¡±£¬Ö²ÎªË®
                            If InStr(pro_type, "²ÎÈü") <= 0 Then
                                If IsDBNull(ds.Tables("ÏîÄ¿Ë÷Òý±í").Rows(t).Item(0)) Then
                                    value_t_name = value_t_name & ";"
                                Else
                                    value_t_name = value_t_name & ";" & CType(ds.Tables("ÏîÄ¿Ë÷Òý±í").Rows(t).Item(0), String)
                                End If
                                If Not IsDBNull(ds.Tables("ÏîÄ¿Ë÷Òý±í").Rows(t).Item(1)) Then
                                    value_t_name = value_t_name & ";" & ModuleMain.IdToName(CType(ds.Tables("ÏîÄ¿Ë÷Òý±í").Rows(t).Item(1), String)) '½«Ñ§ºÅÊä³ö³ÉÐÕÃû
                                End If
                            End If
                        Else
                            If ItemANum = True And InStr(pro_type, "²ÎÈü") <= 0 Then '²»²¹³äÏîÄ¿·ÖÀà
                                If IsDBNull(ds.Tables("ÏîÄ¿Ë÷Òý±í").Rows(t).Item(0)) Then
                                    value_t_name = value_t_name & ";"
                                Else
                                    value_t_name = value_t_name & ";" & CType(ds.Tables("ÏîÄ¿Ë÷Òý±í").Rows(t).Item(0), String)
                                End If
                            End If
                            If ItemAname = True And InStr(pro_type, "²ÎÈü") <= 0 Then '²»²¹³äÏîÄ¿Ãû³Æ
                                value_t_type = value_t_type & ";" & If(IsDBNull(ds.Tables("ÏîÄ¿Ë÷Òý±í").Rows(t).Item(1)), "", ModuleMain.IdToName(CType(ds.Tables("ÏîÄ¿Ë÷Òý±í").Rows(t).Item(1), String))) '½«Ñ§ºÅÊä³ö³ÉÐÕÃû
                            End If
                        End If
                        If ItemAUnit = True Or InStr(pro_type, "²ÎÈü") > 0 Then '²»²¹³äÏîÄ¿µ¥Î»
                            value_t_link_str = value_t_link_str & ";" & If(IsDBNull(ds.Tables("ÏîÄ¿Ë÷Òý±í").Rows(t).Item(2)), "", CType(ds.Tables("ÏîÄ¿Ë÷Òý±í").Rows(t).Item(2), String))
                        End If
                        ' The look-ahead, including its handling of null grouping values, works as
                        ' in the first layout.
                        If (t < item_rows) Then '²»ÊÇ×îºóÒ»¿éÁË
                            If Not IsDBNull(ds.Tables("ÏîÄ¿Ë÷Òý±í").Rows(t).Item(5)) Then
                                value_str = CType(ds.Tables("ÏîÄ¿Ë÷Òý±í").Rows(t).Item(5), String)
                            End If
                            If Not IsDBNull(ds.Tables("ÏîÄ¿Ë÷Òý±í").Rows(t + 1).Item(5)) Then
                                old_value_str = CType(ds.Tables("ÏîÄ¿Ë÷Òý±í").Rows(t + 1).Item(5), String)
                            End If
                            If old_value_str <> value_str Then

                                split_values = Split(value_t_out, ";")
                                For i = 0 To UBound(split_values)
                                    CellObj = WsObj.Cells(Now_row, i)
                                    CellObj.PutValue(split_values(i))
                                    If i = 0 Then
                                        CellObj.SetStyle(BodyStyle1)
                                    Else
                                        CellObj.SetStyle(BodyStyle)
                                    End If
                                Next i
                                Now_row = Now_row + 1
                                If CheckBoxNN.Checked = True Then      'ÈÝÐí²»Ìí¼ÓÏîÄ¿·ÖÀà¼°ÖÆ¶¨£¬´Ó°¢À­·ÖÎª¡°÷½¡±£¬Ö²ÎªË®
                                    If InStr(pro_type, "²ÎÈü") <= 0 Then
                                        split_values = Split(value_t_name, ";")
                                        For i = 0 To UBound(split_values)
                                            CellObj = WsObj.Cells(Now_row, i)
                                            CellObj.PutValue(split_values(i))
                                            If i = 0 Then
                                                CellObj.SetStyle(BodyStyle1)
                                            Else
                                                CellObj.SetStyle(BodyStyle)
                                            End If
                                        Next i
                                        Now_row = Now_row + 1
                                    End If
                                Else
                                    If ItemANum = True And InStr(pro_type, "²ÎÈü") <= 0 Then '²»²¹³äÏîÄ¿·ÖÀà
                                        split_values = Split(value_t_name, ";")
                                        For i = 0 To UBound(split_values)
                                            CellObj = WsObj.Cells(Now_row, i)
                                            CellObj.PutValue(split_values(i))
                                            If i = 0 Then
                                                CellObj.SetStyle(BodyStyle1)
                                            Else
                                                CellObj.SetStyle(BodyStyle)
                                            End If
                                        Next i
                                        Now_row = Now_row + 1
                                    End If
                                    If ItemAname = True And InStr(pro_type, "²ÎÈü") <= 0 Then '²»²¹³äÏîÄ¿Ãû³Æ
                                        split_values = Split(value_t_type, ";")
                                        For i = 0 To UBound(split_values)
                                            CellObj = WsObj.Cells(Now_row, i)
                                            CellObj.PutValue(split_values(i))
                                            If i = 0 Then
                                                CellObj.SetStyle(BodyStyle1)
                                            Else
                                                CellObj.SetStyle(BodyStyle)
                                            End If
                                        Next i
                                        Now_row = Now_row + 1
                                    End If
                                End If
                                If ItemAUnit = True Or InStr(pro_type, "²ÎÈü") > 0 Then '²»²¹³äÏîÄ¿µ¥Î»
                                    split_values = Split(value_t_link_str, ";")
                                    For i = 0 To UBound(split_values)
                                        CellObj = WsObj.Cells(Now_row, i)
                                        CellObj.PutValue(split_values(i))
                                        If i = 0 Then
                                            CellObj.SetStyle(BodyStyle1)
                                        Else
                                            CellObj.SetStyle(BodyStyle)
                                        End If
                                    Next i
                                    Now_row = Now_row + 1
                                End If
                            Else
                                ' Within a group, a full line is flushed here, and the buffers are
                                ' emptied on the next pass.
                                If j > max_c_num Then '»¨Ç®ºÜ¶à
                                    split_values = Split(value_t_out, ";")
                                    For i = 0 To UBound(split_values)
                                        CellObj = WsObj.Cells(Now_row, i)
                                        CellObj.PutValue(split_values(i))
                                        If i = 0 Then
                                            CellObj.SetStyle(BodyStyle1)
                                        Else
                                            CellObj.SetStyle(BodyStyle)
                                        End If
                                    Next i
                                    Now_row = Now_row + 1

                                    If CheckBoxNN.Checked = True Then      'ÈÝÐí²»Ìí¼ÓÏîÄ¿·ÖÀà¼°ÖÆ¶¨£¬´Ó°¢À­·ÖÎª¡°÷½¡±£¬Ö²ÎªË®
                                        If InStr(pro_type, "²ÎÈü") <= 0 Then
                                            split_values = Split(value_t_name, ";")
                                            For i = 0 To UBound(split_values)
                                                CellObj = WsObj.Cells(Now_row, i)
                                                CellObj.PutValue(split_values(i))
                                                If i = 0 Then
                                                    CellObj.SetStyle(BodyStyle1)
                                                Else
                                                    CellObj.SetStyle(BodyStyle)
                                                End If
                                            Next i
                                            Now_row = Now_row + 1
                                        End If
                                    Else
                                        If ItemANum = True And InStr(pro_type, "²ÎÈü") <= 0 Then    '²»²¹³äÏîÄ¿·ÖÀà
                                            split_values = Split(value_t_name, ";")
                                            For i = 0 To UBound(split_values)
                                                CellObj = WsObj.Cells(Now_row, i)
                                                CellObj.PutValue(split_values(i))
                                                If i = 0 Then
                                                    CellObj.SetStyle(BodyStyle1)
                                                Else
                                                    CellObj.SetStyle(BodyStyle)
                                                End If
                                            Next i
                                            Now_row = Now_row + 1
                                        End If
                                        If ItemAname = True And InStr(pro_type, "²ÎÈü") <= 0 Then '²»²¹³äÏîÄ¿Ãû³Æ
                                            split_values = Split(value_t_type, ";")
                                            For i = 0 To UBound(split_values)
                                                CellObj = WsObj.Cells(Now_row, i)
                                                CellObj.PutValue(split_values(i))
                                                If i = 0 Then
                                                    CellObj.SetStyle(BodyStyle1)
                                                Else
                                                    CellObj.SetStyle(BodyStyle)
                                                End If
                                            Next i
                                            Now_row = Now_row + 1
                                        End If
                                    End If
                                    If ItemAUnit = True Or InStr(pro_type, "²ÎÈü") > 0 Then '²»²¹³äÏîÄ¿µ¥Î»
                                        split_values = Split(value_t_link_str, ";")
                                        For i = 0 To UBound(split_values)
                                            CellObj = WsObj.Cells(Now_row, i)
                                            CellObj.PutValue(split_values(i))
                                            If i = 0 Then
                                                CellObj.SetStyle(BodyStyle1)
                                            Else
                                                CellObj.SetStyle(BodyStyle)
                                            End If
                                        Next i
                                        Now_row = Now_row + 1
                                    End If
                                End If
                            End If
                        Else
                            ' After the last row, whatever is buffered is written, so a short
                            ' final line is kept.
                            split_values = Split(value_t_out, ";")
                            For i = 0 To UBound(split_values)
                                CellObj = WsObj.Cells(Now_row, i)
                                CellObj.PutValue(split_values(i))
                                If i = 0 Then
                                    CellObj.SetStyle(BodyStyle1)
                                Else
                                    CellObj.SetStyle(BodyStyle)
                                End If
                            Next i
                            Now_row = Now_row + 1
                            If CheckBoxNN.Checked = True Then       'ÈÝÐí²»Ìí¼ÓÏîÄ¿·ÖÀà¼°ÖÆ¶¨£¬´Ó°¢À­·ÖÎª¡°÷½¡±£¬Ö²ÎªË®
                                If InStr(pro_type, "²ÎÈü") <= 0 Then
                                    split_values = Split(value_t_name, ";")
                                    For i = 0 To UBound(split_values)
                                        CellObj = WsObj.Cells(Now_row, i)
                                        CellObj.PutValue(split_values(i))
                                        If i = 0 Then
                                            CellObj.SetStyle(BodyStyle1)
                                        Else
                                            CellObj.SetStyle(BodyStyle)
                                        End If
                                    Next i
                                    Now_row = Now_row + 1
                                End If
                            Else
                                If ItemANum = True And InStr(pro_type, "²ÎÈü") <= 0 Then '²»²¹³äÏîÄ¿·ÖÀà
                                    split_values = Split(value_t_name, ";")
                                    For i = 0 To UBound(split_values)
                                        CellObj = WsObj.Cells(Now_row, i)
                                        CellObj.PutValue(split_values(i))
                                        If i = 0 Then
                                            CellObj.SetStyle(BodyStyle1)
                                        Else
                                            CellObj.SetStyle(BodyStyle)
                                        End If
                                    Next i
                                    Now_row = Now_row + 1
                                End If
                                If ItemAname = True And InStr(pro_type, "²ÎÈü") <= 0 Then '²»²¹³äÏîÄ¿Ãû³Æ
                                    split_values = Split(value_t_type, ";")
                                    For i = 0 To UBound(split_values)
                                        CellObj = WsObj.Cells(Now_row, i)
                                        CellObj.PutValue(split_values(i))
                                        If i = 0 Then
                                            CellObj.SetStyle(BodyStyle1)
                                        Else
                                            CellObj.SetStyle(BodyStyle)
                                        End If
                                    Next i
                                    Now_row = Now_row + 1
                                End If
                            End If
                            If ItemAUnit = True Or InStr(pro_type, "²ÎÈü") > 0 Then '²»²¹³äÏîÄ¿µ¥Î»
                                split_values = Split(value_t_link_str, ";")
                                For i = 0 To UBound(split_values)
                                    CellObj = WsObj.Cells(Now_row, i)
                                    CellObj.PutValue(split_values(i))
                                    If i = 0 Then
                                        CellObj.SetStyle(BodyStyle1)
                                    Else
                                        CellObj.SetStyle(BodyStyle)
                                    End If
                                Next i
                                Now_row = Now_row + 1
                            End If
                        End If
                    Next
                Else
                    ' The grid layout starts temp_num at 1 for the number column and adds one
                    ' column for each active extra field. temp_num is then the width of one column
                    ' set.
                    temp_num = 1     'ÆÁ±ÎÓï¾ä
                    max_c_num = 1
                    If ItemANum = True And InStr(pro_type, "²ÎÈü") <= 0 Then    '²»²¹³äÏîÄ¿·ÖÀà
                        temp_num = temp_num + 1
                    End If
                    If ItemAname = True And InStr(pro_type, "²ÎÈü") <= 0 Then '²»²¹³äÏîÄ¿Ãû³Æ
                        temp_num = temp_num + 1
                    End If
                    If ItemAUnit = True Or InStr(pro_type, "²ÎÈü") > 0 Then '²»²¹³äÏîÄ¿µ¥Î»
                        temp_num = temp_num + 1
                    End If
                    ' min_r_num is how many column sets fit in ListRNumber - 1 columns, with at
                    ' least 1. Example: ListRNumber = 9 with all three extras on gives temp_num =
                    ' 4, min_r_num = 2 and max_c_num = 8, so two entries share each line.
                    If ((ListRNumber - 1) \ temp_num > 0) Then
                        min_r_num = (ListRNumber - 1) \ temp_num
                    Else
                        min_r_num = ((ListRNumber - 1) \ temp_num) + 1
                    End If
                    max_c_num = temp_num * min_r_num

                    ' j is the next column to write on the current sheet row. It is reset to 0
                    ' whenever a new row starts.
                    j = 0
                    For t = 0 To item_rows
                        ' A group change writes a merged 35-point heading from both parts of the
                        ' grouping value. It then writes a label row repeating the column-set
                        ' labels min_r_num times across the sheet.
                        If (old_value_str <> value_str) Then

                            WsObj.Cells.Merge(Now_row, 0, 1, RNum)
                            CellObj = WsObj.Cells(Now_row, 0)
                            CellObj.PutValue("±ÈÈü×é±ð£º" & Strings.Right(old_value_str, old_value_str.Length - InStr(old_value_str, "Âí³¡")) & "£¨" & Strings.Left(old_value_str, InStr(old_value_str, "Âí³¡") - 1) & "£©")
                            WsObj.Cells.SetRowHeight(Now_row, 35)
                            CellObj.SetStyle(TitleStyle)
                            Now_row = Now_row + 1
                            out_sign = True
                            j = 0
                            ' Each repeat writes the number label and then the labels of the
                            ' active extra columns, in the same order the data cells use below.
                            For big_c = 1 To min_r_num
                                CellObj = WsObj.Cells(Now_row, j)
                                If pro_type = "²ÎÈü" Or pro_type = "±»²ÎÈü" Or pro_type = "ÎÄ£Ó990−" Or pro_type = "ÆäËûÃüÓ°·¿Óï" Then
                                    CellObj.PutValue("×ÜÃû½ø")
                                Else
                                    CellObj.PutValue("¾ö  Èü")
                                End If
                                CellObj.SetStyle(BodyStyle1)
                                j = j + 1
                                If ItemANum = True And InStr(pro_type, "²ÎÈü") <= 0 Then  '²»²¹³äÏîÄ¿·ÖÀà
                                    CellObj = WsObj.Cells(Now_row, j)
                                    CellObj.PutValue("×Ô¶¯±àºÅ")
                                    CellObj.SetStyle(BodyStyle1)
                                    j = j + 1
                                End If
                                If ItemAname = True And InStr(pro_type, "²ÎÈü") <= 0 Then  '²»²¹³äÏîÄ¿Ãû³Æ
                                    CellObj = WsObj.Cells(Now_row, j)
                                    CellObj.PutValue("ÏîÄ¿Ãû³Æ")
                                    CellObj.SetStyle(BodyStyle1)
                                    j = j + 1
                                End If
                                If ItemAUnit = True Or InStr(pro_type, "²ÎÈü") > 0 Then   '²»²¹³äÏîÄ¿µ¥Î»
                                    CellObj = WsObj.Cells(Now_row, j)
                                    CellObj.PutValue("ÈË")
                                    CellObj.SetStyle(BodyStyle1)
                                    j = j + 1
                                End If
                            Next
                            j = 0
                            Now_row = Now_row + 1
                        End If
                        ' A null number leaves its cell blank, but j still advances, so the
                        ' entry's other cells stay in their columns.
                        If Not IsDBNull(ds.Tables("ÏîÄ¿Ë÷Òý±í").Rows(t).Item(6)) Then
                            CellObj = WsObj.Cells(Now_row, j)
                            CellObj.PutValue(ds.Tables("ÏîÄ¿Ë÷Òý±í").Rows(t).Item(6))
                            CellObj.SetStyle(BodyStyle)
                        End If
                        j = j + 1
                        ' A null column 0 is likewise skipped without losing its column. The name
                        ' column always receives a value, which is empty when column 1 is null.
                        If ItemANum = True And InStr(pro_type, "²ÎÈü") <= 0 Then    '²»²¹³äÏîÄ¿·ÖÀà
                            If Not IsDBNull(ds.Tables("ÏîÄ¿Ë÷Òý±í").Rows(t).Item(0)) Then
                                CellObj = WsObj.Cells(Now_row, j)
                                CellObj.PutValue(ds.Tables("ÏîÄ¿Ë÷Òý±í").Rows(t).Item(0))
                                CellObj.SetStyle(BodyStyle)
                            End If
                            j = j + 1
                        End If
                        If ItemAname = True And InStr(pro_type, "²ÎÈü") <= 0 Then   '²»²¹³äÏîÄ¿Ãû³Æ
                            CellObj = WsObj.Cells(Now_row, j)
                            CellObj.PutValue(If(IsDBNull(ds.Tables("ÏîÄ¿Ë÷Òý±í").Rows(t).Item(1)), "", ModuleMain.IdToName(CType(ds.Tables("ÏîÄ¿Ë÷Òý±í").Rows(t).Item(1), String))))  'Ñ§ºÅ×ª»¯Îª±íÕÖÐÕÃû
                            CellObj.SetStyle(BodyStyle)
                            j = j + 1
                        End If
                        ' Column 2 is written straight from the row value with no string
                        ' conversion.
                        If ItemAUnit = True Or InStr(pro_type, "²ÎÈü") > 0 Then      '×Ô¶¯×éÃû
                            CellObj = WsObj.Cells(Now_row, j)
                            CellObj.PutValue(ds.Tables("ÏîÄ¿Ë÷Òý±í").Rows(t).Item(2))
                            CellObj.SetStyle(BodyStyle)
                            j = j + 1
                        End If
                        ' The next row's grouping value decides the break. A change ends the sheet
                        ' row; otherwise the row ends once j reaches max_c_num. Example: with
                        ' max_c_num = 8 and 4-cell sets, a new sheet row starts after every second
                        ' entry.
                        If (t < item_rows) Then '²»ÊÇ×îºóÒ»¿éÁË
                            If Not IsDBNull(ds.Tables("ÏîÄ¿Ë÷Òý±í").Rows(t).Item(5)) Then
                                value_str = CType(ds.Tables("ÏîÄ¿Ë÷Òý±í").Rows(t).Item(5), String)
                            End If
                            If Not IsDBNull(ds.Tables("ÏîÄ¿Ë÷Òý±í").Rows(t + 1).Item(5)) Then
                                old_value_str = CType(ds.Tables("ÏîÄ¿Ë÷Òý±í").Rows(t + 1).Item(5), String)
                            End If
                            If (value_str <> old_value_str) Then
                                j = 0
                                Now_row = Now_row + 1
                            Else '×éÃû²»±ä
                                If j >= max_c_num Then       '³Ô¿ç¼Ü»¨Ç®ºÜ¶à
                                    j = 0
                                    Now_row = Now_row + 1
                                End If
                            End If
                        Else                                '×îºóÒ»¿é
                            j = 0
                            Now_row = Now_row + 1
                        End If
                    Next
                End If
            End If
        End If

        ' Every path returns the first row below the written section, so the caller can pass it in
        ' as Now_row for the next item.
        WriteCell_ItemTable = Now_row

    End Function
#End Region


End Class
End Namespace
