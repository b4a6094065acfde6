' A dialog for editing two coefficient values per unit, kept in a Unit table inside the Jet
' database at OpenFileName. On load, the grid gets a header row, and Unit_List adds one row per
' unit, taking its code and name either from ProUnit or from ProjItemList. Coefficients already
' saved in Unit are filled in for each row. OK makes sure the Unit table exists, then writes every
' grid row back as an insert or an update keyed on code plus name. Each step opens and closes its
' own connection, and both methods first check whether Unit exists before reading or writing it.
Imports System.Data.OleDb
Imports FlexCell.Grid
Imports System.Data


Namespace drareno
Public Class UnitNumfw

    ''' <summary>
    ''' Saves the grid into Unit, closing the dialog with OK only if every row passes the empty-name
    ''' check.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim conn2 As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & OpenFileName)
        conn2.Open()
        Dim tables As DataTable = conn2.GetOleDbSchemaTable(System.Data.OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})
        Dim bExists As Integer = 0
        Dim row As System.Data.DataRow
        For Each row In tables.Rows
            If UCase(row("Table_Name")) = "UNIT" Then ' Jet table names match in any case (the meet file names it "unit")
                bExists = 1
                Exit For
            End If
        Next
        conn2.Close()

        ' A missing Unit table is created here, with all four columns as VARCHAR, so the inserts
        ' below always have a target.
        If bExists = 0 Then
            '生成Unit中表
            Dim CommT As String = "CREATE TABLE Unit(UnitCode VARCHAR,UnitName VARCHAR,UnitNum1 VARCHAR,UnitNum2 VARCHAR)"
            conn2.Open()
            Dim CreTable As OleDbCommand = New OleDbCommand(CommT, conn2)
            CreTable.ExecuteNonQuery()
            CreTable = Nothing
            conn2.Close()
       
        End If

        
        ' Row 0 is the header, so a grid with Rows = 3 gives n = 2 and saves rows 1 and 2.
        Dim n As Integer = Grid1.Rows - 1 '获取行数

        Dim connw As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ModuleMain.OpenFileName)
        Dim ds As New DataSet
        Dim zfcode As Object
        Dim zfname As Object
        Dim rows As Integer  '查询结果记录条数
        connw.Open()
        For i = 1 To n
            Dim zfcodec As String
            Dim zfnamec As String
            Dim strSQLCk, strSQLedit, strSQLadd As String
            zfcodec = Grid1.Cell(i, 1).Text
            zfnamec = Grid1.Cell(i, 2).Text
            ' One empty name stops the whole save and leaves the dialog open. Rows before it have
            ' already been executed and stay written.
            If zfnamec = "" Then
                MsgBox("分厂名称不能为空，请检查单元格名称输入！", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "系统提示")
                connw.Close()
                Exit Sub
            End If
  
            ' A blank or whitespace-only coefficient is stored as DBNull, so the column holds
            ' NULL. Non-blank text is stored as typed, without trimming.
            If Trim(Grid1.Cell(i, 3).Text) = "" Then
                zfcode = DBNull.Value
            Else
                zfcode = Grid1.Cell(i, 3).Text
            End If
            If Trim(Grid1.Cell(i, 4).Text) = "" Then
                zfname = DBNull.Value
            Else
                zfname = Grid1.Cell(i, 4).Text
            End If
            ' OleDb binds "?" parameters by position, so the AddWithValue calls must follow the
            ' order of the placeholders.
            strSQLCk = "SELECT * from Unit " & "WHERE UnitCode=? AND UnitName=?"
            Dim AdapterCk As OleDbDataAdapter = New OleDbDataAdapter(strSQLCk, connw)
            AdapterCk.SelectCommand.Parameters.AddWithValue("?", zfcodec)
            AdapterCk.SelectCommand.Parameters.AddWithValue("?", zfnamec)
            AdapterCk.Fill(ds, "Unit")
            rows = ds.Tables("Unit").Rows.Count
            ' The lookup by code and name decides between insert and update, so each pair maps to
            ' at most one row written by this dialog.
            If rows < 1 Then    '表中无记录，增加记录
                strSQLadd = "Insert Into Unit (UnitCode,UnitName,UnitNum1,UnitNum2) " & "VALUES (?,?,?,?)"
                Dim cmddd As OleDbCommand = New OleDbCommand(strSQLadd, connw)
                cmddd.Parameters.AddWithValue("?", zfcodec)
                cmddd.Parameters.AddWithValue("?", zfnamec)
                cmddd.Parameters.AddWithValue("?", zfcode)
                cmddd.Parameters.AddWithValue("?", zfname)
                cmddd.ExecuteNonQuery()
            Else    '表中已存在记录，更新记录
                strSQLedit = "UPDATE Unit SET UnitNum1=?," & "UnitNum2=? WHERE UnitCode=? AND UnitName=?"
                Dim edit As OleDbCommand = New OleDbCommand(strSQLedit, connw)
                ' The SET values come first and the WHERE keys last, which is the reverse of the
                ' insert's order.
                edit.Parameters.AddWithValue("?", zfcode)
                edit.Parameters.AddWithValue("?", zfname)
                edit.Parameters.AddWithValue("?", zfcodec)
                edit.Parameters.AddWithValue("?", zfnamec)
                edit.ExecuteNonQuery()
            End If

            ' Fill appends to the existing "Unit" table. Without this clear, a match for one row
            ' would still be counted for the next, turning its insert into an update.
            ds.Tables("Unit").Clear()
      

        Next
        connw.Close()
        ' Setting DialogResult tells the caller the coefficients were saved.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()


    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Column 0 is hidden with zero width, and columns 1 and 2 are locked. Only the two coefficient
    ''' columns can be edited, so the code and name keys used by OK match the values the rows were
    ''' loaded with.
    ''' </summary>
    Private Sub UnitNumfw_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '数据初始化
        Grid1.Rows = 1
        Grid1.Row(0).Height = 40
        Grid1.Column(0).Width = 0
        Grid1.Cols = 5
        Grid1.Cell(0, 1).Text = "单位编号"
        Grid1.Cell(0, 2).Text = "单位名称"
        Grid1.Column(1).Locked = True
        Grid1.Column(2).Locked = True

        Grid1.Cell(0, 3).Text = "系数1"
        Grid1.Cell(0, 4).Text = "系数2"
        Grid1.AllowUserSort = True
        Unit_List()
    End Sub

    ''' <summary>
    ''' Fills the grid with one row per unit and, when Unit exists, adds its saved coefficients.
    ''' Blank is used where none are found.
    ''' </summary>
    Private Sub Unit_List()
        '检测表的名称
        Dim conn2 As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & OpenFileName)
        conn2.Open()
        Dim tables As DataTable = conn2.GetOleDbSchemaTable(System.Data.OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})
        Dim bExists As Integer = 0
        Dim row As System.Data.DataRow
        For Each row In tables.Rows
            If UCase(row("Table_Name")) = "UNIT" Then ' Jet table names match in any case (the meet file names it "unit")
                bExists = 1
                Exit For
            End If
        Next
        conn2.Close()

        ' Resets the grid to just the header, so repeated calls don't stack rows.
        Grid1.Rows = 1
        Dim connw As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ModuleMain.OpenFileName)
        Dim ds As New DataSet
        Dim ds2 As New DataSet
        Dim strsql As String
        Dim zfnum1 As String
        Dim zfnum2 As String
        Dim LMAdapter As OleDbDataAdapter

        zfnum1 = ""
        zfnum2 = ""
        Dim zjhm As String


        connw.Open()
        ' When ProUnitItem is True, the first two columns of each ProUnit row are the code and
        ' name. Otherwise the rows are built from ProjItemList.
        If ProUnitItem = True Then
            strsql = "SELECT * FROM ProUnit "
            LMAdapter = New OleDbDataAdapter(strsql, connw)
            ds2.Clear()
            LMAdapter.Fill(ds2, "ProUnit")
            Dim row1 As Integer = ds2.Tables("ProUnit").Rows.Count - 1

            For rowt = 0 To row1
                zfnum1 = ""
                zfnum2 = ""
                If bExists <> 0 Then
                    strsql = "SELECT * FROM Unit WHERE UnitCode=? AND UnitName=?"
                    LMAdapter = New OleDbDataAdapter(strsql, connw)
                    LMAdapter.SelectCommand.Parameters.AddWithValue("?", ds2.Tables("ProUnit").Rows(rowt)(0))
                    LMAdapter.SelectCommand.Parameters.AddWithValue("?", ds2.Tables("ProUnit").Rows(rowt)(1))
                    ' The clear before each Fill makes Rows(0) the match for the current pair, not
                    ' one from an earlier pair.
                    ds.Clear()
                    LMAdapter.Fill(ds, "Unit")
                    If ds.Tables("Unit").Rows.Count > 0 Then
                        ' A NULL coefficient becomes an empty string, so it can be joined into the
                        ' tab-separated row text.
                        zfnum1 = IIf(IsDBNull(ds.Tables("Unit").Rows(0)("UnitNum1")), "", ds.Tables("Unit").Rows(0)("UnitNum1"))
                        zfnum2 = IIf(IsDBNull(ds.Tables("Unit").Rows(0)("UnitNum2")), "", ds.Tables("Unit").Rows(0)("UnitNum2"))
                    End If
                End If
                ' If AddItem throws, the message is shown and only that row is skipped; the loop
                ' goes on with the next ProUnit row.
                Try
                    Grid1.AddItem(ds2.Tables("ProUnit").Rows(rowt)(0) + Chr(9) + ds2.Tables("ProUnit").Rows(rowt)(1) + Chr(9) + zfnum1 + Chr(9) + zfnum2, True)
                Catch ex As Exception
                    MsgBox("单位中单位编号不可重复，请为打印及相关操作考虑，修改相关单位编号！", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "系统提示")
                End Try
            Next
           
        Else
            Dim ds4 As DataSet
            ds4 = New DataSet
            ' Only non-empty unit names count. If there are none, the grid stays with just its
            ' header.
            LMAdapter = New OleDbDataAdapter("SELECT DISTINCT  Unit FROM ProjItemList where Unit<>''", connw)
            LMAdapter.Fill(ds4, "ProjItemList")
            Dim rows4 As Integer
            rows4 = ds4.Tables("ProjItemList").Rows.Count
            If rows4 > 0 Then
                strsql = "SELECT DISTINCT  UnitCode FROM ProjItemList"
                LMAdapter = New OleDbDataAdapter(strsql, connw)
                ds2.Clear()
                LMAdapter.Fill(ds2, "ProjItemList")
                Dim row1 As Integer = ds2.Tables("ProjItemList").Rows.Count - 1

                ' Every distinct UnitCode is paired with every distinct unit name. For example, 2
                ' codes and 3 names give 6 grid rows, each looked up in Unit on its own.
                For rowt = 0 To row1
                    zfnum1 = ""
                    zfnum2 = ""
                    Dim j As Integer = 0
                    ' The coefficients are reset for each unit, so a unit with no Unit row
                    ' shows blank values.
                    For j = 0 To rows4 - 1
                        zjhm = ds4.Tables("ProjItemList").Rows(j)(0)
                        zfnum1 = ""
                        zfnum2 = ""
                        If bExists <> 0 Then
                            strsql = "SELECT * FROM Unit WHERE UnitCode=? AND UnitName=?"
                            LMAdapter = New OleDbDataAdapter(strsql, connw)
                            LMAdapter.SelectCommand.Parameters.AddWithValue("?", ds2.Tables("ProjItemList").Rows(rowt)(0))
                            LMAdapter.SelectCommand.Parameters.AddWithValue("?", zjhm)
                            ds.Clear()
                            LMAdapter.Fill(ds, "Unit")
                            If ds.Tables("Unit").Rows.Count > 0 Then
                                zfnum1 = IIf(IsDBNull(ds.Tables("Unit").Rows(0)("UnitNum1")), "", ds.Tables("Unit").Rows(0)("UnitNum1"))
                                zfnum2 = IIf(IsDBNull(ds.Tables("Unit").Rows(0)("UnitNum2")), "", ds.Tables("Unit").Rows(0)("UnitNum2"))
                            End If
                        End If
                        ' Chr(9) separates the four cell values: code, unit name, coefficient 1
                        ' and coefficient 2.
                        Grid1.AddItem(ds2.Tables("ProjItemList").Rows(rowt)(0) + Chr(9) + zjhm + Chr(9) + zfnum1 + Chr(9) + zfnum2, True)

                    Next
                    
                Next
            End If

            
        End If
        
        connw.Close()
        ds = Nothing
        ds2 = Nothing
        LMAdapter = Nothing

    End Sub
End Class
End Namespace
