' Loads plan items into two grids and writes the rows of the visible tab into table 計劃項目記錄Master
' of the database named by OpenFileName. Grid1 (tab 0) is filled from 計劃項目Master of another .mdb
' file chosen by the user. Grid2 is filled from the first sheet of an .xls workbook whose header
' row must match a template. ButtonExcelM_Click exports that template from Grid2 and then resets
' Grid2. OK_Button_Click inserts or updates one database row per grid row. The module-level
' oldfilename lets the form open a file on load without a dialog, and the open handler clears it
' once it has been read.
Namespace drareno
Public Class ProRecordIn
    '消息框标题; Access (Jet 4.0) 连接串前缀: strconn & 数据库文件
    Private Const Title As String = "提示"
    Private Const strconn As String = ConnStr1

    ''' <summary>
    ''' Gives both grids the same layout: ten columns, where column 0 has no header text and columns
    ''' 1–9 carry the field names, and Rows = 1 leaves only the header row. When oldfilename is set,
    ''' the form calls the open handler directly, so Grid1 is filled at load time without the file
    ''' dialog.
    ''' </summary>
    Private Sub ProRecordIn_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With Grid1
            .Rows = 1
            .Cols = 10
            .AllowUserSort = True
            .DisplayFocusRect = False
            .ExtendLastCol = True
            .DisplayRowArrow = True
            .BoldFixedCell = False

            .Cell(0, 1).Text = "運動名稱"
            .Cell(0, 2).Text = "組別C"
            .Cell(0, 3).Text = "組別I"
            .Cell(0, 4).Text = "組別G"
            .Cell(0, 5).Text = "項目名稱"
            .Cell(0, 6).Text = "運動場地"
            .Cell(0, 7).Text = "開始時間"
            .Cell(0, 8).Text = "運動時間"
            .Cell(0, 9).Text = "起跑數目"
        End With
        With Grid2
            .Rows = 1
            .Cols = 10
            .AllowUserSort = True
            .DisplayFocusRect = False
            .ExtendLastCol = True
            .DisplayRowArrow = True
            .BoldFixedCell = False

            .Cell(0, 1).Text = "運動名稱"
            .Cell(0, 2).Text = "組別C"
            .Cell(0, 3).Text = "組別I"
            .Cell(0, 4).Text = "組別G"
            .Cell(0, 5).Text = "項目名稱"
            .Cell(0, 6).Text = "運動場地"
            .Cell(0, 7).Text = "開始時間"
            .Cell(0, 8).Text = "運動時間"
            .Cell(0, 9).Text = "起跑數目"
        End With

        If oldfilename <> "" Then
            OpenButtion_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Doubles every single quote so grid text can sit inside a '...' literal in the SQL built
    ''' below; for example O'Neil becomes O''Neil. No other character is changed.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function

    ''' <summary>
    ''' For each data row of the grid on the active tab, checks that columns 1–8 are filled. It then
    ''' looks for existing rows with the same 運動名稱, 組別C and 組別I, inserts the row when none match and
    ''' updates when any match. A row with a blank is reported by its number and skipped, and the
    ''' loop goes on. No transaction is used, so on an exception the rows already written stay
    ''' written; the catch shows one message and the form stays open.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim i As Integer
        Dim j As Integer
        Dim myTable As DataSet
        Dim sqlstr As String = ""
        Dim SQL As String
        Dim sql1 As String
        Dim strs As Boolean
        Dim myAdapter As OleDb.OleDbDataAdapter
        Dim dbConnection As OleDb.OleDbConnection

        Try

            ' One connection object serves every row; it is opened before each lookup and closed
            ' after that row's insert or update.
            dbConnection = New System.Data.OleDb.OleDbConnection(strconn & OpenFileName)
            myTable = New DataSet
            Dim j1 As Integer
            Dim cmd As OleDb.OleDbCommand
            Dim cmd1 As OleDb.OleDbCommand
            If TabControl1.SelectedIndex = 0 Then
                For j1 = 1 To Grid1.Rows - 1
                    ' And (not AndAlso) evaluates all eight tests; the result is True only when
                    ' columns 1–8 are all non-empty. Column 9 is not tested, so an empty 起跑數目 is
                    ' still written as ''.
                    strs = CBool(Grid1.Cell(j1, 1).Text <> "" And Grid1.Cell(j1, 2).Text <> "" And Grid1.Cell(j1, 3).Text <> "" And Grid1.Cell(j1, 4).Text <> "" And Grid1.Cell(j1, 5).Text <> "" And Grid1.Cell(j1, 6).Text <> "" And Grid1.Cell(j1, 7).Text <> "" And Grid1.Cell(j1, 8).Text <> "")
                    If strs Then
                        ' The lookup and the update below both match 運動名稱, 組別C and 組別I.
                        SQL = "select * from 計劃項目記錄Master where 運動名稱='" & SqlText(Grid1.Cell(j1, 1).Text) & "' and 組別C='" & SqlText(Grid1.Cell(j1, 2).Text) & "'  and 組別I='" & SqlText(Grid1.Cell(j1, 3).Text) & "'"
                        dbConnection.Open()
                        myAdapter = New OleDb.OleDbDataAdapter(SQL, dbConnection)
                        ' Fill appends into the same "records" table on every row. The Clear after
                        ' the write keeps the count limited to the current row's matches; without
                        ' it, every row after a matched one would see a count of at least 1 and be
                        ' updated instead of inserted.
                        myAdapter.Fill(myTable, "records")
                        i = myTable.Tables("records").Rows.Count
                        ' A count of 0 means no stored row has this 運動名稱/組別C/組別I, so all nine grid
                        ' columns are inserted as text literals. If the table already holds one
                        ' such row, the count is 1 and the update branch runs.
                        If i < 1 Then
                            sql1 = "insert into 計劃項目記錄Master(運動名稱,組別C,組別I,組別G,項目名稱,運動場地,開始時間,運動時間,起跑數目) values('" & SqlText(Grid1.Cell(j1, 1).Text) & "','" & SqlText(Grid1.Cell(j1, 2).Text) & "','" & SqlText(Grid1.Cell(j1, 3).Text) & "','" & SqlText(Grid1.Cell(j1, 4).Text) & "','" & SqlText(Grid1.Cell(j1, 5).Text) & "','" & SqlText(Grid1.Cell(j1, 6).Text) & "','" & SqlText(Grid1.Cell(j1, 7).Text) & "','" & SqlText(Grid1.Cell(j1, 8).Text) & "','" & SqlText(Grid1.Cell(j1, 9).Text) & "')"
                            cmd = New System.Data.OleDb.OleDbCommand(sql1, dbConnection)
                            cmd.ExecuteNonQuery()
                        Else
                            ' The update sets columns 3–9 on every stored row that matches the
                            ' three key values, not only on the first.
                            sqlstr = "update 計劃項目記錄Master set 組別I='" & SqlText(Grid1.Cell(j1, 3).Text) & "',組別G='" & SqlText(Grid1.Cell(j1, 4).Text) & "',項目名稱='" & SqlText(Grid1.Cell(j1, 5).Text) & "',運動場地='" & SqlText(Grid1.Cell(j1, 6).Text) & "',開始時間='" & SqlText(Grid1.Cell(j1, 7).Text) & "',運動時間='" & SqlText(Grid1.Cell(j1, 8).Text) & "',起跑數目='" & SqlText(Grid1.Cell(j1, 9).Text) & "' where 運動名稱='" & SqlText(Grid1.Cell(j1, 1).Text) & "' and 組別C='" & SqlText(Grid1.Cell(j1, 2).Text) & "' and 組別I='" & SqlText(Grid1.Cell(j1, 3).Text) & "'"
                            cmd1 = New System.Data.OleDb.OleDbCommand(sqlstr, dbConnection)
                            cmd1.ExecuteNonQuery()
                        End If
                        myTable.Tables("records").Clear()
                        dbConnection.Close()
                    Else
                        ' j1 is the grid row index, and the first data row is 1.
                        MsgBox("第" & j1 & "行資料空值,請檢查", MsgBoxStyle.Critical, Title)
                    End If
                Next
                ' Shown after the loop however many rows were skipped.
                MsgBox("計劃表檔案讀取完成,請檢查!", vbInformation, Title)
            Else
                ' Same logic as the Grid1 branch, reading Grid2 columns 1–9 in the same positions.
                For j1 = 1 To Grid2.Rows - 1
                    strs = CBool(Grid2.Cell(j1, 1).Text <> "" And Grid2.Cell(j1, 2).Text <> "" And Grid2.Cell(j1, 3).Text <> "" And Grid2.Cell(j1, 4).Text <> "" And Grid2.Cell(j1, 5).Text <> "" And Grid2.Cell(j1, 6).Text <> "" And Grid2.Cell(j1, 7).Text <> "" And Grid2.Cell(j1, 8).Text <> "")
                    If strs Then
                        SQL = "select * from 計劃項目記錄Master where 運動名稱='" & SqlText(Grid2.Cell(j1, 1).Text) & "' and 組別C='" & SqlText(Grid2.Cell(j1, 2).Text) & "'  and 組別I='" & SqlText(Grid2.Cell(j1, 3).Text) & "'"
                        dbConnection.Open()
                        myAdapter = New OleDb.OleDbDataAdapter(SQL, dbConnection)
                        myAdapter.Fill(myTable, "records")
                        i = myTable.Tables("records").Rows.Count
                        If i < 1 Then
                            sql1 = "insert into 計劃項目記錄Master(運動名稱,組別C,組別I,組別G,項目名稱,運動場地,開始時間,運動時間,起跑數目) values('" & SqlText(Grid2.Cell(j1, 1).Text) & "','" & SqlText(Grid2.Cell(j1, 2).Text) & "','" & SqlText(Grid2.Cell(j1, 3).Text) & "','" & SqlText(Grid2.Cell(j1, 4).Text) & "','" & SqlText(Grid2.Cell(j1, 5).Text) & "','" & SqlText(Grid2.Cell(j1, 6).Text) & "','" & SqlText(Grid2.Cell(j1, 7).Text) & "','" & SqlText(Grid2.Cell(j1, 8).Text) & "','" & SqlText(Grid2.Cell(j1, 9).Text) & "')"
                            cmd = New System.Data.OleDb.OleDbCommand(sql1, dbConnection)
                            cmd.ExecuteNonQuery()
                        Else
                            sqlstr = "update 計劃項目記錄Master set 組別I='" & SqlText(Grid2.Cell(j1, 3).Text) & "',組別G='" & SqlText(Grid2.Cell(j1, 4).Text) & "',項目名稱='" & SqlText(Grid2.Cell(j1, 5).Text) & "',運動場地='" & SqlText(Grid2.Cell(j1, 6).Text) & "',開始時間='" & SqlText(Grid2.Cell(j1, 7).Text) & "',運動時間='" & SqlText(Grid2.Cell(j1, 8).Text) & "',起跑數目='" & SqlText(Grid2.Cell(j1, 9).Text) & "' where 運動名稱='" & SqlText(Grid2.Cell(j1, 1).Text) & "' and 組別C='" & SqlText(Grid2.Cell(j1, 2).Text) & "' and 組別I='" & SqlText(Grid2.Cell(j1, 3).Text) & "'"
                            cmd1 = New System.Data.OleDb.OleDbCommand(sqlstr, dbConnection)
                            cmd1.ExecuteNonQuery()
                        End If
                        myTable.Tables("records").Clear()
                        dbConnection.Close()
                    Else
                        MsgBox("第" & j1 & "行資料空值,請檢查", MsgBoxStyle.Critical, Title)
                    End If
                Next
                MsgBox("Excel資料讀取完成,請檢查!", vbInformation, Title)
            End If

            ' Reached only when no exception occurred; the caller receives OK.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            MsgBox("讀取資料發錯,請檢查", MsgBoxStyle.Critical, Title)
        End Try
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Takes oldfilename when it is set; otherwise it asks for an .mdb file, starting in
    ''' FileDBPath, and a cancelled dialog gives "", so nothing more happens. It refuses the
    ''' database already in use (OpenFileName). For any other file, it shows the first field of the
    ''' first 密碼檔案 row after RegUnit, counts 計劃項目記錄Master rows for the empty-result message, and
    ''' loads 計劃項目Master ordered by 項目序號 into Grid1.
    ''' </summary>
    Private Sub OpenButtion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenButtion.Click
        Dim m As Integer
        Dim j As Integer
        ' Grid1 is emptied before the file is chosen, so a cancelled dialog or a refused file also
        ' leaves it empty.
        Grid1.Rows = 1
        Dim rename As Double
        Dim myTable As DataSet
        Dim DBadapter As OleDb.OleDbDataAdapter
        Dim sqlstr As String
        Dim sqlName As String
        Dim sqlCJ As String
        Dim sqlItem As String
        Dim sqlItemCJ As String
        Dim sqlChangdi As String
        Dim sqlkstime As String
        Dim sqlyunshutime As String
        Dim sqlqipaoshu As String
        Dim sqlzubie As String
        Dim m1 As Integer
        Dim dbConnection As OleDb.OleDbConnection
        Dim filedialog As String
        Dim RecordCount1 As Integer
        Dim RecordCount As Integer
        If oldfilename = "" Then
            Dim ofd As New OpenFileDialog()
            ofd.InitialDirectory = FileDBPath
            ofd.Filter = "*.peldafen files|*.mdb"
            ofd.ShowDialog(Me)
            filedialog = ofd.FileName
        Else
            filedialog = oldfilename
        End If
        ' Clearing this here means later clicks on the button always show the dialog.
        oldfilename = ""
        Try

            If filedialog <> "" Then
                If OpenFileName <> filedialog Then
                    dbConnection = New System.Data.OleDb.OleDbConnection(strconn & filedialog)
                    myTable = New DataSet
                    dbConnection.Open()
                    DBadapter = New OleDb.OleDbDataAdapter("select  * from 密碼檔案", dbConnection)
                    DBadapter.Fill(myTable, "records")
                    ' Count minus one, so -1 means the table is empty and row 0 is read only when
                    ' at least one row exists.
                    RecordCount1 = myTable.Tables("records").Rows.Count - 1
                    If RecordCount1 >= 0 Then
                        TextBox1.Text = RegUnit & myTable.Tables("records").Rows(0).Item(0)
                    End If
                    sqlstr = "Select *From 計劃項目記錄Master  order by 開始時間"
                    DBadapter = New OleDb.OleDbDataAdapter(sqlstr, dbConnection)
                    DBadapter.Fill(myTable, "計劃項目記錄Master")
                    ' Holds the row count minus one, so the "has records" messages at the branch
                    ' below need at least two rows in 計劃項目記錄Master. With three rows, the message
                    ' reports 2.
                    RecordCount = myTable.Tables("計劃項目記錄Master").Rows.Count - 1
                    ' Removes the rows from both tables in the DataSet, so the next fill starts
                    ' with no rows.
                    myTable.Clear()
                    ' RecordWay = 1 keeps only items flagged 是否正選, 是否預賽 or 是否決賽; any other value
                    ' loads every item.
                    If RecordWay = 1 Then
                        sqlstr = "Select *From  計劃項目Master  where 是否正選=true or 是否預賽=true or 是否決賽=true order by  項目序號"
                    Else
                        sqlstr = "Select *From  計劃項目Master   order by  項目序號"
                    End If
                    DBadapter = New OleDb.OleDbDataAdapter(sqlstr, dbConnection)
                    DBadapter.Fill(myTable, "計劃項目記錄Master")
                    dbConnection.Close()
                    m1 = myTable.Tables("計劃項目記錄Master").Rows.Count - 1
                    If m1 >= 0 Then
                        ' Fields 1–9 of each row fill grid columns 1–9 in order. DBNull becomes ""
                        ' except for field 9, which defaults to 男子組, and field 7, which becomes
                        ' 00:00:00 when it is not a date.
                        For j = 0 To m1
                            If IsDBNull(myTable.Tables("計劃項目記錄Master").Rows(j).Item(1)) Then
                                sqlName = ""
                            Else
                                sqlName = myTable.Tables("計劃項目記錄Master").Rows(j).Item(1)
                            End If
                            If IsDBNull(myTable.Tables("計劃項目記錄Master").Rows(j).Item(2)) Then
                                sqlCJ = ""
                            Else
                                sqlCJ = myTable.Tables("計劃項目記錄Master").Rows(j).Item(2)
                            End If
                            If IsDBNull(myTable.Tables("計劃項目記錄Master").Rows(j).Item(3)) Then
                                sqlItem = ""
                            Else
                                sqlItem = myTable.Tables("計劃項目記錄Master").Rows(j).Item(3)
                            End If
                            If IsDBNull(myTable.Tables("計劃項目記錄Master").Rows(j).Item(4)) Then
                                sqlItemCJ = ""
                            Else
                                sqlItemCJ = myTable.Tables("計劃項目記錄Master").Rows(j).Item(4)
                            End If
                            If IsDBNull(myTable.Tables("計劃項目記錄Master").Rows(j).Item(5)) Then
                                sqlChangdi = ""
                            Else
                                sqlChangdi = myTable.Tables("計劃項目記錄Master").Rows(j).Item(5)
                            End If
                            If IsDBNull(myTable.Tables("計劃項目記錄Master").Rows(j).Item(6)) Then
                                sqlkstime = ""
                            Else
                                sqlkstime = myTable.Tables("計劃項目記錄Master").Rows(j).Item(6)
                            End If
                            ' A numeric start value goes through dec_cj_num with the Get_ItemCJGS
                            ' result for this 運動名稱 and 組別C; non-numeric text is shown unchanged.
                            If IsNumeric(sqlkstime) Then
                                sqlkstime = dec_cj_num(Get_ItemCJGS(sqlName, sqlCJ), sqlkstime, True)
                            End If
                            ' A date value is shown as 24-hour HH:mm:ss, so a time of 2:05:09 PM
                            ' becomes "14:05:09".
                            If IsDate(myTable.Tables("計劃項目記錄Master").Rows(j).Item(7)) Then
                                sqlyunshutime = myTable.Tables("計劃項目記錄Master").Rows(j).Item(7)
                                sqlyunshutime = Format(CDate(sqlyunshutime), "HH:mm:ss")
                            Else
                                sqlyunshutime = "00:00:00"
                            End If
                            If IsDBNull(myTable.Tables("計劃項目記錄Master").Rows(j).Item(8)) Then
                                sqlqipaoshu = ""
                            Else
                                sqlqipaoshu = myTable.Tables("計劃項目記錄Master").Rows(j).Item(8)
                            End If
                            If IsDBNull(myTable.Tables("計劃項目記錄Master").Rows(j).Item(9)) Then
                                sqlzubie = "男子組"
                            Else
                                sqlzubie = myTable.Tables("計劃項目記錄Master").Rows(j).Item(9)
                            End If
                            Grid1.AddItem(sqlName & vbTab & sqlCJ & vbTab & sqlItem & vbTab & sqlItemCJ & vbTab & sqlChangdi & vbTab & sqlkstime & vbTab & sqlyunshutime & vbTab & sqlqipaoshu & vbTab & sqlzubie, True)
                        Next
                        myTable = Nothing
                        DBadapter = Nothing
                    Else
                        ' Reached when the 計劃項目Master query returned no rows; the message depends
                        ' on RecordWay and on how many 計劃項目記錄Master rows were counted.
                        If RecordCount > 0 Then
                            If RecordWay = 1 Then
                                MsgBox("計劃項目記錄:" & RecordCount & "行記錄, 沒有正/預/決賽項目", MsgBoxStyle.Information, Title)
                            Else
                                MsgBox("計劃項目記錄:" & RecordCount & "行記錄, 計劃項目為空", MsgBoxStyle.Information, Title)
                            End If
                        Else
                            MsgBox("計劃項目記錄為空", MsgBoxStyle.Information, Title)
                        End If
                    End If
                Else
                    ' Returns after the message; Grid1 has already been reset.
                    MsgBox("不能打開正在使用的運動資料.", MsgBoxStyle.Critical, Title)
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            MsgBox("打開文件發錯,請檢查", MsgBoxStyle.Critical, Title)
        End Try

    End Sub

    ''' <summary>
    ''' Builds the import template. It writes the nine header texts into data row 1, hides row 0 by
    ''' setting its height to 0, and exports Grid2 to the chosen .xls file. Grid2 is then rebuilt to
    ''' the same header-only state as at load, even when the save dialog was cancelled, so any rows
    ''' imported earlier are discarded.
    ''' </summary>
    Private Sub ButtonExcelM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonExcelM.Click
        Dim InputFileName As String
        SaveFileDialog.InitialDirectory = System.IO.Directory.GetCurrentDirectory()
        SaveFileDialog.Filter = "Execel 文件|*.xls"
        SaveFileDialog.FileName = "計劃表范本"
        If SaveFileDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            InputFileName = SaveFileDialog.FileName
        Else
            InputFileName = ""
        End If
        With Grid2
            .Rows = 2
            .Cell(1, 1).Text = "運動名稱"
            .Cell(1, 2).Text = "組別C"
            .Cell(1, 3).Text = "組別I"
            .Cell(1, 4).Text = "組別G"
            .Cell(1, 5).Text = "項目名稱"
            .Cell(1, 6).Text = "運動場地"
            .Cell(1, 7).Text = "開始時間"
            .Cell(1, 8).Text = "運動時間"
            .Cell(1, 9).Text = "起跑數目"
            .Row(0).Height = 0
        End With
        If InputFileName <> "" Then
            ' The Boolean returned by ExportToExcel alone decides which message is shown.
            If Grid2.ExportToExcel(InputFileName, False, False) Then
                MsgBox("范本成功存入Excel中.", MsgBoxStyle.Information, Title)
            Else
                MsgBox("文件存入Excel中失敗!", vbExclamation, Title)
            End If
        End If
        ' Runs whether or not a file was written; it restores row 0's height and the header texts
        ' that the template step changed.
        With Grid2
            .Rows = 1
            .Cols = 10
            .Row(0).Height = 20
            .AllowUserSort = True
            .DisplayFocusRect = False
            .ExtendLastCol = True
            .DisplayRowArrow = True
            .BoldFixedCell = False
            .Cell(0, 1).Text = "運動名稱"
            .Cell(0, 2).Text = "組別C"
            .Cell(0, 3).Text = "組別I"
            .Cell(0, 4).Text = "組別G"
            .Cell(0, 5).Text = "項目名稱"
            .Cell(0, 6).Text = "運動場地"
            .Cell(0, 7).Text = "開始時間"
            .Cell(0, 8).Text = "運動時間"
            .Cell(0, 9).Text = "起跑數目"
        End With
    End Sub

    ''' <summary>
    ''' Reads the first worksheet of a chosen .xls file with Aspose.Cells. Row 0 must hold the nine
    ''' header texts in columns 0–8 in template order; the first mismatch is reported and nothing is
    ''' loaded. Each data row from 1 to MaxDataRow becomes one Grid2 row when columns 0 and 1 and
    ''' the cleaned column 5 are non-empty, and grid columns 1–9 take sheet columns 0–8 in order.
    ''' </summary>
    Private Sub ButtonEin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEin.Click
        Dim InputFileName As String
        Dim dosfileName As String
        Dim MyXlsDoc As Aspose.Cells.Workbook
        Dim MySheet As Aspose.Cells.Worksheet
        Dim j As Integer
        Dim i As Integer
        Dim m1 As String
        Dim yunmname As String
        Dim zubiec As String
        Dim zubiei As String
        Dim zubieg As String
        Dim xiangmu As String
        Dim changdi As String
        Dim kaishiTime As String
        Dim yunshuTime As String
        Dim qipaoshu As String
        Dim Tempstring1 As String
        Dim Changdistring As String
        Dim EndLine1 As String
        Dim TextLine As String
        Dim wrongfile As Boolean
        Dim XiangErrorFile As Boolean
        Dim sqlstrtime As String
        Dim sqlqipaoshu As String
        Dim stringArr As String()
        Dim temp As String
        Dim TempStr As String
        InputFileName = ModuleMain.FileINEXCEL
        makedir(InputFileName)
        Dim filedialog As New OpenFileDialog()
        filedialog.InitialDirectory = InputFileName
        filedialog.Filter = "*.xls files|*.xls"
        filedialog.ShowDialog(Me)
        InputFileName = filedialog.FileName
        If InputFileName <> "" Then
            dosfileName = InputFileName
            ' Grid2 is emptied only after a file has been chosen; cancelling the dialog keeps its
            ' existing rows.
            Grid2.Rows = 1
            MyXlsDoc = New Aspose.Cells.Workbook(dosfileName)
            MySheet = MyXlsDoc.Worksheets(0)
            ' The ElseIf chain stops at the first header that differs, and each comparison is on
            ' the exact cell text.
            If MySheet.Cells.Item(0, 0).Value <> "運動名稱" Then
                MsgBox("對不起,格式不相符<運動名稱>,請按范本重新設定.", MsgBoxStyle.Information, Title)
            ElseIf MySheet.Cells.Item(0, 1).Value <> "組別C" Then
                MsgBox("對不起,格式不相符<組別C>,請按范本重新設定.", MsgBoxStyle.Information, Title)
            ElseIf MySheet.Cells.Item(0, 2).Value <> "組別I" Then
                MsgBox("對不起,格式不相符<組別I>,請按范本重新設定.", MsgBoxStyle.Information, Title)
            ElseIf MySheet.Cells.Item(0, 3).Value <> "組別G" Then
                MsgBox("對不起,格式不相符<組別G>,請按范本重新設定.", MsgBoxStyle.Information, Title)
            ElseIf MySheet.Cells.Item(0, 4).Value <> "項目名稱" Then
                MsgBox("對不起,格式不相符<項目名稱>,請按范本重新設定.", MsgBoxStyle.Information, Title)
            ElseIf MySheet.Cells.Item(0, 5).Value <> "運動場地" Then
                MsgBox("對不起,格式不相符<運動場地>,請按范本重新設定.", MsgBoxStyle.Information, Title)
            ElseIf MySheet.Cells.Item(0, 6).Value <> "開始時間" Then
                MsgBox("對不起,格式不相符<開始時間>,請按范本重新設定.", MsgBoxStyle.Information, Title)
            ElseIf MySheet.Cells.Item(0, 7).Value <> "運動時間" Then
                MsgBox("對不起,格式不相符<運動時間>,請按范本重新設定.", MsgBoxStyle.Information, Title)
            ElseIf MySheet.Cells.Item(0, 8).Value <> "起跑數目" Then
                MsgBox("對不起,格式不相符<起跑數目>,請按范本重新設定.", MsgBoxStyle.Information, Title)
            Else
                ' MaxDataRow is the zero-based index of the last row holding data. The loop starts
                ' at 1 to skip the header, so a sheet with only a header row gives 0 and the loop
                ' body never runs.
                m1 = MySheet.Cells.MaxDataRow
                TextLine = ""
                wrongfile = False
                XiangErrorFile = False
                For j = 1 To m1
                    temp = Trim(MySheet.Cells.Item(j, 5).Value)
                    ' Strips apostrophes, non-breaking spaces (Chr(160)) and ordinary spaces from
                    ' column 5, so "12 34" becomes "1234".
                    temp = Replace(MySheet.Cells.Item(j, 5).Value, "'", "", 1, -1, CompareMethod.Binary)
                    temp = Replace(temp, Chr(160), "", 1, -1, CompareMethod.Binary)
                    temp = Replace(temp, Chr(32), "", 1, -1, CompareMethod.Binary)
                    temp = Replace(temp, "''", "", 1, -1, CompareMethod.Binary)
                    ' A row missing column 0, column 1 or a cleaned column 5 is skipped.
                    ' XiangErrorFile limits the warning to once per import.
                    If MySheet.Cells.Item(j, 0).Value <> "" And MySheet.Cells.Item(j, 1).Value <> "" And temp <> "" Then
                        ' A numeric value goes through dec_cj_num using the Get_ItemCJGS result
                        ' for this row's columns 0 and 1; other text is kept as cleaned.
                        If IsNumeric(temp) Then
                            temp = dec_cj_num(Get_ItemCJGS(MySheet.Cells.Item(j, 0).Value, MySheet.Cells.Item(j, 1).Value), temp, True)
                        End If
                        ' A non-numeric column 8 becomes "0".
                        If IsNumeric(MySheet.Cells.Item(j, 8).Value) Then
                            qipaoshu = MySheet.Cells.Item(j, 8).Value
                        Else
                            qipaoshu = "0"
                        End If
                        If IsDBNull(MySheet.Cells.Item(j, 3).Value) Then
                            kaishiTime = "00:00:00"
                        Else
                            kaishiTime = MySheet.Cells.Item(j, 3).Value
                        End If
                        If IsDBNull(MySheet.Cells.Item(j, 4).Value) Then
                            yunshuTime = "00:00:00"
                        Else
                            yunshuTime = MySheet.Cells.Item(j, 4).Value
                        End If
                        ' A date in column 6 becomes 24-hour HH:mm:ss; anything else becomes
                        ' 00:00:00.
                        If IsDate(MySheet.Cells.Item(j, 6).Value) Then
                            sqlstrtime = Format(CDate(MySheet.Cells.Item(j, 6).Value), "HH:mm:ss")
                        Else
                            sqlstrtime = "00:00:00"
                        End If
                        If IsDBNull(MySheet.Cells.Item(j, 7).Value) Then
                            sqlqipaoshu = "00:00:00"
                        Else
                            sqlqipaoshu = MySheet.Cells.Item(j, 7).Value
                        End If
                        ' Column 2 is trimmed and its tabs and commas are removed. A tab would
                        ' split the AddItem line into extra cells, and a comma would break the
                        ' comma-delimited check that follows.
                        Changdistring = Trim(MySheet.Cells.Item(j, 2).Value)
                        Changdistring = Changdistring.Replace(vbTab, "")
                        Changdistring = Changdistring.Replace(",", "")
                        ' Wrapping both strings in commas matches whole entries only. With
                        ' RecordType "A,B", the value "A" is searched as ",A," inside ",A,B," and
                        ' found, while "AB" is not found.
                        If InStr("," & RecordType & ",", "," & Changdistring & ",") < 1 Then          '''根据纪录类别处理数据
                            ' When the value is not listed, it is replaced by the first entry of
                            ' RecordType, or by all of RecordType when it has no comma. An empty
                            ' RecordType or a lone comma is first set to '全部', quotes included,
                            ' and this changes the module-level value itself.
                            If RecordType = "" Or RecordType = "," Then
                                RecordType = "'全部'"
                            End If
                            If InStr(RecordType, ",") > 0 Then
                                stringArr = RecordType.Split(",")
                                Changdistring = stringArr(0)
                            Else
                                Changdistring = RecordType
                            End If
                            ' wrongfile limits the venue warning to once per import, though every
                            ' unmatched row is still replaced.
                            If wrongfile = False Then
                                MsgBox("運動場地不符, " & RecordType.Replace(",", "'") & " 是有效的運動場地範圍", MsgBoxStyle.Critical, Title)
                                wrongfile = True
                            End If
                        End If
                        ' The grid row is the tab-separated sequence of sheet columns 0, 1, the
                        ' adjusted 2, 3, 4, the cleaned 5, the formatted 6, 7 and 8.
                        EndLine1 = MySheet.Cells.Item(j, 0).Value & Chr(9) & MySheet.Cells.Item(j, 1).Value & Chr(9)
                        EndLine1 = EndLine1 & Changdistring & Chr(9) & kaishiTime & Chr(9)
                        EndLine1 = EndLine1 & yunshuTime & Chr(9) & temp & Chr(9)
                        EndLine1 = EndLine1 & sqlstrtime & Chr(9) & sqlqipaoshu & Chr(9)
                        EndLine1 = EndLine1 & qipaoshu
                        Grid2.AddItem(EndLine1, True)
                    Else
                        If XiangErrorFile = False Then
                            MsgBox("項目組別代碼不許為空!", MsgBoxStyle.Critical, Title)
                            XiangErrorFile = True
                        End If
                    End If
                Next
            End If
            ' Drops the workbook and sheet references once every row has been copied into Grid2.
            MySheet = Nothing
            MyXlsDoc = Nothing
        End If
    End Sub

End Class
End Namespace
