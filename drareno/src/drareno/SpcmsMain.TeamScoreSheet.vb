' Builds score-sheet reports in the FlexCell grid Grid1 from an OLE DB database whose connection
' string is mystr followed by OpenFileName. ItemREport1 sets the form up for read-only report
' viewing and then calls helpme, LoadList2 and ReportDBlist1 in that order. ReportDBlist2 resets
' Grid1 and, based on ComboBox3, calls UnitNums once or once per listed entry, or calls UnitNums2.
' UnitNums2 builds its columns from the distinct event codes, adds one row per entry with summed
' scores, then a column-sum row and a rank row, and finally merges repeated values in column 1.
' All of them share Grid1 and the form's radio button and checkbox state.
Imports FlexCell
Imports System.Data.OleDb
Imports Aspose.Cells
Namespace drareno
Partial Public Class SpcmsMain
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Prefix of every connection string here; OpenFileName is appended to it each time a
    ''' connection is opened.
    ''' </summary>
    Private Const mystr As String = ConnStr1
    ''' <summary>
    ''' ComboBox3 entry that makes ReportDBlist2 run UnitNums for every other entry in the list.
    ''' </summary>
    Private Const dalistN1 As String = "全部单位"
    ''' <summary>
    ''' ComboBox3.Text is compared with this value; the all-entries loop skips entries equal to it.
    ''' </summary>
    Private Const dalistN3 As String = ""

    Private Sub UnitNums2()
        Dim commrow As Integer
        Dim k As Integer
        Dim choosename As String
        Dim rs3sum As Double
        Dim rs3row As Integer
        Dim valuechoice As Single
        Dim iswrong As Integer
        Dim commrows As Integer
        Dim TKH As Integer
        k = 0
        choosename = ""

        Dim cn As OleDbConnection
        Dim dsrs2, dsrs3 As DataSet
        cn = New OleDbConnection(mystr & OpenFileName)
        dsrs2 = New DataSet
        dsrs3 = New DataSet

        cn.Open()
        Dim sqlText3, items3, name3 As String
        Dim commonvalue As Single

        ' Reads the whole roster table only to collect the distinct event codes that become the
        ' data columns.
        sqlText3 = "select*from 考生名单"
        Dim daso2 As New OleDbDataAdapter(sqlText3, cn)
        daso2.Fill(dsrs2, "rs3")

        Dim n5 As Integer = dsrs2.Tables("rs3").Rows.Count

        Dim m2, grow3, i As Integer
        Dim colheaders3(), sql3 As String
        Dim selectName2 As String

        m2 = 0
        ' The leading "编号," supplies a comma before the first code, so every code can be matched
        ' by the InStr test as ",code,". Only a code not yet in the list is appended.
        selectName2 = "编号,"
        For TKH = 0 To n5 - 1
            If InStr(selectName2, "," & dsrs2.Tables("rs3").Rows(TKH).Item("项目代号") & ",") <= 0 Then
                selectName2 = selectName2 & dsrs2.Tables("rs3").Rows(TKH).Item("项目代号") & ","
            End If
        Next

        ' Worked example: codes A, B, A give "编号,A,B," and then "编号,A,B,,总分,…". After both Replace
        ' calls this becomes "A,B,总分,平均分,有效成绩,无效成绩". With no roster rows, the list starts with a
        ' comma, so the first header is empty.
        selectName2 = selectName2 & ",总分,平均分,有效成绩,无效成绩"
        selectName2 = selectName2.Replace("编号,", "")
        selectName2 = selectName2.Replace(",,", ",")
        If InStr(selectName2, ",") > 0 Then colheaders3 = Split(selectName2, ",") _
        Else ReDim colheaders3(0) : colheaders3(0) = selectName2

        ' commrows is the last header index. Headers fill grid columns 3 through commrows+3.
        ' Column 0 is the fixed column and columns 1 and 2 hold the two text fields, so the grid
        ' needs commrows+4 columns.
        commrows = colheaders3.Length - 1
        If commrows + 4 > Grid1.Cols Then
            Grid1.Cols = commrows + 4
            ' When the grid is widened, header row 0 is renumbered so every column shows its
            ' index.
            For j = 1 To Grid1.Cols - 1
                Grid1.Cell(0, j).Text = j
            Next
        End If

        ' With k = 0, row 1 is the merged bold title and row 2 holds the unit caption, with
        ' today's date merged across the last two columns.
        Grid1.AddItem(Sportifo & "届运动会", True)
        Grid1.Range(k + 1, 1, k + 1, Grid1.Cols - 1).Merge()
        Grid1.Cell(k + 1, 1).FontBold = True
        Grid1.Cell(k + 1, 1).FontSize = 12
        Grid1.Row(k + 1).Height = 120
        Grid1.Cell(k + 1, 1).Alignment = AlignmentEnum.CenterCenter
        Grid1.AddItem("参赛单位" & choosename, True)
        Grid1.Cell(k + 2, Grid1.Cols - 2).Text = Today.Date
        Grid1.Range(k + 2, Grid1.Cols - 2, k + 2, Grid1.Cols - 1).Merge()
        Grid1.Range(k + 2, 1, k + 2, Grid1.Cols - 1).FontBold = True
        Grid1.Range(k + 2, 1, k + 2, Grid1.Cols - 1).FontSize = 12

        If setPart = True Then
            Dim objconn2 As New OleDb.OleDbConnection(mystr & OpenFileName)
            objconn2.Open()
            ' Lists the database's user tables so that Get_part can be told whether a table named
            ' "Part" exists.
            Dim objtable2 As Data.DataTable = objconn2.GetOleDbSchemaTable(Data.OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})
            objconn2.Close()
            Dim thave2 As Boolean = False

            For Each objrow2 As DataRow In objtable2.Rows

                If objrow2.Item("TABLE_NAME") = "Part" Then
                    thave2 = True
                    Exit For

                End If
            Next

            Grid1.AddItem("单位总分", True)

            If RadioButton1.Checked = True Then Grid1.AddItem("单位名称" & vbTab & "组别", True) Else Grid1.AddItem("组别" & vbTab & "单位名称", True)
            Grid1.Range(Grid1.Rows - 2, 1, Grid1.Rows - 1, 1).Merge()

            ' k is raised by one, so k+3 still points at the code header row, which now sits one
            ' row lower, under the "单位总分" row. In the other branch k stays 0 and the header row is
            ' row 3.
            k = k + 1

            For j = 0 To UBound(colheaders3)
                ' The row above each code header receives the Get_part text for that code.
                Grid1.Cell(k + 2, j + 3).Text = Get_part(colheaders3(j), thave2)
                Grid1.Cell(k + 3, j + 3).Text = colheaders3(j)
            Next
            Grid1.Range(Grid1.Rows - 2, 1, Grid1.Rows - 1, Grid1.Cols - 1).SelectCells()
            Grid1.Selection.Alignment = AlignmentEnum.CenterCenter
            Grid1.Selection.Borders(EdgeEnum.Left) = FlexCell.LineStyleEnum.Thin
            Grid1.Selection.Borders(EdgeEnum.Top) = FlexCell.LineStyleEnum.Thin
            Grid1.Selection.Borders(EdgeEnum.Right) = FlexCell.LineStyleEnum.Thin
            Grid1.Selection.Borders(EdgeEnum.Bottom) = FlexCell.LineStyleEnum.Thin
            Grid1.Selection.Borders(EdgeEnum.InsideHorizontal) = FlexCell.LineStyleEnum.Thin
            Grid1.Selection.Borders(EdgeEnum.InsideVertical) = FlexCell.LineStyleEnum.Thin
        Else

            If RadioButton1.Checked = True Then Grid1.AddItem("单位名称" & vbTab & "组别", True) Else Grid1.AddItem("组别" & vbTab & "单位名称", True)

            ' These headers are the distinct event codes followed by the summary columns.
            For j = 0 To commrows
                Grid1.Cell(k + 3, j + 3).Text = colheaders3(j)

            Next
            Grid1.Range(k + 3, 1, k + 3, Grid1.Cols - 1).SelectCells()
            Grid1.Selection.Alignment = AlignmentEnum.CenterCenter
            Grid1.Selection.Borders(EdgeEnum.Left) = FlexCell.LineStyleEnum.Thin
            Grid1.Selection.Borders(EdgeEnum.Top) = FlexCell.LineStyleEnum.Thin
            Grid1.Selection.Borders(EdgeEnum.Right) = FlexCell.LineStyleEnum.Thin
            Grid1.Selection.Borders(EdgeEnum.Bottom) = FlexCell.LineStyleEnum.Thin
            Grid1.Selection.Borders(EdgeEnum.InsideHorizontal) = FlexCell.LineStyleEnum.Thin
            Grid1.Selection.Borders(EdgeEnum.InsideVertical) = FlexCell.LineStyleEnum.Thin
        End If

        ' Clears the roster rows before the entry tables are loaded into a new "rs4" table in the
        ' same DataSet.
        dsrs2.Clear()

        If RadioButton1.Checked = True Then
            If CheckBoxManJ.Enabled = True And CheckBoxManJ.Checked = True Then
                ' Each enabled and checked box adds its table's rows to "rs4", so rs4 holds the
                ' union of the selected entry tables. Column 0 is the name and column 1 is the
                ' event code.
                sql3 = "select 姓名,项目代号,参赛单位 from 男子报名表"
                daso2 = New OleDbDataAdapter(sql3, cn)
                daso2.Fill(dsrs2, "rs4")

            End If
            If CheckBoxWomanJ.Enabled = True And CheckBoxWomanJ.Checked = True Then
                sql3 = "select 姓名,项目代号,参赛单位 from 女子报名表"
                daso2 = New OleDbDataAdapter(sql3, cn)
                daso2.Fill(dsrs2, "rs4")

            End If
            If CheckBoxHHJ.Enabled = True And CheckBoxHHJ.Checked = True Then
                sql3 = "select 姓名,项目代号,参赛单位 from 混合接力"
                daso2 = New OleDbDataAdapter(sql3, cn)
                daso2.Fill(dsrs2, "rs4")

            End If
        Else
            Dim k88objComm As String
            Dim a123 As Integer
            k88objComm = "*,"
            a123 = getspecialgroup(choosename)

            If CheckBoxManJ.Enabled = True And CheckBoxManJ.Checked = True Then k88objComm = k88objComm & "男子报名表,"
            If CheckBoxWomanJ.Enabled = True And CheckBoxWomanJ.Checked = True Then k88objComm = k88objComm & "女子报名表,"
            If CheckBoxHHJ.Enabled = True And CheckBoxHHJ.Checked = True Then k88objComm = k88objComm & "混合接力,"
            ' The "*," sentinel is removed and the trailing comma trimmed. For example, the men's
            ' and mixed boxes give "男子报名表,混合接力 " as the FROM list.
            k88objComm = Replace(k88objComm, "*,", "").TrimEnd(","c) & " "
            sql3 = "select * from " & k88objComm & "order by 项目代号 asc,组别 asc,参赛单位 asc"
            daso2 = New OleDbDataAdapter(sql3, cn)
            daso2.Fill(dsrs2, "rs4")

        End If
        commrow = dsrs2.Tables("rs4").Rows.Count - 1

        For i = 0 To commrow

            ' A null name ends the whole loop after a message that quotes the row's column 1. Rows
            ' before it stay in the grid.
            If IsDBNull(dsrs2.Tables("rs4").Rows(i).Item(0)) Then
                MsgBox("第" & dsrs2.Tables("rs4").Rows(i).Item(1) & "项的名字资料有误，请核查后再行操作～", MsgBoxStyle.Critical, "提示")
                Exit For
            End If

            If RadioButton1.Checked = True Then
                Grid1.AddItem((dsrs2.Tables("rs4").Rows(i).Item(1) + vbTab + dsrs2.Tables("rs4").Rows(i).Item(0)), True)

            Else
                Grid1.AddItem(dsrs2.Tables("rs4").Rows(i).Item(0) + vbTab + dsrs2.Tables("rs4").Rows(i).Item(1), True)
            End If
            ' Column 1 of the entry row is placed into the SELECT text as a second output column.
            ' Only column 0 of the result is summed.
            sqlText3 = dsrs2.Tables("rs4").Rows(i).Item(1)

            ' Header columns 3 to commrows+3 are walked again. Each header text names the 成绩表
            ' column to query, and the name is passed as a parameter.
            For j = 1 To commrows + 1
                rs3sum = 0
                sql3 = "SELECT [" & Trim(Grid1.Cell(k + 3, j + 2).Text) & "]," & sqlText3 & " from 成绩表 where 姓名=?"
                daso2 = New OleDbDataAdapter(sql3, cn)
                daso2.SelectCommand.Parameters.AddWithValue("?", dsrs2.Tables("rs4").Rows(i).Item(0))
                daso2.Fill(dsrs3, "rs5")
                rs3row = dsrs3.Tables("rs5").Rows.Count - 1
                For i3 = 0 To rs3row
                    ' Adds up the matching rows, for example 3 and 5 give 8. A sum of zero is
                    ' written as an empty cell.
                    rs3sum = rs3sum + dsrs3.Tables("rs5").Rows(i3).Item(0)
                Next

                If rs3sum <> 0 Then Grid1.Cell(Grid1.Rows - 1, j + 2).Text = rs3sum Else Grid1.Cell(Grid1.Rows - 1, j + 2).Text = ""
                ' Emptying rs5 keeps the next Fill from adding onto the previous column's rows.
                dsrs3.Clear()
            Next
        Next

        cn.Close()

        ' Despite its caption, this row holds each column's sum over the data rows from k+4 down
        ' to the row just above it. Non-numeric cells are skipped, so values 8, blank and 4 give
        ' 12.
        Grid1.AddItem("单项最高", True)
        Grid1.Range(Grid1.Rows - 1, 1, Grid1.Rows - 1, 2).Merge()
        Grid1.Cell(Grid1.Rows - 1, 1).FontBold = True
        Grid1.Cell(Grid1.Rows - 1, 1).Alignment = AlignmentEnum.CenterCenter

        valuechoice = 0
        For o = 1 To commrows + 1
            valuechoice = 0

            For tk = k + 4 To Grid1.Rows - 2
                If IsNumeric(Grid1.Cell(tk, o + 2).Text) Then valuechoice = valuechoice + CSng(Grid1.Cell(tk, o + 2).Text)
            Next
            Grid1.Cell(Grid1.Rows - 1, o + 2).Text = valuechoice
        Next

        Grid1.AddItem("单项第一", True)
        Grid1.Range(Grid1.Rows - 1, 1, Grid1.Rows - 1, 2).Merge()
        Grid1.Cell(Grid1.Rows - 1, 1).FontBold = True
        Grid1.Cell(Grid1.Rows - 1, 1).Alignment = AlignmentEnum.CenterCenter

        ' Each column's rank is 1 plus the number of columns whose value in the sum row is larger.
        ' Sums 12, 20, 12 give ranks 2, 1, 2, so ties share a rank.
        For o = 1 To commrows + 1
            iswrong = 1
            commonvalue = Grid1.Cell(Grid1.Rows - 2, o + 2).Text
            For tk = 1 To commrows + 1
                valuechoice = Grid1.Cell(Grid1.Rows - 2, tk + 2).Text

                If valuechoice > commonvalue Then iswrong = iswrong + 1

            Next

            Grid1.Cell(Grid1.Rows - 1, o + 2).Text = iswrong
        Next

        If Grid1.Rows > 4 Then
            items3 = Grid1.Cell(k + 3, 1).Text
        Else
            items3 = ""
        End If
        name3 = ""
        ' grow3 marks the start of the current run of equal values in column 1. A run is merged
        ' when the value changes, or when the last row still belongs to it. For example, A, A, B
        ' merges the two A rows.
        grow3 = k + 3
        For rs3row = k + 3 To Grid1.Rows - 1
            name3 = Grid1.Cell(rs3row, 1).Text
            If name3 <> items3 Then

                If rs3row - 1 > grow3 Then
                    Grid1.Range(grow3, 1, rs3row - 1, 1).Merge()
                End If
                grow3 = rs3row
                items3 = Grid1.Cell(rs3row, 1).Text
            Else
                If rs3row = Grid1.Rows - 1 Then
                    If rs3row > grow3 Then
                        Grid1.Range(grow3, 1, rs3row, 1).Merge()

                    End If

                End If

            End If

        Next
        ' Thin borders are drawn on every row below the header, including the two summary rows.
        Grid1.Range(k + 4, 1, Grid1.Rows - 1, Grid1.Cols - 1).SelectCells()
        Grid1.Selection.Borders(EdgeEnum.Left) = FlexCell.LineStyleEnum.Thin
        Grid1.Selection.Borders(EdgeEnum.Top) = FlexCell.LineStyleEnum.Thin
        Grid1.Selection.Borders(EdgeEnum.Right) = FlexCell.LineStyleEnum.Thin
        Grid1.Selection.Borders(EdgeEnum.Bottom) = FlexCell.LineStyleEnum.Thin
        Grid1.Selection.Borders(EdgeEnum.InsideHorizontal) = FlexCell.LineStyleEnum.Thin
        Grid1.Selection.Borders(EdgeEnum.InsideVertical) = FlexCell.LineStyleEnum.Thin

    End Sub
    Private Sub ReportDBlist2()
        If ComboBox3.Text <> "" Then
            ' Resets the grid to its header row and three columns before any report is appended.
            Grid1.Rows = 1
            Grid1.Cols = 3
            Grid1.Column(1).Width = 80
            Grid1.DataSource = Nothing
            Grid1.Locked = False

            If ComboBox3.Text <> dalistN3 Then
                If ComboBox3.Text <> dalistN1 Then
                    ' A single selection is rendered starting at row 0.
                    UnitNums(0, ComboBox3.Text)
                Else
                    For i = 0 To ComboBox3.Items.Count - 1
                        ' Grid1.Rows - 1 is evaluated on each call, so each UnitNums call is
                        ' passed the index of the last row present at that point.
                        If ComboBox3.Items(i) <> dalistN1 And ComboBox3.Items(i) <> dalistN3 Then UnitNums(Grid1.Rows - 1, ComboBox3.Items(i))

                    Next
                End If

            Else
                UnitNums2()
            End If
        Else
            MsgBox("中奸友Bi=3b,", MsgBoxStyle.Critical, "提示")
        End If

    End Sub
    Private Sub ItemREport1()

        MyMsz.Visible = True
        MyMxd.Visible = False
        PanelCJ.Visible = True
        Grid1.DataSource = Nothing

        Grid1.ExtendLastCol = False

        ToolStripButtonsave.Visible = False

        ' Clears the unsaved-change flag and disables saving, deleting and sorting, leaving Excel
        ' export as the available output.
        changeed = False
        Grid1.AllowUserSort = False
        SaveToolStripMenuItem.Enabled = False
        ButtonSave.Enabled = False
        ToolStripButtonDel.Enabled = False
        ToolStripButtonToExcel.Enabled = True
        LabelDQWZ.Text = "君志所向，一往无前；我为祖国，打印成果～"

        StatusStrip.Items.Item(0).Text = "君志所向，一往无前；我为祖国，打印成果～"
        helpme("ManualTest0", "T3", "")
        ' LoadList2 runs before ReportDBlist1, so it is called first whenever this report view is
        ' opened.
        LoadList2()
        ReportDBlist1()

    End Sub


End Class
End Namespace
