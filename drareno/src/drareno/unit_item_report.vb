Namespace drareno
Public Class unit_item_report

	Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
		Me.DialogResult = System.Windows.Forms.DialogResult.OK
		Me.Close()
	End Sub

	''' <summary>
	''' Despite its name, this handler runs from ToExcel_Button. It asks for an .xls path and
	''' exports Grid1 only when the registration check below passes.
	''' </summary>
	Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToExcel_Button.Click

		Dim BZfilename As String
		Dim FD As New SaveFileDialog

		' Column 0 is collapsed to width 0 before the save dialog opens. It only goes back to
		' width 20 after a licensed export, so cancelling or failing the check leaves it
		' collapsed.
		Grid1.Column(0).Width = 0

		FD.InitialDirectory = System.IO.Directory.GetCurrentDirectory
		FD.Filter = "Excel数据文件(*.xls)|*.xls"
		FD.FileName = "模板设置"
		' Cancelling the dialog sets the file name to an empty string, and that skips everything
		' below.
		If FD.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
			BZfilename = FD.FileName
		Else
			BZfilename = ""
		End If

		If BZfilename <> "" Then

			' The registration code must match one of the two MD5 helper values for the stored
			' unit and user name. The GetCode variant counts only when NT888 is true. VB's And/Or
			' do not short-circuit, so both helpers are called every time.
			If (NT888 And RegUserCode = MD5.GetCode(RegUnit, RegUsername)) Or (RegUserCode = MD5.GetCode32(RegUnit, RegUsername)) Then
				Grid1.Column(0).Width = 0
				' Column 0 stays at width 0 during the export, then is restored to 20 for
				' on-screen use. The message appears only when ExportToExcel returns True.
				If Grid1.ExportToExcel(BZfilename, False, False) Then
					MsgBox("报表数据已保存到文件", MsgBoxStyle.Exclamation, "提示")
				End If
				Grid1.Column(0).Width = 20
			Else
				' Without a matching registration, no file is written. A notice is shown and the
				' support address is launched through Shell.
				MsgBox("软件需要完整版授权启用此功能！详情请与系统供应商（010-5550123）联系！", MsgBoxStyle.Information, "提示")
				Shell("http://support.example/")
			End If
		End If

	End Sub

	''' <summary>
	''' The group combo is filled first, then the initial per-item summary is built into Grid1.
	''' </summary>
	Private Sub Dialog1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		LoadList_Grouip()
		Load_TJ()
	End Sub
	Private Sub LoadList_Grouip()
		Try
			Dim conn2 As New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & OpenFileName)

			Dim ds2 As New DataSet
			Dim cmd2 As OleDb.OleDbDataAdapter
			Dim i As Integer
			conn2.Open()
			cmd2 = New OleDb.OleDbDataAdapter("select *  from group1 order by id", conn2)
			cmd2.Fill(ds2, "tbl1")
			ComboBOX_Group.Items.Clear()
			' Each row of group1 contributes its first column, in id order. The first entry is
			' then preselected so Button1 has a group even if the user never opens the list.
			For i = 0 To ds2.Tables("tbl1").Rows.Count - 1
				ComboBOX_Group.Items.Add(ds2.Tables("tbl1").Rows(i).Item(0))
			Next
			conn2.Close()
			conn2 = Nothing
			If ComboBOX_Group.Items.Count > 0 Then
				ComboBOX_Group.Text = ComboBOX_Group.Items(0)
			End If
		Catch ex As Exception
			MsgBox("用户名数据库错误！用户名称队列表不存在，程序即将关闭，错误号：" & Err.Number & "！", MsgBoxStyle.Critical, "提示")

		End Try
	End Sub

	Private Sub Load_TJ2()
		Dim DB As OleDb.OleDbDataAdapter '定义数据库数据转换器件
		Dim mydataset As New DataSet    '定义数据库数据集合
		Dim mydataset2 As New DataSet    '定义数据库数据集合
		Dim mydataset3 As New DataSet    '定义数据库数据集合

		Dim data1ledger As OleDb.OleDbConnection '数据库连接
		Dim i, nn, nn2, nn3, nn4, j, jj As Integer

		Dim sql As String
		data1ledger = New OleDb.OleDbConnection _
			  ("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & OpenFileName)
		data1ledger.Open()

		Grid1.Rows = 1
		Grid1.Rows = 2
		Grid1.Row(0).Height = 0
		Grid1.Cols = 8
		Grid1.Cell(1, 1).Text = "报名组别"
		Grid1.Cell(1, 2).Text = "人数"
		Grid1.Cell(1, 3).Text = "男"
		Grid1.Cell(1, 4).Text = "女"
		Grid1.Cell(1, 5).Text = "标准"
		Grid1.Cell(1, 6).Text = "无效"
		Grid1.Cell(1, 7).Text = "合计"


		sql = "select *  from item1"

		DB = New OleDb.OleDbDataAdapter(sql, data1ledger)
		mydataset3.Clear()
		DB.Fill(mydataset3, "tbl1")


		For nn = 0 To mydataset3.Tables("tbl1").Rows.Count - 1
			If ProUnitItem Then
				sql = "select tbl1.GROUP,tbl2.PROGRAMENAME,count(PROGRAMENUM)  from tbl1,tbl2 where tbl1.code=tbl2.code and  tbl1.group='" & mydataset3.Tables("tbl1").Rows(nn)(0) & "'and tbl2.programenum is not null " &
			 "group by tbl1.group,tbl2.programename"
			Else
				sql = "select * from tbl2"
			End If


			DB = New OleDb.OleDbDataAdapter(sql, data1ledger)
			mydataset2.Clear()
			DB.Fill(mydataset2, "tbl1")
			For j = 0 To mydataset2.Tables("tbl1").Rows.Count - 1

				mydataset.Clear()
				sql = "SELECT Count(*) AS 个数 FROM tbl1 WHERE tbl1.BMName='" + mydataset2.Tables("tbl1").Rows(j)(0) + "' AND tbl1.item='" + mydataset3.Tables("tbl1").Rows(nn)(0) + "' AND tbl1.xb='男'"
				DB = New OleDb.OleDbDataAdapter(sql, data1ledger)
				DB.Fill(mydataset, "tbl1")
				nn2 = mydataset.Tables("tbl1").Rows.Count
				mydataset.Clear()
				sql = "SELECT Count(*) AS 个数 FROM tbl1 WHERE tbl1.BMName='" + mydataset2.Tables("tbl1").Rows(j)(0) + "' AND tbl1.item='" + mydataset3.Tables("tbl1").Rows(nn)(0) + "' AND tbl1.xb='女'"
				DB = New OleDb.OleDbDataAdapter(sql, data1ledger)
				DB.Fill(mydataset, "tbl1")
				i = mydataset.Tables("tbl1").Rows.Count

				mydataset.Clear()
				sql = "SELECT Count(*) AS 个数 FROM tbl1 WHERE tbl1.BMName='" + mydataset2.Tables("tbl1").Rows(j)(0) + "' AND tbl1.item='" + mydataset3.Tables("tbl1").Rows(nn)(0) + "' AND tbl1.xb='女'"
				DB = New OleDb.OleDbDataAdapter(sql, data1ledger)
				DB.Fill(mydataset, "tbl1")
				nn3 = mydataset.Tables("tbl1").Rows.Count

				mydataset.Clear()
				sql = "SELECT Count(*) AS 个数 FROM tbl1 WHERE tbl1.BMName='" + mydataset2.Tables("tbl1").Rows(j)(0) + "' AND tbl1.item='" + mydataset3.Tables("tbl1").Rows(nn)(0) + "' AND tbl1.xb='女' AND Result<5"
				DB = New OleDb.OleDbDataAdapter(sql, data1ledger)
				DB.Fill(mydataset, "tbl1")
				nn4 = mydataset.Tables("tbl1").Rows.Count

				mydataset.Clear()
				sql = "SELECT Count(*) AS 个数 FROM tbl1 WHERE tbl1.BMName='" + mydataset2.Tables("tbl1").Rows(j)(0) + "' AND tbl1.item='" + mydataset3.Tables("tbl1").Rows(nn)(0) + "' AND tbl1.xb='女' AND Result>=99999999"
				DB = New OleDb.OleDbDataAdapter(sql, data1ledger)
				DB.Fill(mydataset, "tbl1")
				jj = mydataset.Tables("tbl1").Rows.Count

				Grid1.AddItem(mydataset2.Tables("tbl1").Rows(j)(0) + ControlChars.Tab + mydataset3.Tables("tbl1").Rows(nn)(0) + ControlChars.Tab + CStr(nn2) + ControlChars.Tab + CStr(i) + ControlChars.Tab + CStr(nn3) + ControlChars.Tab + CStr(nn4) + ControlChars.Tab + CStr(jj), True)

			Next
		Next
	End Sub

	''' <summary>
	''' Builds the summary grid. For each group value in item1 it lists the items and, per item,
	''' five Count(*) figures from tbl1 filtered by item, group and xb.
	''' </summary>
	Private Sub Load_TJ()
		Dim DB As OleDb.OleDbDataAdapter '定义数据库数据转换器件
		Dim mydataset As New DataSet    '定义数据库数据集合
		Dim mydataset2 As New DataSet    '定义数据库数据集合
		Dim mydataset3 As New DataSet    '定义数据库数据集合

		Dim data1ledger As OleDb.OleDbConnection '数据库连接
		Dim j, nn2 As Integer

		Dim sql As String
		data1ledger = New OleDb.OleDbConnection _
			  ("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & OpenFileName)
		data1ledger.Open()
		' Setting Rows to 2 leaves row 0 and row 1. Row 0 is hidden with height 0, row 1 becomes
		' the header, and AddItem appends data rows below it.
		Grid1.Rows = 2
		Grid1.Row(0).Height = 0
		Grid1.Cols = 8
		Grid1.Cell(1, 1).Text = "报名组别"
		Grid1.Cell(1, 2).Text = "人数"
		Grid1.Cell(1, 3).Text = "男"
		Grid1.Cell(1, 4).Text = "女"
		Grid1.Cell(1, 5).Text = "标准"
		Grid1.Cell(1, 6).Text = "无效"
		Grid1.Cell(1, 7).Text = "合计"


		' The first column of every item1 row is used as the group value in the queries that
		' follow.
		sql = "select *  from item1"

		DB = New OleDb.OleDbDataAdapter(sql, data1ledger)
		mydataset3.Clear()
		DB.Fill(mydataset3, "tbl1")


		Dim i2, i3, i4, i5, i6 As Integer


		For i4 = 0 To mydataset3.Tables("tbl1").Rows.Count - 1
			' With ProUnitItem set, items come from the tbl1/tbl2 join restricted to the current
			' group. Otherwise every tbl2 row is taken, whatever the group.
			If ProUnitItem Then
				sql = "select tbl1.group,tbl2.ProgrameName,count(ProgrameNum)  from tbl1,tbl2 where tbl1.code=tbl2.code and  tbl1.group='" & mydataset3.Tables("tbl1").Rows(i4)(0) & "'and tbl2.ProgrameNum is not null " &
			 "group by tbl1.group,tbl2.ProgrameName"
			Else
				sql = "select * from tbl2"
			End If


			DB = New OleDb.OleDbDataAdapter(sql, data1ledger)
			' Fill appends into an existing table. Clearing before each refill stops rows from the
			' previous group from being counted again.
			mydataset2.Clear()
			DB.Fill(mydataset2, "tbl1")
			For j = 0 To mydataset2.Tables("tbl1").Rows.Count - 1

				mydataset.Clear()

				' A Count(*) query always returns exactly one row, even when nothing matches, so
				' Rows(0)(0) then holds 0.
				sql = "SELECT Count(*) AS 个数 FROM tbl1 WHERE tbl1.item ='" + mydataset2.Tables("tbl1").Rows(j)(0) + "' AND tbl1.group='" & mydataset3.Tables("tbl1").Rows(i4)(0) & "' AND tbl1.xb='男'"
				DB = New OleDb.OleDbDataAdapter(sql, data1ledger)
				DB.Fill(mydataset, "tbl1")
				i2 = mydataset.Tables("tbl1").Rows(0)(0)
				mydataset.Clear()
				sql = "SELECT Count(*) AS 个数 FROM tbl1 WHERE tbl1.item ='" + mydataset2.Tables("tbl1").Rows(j)(0) + "' AND tbl1.group='" & mydataset3.Tables("tbl1").Rows(i4)(0) & "' AND tbl1.xb='女'"
				DB = New OleDb.OleDbDataAdapter(sql, data1ledger)
				DB.Fill(mydataset, "tbl1")
				i3 = mydataset.Tables("tbl1").Rows(0)(0)

				mydataset.Clear()
				sql = "SELECT Count(*) AS 个数 FROM tbl1 WHERE tbl1.item ='" + mydataset2.Tables("tbl1").Rows(j)(0) + "' AND tbl1.group='" & mydataset3.Tables("tbl1").Rows(i4)(0) & "' AND tbl1.xb='不限'"
				DB = New OleDb.OleDbDataAdapter(sql, data1ledger)
				DB.Fill(mydataset, "tbl1")
				nn2 = mydataset.Tables("tbl1").Rows(0)(0)

				mydataset.Clear()
				' The last two counts restrict female rows further by the Result thresholds <=5
				' and >=99999999.
				sql = "SELECT Count(*) AS 个数 FROM tbl1 WHERE tbl1.item ='" + mydataset2.Tables("tbl1").Rows(j)(0) + "' AND tbl1.group='" & mydataset3.Tables("tbl1").Rows(i4)(0) & "' AND tbl1.xb='女' AND  Result<=5"
				DB = New OleDb.OleDbDataAdapter(sql, data1ledger)
				DB.Fill(mydataset, "tbl1")
				i5 = mydataset.Tables("tbl1").Rows(0)(0)

				mydataset.Clear()
				sql = "SELECT Count(*) AS 个数 FROM tbl1 WHERE tbl1.item ='" + mydataset2.Tables("tbl1").Rows(j)(0) + "' AND tbl1.group='" & mydataset3.Tables("tbl1").Rows(i4)(0) & "' AND tbl1.xb='女' AND  Result>=99999999"
				DB = New OleDb.OleDbDataAdapter(sql, data1ledger)
				DB.Fill(mydataset, "tbl1")
				i6 = mydataset.Tables("tbl1").Rows(0)(0)

				' Seven tab-separated values go into the row, one for each of the seven header
				' cells written above.
				Grid1.AddItem(mydataset2.Tables("tbl1").Rows(j)(0) + ControlChars.Tab & mydataset3.Tables("tbl1").Rows(i4)(0) & ControlChars.Tab + CStr(i2) + ControlChars.Tab + CStr(i3) + ControlChars.Tab + CStr(nn2) + ControlChars.Tab + CStr(i5) + ControlChars.Tab + CStr(i6), True)

			Next
		Next
	End Sub



	''' <summary>
	''' Rebuilds Grid1 as a cross table for the selected group. Item names run across the top, and
	''' each tbl1 code matching the group's sex values gets a row. Each cell counts the tbl2 rows
	''' for that item, group and code.
	''' </summary>
	Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
		Dim MyGroup As String
		MyGroup = ComboBOX_Group.Text

		Dim DB As OleDb.OleDbDataAdapter '定义数据库数据转换器件
		Dim data1ledger As OleDb.OleDbConnection '数据库连接
		Dim mydataset As DataSet    '定义数据库数据集合
		Dim i, j, k, n As Integer
		Dim a, s As String
		Dim p As Integer
		data1ledger = New OleDb.OleDbConnection _
			  ("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & OpenFileName)
		mydataset = New DataSet
		Dim mydataset2 As DataSet    '定义数据库数据集合
		mydataset2 = New DataSet
		data1ledger.Open()

		' The group filter uses a positional OleDb parameter that is added only in the same
		' ProUnitItem branch.
		If ProUnitItem Then
			a = "select *  from tbl1 where tbl1.group=? order by id"
		Else
			a = "select *  from tbl1 order by id"

		End If
		DB = New OleDb.OleDbDataAdapter(a, data1ledger)
		If ProUnitItem Then
			DB.SelectCommand.Parameters.AddWithValue("?", MyGroup)
		End If
		DB.Fill(mydataset, "table1")
		' i is the last row index and p the item count. For example, 5 items give i=4 and p=5.
		i = mydataset.Tables("table1").Rows.Count - 1
		p = mydataset.Tables("table1").Rows.Count
		' Columns are widened to p+3 so items fit at columns 3..p+2. With p=5 that is 8 columns,
		' indexes 0..7. The grid is never narrowed here.
		If (i + 4) > Grid1.Cols Then
			Grid1.Cols = i + 4
			For j = 1 To Grid1.Cols - 1
				Grid1.Cell(0, j).Text = j
			Next
		End If


		' Rows=1 discards every earlier row except the hidden row 0. Row c+1 is therefore the
		' title, c+2 the group line and c+3 the item header.
		Grid1.Rows = 1
		Dim c As Integer
		c = 0

		' The title row is merged across all visible columns and styled as a large bold heading.
		Grid1.AddItem(Sportifo & MyGroup & "对照数据表", True)
		With Grid1.Range(c + 1, 1, c + 1, Grid1.Cols - 1)
			.Merge()
		End With
		Grid1.Cell(c + 1, 1).FontBold = True
		Grid1.Cell(c + 1, 1).FontSize = 12


		Grid1.Row(c + 1).Height = 120
		Grid1.Cell(c + 1, 1).Alignment = 10

		Grid1.AddItem("分组：" & MyGroup, True)

		' Today's date goes into the last two columns of the group row, which are then merged.
		Grid1.Cell(c + 2, Grid1.Cols - 2).Text = Today().Date
		With Grid1.Range(c + 2, Grid1.Cols - 2, c + 2, Grid1.Cols - 1)
			.Merge()

		End With

		With Grid1.Range(c + 2, 1, c + 2, Grid1.Cols - 1)
			.FontBold = True
			.FontSize = 12
		End With

		Grid1.AddItem("编号   姓名", True)

		' Item names are written into the header row from column 3 onward. They are read back
		' below as the item parameter of each count query.
		For j = 0 To i
			Grid1.Cell(c + 3, j + 3).Text = mydataset.Tables("table1").Rows(j)(0)
		Next
		With Grid1.Range(c + 3, 1, c + 3, Grid1.Cols - 1)
			.SelectCells()
			Grid1.Selection.Alignment = 10
			Grid1.Selection.Borders(1) = 1
			Grid1.Selection.Borders(2) = 1
			Grid1.Selection.Borders(4) = 1
			Grid1.Selection.Borders(8) = 1
			Grid1.Selection.Borders(128) = 1
			Grid1.Selection.Borders(64) = 1
		End With
		mydataset.Clear()
		Dim wherestr, gjstr As String

		wherestr = ""
		' Each getsexgroup value adds "sex='…' or ". Replacing " or #" then strips the trailing
		' connector, leaving three OR'd clauses.
		wherestr = wherestr & "sex='" & ModuleMain.getsexgroup("男", MyGroup) & "' or "
		wherestr = wherestr & "sex='" & ModuleMain.getsexgroup("女", MyGroup) & "' or "
		wherestr = wherestr & "sex='" & ModuleMain.getsexgroup("不限", MyGroup) & "' or "
		wherestr = wherestr & "#"
		wherestr = Replace(wherestr, " or #", "", 1, -1, vbBinaryCompare)

		a = "select Code,Item,Code2 from tbl1 where (" & wherestr & ")"
		DB = New OleDb.OleDbDataAdapter(a, data1ledger)
		DB.Fill(mydataset, "table2")
		i = mydataset.Tables("table2").Rows.Count - 1
		For j = 0 To i
			' A null Code stops processing of any further codes after this message. Rows already
			' added keep their counts.
			If IsDBNull(mydataset.Tables("table2").Rows(j)(0)) Then
				MsgBox("数据库异常：" & mydataset.Tables("table2").Rows(j)(1) & "不在人员库！", MsgBoxStyle.Critical, "提示")
				Exit For
			Else

				' gjstr names the tbl2 column matched against this code. It is chosen by whether
				' the Item text contains 男, 女 or 不限, and falls back to xxcode16.
				gjstr = "xxcode16"
				If InStr(mydataset.Tables("table2").Rows(j)(1), "男") > 0 Then
					Grid1.AddItem(mydataset.Tables("table2").Rows(j)(0) + ControlChars.Tab + "男", True)
					gjstr = "xxcode7"
				ElseIf InStr(mydataset.Tables("table2").Rows(j)(1), "女") > 0 Then
					Grid1.AddItem(mydataset.Tables("table2").Rows(j)(0) + ControlChars.Tab + "女", True)
					gjstr = "xxcode8"
				ElseIf InStr(mydataset.Tables("table2").Rows(j)(1), "不限") > 0 Then

					Grid1.AddItem(mydataset.Tables("table2").Rows(j)(0) + ControlChars.Tab + "不限", True)
					gjstr = "xxcode16"
				End If

			End If

			s = mydataset.Tables("table2").Rows(j)(1)
			' k runs from 1 to p and maps to grid column k+2, the same columns that hold the item
			' names in the header row.
			For k = 1 To p
				a = "select * from tbl2 where 1=1 and (tbl2.item=?) and(tbl2.groupname=?)"
				a = a & " and ((tbl2." & gjstr & ")='" & mydataset.Tables("table2").Rows(j)(0) & "' or (tbl2.xxcode)='" & mydataset.Tables("table2").Rows(j)(0) & "' or (tbl2.newxxcode)='" & mydataset.Tables("table2").Rows(j)(0) & "')"
				DB = New OleDb.OleDbDataAdapter(a, data1ledger)
				' OleDb binds ? parameters by position, so the item must be added before the
				' group.
				DB.SelectCommand.Parameters.AddWithValue("?", Trim(Grid1.Cell(c + 3, k + 2).Text))
				DB.SelectCommand.Parameters.AddWithValue("?", MyGroup)
				DB.Fill(mydataset2, "table3")
				n = mydataset2.Tables("table3").Rows.Count
				' The row count is written into the last grid row, the one just appended for this
				' code.
				Grid1.Cell(Grid1.Rows - 1, k + 2).Text = n
				mydataset2.Clear()
			Next
		Next
		data1ledger.Close()
		Dim StrItem As String
		' The comparison starts from the header row's column-1 text, so the first data row always
		' starts a new run.
		If Grid1.Rows > 4 Then
			StrItem = Grid1.Cell(c + 3, 1).Text
		Else
			StrItem = ""
		End If

		Dim StrGroup As String

		Dim kk As Integer
		kk = c + 3
		' Consecutive equal texts in column 1 are merged into one cell. For rows 4, 5 and 6
		' holding A, A, B, rows 4–5 merge when B is reached. Row 6 starts a one-row run that needs
		' no merge.
		For j = c + 3 To Grid1.Rows - 1
			StrGroup = Grid1.Cell(j, 1).Text
			If StrGroup <> StrItem Then
				If j - 1 > kk Then
					Grid1.Range(kk, 1, j - 1, 1).Merge()
				End If
				kk = j
				StrItem = Grid1.Cell(j, 1).Text

			ElseIf j = Grid1.Rows - 1 Then
				If j > kk Then
					Grid1.Range(kk, 1, j, 1).Merge()
				End If
			End If
		Next

		' Alignment and borders are applied to every row after the item header, down to the last
		' data row.
		With Grid1.Range(c + 4, 1, Grid1.Rows - 1, Grid1.Cols - 1)
			.SelectCells()
			Grid1.Selection.Alignment = 10
			Grid1.Selection.Borders(1) = 1
			Grid1.Selection.Borders(2) = 1
			Grid1.Selection.Borders(4) = 1
			Grid1.Selection.Borders(8) = 1
			Grid1.Selection.Borders(128) = 1
			Grid1.Selection.Borders(64) = 1
		End With


	End Sub

End Class

End Namespace
