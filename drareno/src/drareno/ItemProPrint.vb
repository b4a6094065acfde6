' Builds a printable display sheet in a FlexCell grid from SKU rows in an Access database opened
' through Jet OLE DB, filtered by the group, item and sequence held in ModuleMain, and shows it in
' print preview. Load reads paper size, margins, fonts and block counts from an INI file, works
' out the usable page height all_A4_px, and starts GridAdd on a new thread. Button1 and Button6
' save their settings and start the build again in the same way. GridAdd runs gridAdd_all when
' isAll is set and gridAdd_item otherwise. Both repeat one block NumericUpDown2 times and follow
' each block with a spacer row sized from all_A4_px, so that blocks land on page boundaries.
Imports System.Data.OleDb
Imports morfungnet
Imports FlexCell
Namespace drareno
''' <summary>
''' isAll must be set before the form loads, because Load reads it to set the label and radio
''' buttons, and GridAdd reads it to pick the build path.
''' </summary>
Public Class ItemProPrint
    ''' <summary>
    ''' Usable page height used for block layout. Load and Button6 set it to paper height minus
    ''' (bottom + top + 1.5) times a fixed factor. With the defaults 1169, 3 and 3: 1169 − 7.5 ×
    ''' 39.36… = 873.8, which is stored as 874.
    ''' </summary>
    Dim all_A4_px As Integer
    ''' <summary>
    ''' Set by the caller. When true, the form builds the all-series sheet and disables both
    ''' orientation radio buttons.
    ''' </summary>
    Public isAll As Boolean
    ''' <summary>
    ''' Promotion names read from the INI for sequences J1 to J3. The INI default "无" means no
    ''' promotion. Any other value makes the item sheet use the promotion heading, and makes Load
    ''' preset the counter count from the matching Promotion_num.
    ''' </summary>
    Dim Promotion1, Promotion2, Promotion3 As String
    ''' <summary>
    ''' Counter counts that sit beside the promotion names. Load copies one into NumericUpDown1 only
    ''' when the current sequence has a promotion.
    ''' </summary>
    Dim Promotion_num1, Promotion_num2, Promotion_num3 As Integer
    ''' <summary>
    ''' Sets column 0 width and row 0 height to zero so the gutter and header take no space in the
    ''' preview. Afterwards it restores them to 20 and 15, whether or not the preview throws. Any
    ''' exception from the preview is reported as a printer problem.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Grid1.Column(0).Width = 0
        Grid1.Row(0).Height = 0

        Grid1.PageSetup.CenterHorizontally = True

        Try
            Grid1.PrintPreview()
        Catch ex As Exception
            MsgBox("请检查打印机！", MsgBoxStyle.Critical, "提示")
        End Try
        Grid1.Column(0).Width = 20
        Grid1.Row(0).Height = 15
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' Builds the single-sequence sheet. With RadioButton1 unchecked, each SKU becomes a column and
    ''' each field becomes a labelled row. With it checked, each SKU becomes one row across seven
    ''' columns. In both layouts rowss is the height of the current block and strs is the height
    ''' used so far on the current page. These two feed the spacer arithmetic at the end of each
    ''' block.
    ''' </summary>
    Private Sub gridAdd_item()
        Dim all_strs, strs, cols As Integer
        Dim rowss As Integer
        Dim ml As Integer
        Dim ym As String
        Dim cellStr As String
        Dim strs_0 As String
        Dim idc, idn, idm, idj, ids, idi, idtr1 As String
        Dim ArrIndex As Integer
        Dim arrayIndex As Integer
        Dim DbCommind As OleDbConnection '定义连接数据库
        Dim DBdat As DataSet  '定义数据集
        Dim myDataAdapter As OleDbDataAdapter '定义数据适配器
        DbCommind = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; data source=" & ModuleMain.OpenFileName)
        DBdat = New DataSet
        ' Sets ItemLQMC from the spinner before the query runs. The @Item_LQMC filter below reads
        ' ModuleMain.ItemLQMC.
        ItemLQMC = CInt(Int(NumericUpDown1.Value)) '每行显示
        DbCommind.Open()
        ' OLE DB binds "?" placeholders by position, so the four AddWithValue calls must stay in
        ' the same order as the placeholders; their names are ignored. A null module value is sent
        ' as an empty string.
        myDataAdapter = New OleDbDataAdapter("select Item_Sku_no ,Item_Sku_TradeName ,Item_Sku_Brand_Goods_Name ,Item_Sku_Retail_Price,Item_Sku_Member_Price_Desc,item_Sku_Member_Price,Item_Sku_Description,Item_Sku_Recommend from 单品明细表 where Item_Name=? and Group_Name=? and Item_LQMC=? and Item_Sequence=?  order by Item_Sequence ", DbCommind)
        myDataAdapter.SelectCommand.Parameters.AddWithValue("@Item_Name", If(ModuleMain.ItemName, ""))
        myDataAdapter.SelectCommand.Parameters.AddWithValue("@Group_Name", If(ModuleMain.GroupName, ""))
        myDataAdapter.SelectCommand.Parameters.AddWithValue("@Item_LQMC", ModuleMain.ItemLQMC)
        myDataAdapter.SelectCommand.Parameters.AddWithValue("@Item_Sequence", If(ModuleMain.ItemSequence, ""))
        DBdat.Clear()

        ' Fills the PCTB table. Selected columns map to Item indexes in this order: 0 SKU number,
        ' 1 trade name, 2 brand name, 3 retail price, 4 member price description, 5 member price,
        ' 6 description, 7 recommend.
        myDataAdapter.Fill(DBdat, "PCTB")
        ' When CheckBoxFG is ticked, a second query without the counter-count filter fills the
        ' same PCTB table. Its rows follow the first query's rows, so rows that match both queries
        ' can appear twice.
        If CheckBoxFG.Checked Then
            myDataAdapter = New OleDbDataAdapter("select Item_Sku_no ,Item_Sku_TradeName ,Item_Sku_Brand_Goods_Name ,Item_Sku_Retail_Price,Item_Sku_Member_Price_Desc,item_Sku_Member_Price,Item_Sku_Description,Item_Sku_Recommend from 单品明细表 where Item_Name=? and Group_Name=? and Item_Sequence=? ", DbCommind)
            myDataAdapter.SelectCommand.Parameters.AddWithValue("@Item_Name", If(ModuleMain.ItemName, ""))
            myDataAdapter.SelectCommand.Parameters.AddWithValue("@Group_Name", If(ModuleMain.GroupName, ""))
            myDataAdapter.SelectCommand.Parameters.AddWithValue("@Item_Sequence", If(ModuleMain.ItemSequence, ""))
            myDataAdapter.Fill(DBdat, "PCTB")
        End If
        ' ml is the index of the last row. It is −1 when no rows came back, which leads to the
        ' empty-data message at the end.
        ml = DBdat.Tables("PCTB").Rows.Count - 1
        DbCommind.Close()

        Dim narr() As String


        ' Block n is labelled with the n-th piece of ComboBox1 split on "、". It uses an empty
        ' label when there are fewer pieces than blocks. For example, the default "1、2、3、4、5、6"
        ' with 3 blocks gives labels 1, 2 and 3.
        narr = Split(ComboBox1.Text, "、")
        rowss = 0
        strs = 0
        If ml >= 0 Then

            strs = 0
            If RadioButton1.Checked = False Then '个品
                Grid1.Row(0).Height = 10

                Grid1.Rows = 1
                Grid1.AutoRedraw = True
                ' Column 0 is the gutter and column 1 holds the row labels. Columns 2 to ml+2 hold
                ' one SKU each, so column j reads DataRow j−2. For example, 4 rows give ml = 3, 6
                ' columns, and j from 2 to 5 maps to rows 0 to 3.
                Grid1.Cols = ml + 3
                For n As Integer = 1 To CInt(Int(NumericUpDown2.Value))


                    If narr.Length >= n Then
                        ym = narr(n - 1)
                    Else
                        ym = ""
                    End If

                    ' AddItem puts each comma-separated field into a consecutive cell of a new
                    ' last row. For this reason every following step addresses that row as
                    ' Grid1.Rows − 1.
                    Grid1.AddItem(ModuleMain.Sportifo & ModuleMain.GroupName & ModuleMain.ItemName & ModuleMain.ItemSequence & "系列:" & ym & ",陈列方式:高度<40cm,", True)


                    ' Each row's height is added to both rowss (this block) and strs (this page).
                    ' Any row added or resized without these additions would throw off the page
                    ' padding.
                    Grid1.Row(Grid1.Rows - 1).Height = 40
                    rowss = 40
                    strs = strs + 40
                    Grid1.Cell(Grid1.Rows - 1, 1).Alignment = 8
                    ' Merges the title across every data column so that it spans the full width of
                    ' the SKU columns.
                    Grid1.Range(Grid1.Rows - 1, 1, Grid1.Rows - 1, Grid1.Cols - 1).Merge()


                    Grid1.Cell(Grid1.Rows - 1, 1).FontBold = True
                    ' CInt on the font boxes throws if they hold text that is not a number.
                    Grid1.Cell(Grid1.Rows - 1, 1).FontSize = CInt(Font_title.Text)
                    Grid1.AddItem(",品类陈列图," & ModuleMain.GroupName & "," & ModuleMain.ItemName & ModuleMain.ItemSequence, True)

                    Grid1.Row(Grid1.Rows - 1).Height = 25
                    Grid1.Cell(Grid1.Rows - 1, 1).FontSize = CInt(Font_title.Text)
                    rowss = rowss + 25
                    strs = strs + 25
                    Grid1.Cell(Grid1.Rows - 1, 1).Alignment = 8
                    Grid1.Range(Grid1.Rows - 1, 1, Grid1.Rows - 1, Grid1.Cols - 1).Merge()
                    Grid1.Cell(Grid1.Rows - 1, 1).FontSize = CInt(Font_Table.Text)
                    For j As Integer = 2 To Grid1.Cols - 1
                        Grid1.Column(j).Width = 70
                    Next



                    ' The heading row reads as a promotion heading only when the current sequence
                    ' is J1, J2 or J3 and its Promotion value is not "无".
                    If (ModuleMain.ItemSequence = "主推单品J1" And Promotion1 <> "无") Or (ModuleMain.ItemSequence = "主推单品J2" And Promotion2 <> "无") Or (ModuleMain.ItemSequence = "主推单品J3" And Promotion3 <> "无") Then
                        Grid1.AddItem("货柜促销,", True)
                    Else
                        Grid1.AddItem("单品图片,", True)
                    End If
                    Grid1.Row(Grid1.Rows - 1).Height = 25
                    rowss = rowss + 25
                    strs = strs + 25
                    For j As Integer = 2 To Grid1.Cols - 1
                        ' The heading row carries field 4 in red font markup. A cell is written
                        ' only when the field is not null, so null entries leave the cell unset.
                        If IsDBNull(DBdat.Tables("PCTB").Rows(j - 2).Item(4)) = True Then
                            cellStr = ""
                        Else
                            cellStr = DBdat.Tables("PCTB").Rows(j - 2).Item(4)
                            Grid1.Cell(Grid1.Rows - 1, j).Text = "<font color=""red"">" & cellStr & "</font>"
                        End If
                    Next


                    Grid1.AddItem("拼音码,", True)
                    Grid1.Row(Grid1.Rows - 1).Height = 25
                    rowss = rowss + 25
                    strs = strs + 25
                    For j As Integer = 2 To Grid1.Cols - 1
                        ' Under the label 拼音码, this row shows field 3, the retail price, formatted
                        ' by dec_cj_num with ItemSJGS.
                        If IsDBNull(DBdat.Tables("PCTB").Rows(j - 2).Item(3)) = True Then '销售价
                            cellStr = ""
                        Else
                            cellStr = dec_cj_num(ModuleMain.ItemSJGS, DBdat.Tables("PCTB").Rows(j - 2).Item(3), True)
                        End If
                        Grid1.Cell(Grid1.Rows - 1, j).Text = cellStr
                    Next

                    Grid1.AddItem("销售价：,", True)
                    Grid1.Row(Grid1.Rows - 1).Height = 25
                    rowss = rowss + 25
                    strs = strs + 25

                    ' This row shows field 0, the SKU number.
                    For j As Integer = 2 To Grid1.Cols - 1
                        If IsDBNull(DBdat.Tables("PCTB").Rows(j - 2).Item(0)) = True Then '品号
                            cellStr = ""
                        Else
                            cellStr = DBdat.Tables("PCTB").Rows(j - 2).Item(0)
                        End If
                        Grid1.Cell(Grid1.Rows - 1, j).Text = cellStr
                    Next

                    Grid1.AddItem("SKU编号,", True)
                    Grid1.Row(Grid1.Rows - 1).Height = 25
                    rowss = rowss + 25
                    strs = strs + 25
                    For j As Integer = 2 To Grid1.Cols - 1
                        ' This row shows field 1 converted through IdToName.
                        If IsDBNull(DBdat.Tables("PCTB").Rows(j - 2).Item(1)) = True Then '品名
                            cellStr = ""
                        Else
                            cellStr = IdToName(DBdat.Tables("PCTB").Rows(j - 2).Item(1))
                        End If
                        Grid1.Cell(Grid1.Rows - 1, j).Text = cellStr
                    Next

                    Grid1.AddItem("SKU名称,", True)
                    Grid1.Row(Grid1.Rows - 1).Height = 25
                    rowss = rowss + 25
                    strs = strs + 25


                    ' This row shows field 2, the brand name.
                    For j As Integer = 2 To Grid1.Cols - 1
                        If IsDBNull(DBdat.Tables("PCTB").Rows(j - 2).Item(2)) = True Then '品牌
                            cellStr = ""
                        Else
                            cellStr = DBdat.Tables("PCTB").Rows(j - 2).Item(2)
                        End If
                        Grid1.Cell(Grid1.Rows - 1, j).Text = cellStr
                    Next
                    ' For J1 to J3, the row comes from ModuleMain.rise, keyed by group, item,
                    ' sequence and field 1. Other sequences show field 7 instead, with the value
                    ' "否" shown as blank.
                    If ModuleMain.ItemSequence = "主推单品J1" Or ModuleMain.ItemSequence = "主推单品J2" Or ModuleMain.ItemSequence = "主推单品J3" Then


                        Grid1.AddItem("每块出箱数,", True)
                        Grid1.Row(Grid1.Rows - 1).Height = 25
                        rowss = rowss + 25
                        strs = strs + 25
                        For j As Integer = 2 To Grid1.Cols - 1

                            ' Field 1 is passed to rise without the DBNull check that the other
                            ' rows use.
                            Grid1.Cell(Grid1.Rows - 1, j).Text = ModuleMain.rise(ModuleMain.GroupName, ModuleMain.ItemName, ModuleMain.ItemSequence, DBdat.Tables("PCTB").Rows(j - 2).Item(1))

                        Next
                    Else

                        Grid1.AddItem("是否推荐新品,", True)
                        Grid1.Row(Grid1.Rows - 1).Height = 25
                        rowss = rowss + 25
                        strs = strs + 25
                        For j As Integer = 2 To Grid1.Cols - 1
                            If IsDBNull(DBdat.Tables("PCTB").Rows(j - 2).Item(7)) = True Then
                                cellStr = ""
                            Else
                                cellStr = DBdat.Tables("PCTB").Rows(j - 2).Item(7)
                            End If
                            If cellStr = "否" Then
                                Grid1.Cell(Grid1.Rows - 1, j).Text = ""
                            Else
                                Grid1.Cell(Grid1.Rows - 1, j).Text = cellStr
                            End If

                        Next
                    End If
                    ' Combines the member price and the description. For example, price "12" with
                    ' description "X" gives "会员价12元，X". A description with no price gives "，X",
                    ' and neither gives an empty cell.
                    Grid1.AddItem("包含配方,", True)

                    Grid1.Row(Grid1.Rows - 1).Height = 25
                    rowss = rowss + 25
                    strs = strs + 25
                    For j As Integer = 2 To Grid1.Cols - 1
                        If IsDBNull(DBdat.Tables("PCTB").Rows(j - 2).Item(5)) = True Then
                            cellStr = ""
                        Else
                            If DBdat.Tables("PCTB").Rows(j - 2).Item(5) <> "" Then
                                cellStr = "会员价" + DBdat.Tables("PCTB").Rows(j - 2).Item(5) + "元"
                            Else
                                cellStr = ""
                            End If
                        End If
                        If IsDBNull(DBdat.Tables("PCTB").Rows(j - 2).Item(6)) = False Then
                            If DBdat.Tables("PCTB").Rows(j - 2).Item(6) <> "" Then
                                cellStr = cellStr + "，" + DBdat.Tables("PCTB").Rows(j - 2).Item(6)
                            End If
                        End If
                        Grid1.Cell(Grid1.Rows - 1, j).Text = cellStr
                        Grid1.Cell(Grid1.Rows - 1, j).WrapText = True '自动换行
                    Next
                    ' Rows − 7 through Rows − 1 are the seven field rows just added, from the
                    ' heading row to this one. They get the same six border flags used elsewhere
                    ' in this form.
                    Grid1.Range(Grid1.Rows - 7, 1, Grid1.Rows - 1, Grid1.Cols - 1).SelectCells()
                    Grid1.Selection.Borders(1) = 1
                    Grid1.Selection.Borders(2) = 1
                    Grid1.Selection.Borders(4) = 1
                    Grid1.Selection.Borders(8) = 1
                    Grid1.Selection.Borders(128) = 1
                    Grid1.Selection.Borders(64) = 1
                    Grid1.Selection.Alignment = 8
                    Grid1.Selection.FontSize = CInt(Font_Table.Text)

                    ' This blank row closes the block before the spacer row.
                    Grid1.AddItem("", True)
                    Grid1.Cell(Grid1.Rows - 1, 1).FontSize = CInt(Font_Table.Text)
                    Grid1.Row(Grid1.Rows - 1).Height = 25
                    Grid1.Cell(Grid1.Rows - 1, 1).Alignment = 8
                    Grid1.Range(Grid1.Rows - 1, 1, Grid1.Rows - 1, Grid1.Cols - 1).Merge()
                    ' rowss gets 50: 25 for this row and 25 for the base height of the spacer row
                    ' added below. strs gets only 25, because the spacer's height is added to strs
                    ' when the spacer is placed.
                    rowss = rowss + 50
                    strs = strs + 25

                    ' Number of whole blocks that fit on one page. In the column layout a block is
                    ' 40 + 8 × 25 + 50 = 290, so a page of 874 holds 874 \ 290 = 3.
                    ArrIndex = all_A4_px \ (rowss) '算出一页可以打印多少个


                    arrayIndex += 1
                    ' Continuous printing pads each block to whole pages. The gap is 25 +
                    ' (all_A4_px - rowss), and rowss already includes those 25, so block plus gap
                    ' equals all_A4_px; a block taller than a page is padded by its remainder, as
                    ' below.
                    If page_printing.Checked = True Then
                        '连续打印
                        If rowss > all_A4_px Then
                            ' Mod binds tighter than subtraction. For example, rowss 1000 on a
                            ' page of 874 gives 1000 Mod 874 = 126, so cols is 748.
                            cols = all_A4_px - rowss Mod all_A4_px
                        Else
                            cols = all_A4_px - rowss
                        End If
                        strs = 0
                        Grid1.AddItem("", True)
                        Grid1.Row(Grid1.Rows - 1).Height = 25 + cols
                    Else

                        ' Several blocks fit on a page, so the leftover height is shared out as
                        ' gaps between them. For 874 and 290 this gives cols = (874 − 870) \ 2 =
                        ' 2, so each gap row is 27 high.
                        If ArrIndex > 1 Then
                            '不够每行一页但是大于1行的
                            cols = (all_A4_px - (rowss * ArrIndex)) \ (ArrIndex - 1)
                            ' A gap is added only when the next block still fits on the page and
                            ' this is not the last block; otherwise strs restarts at zero. Trace
                            ' with strs adding 265 per block: 265 + 290 ≤ 874 gives a gap and strs
                            ' 292. Then 557 + 290 ≤ 874 gives strs 584. Then 849 + 290 > 874
                            ' starts a new page.
                            If strs + rowss <= all_A4_px And n < Int(NumericUpDown2.Value) Then

                                Grid1.AddItem("下一个品种，间隔行数=", True)
                                Grid1.Row(Grid1.Rows - 1).Height = 25 + cols
                                strs = strs + 25 + cols
                            Else
                                strs = 0
                                Grid1.AddItem("", True)
                                Grid1.Row(Grid1.Rows - 1).Height = 25
                            End If
                        Else
                            '每行一个
                            cols = (all_A4_px - (rowss * ArrIndex))
                            ' With ArrIndex 1, the pad fills the rest of the page after this
                            ' block. With 0, meaning the block is taller than a page, cols equals
                            ' all_A4_px and a full page-height pad follows.
                            strs = 0
                            Grid1.AddItem("", True)
                            Grid1.Row(Grid1.Rows - 1).Height = 25 + cols
                        End If


                    End If
                    ' The spacer row is merged across the data columns like the other full-width
                    ' rows.
                    Grid1.Range(Grid1.Rows - 1, 1, Grid1.Rows - 1, Grid1.Cols - 1).Merge()
                    Grid1.Range(Grid1.Rows - 1, 1, Grid1.Rows - 1, Grid1.Cols - 1).Alignment = 10
                Next


                Grid1.AutoRedraw = True
                Grid1.Refresh()
            Else
                ' Table layout. Column 0 is the gutter and columns 1 to 7 hold the SKU fields, so
                ' every merge and range here stops at column 7.
                Grid1.Cols = 8
                Grid1.Column(0).Width = 20

                Grid1.Column(1).Width = 70
                Grid1.Column(2).Width = 70
                Grid1.Column(3).Width = 120
                Grid1.Column(4).Width = 120
                Grid1.Column(5).Width = 100
                Grid1.Column(6).Width = 40
                Grid1.Column(7).Width = 110
                Grid1.Row(0).Height = 10

                Grid1.Rows = 1
                Grid1.AutoRedraw = True
                For n As Integer = 1 To CInt(Int(NumericUpDown2.Value))
                    If narr.Length >= n Then
                        ym = narr(n - 1)
                    Else
                        ym = ""
                    End If

                    Grid1.AddItem(ModuleMain.Sportifo & ModuleMain.GroupName & ModuleMain.ItemName & ModuleMain.ItemSequence & "系列:" & ym & ",陈列方式:高度<40cm,", True)


                    Grid1.Row(Grid1.Rows - 1).Height = 40
                    all_strs = Grid1.Rows

                    rowss = 40
                    strs = strs + 40
                    ' arrayIndex holds the index of the newest row. It starts at 0 on the header
                    ' row and goes up by one after every AddItem, including the spacer rows. Any
                    ' row added without this increment would shift every later Cell and Range call
                    ' by one.
                    arrayIndex = arrayIndex + 1
                    Grid1.Cell(arrayIndex, 1).Alignment = 8
                    Grid1.Range(arrayIndex, 1, arrayIndex, 7).Merge()
                    Grid1.Cell(arrayIndex, 1).FontBold = True
                    Grid1.Cell(arrayIndex, 1).FontSize = CInt(Font_title.Text)
                    Grid1.AddItem(",品类陈列图," & ModuleMain.GroupName & "," & ModuleMain.ItemName & ModuleMain.ItemSequence, True)

                    Grid1.Row(Grid1.Rows - 1).Height = 25
                    rowss = rowss + 25
                    strs = strs + 25
                    arrayIndex = arrayIndex + 1
                    Grid1.Cell(arrayIndex, 1).Alignment = 8

                    Grid1.Range(arrayIndex, 1, arrayIndex, 7).Merge()
                    Grid1.Cell(arrayIndex, 1).FontSize = CInt(Font_title.Text)
                    Grid1.Row(arrayIndex).Height = 25

                    ' The third row's text depends on two things: whether the sequence is J1 to J3
                    ' (and then on its promotion), and whether ItemType is the gift-set value.
                    If ModuleMain.ItemSequence = "主推单品J1" Or ModuleMain.ItemSequence = "主推单品J2" Or ModuleMain.ItemSequence = "主推单品J3" Then

                        If (ModuleMain.ItemSequence = "主推单品J1" And Promotion1 <> "无") Or (ModuleMain.ItemSequence = "主推单品J2" And Promotion2 <> "无") Or (ModuleMain.ItemSequence = "主推单品J3" And Promotion3 <> "无") Then
                            strs_0 = "货柜促销,"
                        Else
                            strs_0 = "单品图片,"
                        End If

                        If ModuleMain.ItemType = "礼盒套装" Or ModuleMain.ItemType = "礼盒套装" Then
                            Grid1.AddItem("菜单图片," & strs_0 & ",", True)
                        Else
                            Grid1.AddItem("代表商品," & strs_0 & ",", True)
                        End If

                    Else
                        If ModuleMain.ItemType = "礼盒套装" Or ModuleMain.ItemType = "礼盒套装" Then
                            Grid1.AddItem("套装图片,", True)
                        Else
                            Grid1.AddItem("陈列图,", True)
                        End If

                    End If


                    Grid1.Row(Grid1.Rows - 1).Height = 25
                    rowss = rowss + 25
                    strs = strs + 25

                    arrayIndex = arrayIndex + 1

                    ' The column-heading row gets borders, bold text and the table font.
                    Grid1.Range(arrayIndex, 1, arrayIndex, 7).SelectCells()
                    Grid1.Selection.Borders(1) = 1
                    Grid1.Selection.Borders(2) = 1
                    Grid1.Selection.Borders(4) = 1
                    Grid1.Selection.Borders(8) = 1
                    Grid1.Selection.Borders(128) = 1
                    Grid1.Selection.Borders(64) = 1
                    Grid1.Range(arrayIndex, 1, arrayIndex, 7).FontBold = True
                    Grid1.Range(arrayIndex, 1, arrayIndex, 7).Alignment = 8

                    Grid1.Selection.FontSize = CInt(Font_Table.Text)
                    ' Index of the column-heading row. It is the first row of the bordered range
                    ' set after the SKU loop.
                    all_strs = Grid1.Rows - 1
                    For k As Integer = 0 To ml
                        If IsDBNull(DBdat.Tables("PCTB").Rows(k).Item(0)) = True Then idc = "" Else idc = DBdat.Tables("PCTB").Rows(k).Item(0)
                        If IsDBNull(DBdat.Tables("PCTB").Rows(k).Item(1)) = True Then idn = "" Else idn = IdToName(DBdat.Tables("PCTB").Rows(k).Item(1))
                        If IsDBNull(DBdat.Tables("PCTB").Rows(k).Item(2)) = True Then idm = "" Else idm = DBdat.Tables("PCTB").Rows(k).Item(2)
                        If IsDBNull(DBdat.Tables("PCTB").Rows(k).Item(3)) = True Then idj = "" Else idj = dec_cj_num(ModuleMain.ItemSJGS, DBdat.Tables("PCTB").Rows(k).Item(3), True)
                        If IsDBNull(DBdat.Tables("PCTB").Rows(k).Item(4)) = True Then ids = "" Else ids = DBdat.Tables("PCTB").Rows(k).Item(4)
                        If IsDBNull(DBdat.Tables("PCTB").Rows(k).Item(5)) = True Then
                            idi = ""
                        Else
                            If DBdat.Tables("PCTB").Rows(k).Item(5) <> "" Then
                                idi = "会员价" + DBdat.Tables("PCTB").Rows(k).Item(5) + "元"
                            Else
                                idi = ""
                            End If
                        End If


                        ' For J1 to J3 this column comes from rise. Otherwise it shows field 7
                        ' only when it is greater than zero, and stays blank when the field is
                        ' null or not positive.
                        If ModuleMain.ItemSequence = "主推单品J1" Or ModuleMain.ItemSequence = "主推单品J2" Or ModuleMain.ItemSequence = "主推单品J3" Then
                            idtr1 = ModuleMain.rise(ModuleMain.GroupName, ModuleMain.ItemName, ModuleMain.ItemSequence, DBdat.Tables("PCTB").Rows(k).Item(1))
                        ElseIf IsDBNull(DBdat.Tables("PCTB").Rows(k).Item(7)) = True Then
                            idtr1 = "" '推荐新品
                        ElseIf DBdat.Tables("PCTB").Rows(k).Item(7) > 0 Then
                            idtr1 = DBdat.Tables("PCTB").Rows(k).Item(7)
                        Else
                            idtr1 = ""
                        End If

                        If IsDBNull(DBdat.Tables("PCTB").Rows(k).Item(6)) = False Then
                            If DBdat.Tables("PCTB").Rows(k).Item(6) <> "" Then idi = idi + "，" + DBdat.Tables("PCTB").Rows(k).Item(6)

                        End If

                        ' One row per SKU holds, in order: SKU number, name, brand, formatted
                        ' price, price description, the idtr1 value, and the combined member-price
                        ' text.
                        Grid1.AddItem(idc & "," & idn & "," & idm & "," & idj & "," & ids & "," & idtr1 & "," & idi, True)


                        Grid1.Row(Grid1.Rows - 1).Height = 25
                        rowss = rowss + 25
                        strs = strs + 25


                        arrayIndex = arrayIndex + 1
                        ' arrayIndex now points at the SKU row just added, so these alignments
                        ' apply to that row.
                        Grid1.Cell(arrayIndex, 1).Alignment = 10
                        Grid1.Cell(arrayIndex, 5).Alignment = 10
                        Grid1.Cell(arrayIndex, 6).Alignment = 10
                        Grid1.Cell(arrayIndex, 4).Alignment = 10

                    Next
                    ' Adds borders from the column-heading row through the last SKU row of this
                    ' block.
                    Grid1.Range(all_strs, 1, Grid1.Rows - 1, 7).SelectCells()
                    Grid1.Selection.FontSize = CInt(Font_Table.Text)
                    Grid1.Selection.Borders(1) = 1
                    Grid1.Selection.Borders(2) = 1
                    Grid1.Selection.Borders(4) = 1
                    Grid1.Selection.Borders(8) = 1
                    Grid1.Selection.Borders(128) = 1
                    Grid1.Selection.Borders(64) = 1
                    Grid1.AddItem("", True)
                    Grid1.Cell(Grid1.Rows - 1, 1).FontSize = CInt(Font_Table.Text)
                    Grid1.Row(Grid1.Rows - 1).Height = 25
                    rowss = rowss + 50
                    strs = strs + 25
                    arrayIndex = arrayIndex + 1
                    Grid1.Cell(arrayIndex, 1).Alignment = 8
                    Grid1.Range(arrayIndex, 1, arrayIndex, 7).Merge()


                    ' In this layout a block with 4 SKUs is 40 + 25 + 25 + 4 × 25 + 50 = 240. That
                    ' gives 874 \ 240 = 3 blocks per page, and gaps of (874 − 720) \ 2 = 77.
                    ArrIndex = all_A4_px \ (rowss) '算出一页可以打印多少个

                    ' The padding rules are the same as in the column layout above, but this
                    ' branch uses arrayIndex to address the rows.
                    If page_printing.Checked = True Then


                        If rowss > all_A4_px Then
                            '算出余数加入，不然每页凌乱
                            cols = all_A4_px - rowss Mod all_A4_px
                        Else
                            cols = all_A4_px - rowss

                        End If
                        strs = 0
                        Grid1.AddItem("", True)
                        Grid1.Row(Grid1.Rows - 1).Height = 25 + cols
                    Else

                        If ArrIndex > 1 Then

                            '不够每行一页但是大于1行的
                            cols = (all_A4_px - (rowss * ArrIndex)) \ (ArrIndex - 1)
                            If strs + rowss <= all_A4_px And n < Int(NumericUpDown2.Value) Then

                                Grid1.AddItem("下一个品种，间隔行数=", True)
                                Grid1.Row(Grid1.Rows - 1).Height = 25 + cols
                                strs = strs + 25 + cols
                            Else
                                strs = 0
                                Grid1.AddItem("", True)
                                Grid1.Row(Grid1.Rows - 1).Height = 25
                            End If
                        Else
                            '每行一个
                            cols = (all_A4_px - (rowss * ArrIndex))
                            strs = 0
                            Grid1.AddItem("", True)
                            Grid1.Row(Grid1.Rows - 1).Height = 25 + cols

                        End If
                    End If


                    ' Counts the spacer row just added, which keeps arrayIndex equal to Rows − 1
                    ' for the next block.
                    arrayIndex = arrayIndex + 1
                    Grid1.Range(arrayIndex, 1, arrayIndex, 7).Merge()
                    Grid1.Range(arrayIndex, 1, arrayIndex, 7).Alignment = 10


                Next

                Grid1.AutoRedraw = True
                Grid1.Refresh()

            End If
        Else
            ' Reached when both queries returned no rows. The grid is left unchanged.
            MsgBox("数据微空,请加载数据，或检查库存！!", MsgBoxStyle.Information, "提示")
        End If

    End Sub
    ''' <summary>
    ''' Reads ID_Name from the table named by ModuleMain.AllItem_Name in dll\data.mdb under the
    ''' startup folder, ordered by ID_SKU. It returns the names joined with "、", or an empty string
    ''' when the file is missing or the table has no rows. The table name is joined into the SQL
    ''' text rather than passed as a parameter.
    ''' </summary>
    Private Function get_All_name(All_name As String) As String
        Dim PCname As System.Data.DataSet  'PB统计
        Dim myDataAdapter As OleDbDataAdapter '定义数据适配器
        Dim mym As Integer
        Dim mys As Integer
        Dim Openfile As String
        Dim DbCommind As OleDbConnection '定义连接数据库
        Openfile = Application.StartupPath & "\dll\data.mdb"
        If System.IO.File.Exists(Openfile) = False Then
            '代表没有这个文件
            get_All_name = ""
        Else
            PCname = New System.Data.DataSet
            DbCommind = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; data source=" & Openfile)
            PCname = New System.Data.DataSet
            DbCommind.Open()
            myDataAdapter = New OleDbDataAdapter("select ID_Name from " & ModuleMain.AllItem_Name & " Order by ID_SKU", DbCommind)
            myDataAdapter.Fill(PCname, "SPB")
            mym = PCname.Tables("SPB").Rows.Count
            DbCommind.Close()
            ' The result starts as "、" and each name is added after another "、". For names A and B
            ' this gives "、、A、B". Replace from position 1 removes every "、、", which with non-empty
            ' names is only the leading pair, leaving "A、B".
            get_All_name = "、"
            For mys = 0 To mym - 1
                get_All_name = get_All_name & "、" & PCname.Tables("SPB").Rows(mys).Item(0)
            Next
            ' The result stays "、" only when there were no rows.
            If get_All_name = "、" Then
                get_All_name = ""
            Else
                get_All_name = Replace(get_All_name, "、、", "", 1)
            End If

        End If
    End Function
    ''' <summary>
    ''' Builds the all-series sheet with 11 columns. Each SKU row gets the name, price and d_cj from
    ''' each promotion table named by get_All_name. The first name fills columns 4 to 6 of the SKU's
    ''' own row, and each further name adds a row below it. rowIndex tracks the newest row index,
    ''' just as arrayIndex does in gridAdd_item.
    ''' </summary>
    Private Sub gridAdd_all()
        Dim all_strs, strs, cols As Integer
        Dim rowss As Integer
        Dim ml As Integer
        Dim ym As String
        Dim idc, idn, idm, idj, ids, idi, idtr1 As String
        Dim idong As String
        Dim all_Item_name As String
        Dim ArrIndex As Integer
        Dim Row11() As String
        Dim arrayIndex As Integer
        Dim rowIndex As Integer
        Dim startRow As Integer
        Dim promoCjgs As String
        Dim DbCommind As OleDbConnection '定义连接数据库
        Dim DBdat As DataSet  '定义数据集
        Dim promoDat As DataSet
        Dim myDataAdapter As OleDbDataAdapter '定义数据适配器
        ' The list of promotion names decides the per-SKU branch below: several names joined by
        ' "、", a single name, or none.
        all_Item_name = get_All_name(ModuleMain.AllItem_Name)


        DbCommind = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; data source=" & ModuleMain.OpenFileName)
        DBdat = New DataSet
        ItemLQMC = CInt(Int(NumericUpDown1.Value)) '每行显示
        DbCommind.Open()
        ' This query has no sequence filter, so every sequence of the item is listed, ordered by
        ' Item_Group and then ID_SKU.
        myDataAdapter = New OleDbDataAdapter("select Item_Sku_no ,Item_Sku_TradeName ,Item_Sku_Brand_Goods_Name ,Item_Sku_Retail_Price,Item_Sku_Member_Price_Desc,item_Sku_Member_Price,Item_Sku_Description,Item_Sku_Recommend from 单品明细表 where Item_Name=? and Group_Name=? and Item_LQMC=? Order by Item_Group, ID_SKU", DbCommind)
        myDataAdapter.SelectCommand.Parameters.AddWithValue("@Item_Name", If(ModuleMain.AllItem_Name, ""))
        myDataAdapter.SelectCommand.Parameters.AddWithValue("@Group_Name", If(ModuleMain.GroupName, ""))
        myDataAdapter.SelectCommand.Parameters.AddWithValue("@Item_LQMC", ModuleMain.ItemLQMC)
        ' ItemSJGS is refreshed for AllItem_Name before any price is formatted. Both the SKU price
        ' column and the single-name branch use it.
        ModuleMain.ItemSJGS = ModuleMain.Get_ItemCJGS(ModuleMain.AllItem_Name, ModuleMain.GroupName)
        DBdat.Clear()

        myDataAdapter.Fill(DBdat, "PCTB")
        ml = DBdat.Tables("PCTB").Rows.Count - 1
        DbCommind.Close()

        Dim narr() As String


        narr = Split(ComboBox1.Text, "、")
        rowss = 0
        strs = 0
        If ml >= 0 Then

            strs = 0
            ' Column 0 is a narrow gutter. Columns 1 to 10 hold the fields, and the merges and
            ' borders below span columns 1 to 10.
            Grid1.Cols = 11
            Grid1.Column(0).Width = 12
            Grid1.Column(1).Width = 70
            Grid1.Column(2).Width = 70
            Grid1.Column(3).Width = 70
            Grid1.Column(4).Width = 70
            Grid1.Column(5).Width = 70
            Grid1.Column(6).Width = 50
            Grid1.Column(7).Width = 50
            Grid1.Column(8).Width = 40
            Grid1.Column(9).Width = 40
            Grid1.Column(10).Width = 60

            Grid1.Row(0).Height = 10

            Grid1.Rows = 1
            Grid1.AutoRedraw = True
            For n As Integer = 1 To CInt(Int(NumericUpDown2.Value))


                If narr.Length >= n Then
                    ym = narr(n - 1)
                Else
                    ym = ""
                End If

                Grid1.AddItem(ModuleMain.Sportifo & ModuleMain.GroupName & ModuleMain.AllItem_Name & "系列:" & ym & ",陈列方式:高度<40cm,", True)


                Grid1.Row(Grid1.Rows - 1).Height = 40
                rowss = 40
                strs = strs + 40
                ' rowIndex is a local that starts at 0, so after each AddItem it equals Rows − 1.
                ' Every added row must be matched by one increment.
                rowIndex = rowIndex + 1
                Grid1.Cell(rowIndex, 1).Alignment = 8
                Grid1.Range(rowIndex, 1, rowIndex, 10).Merge()


                Grid1.Cell(rowIndex, 1).FontBold = True
                Grid1.Cell(rowIndex, 1).FontSize = CInt(Font_title.Text)
                Grid1.AddItem(",品类陈列图," & ModuleMain.GroupName & "," & ModuleMain.AllItem_Name, True)


                Grid1.Row(Grid1.Rows - 1).Height = 25
                rowss = rowss + 25
                strs = strs + 25
                rowIndex = rowIndex + 1
                Grid1.Cell(rowIndex, 1).Alignment = 8
                Grid1.Range(rowIndex, 1, rowIndex, 10).Merge()

                Grid1.Cell(rowIndex, 1).FontSize = CInt(Font_title.Text)
                Grid1.Row(rowIndex).Height = 25


                Grid1.AddItem("品号,品名,品牌,销售价，备注,推荐新品,,排头兵,拼音码", True)

                Grid1.Row(Grid1.Rows - 1).Height = 25
                rowss = rowss + 25
                strs = strs + 25
                rowIndex = rowIndex + 1


                Grid1.Range(rowIndex, 1, rowIndex, 10).SelectCells()
                Grid1.Selection.Borders(1) = 1
                Grid1.Selection.Borders(2) = 1
                Grid1.Selection.Borders(4) = 1
                Grid1.Selection.Borders(8) = 1
                Grid1.Selection.Borders(128) = 1
                Grid1.Selection.Borders(64) = 1

                ' Bold text and alignment are applied only to columns 1 to 7 of the heading row.
                ' Borders cover all 10 columns.
                Grid1.Range(rowIndex, 1, rowIndex, 7).FontBold = True
                Grid1.Range(rowIndex, 1, rowIndex, 7).Alignment = 8
                Grid1.Selection.FontSize = CInt(Font_Table.Text)
                ' Index of the heading row. It starts the bordered range set after the SKU loop.
                all_strs = Grid1.Rows - 1
                For k As Integer = 0 To ml
                    If IsDBNull(DBdat.Tables("PCTB").Rows(k).Item(0)) = True Then idc = "" Else idc = DBdat.Tables("PCTB").Rows(k).Item(0)
                    If IsDBNull(DBdat.Tables("PCTB").Rows(k).Item(1)) = True Then idn = "" Else idn = IdToName(DBdat.Tables("PCTB").Rows(k).Item(1))
                    If IsDBNull(DBdat.Tables("PCTB").Rows(k).Item(2)) = True Then idm = "" Else idm = DBdat.Tables("PCTB").Rows(k).Item(2)
                    If IsDBNull(DBdat.Tables("PCTB").Rows(k).Item(3)) = True Then idj = "" Else idj = dec_cj_num(ModuleMain.ItemSJGS, DBdat.Tables("PCTB").Rows(k).Item(3), True)
                    If IsDBNull(DBdat.Tables("PCTB").Rows(k).Item(4)) = True Then ids = "" Else ids = DBdat.Tables("PCTB").Rows(k).Item(4)
                    If IsDBNull(DBdat.Tables("PCTB").Rows(k).Item(5)) = True Then
                        idi = ""
                    Else
                        If DBdat.Tables("PCTB").Rows(k).Item(5) <> "" Then
                            idi = "会员价" + DBdat.Tables("PCTB").Rows(k).Item(5) + "元"
                        Else
                            idi = ""
                        End If
                    End If
                    If IsDBNull(DBdat.Tables("PCTB").Rows(k).Item(7)) = True Then
                        idtr1 = "" '推荐新品
                    ElseIf DBdat.Tables("PCTB").Rows(k).Item(7) > 0 Then
                        idtr1 = DBdat.Tables("PCTB").Rows(k).Item(7)
                    Else
                        idtr1 = ""
                    End If
                    If IsDBNull(DBdat.Tables("PCTB").Rows(k).Item(6)) = False Then
                        If DBdat.Tables("PCTB").Rows(k).Item(6) <> "" Then idi = idi + "，" + DBdat.Tables("PCTB").Rows(k).Item(6)
                    End If
                    ' The three empty fields after the brand leave columns for the promotion name,
                    ' price and d_cj. The promotion branch below writes to Cell columns 4, 5 and
                    ' 6.
                    Grid1.AddItem(idc & "," & idn & "," & idm & ",,,," & idj & "," & ids & "," & idtr1 & "," & idi, True)

                    Grid1.Row(Grid1.Rows - 1).Height = 25
                    rowss = rowss + 25
                    strs = strs + 25

                    rowIndex = rowIndex + 1

                    ' Several promotion names. Each non-empty name is looked up in the table
                    ' "<AllItem_Name>单品<name>" by group and by this SKU's number. Columns 1–3 and
                    ' 7–10 are then merged from startRow down to the last added row, so the SKU's
                    ' own fields span its promotion rows.
                    If InStr(all_Item_name, "、") > 0 Then
                        Row11 = Split(all_Item_name, "、")
                        startRow = rowIndex
                        ' arrayIndex is reused here only as the loop index over the names.
                        For arrayIndex = LBound(Row11) To UBound(Row11)
                            If Row11(arrayIndex) <> "" Then


                                promoDat = New DataSet
                                ' The connection was closed after the main query, so it is opened
                                ' and closed again around each promotion lookup.
                                DbCommind.Open()


                                myDataAdapter = New OleDbDataAdapter("select price ,d_cj from " & ModuleMain.AllItem_Name & "单品" & Row11(arrayIndex) & " where ID_Group_Name=? and ID_SKU=? ", DbCommind)
                                myDataAdapter.SelectCommand.Parameters.AddWithValue("@ID_Group_Name", If(ModuleMain.GroupName, ""))
                                myDataAdapter.SelectCommand.Parameters.AddWithValue("@ID_SKU", If(idc, ""))
                                myDataAdapter.Fill(promoDat, "PCTB")
                                DbCommind.Close()
                                idong = ""
                                ids = ""
                                ' Prices from promotion tables are formatted with that table's own
                                ' setting from Get_ItemCJGS, not with ItemSJGS.
                                promoCjgs = ModuleMain.Get_ItemCJGS(ModuleMain.AllItem_Name & "单品" & Row11(arrayIndex), ModuleMain.GroupName)

                                ' When no row matches, the price and d_cj stay blank, but the name
                                ' is still written or its row is still added.
                                If promoDat.Tables("PCTB").Rows.Count < 1 Then
                                Else
                                    If IsDBNull(promoDat.Tables("PCTB").Rows(0).Item(0)) = True Then
                                        idong = ""
                                    Else
                                        idong = dec_cj_num(promoCjgs, promoDat.Tables("PCTB").Rows(0).Item(0), True)
                                    End If

                                    If IsDBNull(promoDat.Tables("PCTB").Rows(0).Item(1)) = True Then
                                        ids = ""
                                    Else
                                        ids = promoDat.Tables("PCTB").Rows(0).Item(1)
                                    End If

                                End If

                                ' Only index 0 writes into the SKU's own row. A later name appends
                                ' a new row, counted in rowss, strs and rowIndex like any other
                                ' row.
                                If arrayIndex = 0 Then
                                    Grid1.Cell(rowIndex, 4).Text = Row11(arrayIndex)
                                    Grid1.Cell(rowIndex, 5).Text = idong
                                    Grid1.Cell(rowIndex, 6).Text = ids
                                Else
                                    Grid1.AddItem(",货柜促销:" & Row11(arrayIndex) & "," & idong & "," & ids, True)

                                    Grid1.Row(Grid1.Rows - 1).Height = 25
                                    rowss = rowss + 25
                                    strs = strs + 25

                                    rowIndex = rowIndex + 1
                                End If
                            End If

                        Next

                        Grid1.Range(rowIndex, 1, startRow, 1).Merge()
                        Grid1.Range(rowIndex, 2, startRow, 2).Merge()
                        Grid1.Range(rowIndex, 3, startRow, 3).Merge()
                        Grid1.Range(rowIndex, 7, startRow, 7).Merge()
                        Grid1.Range(rowIndex, 8, startRow, 8).Merge()
                        Grid1.Range(rowIndex, 9, startRow, 9).Merge()
                        Grid1.Range(rowIndex, 10, startRow, 10).Merge()
                    ElseIf all_Item_name <> "" Then '无货柜促销品显示排头兵的品号
                        promoDat = New DataSet
                        DbCommind.Open()


                        myDataAdapter = New OleDbDataAdapter("select price ,d_cj from " & ModuleMain.AllItem_Name & "单品" & all_Item_name & " where ID_Group_Name=? and ID_SKU=? ", DbCommind)
                        myDataAdapter.SelectCommand.Parameters.AddWithValue("@ID_Group_Name", If(ModuleMain.GroupName, ""))
                        myDataAdapter.SelectCommand.Parameters.AddWithValue("@ID_SKU", If(idc, ""))
                        myDataAdapter.Fill(promoDat, "PCTB")
                        DbCommind.Close()
                        idong = ""
                        ids = ""
                        If promoDat.Tables("PCTB").Rows.Count < 1 Then
                        Else
                            If IsDBNull(promoDat.Tables("PCTB").Rows(0).Item(0)) = True Then
                                idong = ""
                            Else
                                ' Unlike the multi-name branch, this price is formatted with
                                ' ItemSJGS.
                                idong = dec_cj_num(ModuleMain.ItemSJGS, promoDat.Tables("PCTB").Rows(0).Item(0), True)
                            End If

                            If IsDBNull(promoDat.Tables("PCTB").Rows(0).Item(1)) = True Then
                                ids = ""
                            Else
                                ids = promoDat.Tables("PCTB").Rows(0).Item(1)
                            End If

                        End If
                        Grid1.Cell(rowIndex, 4).Text = all_Item_name
                        Grid1.Cell(rowIndex, 5).Text = idong
                        Grid1.Cell(rowIndex, 6).Text = ids
                    Else
                        ' No promotion name is set. The grid is cut back to the header row and the
                        ' build stops at the first SKU.
                        MsgBox("对不起" & ModuleMain.AllItem_Name & "没有选定排头兵！", MsgBoxStyle.Critical, "提示")
                        Grid1.Rows = 1
                        Exit Sub
                    End If
                Next


                ' Adds borders and alignment from the heading row through the last SKU or
                ' promotion row, across all 10 columns.
                Grid1.Range(all_strs, 1, Grid1.Rows - 1, 10).SelectCells()
                Grid1.Selection.Alignment = 10
                Grid1.Selection.FontSize = CInt(Font_Table.Text)
                Grid1.Selection.Borders(1) = 1
                Grid1.Selection.Borders(2) = 1
                Grid1.Selection.Borders(4) = 1
                Grid1.Selection.Borders(8) = 1
                Grid1.Selection.Borders(128) = 1
                Grid1.Selection.Borders(64) = 1
                Grid1.AddItem("", True)
                Grid1.Cell(Grid1.Rows - 1, 1).FontSize = CInt(Font_Table.Text)
                Grid1.Row(Grid1.Rows - 1).Height = 25


                ' As in gridAdd_item, the 50 covers this row and the spacer row's base of 25,
                ' while strs takes only this row.
                rowss = rowss + 50
                strs = strs + 25
                rowIndex = rowIndex + 1
                Grid1.Cell(rowIndex, 1).Alignment = 8
                Grid1.Range(rowIndex, 1, rowIndex, 10).Merge()


                ' Blocks per page. The spacer logic below matches the other two layouts.
                ArrIndex = all_A4_px \ (rowss) '算出一页可以打印多少个

                If page_printing.Checked = True Then

                    If rowss > all_A4_px Then
                        cols = all_A4_px - rowss Mod all_A4_px
                    Else
                        cols = all_A4_px - rowss
                    End If
                    strs = 0
                    Grid1.AddItem("", True)
                    Grid1.Row(Grid1.Rows - 1).Height = 25 + cols
                Else

                    If ArrIndex > 1 Then
                        '不够每行一页但是大于1行的
                        cols = (all_A4_px - (rowss * ArrIndex)) \ (ArrIndex - 1)
                        If strs + rowss <= all_A4_px And n < Int(NumericUpDown2.Value) Then

                            Grid1.AddItem("下一个品种，间隔行数=", True)
                            Grid1.Row(Grid1.Rows - 1).Height = 25 + cols
                            strs = strs + 25 + cols
                        Else
                            strs = 0
                            Grid1.AddItem("", True)
                            Grid1.Row(Grid1.Rows - 1).Height = 25
                        End If
                    Else
                        '每行一个
                        cols = (all_A4_px - (rowss * ArrIndex))
                        strs = 0
                        Grid1.AddItem("", True)
                        Grid1.Row(Grid1.Rows - 1).Height = 25 + cols

                    End If
                End If


                ' Counts the spacer row so that rowIndex stays equal to Rows − 1 for the next
                ' block.
                rowIndex = rowIndex + 1
                Grid1.Range(rowIndex, 1, rowIndex, 10).Merge()
                Grid1.Range(rowIndex, 1, rowIndex, 7).Alignment = 10


            Next

            Grid1.AutoRedraw = True
            Grid1.Refresh()
        Else
            MsgBox("数据微空,请加载数据，或检查库存！!", MsgBoxStyle.Information, "提示")
        End If

    End Sub
    ''' <summary>
    ''' Runs on the ptt thread. Button1 stays disabled until the build returns, so it cannot start
    ''' another build while one is running.
    ''' </summary>
    Private Sub GridAdd()
        Button1.Enabled = False

        If isAll Then
            gridAdd_all()
        Else
            gridAdd_item()
        End If
        Button1.Enabled = True
    End Sub


    ''' <summary>
    ''' Stops the current build thread when the form is disposed. Any exception, such as ptt being
    ''' Nothing or the thread having already finished, is ignored.
    ''' </summary>
    Private Sub ItemProPrint_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        Try
            ptt.Abort()
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Holds the most recently started build thread. Each restart replaces the reference without
    ''' waiting for the earlier thread.
    ''' </summary>
    Dim ptt As System.Threading.Thread

    ''' <summary>
    ''' Order matters here. Every control GridAdd reads (fonts, counts, orientation, labels, paper)
    ''' is set before the build thread starts at the end.
    ''' </summary>
    Private Sub ItemProPrint_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        Dim Formpath As String
        Dim PaperSize_name As String
        Dim PaperSize_width, PaperSize_height As Integer
        Dim PaperSize_left, PaperSize_right, PaperSize_top, PageBottom As Single
        Dim vShowBorder As Boolean
        Dim i As Integer
        Dim myPaperSize As System.Drawing.Printing.PaperSize
        Formpath = Application.StartupPath & "\设置\系统配置.ini"
        ' GetINI results are converted implicitly to each variable's type. A stored value that
        ' does not convert throws here.
        PaperSize_name = GetINI("PaperSize", "name", "Custom", Formpath)
        PaperSize_width = GetINI("PaperSize", "width", 827, Formpath)
        PaperSize_height = GetINI("PaperSize", "height", 1169, Formpath)
        PageBottom = GetINI("PaperSize", "bottom", 3, Formpath)
        PaperSize_top = GetINI("PaperSize", "top", 3, Formpath)
        PaperSize_left = GetINI("PaperSize", "left", 2.5, Formpath)
        PaperSize_right = GetINI("PaperSize", "right", 2.5, Formpath)
        ' The INI key "是否包含配方" drives CheckBoxFG, which controls whether the second query without
        ' the counter-count filter runs.
        vShowBorder = GetINI("print", "是否包含配方", False, Formpath)
        CheckBoxFG.Checked = vShowBorder
        Font_title.Text = GetINI("print", "Font_title", 14, Formpath)
        Font_Table.Text = GetINI("print", "Font_Table", 11, Formpath)
        ' Assigning Checked raises CheckedChanged when the value changes, which writes the value
        ' straight back to the INI.
        CheckBox1.Checked = GetINI("print", "是否定制纸", True, Formpath)
        page_printing.Checked = GetINI("print", "page_printing", False, Formpath)
        If isAll Then
            RadioButton1.Enabled = False
            RadioButton2.Enabled = False
            Label1.Text = ModuleMain.GroupName & ModuleMain.AllItem_Name & "  所有系列"
        Else
            RadioButton1.Enabled = True
            RadioButton2.Enabled = True
            Label1.Text = ModuleMain.GroupName & ModuleMain.ItemName & ModuleMain.ItemSequence
        End If

        ' With custom paper enabled, the first printer paper size that matches applies to both the
        ' grid and PrintDocument1. A size matches by name, by a non-custom kind, or by exact width
        ' and height. Margins are applied only in this branch.
        If CheckBox1.Checked Then
            myPaperSize = New System.Drawing.Printing.PaperSize(PaperSize_name, PaperSize_width, PaperSize_height)
            For Each intget As System.Drawing.Printing.PaperSize In PrintDocument1.PrinterSettings.PaperSizes
                If intget.PaperName = myPaperSize.PaperName OrElse (intget.Kind = myPaperSize.Kind AndAlso myPaperSize.Kind <> System.Drawing.Printing.PaperKind.Custom) OrElse (intget.Width = myPaperSize.Width AndAlso intget.Height = myPaperSize.Height) Then
                    Grid1.PageSetup.PaperSize = intget
                    PrintDocument1.DefaultPageSettings.PaperSize = intget
                    Exit For
                End If
            Next
            Grid1.PageSetup.BottomMargin = PageBottom
            Grid1.PageSetup.TopMargin = PaperSize_top
            Grid1.PageSetup.LeftMargin = PaperSize_left
            Grid1.PageSetup.RightMargin = PaperSize_right
        End If
        ' Computed whether or not custom paper is enabled. With default values it comes to 874.
        all_A4_px = PaperSize_height - ((PageBottom + PaperSize_top + 1.5) * 39.3602693602694)

        Promotion1 = ModuleMain.GetINI("配方记忆", "主推单品J1", "无", Formpath)
        Promotion2 = ModuleMain.GetINI("配方记忆", "主推单品J2", "无", Formpath)
        Promotion3 = ModuleMain.GetINI("配方记忆", "主推单品J3", "无", Formpath)
        Promotion_num1 = ModuleMain.GetINI("配方记忆", "主推单品J1货柜数量", "0", Formpath)
        Promotion_num2 = ModuleMain.GetINI("配方记忆", "主推单品J2货柜数量", "0", Formpath)
        Promotion_num3 = ModuleMain.GetINI("配方记忆", "主推单品J3货柜数量", "0", Formpath)

        i = CInt(ModuleMain.GetINI("print", "品类陈列图展示列数", 2, Formpath))

        ' A promotion sequence takes its counter count from the promotion settings. Other
        ' sequences take the saved "货柜数量", falling back to ModuleMain.ItemLQMC. Setting a
        ' NumericUpDown value outside its Minimum and Maximum throws.
        If ModuleMain.ItemSequence = "主推单品J1" And Promotion1 <> "无" Then
            NumericUpDown1.Value = Promotion_num1
        ElseIf ModuleMain.ItemSequence = "主推单品J2" And Promotion2 <> "无" Then
            NumericUpDown1.Value = Promotion_num2
        ElseIf ModuleMain.ItemSequence = "主推单品J3" And Promotion3 <> "无" Then
            NumericUpDown1.Value = Promotion_num3
        Else
            i = ModuleMain.GetINI("print", "货柜数量", ModuleMain.ItemLQMC, Formpath)
            NumericUpDown1.Value = i
        End If

        ' Number of blocks per sheet. It defaults to 2 for J1 to J3 and to 3 for other sequences.
        If ModuleMain.ItemSequence = "主推单品J1" Then
            i = CInt(ModuleMain.GetINI("print", "主推单品J1展示列数", 2, Formpath))
        ElseIf ModuleMain.ItemSequence = "主推单品J2" Then
            i = CInt(ModuleMain.GetINI("print", "主推单品J2展示列数", 2, Formpath))
        ElseIf ModuleMain.ItemSequence = "主推单品J3" Then
            i = CInt(ModuleMain.GetINI("print", "主推单品J3展示列数", 2, Formpath))
        Else
            i = CInt(ModuleMain.GetINI("print", "品类陈列图展示列数", 3, Formpath))
        End If

        NumericUpDown2.Value = i

        Dim navet As String
        navet = ModuleMain.GetINI("print", "定制纸张方向", "横向", Formpath)
        ' Only the stored value "竖向" selects RadioButton2. Any other value selects RadioButton1,
        ' which chooses the table layout in gridAdd_item.
        If navet = "竖向" Then RadioButton2.Checked = True Else RadioButton1.Checked = True

        ' And binds tighter than Or. The test is therefore (NT888 And the code matches GetCode) Or
        ' (the code matches GetCode32), and only a true result lets the user change the block
        ' count.
        If ModuleMain.NT888 And ModuleMain.RegUserCode = MD5.GetCode(ModuleMain.RegUnit, ModuleMain.RegUsername) Or ModuleMain.RegUserCode = MD5.GetCode32(ModuleMain.RegUnit, ModuleMain.RegUsername) Then

            NumericUpDown2.Enabled = True
        Else
            NumericUpDown2.Enabled = False
        End If

        ' Supplies the per-block labels that the build splits on "、".
        ComboBox1.Text = ModuleMain.GetINI("print", "显示单位", "1、2、3、4、5、6", Formpath)
        Grid1.NullText = ""

        ' Starts the first build. Button1 and Button6 start later builds the same way.
        ptt = New System.Threading.Thread(New System.Threading.ThreadStart(AddressOf GridAdd))
        ptt.Start()

    End Sub

    ''' <summary>
    ''' Starts a new build from the current controls, then saves them. The build reads controls and
    ''' module values, not these INI keys, so the saves do not affect it.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        ptt = New System.Threading.Thread(New System.Threading.ThreadStart(AddressOf GridAdd))
        ptt.Start()
        Dim Formpath, str As String
        Formpath = Application.StartupPath & "\设置\系统配置.ini"
        ' The counter count is saved only for sequences without a promotion, so the general "货柜数量"
        ' never takes a promotion's count.
        If ModuleMain.ItemSequence = "主推单品J1" And Promotion1 <> "无" Or ModuleMain.ItemSequence = "主推单品J2" And Promotion2 <> "无" Or ModuleMain.ItemSequence = "主推单品J3" And Promotion3 <> "无" Then
        Else
            WriteINI("print", "货柜数量", Int(NumericUpDown1.Value), Formpath)
        End If
        ' The block count is saved under a separate key for each of J1, J2 and J3, and under a
        ' shared key for all other sequences. These are the same keys Load reads.
        If ModuleMain.ItemSequence = "主推单品J1" Then

            WriteINI("print", "主推单品J1展示列数", Int(NumericUpDown2.Value), Formpath)
        ElseIf ModuleMain.ItemSequence = "主推单品J2" Then

            WriteINI("print", "主推单品J2展示列数", Int(NumericUpDown2.Value), Formpath)
        ElseIf ModuleMain.ItemSequence = "主推单品J3" Then
            WriteINI("print", "主推单品J3展示列数", Int(NumericUpDown2.Value), Formpath)

        Else
            WriteINI("print", "品类陈列图展示列数", Int(NumericUpDown2.Value), Formpath)
        End If

        WriteINI("print", "Font_title", Int(Font_title.Text), Formpath)
        WriteINI("print", "Font_Table", Int(Font_Table.Text), Formpath)

        ' Int of a Boolean stores −1 for checked and 0 for unchecked. Load reads the value back
        ' into Checked.
        WriteINI("print", "page_printing", Int(page_printing.Checked), Formpath)
        WriteINI("print", "是否包含配方", CheckBoxFG.Checked, Formpath)
        If RadioButton2.Checked Then
            str = "竖向"
        Else
            str = "横向"
        End If


        WriteINI("print", "定制纸张方向", str, Formpath)
        WriteINI("print", "显示单位", ComboBox1.Text, Formpath)



    End Sub

    ''' <summary>
    ''' Opens page setup only when custom paper is enabled. The dialog is seeded from the INI, the
    ''' chosen paper and margins are written back, all_A4_px is recomputed, and the sheet is
    ''' rebuilt. Any exception is shown in a message box.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Try
            If CheckBox1.Checked = True Then

                Dim Formpath As String
                Dim PaperSize_name As String
                Dim PaperSize_width, PaperSize_height As Integer
                Dim PaperSize_left, PaperSize_right, PaperSize_top, PageBottom As Single


                Formpath = Application.StartupPath & "\设置\系统配置.ini"
                PaperSize_name = GetINI("PaperSize", "name", "Custom", Formpath)
                PaperSize_width = GetINI("PaperSize", "width", 827, Formpath)
                PaperSize_height = GetINI("PaperSize", "height", 1169, Formpath)
                PageBottom = GetINI("PaperSize", "bottom", 3, Formpath)
                PaperSize_top = GetINI("PaperSize", "top", 3, Formpath)
                PaperSize_left = GetINI("PaperSize", "left", 2.5, Formpath)
                PaperSize_right = GetINI("PaperSize", "right", 2.5, Formpath)
                ' Unlike Load, this builds the PaperSize directly from the INI values instead of
                ' searching the printer's list of paper sizes.
                Grid1.PageSetup.PaperSize = New System.Drawing.Printing.PaperSize(PaperSize_name, PaperSize_width, PaperSize_height)


                Grid1.PageSetup.BottomMargin = PageBottom
                Grid1.PageSetup.TopMargin = PaperSize_top
                Grid1.PageSetup.LeftMargin = PaperSize_left
                Grid1.PageSetup.RightMargin = PaperSize_right
                Grid1.ShowPageSetupDialog()

                PaperSize_name = Grid1.PageSetup.PaperSize.PaperName
                PaperSize_width = Grid1.PageSetup.PaperSize.Width
                PaperSize_height = Grid1.PageSetup.PaperSize.Height
                PageBottom = Grid1.PageSetup.BottomMargin
                PaperSize_top = Grid1.PageSetup.TopMargin
                PaperSize_left = Grid1.PageSetup.LeftMargin
                PaperSize_right = Grid1.PageSetup.RightMargin

                WriteINI("PaperSize", "name", PaperSize_name, Formpath)
                WriteINI("PaperSize", "width", PaperSize_width, Formpath)
                WriteINI("PaperSize", "height", PaperSize_height, Formpath)
                WriteINI("PaperSize", "bottom", PageBottom, Formpath)
                WriteINI("PaperSize", "top", PaperSize_top, Formpath)
                WriteINI("PaperSize", "left", PaperSize_left, Formpath)
                WriteINI("PaperSize", "right", PaperSize_right, Formpath)

                ' Uses the same formula as Load, so the layout after the rebuild follows the newly
                ' chosen height and margins.
                all_A4_px = PaperSize_height - ((PageBottom + PaperSize_top + 1.5) * 39.3602693602694)

                ptt = New System.Threading.Thread(New System.Threading.ThreadStart(AddressOf GridAdd))
                ptt.Start()

            Else
                MsgBox("请先到““选项””中勾选””使用自定义纸张““才可以设置！", vbInformation, "提示")
            End If
        Catch ex As Exception
            MsgBox(ex.Message, vbCritical, "提示")
        End Try
    End Sub

    ''' <summary>
    ''' Saves the custom-paper setting on every change, including the change that Load makes when it
    ''' assigns the stored value.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        Dim Formpath As String
        Formpath = Application.StartupPath & "\设置\系统配置.ini"
        WriteINI("print", "是否定制纸", CheckBox1.Checked, Formpath)
    End Sub
End Class
End Namespace
