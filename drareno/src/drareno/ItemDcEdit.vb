' The form lets the user pick a group, an item and a sequence, loads the matching rows of the
' items table in ModuleMain.OpenFileName into Grid1, and writes the edited broadcast template and
' count columns back. Changing the group reloads the item list, and changing the item reloads the
' sequence list. ButtonFind_Click stores the chosen group, item and sequence, plus ItemType and
' SportPD, in ModuleMain. Buttonsave_Click and ButtonHB_Click read those values, so Find has to
' run before either of them. Items marked "(序列)" in itemnames are expanded from a table of the
' same name in model_g.mdb beside the executable and shown as "name>>value".
Namespace drareno
Public Class ItemDcEdit
    'Access (Jet 4.0) 连接串前缀; model_g.mdb 序列表按 itemsequence 排列
    Private Const ADOConnectionSTRB As String = ConnStr1
    ''' <summary>
    ''' This text is appended straight after a table name in LoadListItem, so it must keep its
    ''' leading space.
    ''' </summary>
    Private Const DataBaseAlbum As String = " order by itemsequence"
    Public C1 As String = "" '这个变量从外面传入，如果有值使用此值，否则使用默认位置
    Public C2 As String = "" '同上

    ''' <summary>
    ''' Fills ComboBoxGroup from the '#'-separated string returned by allgroupnames and skips empty
    ''' pieces, so "A##B#" gives the two entries A and B. It then preselects C1, or the first entry
    ''' if C1 is empty.
    ''' </summary>
    Private Sub LoadListGroup()
        Dim i As Integer

        Dim LISTarray() As String
        LISTarray = Split(ModuleMain.allgroupnames(), "#")
        ComboBoxGroup.Items.Clear()

        For i = 0 To UBound(LISTarray)
            If LISTarray(i) <> "" Then ComboBoxGroup.Items.Add(LISTarray(i))
        Next i

        ' C1 is assigned as the text even when it is not in the list.
        If C1 <> "" Then
            ComboBoxGroup.Text = C1
        Else
            If ComboBoxGroup.Items.Count > 0 Then
                ComboBoxGroup.Text = ComboBoxGroup.Items.Item(0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Lists the items of the trimmed group from itemnames. A row whose second column is "(序列)" is
    ''' not added itself; its first column names a table in model_g.mdb, and each row of that table
    ''' adds "name&gt;&gt;value" using that row's third column. For example, item X whose table
    ''' holds values 1 and 2 adds "X&gt;&gt;1" and "X&gt;&gt;2". ButtonFind_Click splits these
    ''' entries back apart on "&gt;&gt;".
    ''' </summary>
    Private Sub LoadListItem()
        Dim StrSQL As String
        Dim StrSQL4 As String
        Dim i As Integer
        Dim filename As String = Application.StartupPath + "\model_g.mdb"
        Dim myConn3 As New OleDb.OleDbConnection(ADOConnectionSTRB + ModuleMain.OpenFileName)
        Dim MyDs3 As New DataSet
        Dim MyAdapter3 As OleDb.OleDbDataAdapter
        Dim myConn4 As OleDb.OleDbConnection
        Dim MyDs4 As DataSet
        Dim MyAdapter4 As OleDb.OleDbDataAdapter
        Dim j As Integer

        myConn3.Open()
        StrSQL = "Select * From itemnames where itemgroup=?"
        MyAdapter3 = New OleDb.OleDbDataAdapter(StrSQL, myConn3)
        MyAdapter3.SelectCommand.Parameters.AddWithValue("?", Trim(ComboBoxGroup.Text))
        MyAdapter3.Fill(MyDs3, "players")
        ComboBoxItem.Items.Clear()
        For i = 0 To MyDs3.Tables("players").Rows.Count - 1
            If MyDs3.Tables("players").Rows(i).Item(1) <> "(序列)" Then
                ComboBoxItem.Items.Add(MyDs3.Tables("players").Rows(i).Item(0))
            Else

                ' The missing-file message is shown once for every such row, and that row then
                ' adds no entries.
                If System.IO.File.Exists(filename) = False Then
                    MsgBox("album file not exits in model_g.mdb", MsgBoxStyle.Critical, "提示")
                Else

                    myConn4 = New OleDb.OleDbConnection(ADOConnectionSTRB + filename)
                    MyDs4 = New DataSet

                    myConn4.Open()

                    StrSQL4 = "Select * From " + MyDs3.Tables("players").Rows(i).Item(0) + DataBaseAlbum
                    MyAdapter4 = New OleDb.OleDbDataAdapter(StrSQL4, myConn4)
                    MyAdapter4.Fill(MyDs4, "a1")
                    myConn4.Close()

                    For j = 0 To MyDs4.Tables("a1").Rows.Count - 1
                        ' The third column of the sequence table supplies the part after ">>",
                        ' which ButtonFind_Click later matches against itemsequence.
                        ComboBoxItem.Items.Add(MyDs3.Tables("players").Rows(i).Item(0) + ">>" + MyDs4.Tables("a1").Rows(j).Item(2))

                    Next j

                    MyDs4.Dispose()
                    MyAdapter4.Dispose()
                End If
            End If
        Next i
        myConn3.Close()
        myConn3 = Nothing

        ' C2 is applied in the same way as C1, after the list is built.
        If C2 <> "" Then
            ComboBoxItem.Text = C2
        Else
            If ComboBoxItem.Items.Count > 0 Then
                ComboBoxItem.Text = ComboBoxItem.Items.Item(0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills ComboBoxItemType with the first column of the itemnames rows that match the exact item
    ''' text and the trimmed group. OleDb binds "?" markers by position, so the item parameter must
    ''' be added before the group parameter. An expanded "name&gt;&gt;value" entry matches only if
    ''' itemnames holds that exact text.
    ''' </summary>
    Private Sub LoadListItemtype()
        Dim StrSQL As String
        Dim i As Integer
        Dim myConn2 As New OleDb.OleDbConnection(ADOConnectionSTRB + ModuleMain.OpenFileName)
        Dim MyDs2 As New DataSet
        Dim MyAdapter2 As OleDb.OleDbDataAdapter
        myConn2.Open()
        StrSQL = "SELECT * FROM itemnames WHERE itemname=? AND  itemgroup=?"
        MyAdapter2 = New OleDb.OleDbDataAdapter(StrSQL, myConn2)
        MyAdapter2.SelectCommand.Parameters.AddWithValue("?", ComboBoxItem.Text)
        MyAdapter2.SelectCommand.Parameters.AddWithValue("?", Trim(ComboBoxGroup.Text))
        MyAdapter2.Fill(MyDs2, "players")
        ComboBoxItemType.Items.Clear()
        For i = 0 To MyDs2.Tables("players").Rows.Count - 1
            ComboBoxItemType.Items.Add(MyDs2.Tables("players").Rows(i).Item(0))
        Next i
        myConn2.Close()
        myConn2 = Nothing
        If ComboBoxItemType.Items.Count > 0 Then
            ComboBoxItemType.Text = ComboBoxItemType.Items.Item(0)
            ' Only the first entry, which is the one that gets selected, is checked for the
            ' placeholder text.
            If InStr(ComboBoxItemType.Text, "未知请尽早更改") > 0 Then
                MsgBox("该项目序列没有录入，请及时录入", MsgBoxStyle.Critical, "提示")
            End If
        End If

    End Sub


    ''' <summary>
    ''' Sets up the grid header and column widths, hides the help panel, and fills the group list.
    ''' That list then drives the item and sequence lists.
    ''' </summary>
    Private Sub ItemDcEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "添加项目" + ModuleMain.OpenFileName
        With Grid1
            .BackColorFixed = Color.FromArgb(90, 158, 214)
            .BackColorFixedSel = Color.FromArgb(110, 180, 230)
            .AllowUserSort = True
            .BackColorBkg = Color.FromArgb(214, 214, 214)
            .CellBorderColorFixed = Color.Black
            .GridColor = Color.FromArgb(148, 190, 231)


            .Cell(0, 1).Text = "大项"
            .Cell(0, 2).Text = "项目"
            .Cell(0, 3).Text = "序列"
            .Cell(0, 4).Text = "播报模板"
            .Cell(0, 5).Text = "人数"
            ' Columns 1 to 5 are written below and by ButtonFind_Click's rows; the hidden column 6
            ' keeps the itemtext that each row was read from, which Buttonsave_Click matches.
            .Cols = 7
            .Column(6).Visible = False
            .Column(1).Width = 70
            .Column(2).Width = 70
            .Column(3).Width = 140
            .Column(4).Width = 180
            .Column(5).Width = 80
            ' Columns 1 to 3 are locked, so only the template (4) and count (5) columns are
            ' edited; Buttonsave_Click writes back exactly those two.
            .Column(1).Locked = True
            .Column(2).Locked = True
            .Column(3).Locked = True

            ' Leaves only the fixed header row 0. Other code treats row 1 as the first data row
            ' and Rows = 1 as an empty grid.
            .Rows = 1

            .DisplayRowNumber = True
            .AllowUserSort = True
            .DisplayFocusRect = False
            .ExtendLastCol = True
            .DisplayRowArrow = True
            .BoldFixedCell = False

        End With
        Panel1.Visible = False
        LoadListGroup()
    End Sub

    Private Sub ComboBoxGroup_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxGroup.SelectedIndexChanged
        LoadListItem()
    End Sub

    Private Sub ComboBoxItem_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxItem.SelectedIndexChanged
        LoadListItemtype()
    End Sub

    ''' <summary>
    ''' Sets ItemType and SportPD for the chosen item, then reloads the grid with that item's rows:
    ''' the selected sequence first, then all the others.
    ''' </summary>
    Private Sub ButtonFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonFind.Click
        Dim StrSQL As String
        Dim StrSQL1 As String


        Dim i As Integer
        Dim haveit As Boolean

        Dim j As Integer
        Dim itemname As String
        Dim iid As String


        Dim SerialName As String
        Dim PointName As String
        Dim ItemText2 As String
        Dim PlayName As String
        Dim PlayToUid As String


        ' These shared values are reused by Buttonsave_Click and ButtonHB_Click, so they stay
        ' fixed until Find is clicked again.
        ModuleMain.GroupName = Trim(ComboBoxGroup.Text)
        ModuleMain.ItemName = Trim(ComboBoxItem.Text)
        ModuleMain.ItemSequence = Trim(ComboBoxItemType.Text)

        Dim myConn2 As New OleDb.OleDbConnection(ADOConnectionSTRB + ModuleMain.OpenFileName)
        Dim MyAdapter2 As OleDb.OleDbDataAdapter
        Dim MyDs As New DataSet


        myConn2.Open()
        StrSQL = "SELECT isgroup,itemtype,sportpd FROM itemnames WHERE itemgroup=? AND  itemname=?"
        MyAdapter2 = New OleDb.OleDbDataAdapter(StrSQL, myConn2)
        MyAdapter2.SelectCommand.Parameters.AddWithValue("?", ModuleMain.GroupName)
        MyAdapter2.SelectCommand.Parameters.AddWithValue("?", ModuleMain.ItemName)
        MyAdapter2.Fill(MyDs, "players")
        j = MyDs.Tables("players").Rows.Count

        If j > 0 Then
            ' A null isgroup means an old itemnames row, and SportPD then falls back to 8.
            If IsDBNull(MyDs.Tables("players").Rows(0).Item(0)) = True Then
                MsgBox("该项目名称的项目库是旧版本，你需要重新录入该项目的组或者项目，因为没有找到序列，使用组模式录入！错误信息...IsSequence...", MsgBoxStyle.Critical, "提示")
                ModuleMain.SportPD = 8

            Else
                ' The third selected column, sportpd, supplies SportPD here. ButtonHB_Click uses
                ' SportPD both as the PaoDao index and as the point limit.
                ModuleMain.SportPD = MyDs.Tables("players").Rows(0).Item(2)
            End If


            If IsDBNull(MyDs.Tables("players").Rows(0).Item(1)) = True Then
                ModuleMain.ItemType = ""
            Else
                ModuleMain.ItemType = MyDs.Tables("players").Rows(0).Item(1)
            End If

        Else
            '可能是序列，还需要更多处理项
            Dim pos As Integer
            pos = InStr(ModuleMain.ItemName, ">>")
            Dim filename As String = Application.StartupPath + "\model_g.mdb"
            Dim myConn3 As OleDb.OleDbConnection
            myConn3 = New OleDb.OleDbConnection(ADOConnectionSTRB + filename)

            ' For "Relay>>3", pos is 6, so itemname is Left(5) = "Relay" and iid is Right(8 - 6 -
            ' 1 = 1) = "3". With no ">>", pos is 0 and itemname becomes empty.
            itemname = Microsoft.VisualBasic.Left(ModuleMain.ItemName, Math.Max(pos - 1, 0))
            iid = Microsoft.VisualBasic.Right(ModuleMain.ItemName, Math.Max(ModuleMain.ItemName.Length - pos - 1, 0))

            Dim MyAdapter3 As OleDb.OleDbDataAdapter
            Dim MyDs3 As DataSet
            Dim maxn As Integer

            ' The brackets let the table name contain spaces. Its row for the sequence value
            ' supplies itemtypename (column 1) and sportpd (column 3).
            StrSQL = "SELECT istype,itemtypename,itemplaytouid,sportpd FROM [" + itemname + "] WHERE itemsequence=?"
            myConn3.Open()

            MyDs3 = New DataSet
            ' Skips the query when the named table is absent, so maxn becomes 0 and the warning
            ' below is shown instead of Fill raising an error.
            If TableExists(myConn3, itemname) Then
                MyAdapter3 = New OleDb.OleDbDataAdapter(StrSQL, myConn3)
                MyAdapter3.SelectCommand.Parameters.AddWithValue("?", iid)
                MyAdapter3.Fill(MyDs3, "a1")
            End If
            myConn3.Close()
            ' The "a1" table only exists if Fill ran, so this check is needed before reading the
            ' row count.
            maxn = If(MyDs3.Tables.Contains("a1"), MyDs3.Tables("a1").Rows.Count, 0)
            If maxn > 0 Then
                If (IsDBNull(MyDs3.Tables("a1").Rows(0).Item(1)) = False) Then
                    ModuleMain.ItemType = MyDs3.Tables("a1").Rows(0).Item(1)
                Else
                    ModuleMain.ItemType = ""
                End If
                If (IsDBNull(MyDs3.Tables("a1").Rows(0).Item(3)) = False) Then
                    ModuleMain.SportPD = MyDs3.Tables("a1").Rows(0).Item(3)
                Else
                    ModuleMain.SportPD = ""
                End If

            Else
                MsgBox("该项目名称的项目库是旧版本，你需要重新录入该项目的组或者项目，因为没有找到序列，使用组模式录入！", MsgBoxStyle.Critical, "提示")

            End If

        End If

        ' Clears the rows of the itemnames lookup so the DataSet holds only the items rows that
        ' follow.
        MyDs.Clear()
        ' In items, the itemtype column is matched against the group name. Both queries fill the
        ' same "items" table, so the rows of the selected sequence come first, followed by every
        ' other sequence in ascending order.
        StrSQL1 = "Select itemsequence,itemtext,itemtext2,itemplay,itemplaytouid From items where itemname=? AND itemtype=? AND itemsequence=? ORDER BY itemsequence ASC"
        MyAdapter2 = New OleDb.OleDbDataAdapter(StrSQL1, myConn2)
        MyAdapter2.SelectCommand.Parameters.AddWithValue("?", ModuleMain.ItemName)
        MyAdapter2.SelectCommand.Parameters.AddWithValue("?", ModuleMain.GroupName)
        MyAdapter2.SelectCommand.Parameters.AddWithValue("?", ModuleMain.ItemSequence)
        MyAdapter2.Fill(MyDs, "items")

        StrSQL1 = "Select itemsequence,itemtext,itemtext2,itemplay,itemplaytouid From items where itemname=? AND itemtype=? AND itemsequence<>? ORDER BY itemsequence ASC"
        MyAdapter2 = New OleDb.OleDbDataAdapter(StrSQL1, myConn2)
        MyAdapter2.SelectCommand.Parameters.AddWithValue("?", ModuleMain.ItemName)
        MyAdapter2.SelectCommand.Parameters.AddWithValue("?", ModuleMain.GroupName)
        MyAdapter2.SelectCommand.Parameters.AddWithValue("?", ModuleMain.ItemSequence)
        MyAdapter2.Fill(MyDs, "items")
        myConn2.Close()
        ' Removes the previous search's rows before the new ones are added.
        Grid1.Rows = 1
        j = MyDs.Tables("items").Rows.Count

        For i = 0 To j - 1
            If IsDBNull(MyDs.Tables("items").Rows(i).Item(0)) = True Then
                SerialName = ""
            Else
                SerialName = MyDs.Tables("items").Rows(i).Item(0)

            End If

            ' The raw itemtext is shown through IdToName in column 2 and also kept unchanged in
            ' hidden column 6 for saving.
            PointName = MyDs.Tables("items").Rows(i).Item(1)
            ItemText2 = MyDs.Tables("items").Rows(i).Item(2)

            If IsDBNull(MyDs.Tables("items").Rows(i).Item(4)) = True Then
                PlayToUid = ""
            Else
                PlayToUid = MyDs.Tables("items").Rows(i).Item(4)
            End If

            If IsDBNull(MyDs.Tables("items").Rows(i).Item(3)) = True Then
                PlayName = ""
            Else
                PlayName = MyDs.Tables("items").Rows(i).Item(3)
            End If

            Dim r As FlexCell.Range

            ' The tab-separated fields map to columns 1 to 5, in the header order, and the hidden 6.
            Grid1.AddItem(SerialName + ControlChars.Tab + ModuleMain.IdToName(PointName) + ControlChars.Tab + ItemText2 + ControlChars.Tab + PlayName + ControlChars.Tab + PlayToUid + ControlChars.Tab + PointName, True)
            ' The new row's template is compared with the row above it; for the first data row
            ' that is the header text. haveit flips whenever the template changes, so consecutive
            ' rows with one template share a shade. For templates A, A, B the rows get True, True,
            ' False.
            If PlayName <> Grid1.Cell(Grid1.Rows - 2, 4).Text Then
                haveit = Not haveit
            End If
            ' Only the visible columns 1 to 5 are shaded.
            r = Grid1.Range(Grid1.Rows - 1, 1, Grid1.Rows - 1, 5)
            If haveit = True Then
                r.BackColor = Color.FromArgb(231, 235, 247)
            Else
                r.BackColor = Color.FromArgb(239, 243, 255)
            End If
            r = Nothing
        Next i

    End Sub

    ''' <summary>
    ''' Writes each grid row's trimmed template and count back to items for the current item and
    ''' group, opening and closing the connection once per row.
    ''' </summary>
    Private Sub Buttonsave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttonsave.Click
        Dim StrSQL As String
        StrSQL = ""
        Dim StrSQL2 As String
        StrSQL2 = ""
        Dim myConn2 As New OleDb.OleDbConnection(ADOConnectionSTRB + ModuleMain.OpenFileName)
        Dim iid As String
        Dim ItemText As String
        Dim ItemText2 As String
        Dim MyCommand As OleDb.OleDbCommand
        Dim MyCommand2 As OleDb.OleDbCommand

        iid = ""
        ItemText = ""
        ItemText2 = ""

        ' Rows that have a sequence in column 1 are matched by itemsequence and their own itemtext
        ' (column 6); other rows are matched by the column 2 text.
        For i = 0 To Grid1.Rows - 1
            ' Column 1 holds the sequence, so non-empty rows take the sequence path; the header
            ' row's text counts as non-empty too.
            If Trim(Grid1.Cell(i, 1).Text) <> "" Then
                iid = Trim(Grid1.Cell(i, 1).Text)
                StrSQL = "UPDATE items SET itemplay=?,itemplaytouid=? Where itemsequence=? AND itemname=? AND itemtype=? AND itemtext=? ORDER BY itemsequence ASC"
                myConn2.Open()

                MyCommand = New OleDb.OleDbCommand(StrSQL, myConn2)
                ' Parameters are added in the order of the "?" markers: the two SET values first,
                ' then the WHERE values.
                MyCommand.Parameters.AddWithValue("?", Trim(Grid1.Cell(i, 4).Text))
                MyCommand.Parameters.AddWithValue("?", Trim(Grid1.Cell(i, 5).Text))
                MyCommand.Parameters.AddWithValue("?", iid)
                MyCommand.Parameters.AddWithValue("?", ModuleMain.ItemName)
                MyCommand.Parameters.AddWithValue("?", ModuleMain.GroupName)
                MyCommand.Parameters.AddWithValue("?", Grid1.Cell(i, 6).Text)
                MyCommand.ExecuteNonQuery()
                MyCommand = Nothing
                myConn2.Close()

            Else
                ' Rows without a sequence are matched on the column 2 display text and on the
                ' sequence chosen in ModuleMain.
                ItemText = Trim(Grid1.Cell(i, 2).Text)
                StrSQL = "UPDATE items SET itemplay=?,itemplaytouid=? Where itemtext=? AND itemname=? AND itemtype=? AND itemsequence=? ORDER BY itemsequence ASC"

                myConn2.Open()

                MyCommand2 = New OleDb.OleDbCommand(StrSQL, myConn2)
                MyCommand2.Parameters.AddWithValue("?", Trim(Grid1.Cell(i, 4).Text))
                MyCommand2.Parameters.AddWithValue("?", Trim(Grid1.Cell(i, 5).Text))
                MyCommand2.Parameters.AddWithValue("?", ItemText)
                MyCommand2.Parameters.AddWithValue("?", ModuleMain.ItemName)
                MyCommand2.Parameters.AddWithValue("?", ModuleMain.GroupName)
                MyCommand2.Parameters.AddWithValue("?", ModuleMain.ItemSequence)
                MyCommand2.ExecuteNonQuery()
                MyCommand2 = Nothing
                myConn2.Close()
            End If

        Next i
        ' The message is shown after the loop whatever number of rows each UPDATE changed.
        MsgBox("保存数据成功！！", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "提示")

    End Sub

    ''' <summary>
    ''' Renumbers the template column as codes shared by runs of equal templates, and fills the
    ''' count column from the PaoDao entry for SportPD. When a selection starting below the header
    ''' exists, its first row's template is first copied to all selected rows, which joins them into
    ''' one run.
    ''' </summary>
    Private Sub ButtonHB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonHB.Click

        Dim k As Integer
        Dim j As Integer
        Dim n As Integer
        Dim T2 As String


        If Grid1.Rows = 1 Then
            MsgBox("表格中没有数据", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "提示")
            Return
        End If
        k = 0
        Dim iNumber As Integer
        Dim TheRange() As String
        Dim isdontworry As Boolean

        Dim newstr As String
        Dim tmp As String

        iNumber = 1
        isdontworry = False

        If Grid1.Selection.FirstRow <> 0 Then
            T2 = Grid1.Cell(Grid1.Selection.FirstRow, 4).Text
            For j = Grid1.Selection.FirstRow To Grid1.Selection.LastRow
                Grid1.Cell(j, 4).Text = T2
            Next j
        End If


        T2 = Grid1.Cell(1, 4).Text
        '获取相同播报的总数
        For j = 1 To Grid1.Rows - 1
            ' Counts runs of consecutive equal templates, not distinct values; A, B, A counts 3.
            If Grid1.Cell(j, 4).Text <> T2 Then
                T2 = Grid1.Cell(j, 4).Text
                iNumber = iNumber + 1
            End If
        Next

        n = iNumber

        '获取要A1的数
        tmp = CStr(n)
        iNumber = 1
        ' Codes are the run count, "A", then the run number padded with zeros to the width of the
        ' count. With 12 runs the codes are "12A01", "12A02" up to "12A12".
        newstr = "01"
        For k = newstr.Length To tmp.Length - 1
            newstr = "0" + newstr
        Next

        T2 = Grid1.Cell(1, 4).Text
        k = 0
        Dim sportper As String
        ' Int truncates SportPD to pick the PaoDao entry, and its '#'-separated pieces give one
        ' count value per position in a run.
        sportper = ModuleMain.PaoDao(Int(ModuleMain.SportPD))
        TheRange = sportper.Split("#")

        For j = 1 To Grid1.Rows - 1
            ' k is the 1-based position of the row within its run: the first row matches T2, so k
            ' goes from 0 to 1, and each new run resets it to 1.
            If Grid1.Cell(j, 4).Text <> T2 Then
                T2 = Grid1.Cell(j, 4).Text

                iNumber = iNumber + 1
                newstr = CStr(iNumber)
                For k = newstr.Length To tmp.Length - 1
                    newstr = "0" + newstr
                Next
                k = 1
            Else
                k = k + 1
            End If

            Grid1.Cell(j, 4).Text = tmp + "A" + newstr

            ' For typed items, only the first SportPD rows of a run receive a value; later rows
            ' keep their old count and raise the warning below.
            If (ModuleMain.ItemType <> "0") And (ModuleMain.ItemType <> "未定") Then

                If k <= CDbl(ModuleMain.SportPD) Then
                    Grid1.Cell(j, 5).Text = TheRange(k - 1)
                Else
                    isdontworry = True
                End If

            Else
                ' Untyped items take range entries while k is below the number of pieces and then
                ' write k itself. With four pieces, positions 1 to 3 get entries 0 to 2 and
                ' position 4 gets "4".
                If k < TheRange.Length Then
                    Grid1.Cell(j, 5).Text = TheRange(k - 1)
                Else
                    Grid1.Cell(j, 5).Text = CStr(k)
                End If
            End If

        Next

        If isdontworry Then
            MsgBox("播报内容中有些播报点数超出了体育项目默认的点数，请手动修改！", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "提示")
        End If
    End Sub

    ''' <summary>
    ''' The restriction array is catalog, schema, table name and table type, so only the table name
    ''' filters the Tables schema. The function returns True when at least one row matches.
    ''' </summary>
    Private Function TableExists(ByVal conn As OleDb.OleDbConnection, ByVal tableName As String) As Boolean
        Dim schema As DataTable = conn.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, tableName, Nothing})
        Return schema IsNot Nothing AndAlso schema.Rows.Count > 0
    End Function

    ''' <summary>
    ''' Hides the help panel that Buttonhelp_Click shows.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Panel1.Visible = False
    End Sub

    Private Sub Buttonhelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttonhelp.Click
        Panel1.Visible = True
    End Sub
End Class
End Namespace
