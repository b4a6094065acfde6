Imports System.Data.OleDb
Namespace drareno
Public Class ItemClass
    Private Const PromptString As String = "提示"
    ' 空白的破纪录、下轮格填的占位符
    Private Const FillStarString As String = "*"
    ' 项目格为空的行即为表尾
    Private Const WithdrawString As String = ""

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim strconn As String
        Dim myconn As OleDbConnection
        Dim mysqlchecking As String
        Dim tmpitemsj As Double '列球执球上届总和
        Dim tmpitemjk As String '列球执球掉块
        Dim tmpitemsc As String
        Dim tmpitemxc As String '下场
        Dim mycommand As OleDbCommand
        Dim mycommandchecking As OleDbCommand
        Dim tmpStrName As String

        strconn = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & OpenFileName
        myconn = New OleDbConnection(strconn)
        myconn.Open()
        If isAllItem Then
            mysqlchecking = "DELETE  *  FROM [AllItem_cj] WHERE [Name]=? AND [GroupName]=?"
            mycommand = New OleDbCommand(mysqlchecking, myconn)
            AddParameters(mycommand, AllItem_Name, GroupName)
        Else
            mysqlchecking = "DELETE  *  FROM [AllItem_cj] WHERE [Name]=? AND [GroupName]=?"
            mycommand = New OleDbCommand(mysqlchecking, myconn)
            AddParameters(mycommand, ItemName, GroupName)
        End If
        mycommand.ExecuteNonQuery()
        mycommand.Dispose()
        ' Row 0 is the header, so saving starts at row 1. Rows whose column 1 is empty are
        ' skipped, and each remaining row becomes one AllItem_cj record built from columns 2, 3,
        ' 4, 9 and 10.
        For i = 1 To Grid1.Rows - 1
            If Grid1.Cell(i, 1).Text <> WithdrawString Then
                tmpitemjk = Grid1.Cell(i, 4).Text
                tmpStrName = Grid1.Cell(i, 3).Text
                ' Column 9 stays empty until Button1_Click has filled it, and an empty cell is
                ' stored as 0. Column 10 is handled the same way; because tmpitemxc is a String,
                ' the 0 becomes "0".
                If Grid1.Cell(i, 9).Text = "" Then
                    tmpitemsj = 0
                Else
                    tmpitemsj = CStr(Grid1.Cell(i, 9).Text)
                End If
                If Grid1.Cell(i, 10).Text = "" Then
                    tmpitemxc = 0
                Else
                    tmpitemxc = Grid1.Cell(i, 10).Text
                End If
                ' For the types "接力", "普通" and "加权", the column 2 text goes straight into ICCJGS
                ' and the record is keyed by ItemName. Every other type stores the value NameToID
                ' returns for the name, unit and bib, keyed by AllItem_Name in combined mode or
                ' ItemName otherwise.
                If ItemType = "接力" Or ItemType = "普通" Or ItemType = "加权" Then
                    mysqlchecking = "INSERT INTO [AllItem_cj] ([RecordCJ],[ICCJGS],[Name],[GroupName],[BJ],[XJ]) VALUES (?,?,?,?,?,?)"
                    mycommandchecking = New OleDbCommand(mysqlchecking, myconn)
                    AddParameters(mycommandchecking, tmpitemsj, Grid1.Cell(i, 2).Text, ItemName, GroupName, tmpitemjk, tmpitemxc)
                Else
                    tmpitemsc = NameToID(tmpStrName, Grid1.Cell(i, 2).Text, tmpitemjk)
                    If isAllItem Then
                        mysqlchecking = "INSERT INTO [AllItem_cj] ([RecordCJ],[ICCJGS],[Name],[GroupName],[BJ],[XJ]) VALUES (?,?,?,?,?,?)"
                        mycommandchecking = New OleDbCommand(mysqlchecking, myconn)
                        AddParameters(mycommandchecking, tmpitemsj, tmpitemsc, AllItem_Name, GroupName, tmpitemjk, tmpitemxc)
                    Else
                        mysqlchecking = "INSERT INTO [AllItem_cj] ([RecordCJ],[ICCJGS],[Name],[GroupName],[BJ],[XJ]) VALUES (?,?,?,?,?,?)"
                        mycommandchecking = New OleDbCommand(mysqlchecking, myconn)
                        AddParameters(mycommandchecking, tmpitemsj, tmpitemsc, ItemName, GroupName, tmpitemjk, tmpitemxc)
                    End If
                End If
                ' Each insert command is run and disposed inside the loop. The one connection
                ' opened above stays open for every row and is closed once after the loop.
                mycommandchecking.ExecuteNonQuery()
                mycommandchecking.Dispose()
            End If
        Next
        myconn.Close()
        MsgBox("成绩添加成功.", MsgBoxStyle.Information, PromptString)
        ' Setting DialogResult to OK before Close is what lets Practise_FormClosing skip its
        ' confirmation prompt.
        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub

    ''' <summary>
    ''' Builds the 11-column grid header and hides column 0 by giving it width 0. It then picks the
    ''' default rank count, fills ComboBox1 and loads the grid through GridAdd. Next it restores the
    ''' five checkbox states from Course.ini. When autocourse is set, it runs the calculation at
    ''' once.
    ''' </summary>
    Private Sub ItemClass_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim tmptext As String
        Dim arrtext() As String
        Dim i As Integer
        ' Other methods address the columns only by number: 5 result, 6 rank, 7 record, 8 and 9
        ' computed share, 10 next round. Reordering these header cells therefore requires changing
        ' those indexes too.
        Grid1.Cols = 11
        Grid1.Column(0).Width = 0
        Grid1.Column(6).Width = 25
        Grid1.Cell(0, 1).Text = "项目"
        Grid1.Cell(0, 2).Text = "单位"
        Grid1.Cell(0, 3).Text = "姓名"
        Grid1.Cell(0, 4).Text = "号码布"
        Grid1.Cell(0, 5).Text = "成绩"
        Grid1.Cell(0, 6).Text = "名次"
        Grid1.Cell(0, 7).Text = "破纪录"
        Grid1.Cell(0, 8).Text = "备注"
        Grid1.Cell(0, 9).Text = "计算等分"
        Grid1.Cell(0, 10).Text = "下轮"
        '等分
        Dim ttt As Integer = get_num()
        ' The Orders row count replaces ItemLQMC only when it is non-zero and smaller, and ConJYLQ
        ' takes one more off. Example: with ItemLQMC 8, a count of 6 gives 6, or 5 with ConJYLQ. A
        ' count of 0 or 10 gives 8.
        If ttt < ItemLQMC And ttt <> 0 Then
            If ConJYLQ = True Then
                MC_num.Text = ttt - 1
            Else
                MC_num.Text = ttt
            End If
        Else
            MC_num.Text = ItemLQMC
        End If

        ComboBox1.Text = ItemFenZ
        If isAllItem Then
            Label1.Text = GroupName & AllItem_Name & "名录取次数"
        Else
            Label1.Text = GroupName & ItemName & ItemSequence
        End If
        ComboBox1.Items.Clear()
        ' load_fengzhi returns a '#'-separated list, and empty pieces are dropped. For example,
        ' "a#b##" adds two items.
        tmptext = load_fengzhi()
        arrtext = Split(tmptext, "#")
        i = 0
        With ComboBox1.Items
            For i = 0 To UBound(arrtext)
                If arrtext(i) <> "" Then
                    .Add(arrtext(i))
                End If
            Next
        End With
        ' GridAdd runs after MC_num is set, because its queries filter on Int(MC_num.Text). It
        ' runs before the checkboxes are restored below, so its CheckBox4 test sees the state the
        ' form starts with.
        GridAdd()
        ' If any read throws, one message is shown, and the boxes after the failing one keep their
        ' current state.
        Try
            Dim myfilepathstring As String
            myfilepathstring = Application.StartupPath & "\Course.ini"
            CheckBox1.Checked = GetINI("CjCal", "CheckBox1", False, myfilepathstring)
            CheckBox2.Checked = GetINI("CjCal", "CheckBox2", False, myfilepathstring)
            CheckBox3.Checked = GetINI("CjCal", "CheckBox3", False, myfilepathstring)
            CheckBox4.Checked = GetINI("CjCal", "CheckBox4", False, myfilepathstring)
            CheckBox5.Checked = GetINI("CjCal", "CheckBox5", False, myfilepathstring)
        Catch ex As Exception
            MsgBox("初始化文件出错.", MsgBoxStyle.Information, PromptString)
        End Try
        ' In automatic mode the share calculation runs immediately, so column 9 is filled without
        ' a click.
        If autocourse Then Button1_Click(sender, e)
    End Sub

    Private Sub Practise_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The prompt appears only in automatic mode when the form was not closed by
        ' OK_Button_Click. Any answer other than Yes cancels the close.
        If DialogResult <> Windows.Forms.DialogResult.OK And autocourse Then
            Dim r = MsgBox("确定取消成绩管理返回？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, PromptString)
            If r <> MsgBoxResult.Yes Then
                DialogResult = Windows.Forms.DialogResult.Cancel
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Counts the Orders rows matching ItemName, GroupName and ItemSequence, with the sequence
    ''' passed as a string. The connection is never opened here; Fill opens and closes it itself.
    ''' The function has no declared return type, so the count comes back as an Object, and
    ''' ItemClass_Load compares it as a number.
    ''' </summary>
    Private Function get_num()
        Dim strconn As String
        Dim myconn As OleDbConnection
        Dim mydataset As DataSet
        Dim myoledbdata As OleDbDataAdapter
        Dim mysql As String
        Dim totalcount As Integer

        strconn = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & OpenFileName
        myconn = New OleDbConnection(strconn)
        mydataset = New DataSet
        mysql = "SELECT * FROM [Orders] WHERE [ItemName]=? AND [GroupName]=? AND [Matchindex]=?"
        myoledbdata = New OleDbDataAdapter(mysql, myconn)
        AddParameters(myoledbdata.SelectCommand, ItemName, GroupName, CStr(ItemSequence))
        myoledbdata.Fill(mydataset, "mytabname")
        totalcount = mydataset.Tables("mytabname").Rows.Count
        myconn.Close()
        Return totalcount
    End Function

    ''' <summary>
    ''' Rebuilds the grid from AllItem_cj for the current name and group. Only records whose integer
    ''' RecordCJ equals the MC_num value are kept, ordered by Field when CheckGrade is checked and
    ''' by SJGS otherwise. When CheckBox4 is checked outside combined mode, a second query may add
    ''' more rows. When PressYSPJL is set, a section listing every record for the name and group is
    ''' appended.
    ''' </summary>
    Private Sub GridAdd()
        Dim i As Integer
        Dim tmpItemCar, tmpDanwei, tmpName, tmpBk, tmpJl, tmpLq, tmpXc, tmpPJL, tmpBz As String
        Dim tmpitemsj As String '列球执球上届总和
        Dim tmpitem2sj As Integer
        Dim tmpItemName As String
        Dim mysqlchecking As String
        Dim mydatasetchecking As DataSet
        Dim myoledbdatachecking As OleDbDataAdapter
        Dim strconn As String
        Dim myconn As OleDbConnection
        Dim maxrownum As Integer
        Dim mysql As String

        ' Cutting the grid back to the header row keeps repeated calls, such as those from MC_num
        ' changes, from appending duplicates.
        Grid1.Rows = 1

        strconn = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & OpenFileName
        myconn = New OleDbConnection(strconn)
        mydatasetchecking = New DataSet
        myconn.Open()

        If Itemprocess.CheckGrade.Checked = True Then
            If isAllItem Then
                tmpItemName = AllItem_Name
            Else
                tmpItemName = ItemName
            End If
            ' The MC_num value is put into the SQL text as a literal after Int truncates it, so
            ' "6.7" becomes 6. Text that is not numeric makes Int throw before the query runs.
            mysql = "SELECT * FROM [AllItem_cj] WHERE [Name]=? AND [GroupName]=? AND Int([RecordCJ])='" & Int(MC_num.Text) & "' ORDER BY [Field]"
            myoledbdatachecking = New OleDbDataAdapter(mysql, myconn)
            AddParameters(myoledbdatachecking.SelectCommand, tmpItemName, GroupName)
        Else
            If isAllItem Then
                tmpItemName = AllItem_Name
            Else
                tmpItemName = ItemName
            End If
            mysql = "SELECT * FROM [AllItem_cj] WHERE [Name]=? AND [GroupName]=? AND Int([RecordCJ])='" & Int(MC_num.Text) & "' ORDER BY [SJGS]"
            myoledbdatachecking = New OleDbDataAdapter(mysql, myconn)
            AddParameters(myoledbdatachecking.SelectCommand, tmpItemName, GroupName)
        End If

        ' ItemSJGS is fetched before the rows are read because dec_cj_num needs it to format every
        ' result cell below.
        ItemSJGS = Get_ItemCJGS(tmpItemName, GroupName)

        myoledbdatachecking.Fill(mydatasetchecking, "mytabname")
        ' maxrownum is the last row index, so it is -1 when nothing matched and all the loops
        ' below then run zero times.
        maxrownum = mydatasetchecking.Tables("mytabname").Rows.Count - 1
        myconn.Close()
        If maxrownum >= 0 Then
            ' The column 9 value of the last row is kept for the lastsc lookup below.
            tmpitemsj = mydatasetchecking.Tables("mytabname").Rows(maxrownum).Item(9)
            tmpName = ","
            For i = 0 To maxrownum
                If Not IsDBNull(mydatasetchecking.Tables("mytabname").Rows(i).Item(1)) Then tmpName = tmpName & ",'" & mydatasetchecking.Tables("mytabname").Rows(i).Item(1) & "'"
            Next i
            tmpName = tmpName.Replace(",,", "")
            '接力项目单位不同，要加上 ，及时处理
            If isAllItem = False And CheckBox4.Checked = True Then
                ' Compares the last row index with the rank count. For example, MC_num 6 with 4
                ' rows (maxrownum 3) runs the extra query. That Fill adds its rows to the same
                ' "mytabname" table, so maxrownum afterwards covers both results.
                If maxrownum < MC_num.Text Then '名次与名次要相等
                    tmpBz = lastsc(tmpItemName, GroupName, tmpitemsj)
                    ' Column 5 of the last row is converted with CInt and embedded as the RecordCJ
                    ' literal. tmpBz from lastsc is bound to the remarks parameter, the third
                    ' value, matching the third ? in the SQL.
                    tmpitem2sj = CInt(mydatasetchecking.Tables("mytabname").Rows(maxrownum).Item(5))
                    myconn.Open()
                    If tmpName = "" Or tmpName = "," Then
                        mysqlchecking = "SELECT * FROM [AllItem_cj] WHERE [Name]=? AND [GroupName]=? AND [RecordCJ]='" & tmpitem2sj & "' AND Int([GroupName])='" & Int(MC_num.Text) & "' AND [remarks]=? ORDER BY [Field]"
                    Else
                        mysqlchecking = "SELECT * FROM [AllItem_cj] WHERE [Name]=? AND [GroupName]=? AND [RecordCJ]='" & tmpitem2sj & "' AND Int([GroupName])='" & Int(MC_num.Text) & "' AND [remarks]=? AND [Field] NOT IN(" & tmpName & ") ORDER BY [Field]"
                    End If
                    myoledbdatachecking = New OleDbDataAdapter(mysqlchecking, myconn)
                    AddParameters(myoledbdatachecking.SelectCommand, tmpItemName, GroupName, tmpBz)
                    myoledbdatachecking.Fill(mydatasetchecking, "mytabname")
                    maxrownum = mydatasetchecking.Tables("mytabname").Rows.Count - 1
                    myconn.Close()
                End If
            End If

            For i = 0 To maxrownum
                ' Maps DataRow items 0–9 into one tab-separated grid row. Nulls become "", except
                ' items 6 and 8, which become "*" when null or empty. Item 8 is placed before item
                ' 7 in the string, so the data field order differs from the row's item order.
                If IsDBNull(mydatasetchecking.Tables("mytabname").Rows(i).Item(0)) Then tmpItemCar = "" Else tmpItemCar = mydatasetchecking.Tables("mytabname").Rows(i).Item(0)
                ' Item 1 holds an id that IdToName turns into display text, and item 4 is
                ' formatted by dec_cj_num using ItemSJGS.
                If IsDBNull(mydatasetchecking.Tables("mytabname").Rows(i).Item(1)) Then tmpDanwei = "" Else tmpDanwei = IdToName(mydatasetchecking.Tables("mytabname").Rows(i).Item(1))
                If IsDBNull(mydatasetchecking.Tables("mytabname").Rows(i).Item(2)) Then tmpName = "" Else tmpName = mydatasetchecking.Tables("mytabname").Rows(i).Item(2)
                If IsDBNull(mydatasetchecking.Tables("mytabname").Rows(i).Item(3)) Then tmpBk = "" Else tmpBk = mydatasetchecking.Tables("mytabname").Rows(i).Item(3)
                If IsDBNull(mydatasetchecking.Tables("mytabname").Rows(i).Item(4)) Then tmpJl = "" Else tmpJl = dec_cj_num(ItemSJGS, mydatasetchecking.Tables("mytabname").Rows(i).Item(4), True)
                If IsDBNull(mydatasetchecking.Tables("mytabname").Rows(i).Item(5)) Then tmpLq = "" Else tmpLq = mydatasetchecking.Tables("mytabname").Rows(i).Item(5)
                If IsDBNull(mydatasetchecking.Tables("mytabname").Rows(i).Item(6)) Then tmpPJL = FillStarString Else If mydatasetchecking.Tables("mytabname").Rows(i).Item(6) <> "" Then tmpPJL = mydatasetchecking.Tables("mytabname").Rows(i).Item(6) Else tmpPJL = FillStarString
                If IsDBNull(mydatasetchecking.Tables("mytabname").Rows(i).Item(8)) Then tmpXc = FillStarString Else If mydatasetchecking.Tables("mytabname").Rows(i).Item(8) <> "" Then tmpXc = mydatasetchecking.Tables("mytabname").Rows(i).Item(8) Else tmpXc = FillStarString
                If IsDBNull(mydatasetchecking.Tables("mytabname").Rows(i).Item(7)) Then tmpBz = "" Else tmpBz = mydatasetchecking.Tables("mytabname").Rows(i).Item(7)
                If IsDBNull(mydatasetchecking.Tables("mytabname").Rows(i).Item(9)) Then tmpitemsj = "" Else tmpitemsj = mydatasetchecking.Tables("mytabname").Rows(i).Item(9)
                Grid1.AddItem(tmpItemCar & vbTab & tmpDanwei & vbTab & tmpName & vbTab & tmpBk & vbTab & tmpJl & vbTab & tmpLq & vbTab & tmpPJL & vbTab & tmpXc & vbTab & tmpBz & vbTab & tmpitemsj, True)
            Next i
        End If

        ' Reloads every record for the name and group without the RecordCJ filter. Clear empties
        ' the dataset first so the rows shown above are not read again.
        If PressYSPJL = True Then
            myconn.Open()
            ' The ordering is by Field in three of the four branches. Only the combined-mode
            ' branch without CheckGrade orders by SJGS.
            If Itemprocess.CheckGrade.Checked = True Then
                If isAllItem Then
                    myoledbdatachecking = New OleDbDataAdapter("SELECT * FROM [AllItem_cj] WHERE [Name]=? AND [GroupName]=? ORDER BY [Field]", myconn)
                    AddParameters(myoledbdatachecking.SelectCommand, AllItem_Name, GroupName)
                Else
                    myoledbdatachecking = New OleDbDataAdapter("SELECT * FROM [AllItem_cj] WHERE [Name]=? AND [GroupName]=? ORDER BY [Field]", myconn)
                    AddParameters(myoledbdatachecking.SelectCommand, ItemName, GroupName)
                End If
            Else
                If isAllItem Then
                    myoledbdatachecking = New OleDbDataAdapter("SELECT * FROM [AllItem_cj] WHERE [Name]=? AND [GroupName]=? ORDER BY [SJGS]", myconn)
                    AddParameters(myoledbdatachecking.SelectCommand, AllItem_Name, GroupName)
                Else
                    myoledbdatachecking = New OleDbDataAdapter("SELECT * FROM [AllItem_cj] WHERE [Name]=? AND [GroupName]=? ORDER BY [Field]", myconn)
                    AddParameters(myoledbdatachecking.SelectCommand, ItemName, GroupName)
                End If
            End If


            mydatasetchecking.Clear()
            myoledbdatachecking.Fill(mydatasetchecking, "mytabname")
            maxrownum = mydatasetchecking.Tables("mytabname").Rows.Count - 1
            myconn.Close()
            ' The heading row is added, and cells 2–5 of it merged, only when the section has at
            ' least one row.
            If maxrownum >= 0 Then
                Grid1.AddItem("破记录及最高记录", True)
                Grid1.Range(Grid1.Rows - 1, 2, Grid1.Rows - 1, 5).Merge()
            End If
            For i = 0 To maxrownum
                If IsDBNull(mydatasetchecking.Tables("mytabname").Rows(i).Item(0)) Then tmpItemCar = "" Else tmpItemCar = mydatasetchecking.Tables("mytabname").Rows(i).Item(0)
                If IsDBNull(mydatasetchecking.Tables("mytabname").Rows(i).Item(1)) Then tmpDanwei = "" Else tmpDanwei = IdToName(mydatasetchecking.Tables("mytabname").Rows(i).Item(1))
                If IsDBNull(mydatasetchecking.Tables("mytabname").Rows(i).Item(2)) Then tmpName = "" Else tmpName = mydatasetchecking.Tables("mytabname").Rows(i).Item(2)
                If IsDBNull(mydatasetchecking.Tables("mytabname").Rows(i).Item(3)) Then tmpBk = "" Else tmpBk = mydatasetchecking.Tables("mytabname").Rows(i).Item(3)
                If IsDBNull(mydatasetchecking.Tables("mytabname").Rows(i).Item(4)) Then tmpJl = "" Else tmpJl = dec_cj_num(ItemSJGS, mydatasetchecking.Tables("mytabname").Rows(i).Item(4), True)
                If IsDBNull(mydatasetchecking.Tables("mytabname").Rows(i).Item(5)) Then tmpLq = "" Else tmpLq = mydatasetchecking.Tables("mytabname").Rows(i).Item(5)
                If IsDBNull(mydatasetchecking.Tables("mytabname").Rows(i).Item(6)) Then tmpPJL = FillStarString Else If mydatasetchecking.Tables("mytabname").Rows(i).Item(6) <> "" Then tmpPJL = mydatasetchecking.Tables("mytabname").Rows(i).Item(6) Else tmpPJL = FillStarString
                If IsDBNull(mydatasetchecking.Tables("mytabname").Rows(i).Item(8)) Then tmpXc = FillStarString Else If mydatasetchecking.Tables("mytabname").Rows(i).Item(8) <> "" Then tmpXc = mydatasetchecking.Tables("mytabname").Rows(i).Item(8) Else tmpXc = FillStarString
                If IsDBNull(mydatasetchecking.Tables("mytabname").Rows(i).Item(7)) Then tmpBz = "" Else tmpBz = mydatasetchecking.Tables("mytabname").Rows(i).Item(7)
                If IsDBNull(mydatasetchecking.Tables("mytabname").Rows(i).Item(9)) Then tmpitemsj = "" Else tmpitemsj = mydatasetchecking.Tables("mytabname").Rows(i).Item(9)
                Grid1.AddItem(tmpItemCar & vbTab & tmpDanwei & vbTab & tmpName & vbTab & tmpBk & vbTab & tmpJl & vbTab & tmpLq & vbTab & tmpPJL & vbTab & tmpXc & vbTab & tmpBz & vbTab & tmpitemsj, True)
            Next i
        End If
    End Sub

    ''' <summary>
    ''' Computes a share for every row into column 9, then saves the five checkbox states to
    ''' Course.ini. The share values come from load_value for the ComboBox1 choice, as a
    ''' comma-separated list indexed by rank.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim tmptext As String
        Dim tmparr() As String
        Dim tmpInCar As Integer
        Dim tmpRowTS, tmpL, tmpXYGFen As Double
        Dim tmpQkGFen As Double
        Dim tmpGradeTP As Integer
        Dim tmpByte As Integer
        Dim i As Integer
        Dim myfilepathstring As String
        myfilepathstring = Application.StartupPath & "\Course.ini"

        tmptext = load_value(ComboBox1.Text)
        '
        'tmptext:计分份值内容
        '
        tmparr = tmptext.Split(",")

        tmpInCar = 0
        tmpXYGFen = 0
        tmpL = 0
        tmpRowTS = 0
        tmpGradeTP = MC_num.Text
        Try
            ' Reaching a row with an empty column 1 shows the message and stops, so rows after it
            ' get no share.
            For tmpInCar = 1 To Grid1.Rows - 1
                If Grid1.Cell(tmpInCar, 1).Text = WithdrawString Then
                    MsgBox("请选择要计算的小项成绩！", MsgBoxStyle.Information, PromptString)
                    Exit For
                Else
                    tmpQkGFen = 0
                    ' With CheckBox5, rows with the same integer rank split the values at their
                    ' row positions evenly. Example: with values "9,7,6,5" and rows 2 and 3 both
                    ' ranked 2, each gets (7+6)/2 = 6.5.
                    If CheckBox5.Checked = True Then
                        tmpXYGFen = 0
                        tmpL = 0
                        For i = 1 To Grid1.Rows - 1
                            If Grid1.Cell(i, 1).Text = WithdrawString Then
                                Exit For
                            Else
                                If Int(Grid1.Cell(tmpInCar, 6).Text) = Int(Grid1.Cell(i, 6).Text) Then
                                    tmpXYGFen = tmpXYGFen + 1
                                    tmpL = tmpL + tmparr(i - 1)
                                End If
                            End If
                        Next
                        tmpXYGFen = tmpL / tmpXYGFen
                    Else
                        tmpByte = CInt(Grid1.Cell(tmpInCar, 6).Text)
                        tmpXYGFen = tmparr(tmpByte - 1)
                    End If
                    ' A row counts as record-breaking when its column 7 is not "*". CheckBox1
                    ' simply doubles the share. Otherwise the largest bonus is found among the
                    ' records the result beats.
                    If CheckBox1.Checked = True And Grid1.Cell(tmpInCar, 7).Text <> FillStarString Then
                        tmpXYGFen = tmpXYGFen * 2
                    Else
                        If Grid1.Cell(tmpInCar, 7).Text <> FillStarString Then
                            Dim tmpRecordArr() As String
                            Dim tmpRecordArrFS() As String
                            Dim tmpSTR As String
                            ' ItemRecord and ItemRecordFS are parallel '|'-separated lists of
                            ' records and their bonuses. For each non-empty record that JLCL
                            ' reports beaten, the direction being set by ItemPXFS "由大到小", the
                            ' highest bonus is kept. Example: beating records worth 3 and 5 gives
                            ' 5.
                            tmpRecordArr = ItemRecord.Split("|")
                            tmpRecordArrFS = ItemRecordFS.Split("|")
                            For i = 0 To tmpRecordArr.Length - 1
                                tmpSTR = tmpRecordArr(i)
                                If tmpSTR <> "" Then
                                    If JLCL(get_cj_num(Grid1.Cell(tmpInCar, 5).Text), tmpSTR, IIf(ItemPXFS = "由大到小", True, False)) Then
                                        If tmpQkGFen < tmpRecordArrFS(i) Then
                                            tmpQkGFen = tmpRecordArrFS(i)
                                        End If
                                    End If
                                End If
                            Next
                            ' CheckBox2 replaces the share with the bonus, and CheckBox3 adds the
                            ' bonus to it. With neither checked, the share is kept and the bonus
                            ' is ignored.
                            If CheckBox2.Checked = True Then
                                tmpXYGFen = tmpQkGFen
                            Else
                                If CheckBox3.Checked = True Then
                                    tmpXYGFen = tmpXYGFen + tmpQkGFen
                                Else
                                    tmpXYGFen = tmpXYGFen
                                End If
                            End If
                        Else
                            tmpXYGFen = tmpXYGFen
                        End If
                    End If
                    '等分
                    If Itemprocess.CheckGrade.Checked = True Then
                        ' When CheckGrade is checked and column 8 is not "*", the integer part of
                        ' GoGrade's value for the result is added to the share.
                        If Grid1.Cell(tmpInCar, 8).Text <> FillStarString Then
                            tmpRowTS = Int(GoGrade(get_cj_num(Grid1.Cell(tmpInCar, 5).Text), Thisgrade.B, Thisgrade.A, Itemprocess.ComboBox1.Text, IIf(ItemPXFS = "由大到小", True, False)))
                            tmpXYGFen = tmpXYGFen + tmpRowTS
                        End If
                    End If
                    ' OK_Button_Click later saves this column into RecordCJ.
                    Grid1.Cell(tmpInCar, 9).Text = tmpXYGFen
                End If
            Next
        Catch ex As Exception
            MsgBox("处理失败，可能无法完成，请检查分值设定与组数.", MsgBoxStyle.Information, PromptString)
        End Try
        ' This block runs even if the calculation failed. Each state is written under section
        ' CjCal, where ItemClass_Load reads it back.
        Try
            If CheckBox1.Checked = True Then
                WriteINI("CjCal", "CheckBox1", True, myfilepathstring)
            Else
                WriteINI("CjCal", "CheckBox1", False, myfilepathstring)
            End If
            If CheckBox2.Checked = True Then
                WriteINI("CjCal", "CheckBox2", True, myfilepathstring)
            Else
                WriteINI("CjCal", "CheckBox2", False, myfilepathstring)
            End If
            If CheckBox3.Checked = True Then
                WriteINI("CjCal", "CheckBox3", True, myfilepathstring)
            Else
                WriteINI("CjCal", "CheckBox3", False, myfilepathstring)
            End If
            If CheckBox4.Checked = True Then
                WriteINI("CjCal", "CheckBox4", True, myfilepathstring)
            Else
                WriteINI("CjCal", "CheckBox4", False, myfilepathstring)
            End If
            If CheckBox5.Checked = True Then
                WriteINI("CjCal", "CheckBox5", True, myfilepathstring)
            Else
                WriteINI("CjCal", "CheckBox5", False, myfilepathstring)
            End If
        Catch ex As Exception
            MsgBox("初始化文件出错.", MsgBoxStyle.Information, PromptString)
        End Try
    End Sub


    ''' <summary>
    ''' The dialog is shown modally, and nothing from it is read back here.
    ''' </summary>
    Private Sub ButtonNum_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonNum.Click
        '输入录取名次
        DialogFenshu.ShowDialog()
    End Sub

    ''' <summary>
    ''' Any change to the rank count reloads the grid, because GridAdd's queries filter on this
    ''' value.
    ''' </summary>
    Private Sub MC_num_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MC_num.SelectedIndexChanged
        GridAdd()
    End Sub

    ''' <summary>
    ''' Adds each value as a positional parameter named "?". OLE DB binds these by order only, so
    ''' values must be passed in the same order as the ? marks in the SQL.
    ''' </summary>
    Private Shared Sub AddParameters(ByVal command As OleDbCommand, ByVal ParamArray values() As Object)
        For Each value As Object In values
            command.Parameters.AddWithValue("?", value)
        Next
    End Sub
End Class
End Namespace
