' Handles the main form's save, navigation and export actions over an OleDb database whose path is
' OpenFileName. Saving pushes grid edits back through the shared myDataAdapter and myDataSet, then
' rebinds the grid and restores its scroll position, focused cell and sort. Link labels switch the
' side panel with showlabel and open the matching view or dialog, often after Rwin. Missing event
' time costs are filled from the standard database mdb\namelist.mdb through checkTimecost and
' gettimecost. Export and one report run only when RegUserCode matches a code from MD5.
Imports System.Data.OleDb
Namespace drareno
Partial Public Class SpcmsMain
	Inherits System.Windows.Forms.Form
	Private Const Msg_sTitle As String = "提示"
	''' <summary>
	''' Connection string prefix; each method appends a database file path to it, either
	''' OpenFileName or the standard file.
	''' </summary>
	Private Const StrmyConnection As String = ConnStr1
	''' <summary>
	''' Column names spliced into the SQL text of gettimecost and checkTimecost, so they must exist
	''' in both the standard table and FzglTable.
	''' </summary>
	Private Const nametitle As String = "I_name"
	Private Const typesTitle As String = "I_type"
	Private Const groupstitle As String = "G_name"
	Private Const TimecostsTitle As String = "i_Timecost"
	''' <summary>
	''' check_num treats any row in this table as numbering already done; GroupsTable is the query
	''' checked before grouping.
	''' </summary>
	Private Const NumbersTable As String = "报名表"
	Private Const GroupsTable As String = "rST_Group"
	Private Const ex33 As String = "保存失败，请检查输入的数据！"
	Private Const ex64 As String = "保存完毕！"
	Private Const ex123 As String = "有项目尚未设置比赛用时，是否从标准资料中读取？"
	Private Const ex121 As String = "标准资料文件 mdb\namelist.mdb 不存在！"
	Private Const excel_filter1 As String = "Excel 文件(*.xls)|*.xls"
	Private Const ex14 As String = "导出完毕！"
	Private Const ex3 As String = "您还没有注册本软件，只有注册用户才能使用此功能。"
	Private Const excel_version As String = "control userpasswords2"
	Private Const sid534 As String = "已经编过号码，重新编号请输入页面中字符"
	Private Const ex34 As String = "尚未设置项目，请先设置项目！"
	Private Const ex35 As String = "分组完毕，是否现在编排时间？"
	Private Const peldafen_versiom As String = "rundll32.exe url.dll,FileProtocolHandler http://219.159.81.17/login.htm"

	''' <summary>
	''' Saves like savegrid1 but shows no success message, does not reapply the sort and does not
	''' restore the focused cell; only the top visible row is kept.
	''' </summary>
	Private Sub savegrid_1()
		Dim i,j,k As Integer
		Dim mycmd As OleDbCommandBuilder ':bulider生成命令

		' Commits the cell being edited into the bound data first, otherwise the typed value would
		' not reach Update.
		Grid1.EndCurrentEdit()	'退出编辑
		' The builder derives delete, update and insert commands from the adapter's select
		' command, so Update has a command for each changed row state.
		mycmd = new OleDbCommandBuilder(myDataAdapter)
		myDataAdapter.DeleteCommand = mycmd.GetDeleteCommand
		myDataAdapter.UpdateCommand = mycmd.GetUpdateCommand
		myDataAdapter.InsertCommand = mycmd.GetInsertCommand

		Try
			myDataAdapter.Update(myDataSet.Tables(NowTable))	'使用DatsSet和DataAdapter向数据库文件进行数据传送
		Catch   t As Exception
			mycmd.Dispose()
			' On failure the grid stays bound to the unsaved data set, so the user can correct the
			' input and save again.
			MsgBox(ex33, MsgBoxStyle.Exclamation, Msg_sTitle)
			Exit Sub
		End Try
		mycmd.Dispose()
		' The data set and adapter are disposed before SetDataBinding rebinds the grid, so nothing
		' may touch them between here and that call.
		myDataSet.Dispose()
		myDataAdapter.Dispose()
		'保存当前窗格中左上角单元格所在行列
		k = Grid1.TopRow
		j = Grid1.ActiveCell.Row
		i = Grid1.ActiveCell.Col
		Grid1.AutoRedraw = False
		SetDataBinding()
		Grid1.Toprow = k
		Grid1.AutoRedraw = True
		Grid1.refresh()
	end sub

  
    ''' <summary>
    ''' msgbool chooses whether a success message follows the save; the Save menu passes True.
    ''' </summary>
    Private Sub savegrid1(ByVal msgbool as boolean)
        Dim i,j,k As Integer
        Dim mycmd As OleDbCommandBuilder ':bulider生成命令

        Grid1.EndCurrentEdit()	'退出编辑
        mycmd = new OleDbCommandBuilder(myDataAdapter)
        myDataAdapter.DeleteCommand = mycmd.GetDeleteCommand
        myDataAdapter.UpdateCommand = mycmd.GetUpdateCommand
        myDataAdapter.InsertCommand = mycmd.GetInsertCommand

        Try
            myDataAdapter.Update(myDataSet.Tables(NowTable))	'使用DatsSet和DataAdapter向数据库文件进行数据传送
        Catch   t As Exception
            mycmd.Dispose()
            MsgBox(ex33, MsgBoxStyle.Exclamation, Msg_sTitle)
 
            Exit Sub
        End Try
        mycmd.Dispose()
        myDataSet.Dispose()
        myDataAdapter.Dispose()
        '保存当前窗格中左上角单元格所在行列
        k = Grid1.TopRow
        ' The active row and column are read before rebinding so the same cell can be focused
        ' again afterwards.
        j = Grid1.ActiveCell.Row
        i = Grid1.ActiveCell.Col
        Grid1.AutoRedraw = False
        SetDataBinding()
        ' A sort column of 0 means no sort is active; otherwise the remembered column and
        ' direction are applied again to the reloaded rows.
        If Grid_sort_col<>0 Then 
            Grid1.Column(Grid_sort_col).Sort(Grid_sort_type)
        End If
        Grid1.cell(j,i).SetFocus()
        ' TopRow is set after the focus call, so the remembered top row is what remains in view.
        Grid1.Toprow = k
        Grid1.AutoRedraw = True
        Grid1.refresh()
        If msgbool then 
           MsgBox(ex64,Microsoft.VisualBasic.MsgBoxStyle.Exclamation, Msg_sTitle)
        End if
    End Sub
	
	Private Sub SaveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripMenuItem.Click
	    savegrid1(true)
	end sub
 
	Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
		OpenFile_Click()
	End Sub


	Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
		CloseDb_Click(sender,e)
	end sub
	
	
	Private Sub CloseDb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseDb.Click
		' Clearing OpenFileName and NowTable marks that no database or table is open before
		' FormLock runs.
		OpenFileName = ""
		NowTable = ""
		FormLock()
	End Sub
	
	Private Sub LinkFZGL_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkFZGL.LinkClicked
		Rwin
		showlabel(1)
		SUBFZGL()
	End Sub
	''' <summary>
	''' Looks up the standard time cost for an event name and type in MyTable1 of mdb\namelist.mdb,
	''' only among rows whose G_name is '1'. Returns 4 when the file is missing or no row matches;
	''' if several distinct values match, the first row returned is used. Example: an event with no
	''' matching row gets 4.
	''' </summary>
	private function gettimecost(byval names as string ,byval types as string) as integer
       dim i,n as integer
       dim myAdapter as OleDbDataAdapter
       dim myconnection1 as OleDbConnection
       dim mydataset as dataset
       dim mydb as string=Application.StartupPath + "\mdb\namelist.mdb"
       myconnection1 = New OleDbConnection(StrmyConnection + mydb)
       mydataset = new dataset
        if not  System.io.File.Exists(mydb) then 
           n = 4
        Else
        myConnection1.Open()
		  
        ' OleDb placeholders are positional, so the names parameter must be added before types.
        dim sqlstr as string= "select distinct TIMECOSTS from MyTable1 where " _
    								& nametitle & "=? and " & typesTitle & "=? and " _
    								& groupstitle & "='1'"
        myAdapter = New OleDbDataAdapter(sqlstr, myConnection1)
        myAdapter.SelectCommand.Parameters.AddWithValue("?", names)
        myAdapter.SelectCommand.Parameters.AddWithValue("?", types)
        myAdapter.Fill(mydataset, "mystring")
        i = mydataset.Tables("mystring").Rows.Count
        if i>0  Then 
            ' Item(0) is TIMECOSTS, converted to Integer on assignment.
            n = mydataset.Tables("mystring").Rows.Item(0).Item(0)
        Else
            n = 4
        End If
        myAdapter.Dispose()
        mydataset.Dispose()
        myConnection1.Close()
		myConnection1 = Nothing
        End If
        return n
	End Function
	''' <summary>
	''' Finds events in FzglTable whose time cost is null and, after a Yes, writes each one the
	''' value from gettimecost, so an event with no standard entry gets 4.
	''' </summary>
	private sub checkTimecost()
		dim i as integer 
    	dim myConnection as new OleDbConnection(StrmyConnection + OpenFileName)
        dim myAdapter as OleDbDataAdapter
        dim mydataset as New DataSet
        dim myCommand As OleDbCommand
        dim sqlstr as string ="select ID," & nametitle & "," & typesTitle & " from " & FzglTable & " where " & TimecostsTitle  & " is null"
        myConnection.Open()
    Try
    	myAdapter = new OleDbDataAdapter(sqlstr,myConnection)
      	myAdapter.Fill(mydataset,"mystring")     
      	i = mydataset.Tables("mystring").Rows.Count
      	if  i>0 then 
      	      dim mResult as integer = MsgBox(ex123 , MsgBoxStyle.YesNo ,Msg_sTitle)
      	      ' 6 is the Yes result of MsgBox.
      	      if mResult = 6 then 
      	    	dim myDB as string= Application.StartupPath & "\mdb\namelist.mdb"
      	        ' The standard file is checked once before the loop; without it gettimecost would
      	        ' quietly return 4 for every row.
      	        if not  System.io.File.Exists(mydb) then 
      	          MsgBox(ex121, MsgBoxStyle.Critical, Msg_sTitle)
      	        Else
      	      myCommand = new OleDbCommand
      	      for k as integer =0 to I-1 
      	       Dim names_1 As String = mydataset.Tables("mystring").Rows(k).Item(1)
			   Dim types_1 As String = mydataset.Tables("mystring").Rows(k).Item(2)
			   Dim index_1 as integer = mydataset.Tables("mystring").Rows(k).Item(0)
      	       ' The value and ID are concatenated into the SQL; gettimecost opens its own
      	       ' connection to the standard file for each row while this one stays open. Example:
      	       ' ID 7 with a standard value of 3 gives set i_Timecost = 3 where ID=7.
      	       sqlstr ="Update " & ModuleMain.FzglTable & " set " &TimecostsTitle  & " = " &gettimecost(names_1,types_1)& " where ID=" & index_1
      	       ' The previous command is disposed before each new one; on the first pass this is
      	       ' the empty command made before the loop.
      	       myCommand.Dispose()
      	       myCommand = new OleDbCommand(sqlstr, myConnection)
               myCommand.ExecuteNonQuery
             next
          myCommand.Dispose()
                End If
    End If
    End If
    myAdapter.Dispose()
    mydataset.Dispose()
    Finally
    ' The connection is closed even when a query fails; the exception still reaches the caller.
    myConnection.Close()
    End Try
    End sub 
	Private Sub LinkLabel4_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel4.LinkClicked
		Rwin
		showlabel(1)
		' Runs before SUBFZXMGL, so the filled time costs are written to the database before that
		' view opens.
		checkTimecost()
		SUBFZXMGL()
	End Sub
	
	Private Sub LinkDWGL_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkDWGL.LinkClicked
		Rwin
		showlabel(1)
		SUBDWGL()
	End Sub
	
	Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
		Rwin
		showlabel(1)
		SUBJLGL()
	end sub
	
	Private Sub OptionsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptionsToolStripMenuItem.Click
		dim myScHelp as new optionForm
		myScHelp.ShowDialog()
	End Sub
	
	Private Sub LinkLabel5_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel5.LinkClicked
		showlabel(2)
		ItemToexcel.ShowDialog()
	end sub
	Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
		Rwin
		showlabel(2)
        SUBAthleTABLE
	end sub

	Private Sub LinkLabel7_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel7.LinkClicked
		showlabel(2)
		time_process.ShowDialog()
	end sub
	Private Sub LinkLabel6_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel6.LinkClicked
		showlabel(2)
		ExcelToItem.ShowDialog()
	end sub

	Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
		Dim i,j,n as integer
		dim ValueStr as string
		n=0
		' Row 0 is skipped; column 3 of each row is compared with every row below it, and empty
		' cells are ignored.
		For i =1 To  Grid1.Rows-1
			valueStr = Grid1.Cell(i,3).Text
			if valueStr="" then 
			else
				For j =i+1 To  Grid1.Rows-1
					' Only the later copies turn red, and n counts matching pairs, not rows: three
					' rows holding the same value give 2 from the first row plus 1 from the
					' second, so n = 3. Red marks from an earlier check are not cleared.
					if (Grid1.Cell(j,3).Text = valueStr) then 
						Grid1.Cell(j,3).ForeColor = Color.Red
						n=n+1
			        end if
		        next
				End If
		next
        if n >0  then 
        	msgbox("Found " & n & " repeat index number list in red" , MsgBoxStyle.Information, Msg_sTitle)
        Else
        	msgbox("All find no repet index list" , MsgBoxStyle.Information, Msg_sTitle)
       End If
	End Sub
	
	Private Sub ToolStripButtonToExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonToExcel.Click
		Dim DbExcelFile As string
		Dim myDialog As New SaveFileDialog
		' Column 0 is hidden so it is not written to the Excel file. It is set back to width 20
		' when the method ends.
		Grid1.Column(0).Width = 0
		myDialog.InitialDirectory = System.IO.Directory.GetCurrentDirectory()
		myDialog.Filter = excel_filter1
		myDialog.FileName = LabelDQWZ.Text
		If myDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
			DBExcelFile = myDialog.FileName
		Else
			DBExcelFile = ""
		End If
		If DBExcelFile <> "" Then 
			' Export needs NT888 with a match to GetCode, or a match to GetCode32; And binds
			' tighter than Or, and VB's And and Or evaluate both sides.
			if (NT888 and RegUserCode =MD5.GetCode(RegUnit,RegUsername)) or RegUserCode =MD5.GetCode32(RegUnit,RegUsername)  then 
				Grid1.Column(0).Width =0
				if  Grid1.ExportToExcel(DBExcelFile, false,False)=true then 
					MsgBox(ex14, MsgBoxStyle.Exclamation, Msg_sTitle)
				End if
				Grid1.Column(0).Width=20
		    else
				MsgBox(ex3, MsgBoxStyle.Information, Msg_sTitle)
				Shell(excel_version, AppWinStyle.MinimizedFocus)
			End If
		End if
		Grid1.Column(0).Width = 20
	End Sub
	
    Private Sub LinkLabel9_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel9.LinkClicked
        showlabel(4)
        Me.Hide()
        Itemcheck.Show()
    End Sub

    Private Sub LinkLabel10_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel10.LinkClicked
        showlabel(4)
        Me.Hide()
        ' ProessMode is set to True only on this path; LinkLabel9 opens Itemcheck without changing
        ' it.
        ProessMode = True
        Itemprocess.Show()
    End Sub

	Private Sub LinkLabel3_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
		Rwin
		showlabel(4)
		ItemList
	End Sub

	Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
		Dim inifile As String = Application.StartupPath & "\options.ini"
        ' The checkbox state is written as True or False under Options/ReportVerticalPage in
        ' options.ini in the program folder before ReportDBlist1 runs.
        WriteINI( "Options", "ReportVerticalPage", table_vertical.Checked.ToString(), inifile)
		ReportDBlist1()
	End Sub
	
	Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
		ReportDBlist2()
	End Sub
	
	Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
		Mysoft.ShowDialog()
	End Sub
	
	Private Sub ToolStripMenuSetItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuSetItem.Click
		SetItemAL.ShowDialog()	
	end sub
	
	Private Sub LinkLabel11_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel11.LinkClicked
		Rwin
		' The splitter is set to 65 before report panel 5 is shown; LinkLabel13 shows the same
		' panel without changing it.
		MyMsz.SplitterDistance = 65
		showlabel(5)
		ItemREport1
	End Sub

	Private Sub LinkLabel12_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel12.LinkClicked
		Rwin
		MyMsz.SplitterDistance = 65
		showlabel(5)
		ItemREport2
	End Sub
	
	Private Sub LinkLabel13_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel13.LinkClicked
		' Same registration check as the Excel export.
		If (NT888 and RegUserCode =MD5.GetCode(RegUnit,RegUsername)) or RegUserCode =MD5.GetCode32(RegUnit,RegUsername)  then
			Rwin
			showlabel(5)
			ItemREport3
		Else
			MsgBox(ex3, MsgBoxStyle.Information, Msg_sTitle)
			Shell(excel_version, AppWinStyle.MinimizedFocus)
		end if
	end sub
	
	Private Sub LinkLabel14_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel14.LinkClicked
		showlabel(3)
		' SetNumForm opens only when check_num returns True.
		If check_num Then SetNumForm.ShowDialog()
	End Sub

  ''' <summary>
  ''' Returns whether numbering may start. If the numbers table already holds rows, the unlock
  ''' dialog must close with OK; if it is empty, FzglTable must hold at least one event, otherwise
  ''' ex34 is shown and False returned.
  ''' </summary>
  private function check_num() As Boolean
	  Dim myConnection as New OleDbConnection(StrmyConnection & OpenFileName)
	  Dim SqlStr as String = "Select * from " & NumbersTable	
	  ' aCount is a String, so each count is stored as text and converted back to a number for the
	  ' comparisons.
	  dim aCount As String 
	  Dim myAdapter As OleDbDataAdapter
	  Dim myDataset As New DataSet
	  myConnection.Open()
	  myAdapter = new OleDbDataAdapter(SqlStr, myConnection)
	  Try
	  myAdapter.Fill(myDataSet, "mystring")
	  aCount	= myDataSet.Tables("mystring").Rows.Count()
	  If aCount >= 1 Then 
			 Dim myunlock As New unlock
			 myunlock.Label1.Text  = sid534
			 myunlock.ShowDialog()
			 ' Any result other than OK, including closing the dialog, refuses renumbering.
			 If myunlock.DialogResult <> DialogResult.OK Then 
				Return False
			 Else 
			   Return True
			 End If 
	  Else
	    	 ' count(*) returns one row holding the number of events, which is read as the
	    	 ' count.
	    	 SqlStr =  "SELECT count(*) FROM " & FzglTable
	    	 ' The data set is cleared and a new adapter is made on the same open connection for
	    	 ' the count query.
	    	 myDataSet.Clear()
             myAdapter.Dispose()
             myAdapter = new OleDbDataAdapter(SqlStr, myConnection)
   			 myAdapter.Fill(myDataSet, "mycount")
			 aCount	= myDataSet.Tables("mycount").Rows(0).Item(0)
	   	If aCount <1 Then 
	   		MsgBox(ex34, MsgBoxStyle.Information , Msg_sTitle)
	   		Return false
	   	else
	   	  return true
	   end if
	  End If
	  Finally
	  ' The Finally block runs after each Return, so the connection is closed on every path.
	  myAdapter.Dispose()
	  myDataset.Dispose()
	  myConnection.Close()
	  End Try
 end function
	private Sub LinkLabel15_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel15.LinkClicked
		showlabel(3)
		Dim fieldEmp As String = "Select *  from " & GroupsTable
		dim ematype as integer 
		Dim groupResult As System.Windows.Forms.DialogResult = System.Windows.Forms.DialogResult.None
		' SetItemGroup opens only when isnull_Result gives True for the group table query;
		' otherwise groupResult stays None and no prompt follows.
		If isnull_Result(fieldEMp) Then groupResult = SetItemGroup.ShowDialog()
		
		' 6 is Yes.
		If Not errproess And groupResult = System.Windows.Forms.DialogResult.OK Then
			ematype = MsgBox(ex35 , MsgBoxStyle.Question + MsgBoxStyle.YesNo , Msg_sTitle)
			If ematype = 6 Then     time_view.ShowDialog()
		End If
	End Sub

	Private Sub LinkLabel16_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel16.LinkClicked
		showlabel(3)
		time_view.ShowDialog()
	End Sub
	
	Private Sub LinkLabel8_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel8.LinkClicked
		showlabel(3)	
		dim ItemProgamList1 as new ItemProgamList
		ItemProgamList1.ShowDialog()
	End Sub
	
	Private Sub PeldafenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PeldafenToolStripMenuItem.Click
		Shell( peldafen_versiom, AppWinStyle.MinimizedFocus)
	End Sub
	
	Private Sub SearchToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SearchToolStripMenuItem.Click
		' Process.Start opens say_me.rtf from the program folder with the program Windows
		' associates with .rtf files.
		System.Diagnostics.Process.Start(Application.StartupPath & "\say_me.rtf")
	End Sub
	
	Private Sub ToolBarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolBarToolStripMenuItem.Click
		' The tick is flipped first and the toolbar's visibility copies it, so menu and toolbar
		' stay in step.
		ToolBarToolStripMenuItem.Checked = Not ToolBarToolStripMenuItem.Checked
		ToolStrip.Visible = ToolBarToolStripMenuItem.Checked
	End Sub
	
	Private Sub statusBarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles statusBarToolStripMenuItem.Click
		' Same toggle pattern as the toolbar, applied to the status strip.
		statusBarToolStripMenuItem.Checked =Not statusBarToolStripMenuItem.Checked
		StatusStrip.Visible = statusBarToolStripMenuItem.Checked
	End Sub
	
	Private Sub FoldersToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FoldersToolStripMenuItem.Click
		Call ToggleFoldersVisible()
	End Sub
	
	Private Sub FZGLToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FZGLToolStripMenuItem.Click
		Rwin
		SubFZGL
	End Sub
End Class
End Namespace
