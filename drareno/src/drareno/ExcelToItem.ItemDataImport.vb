' Imports the item rows listed in a FlexCell grid into the item_data table of the Jet database at
' OpenFileName, and holds two other button handlers. OK first deletes existing rows that match
' each filled filter box together with the unit. It then handles each grid row marked "insert",
' inserting or updating it after a lookup, and writes a status into column 8. AddParams binds the
' positional ? parameters for every statement. Button4 runs the shell folder picker starting at
' initpath, and Button3 checks the registration code before starting readallexcel on a worker
' thread.
Imports System.Threading
Imports FlexCell
Imports morfungnet.excelpub
Imports morfungnet.fileini
Imports morfungnet.sqldbfun
Imports System.Text
Imports System.Runtime.InteropServices
Imports System.Data.SqlClient
Imports System
Namespace drareno
Partial Public Class ExcelToItem
    Inherits System.Windows.Forms.Form

    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Starting folder for the folder picker. It must name an existing folder, and it is replaced
    ''' by each successful choice so the next browse starts there.
    ''' </summary>
    Dim initpath As String
    ''' <summary>
    ''' pnt, BIptr and pIdl are reset at the start of every browse; BIptr and pnt are released in
    ''' the Finally block.
    ''' </summary>
    Dim pnt As IntPtr
    Dim BIptr As IntPtr
    Dim pIdl As Integer
   
    Private t As Thread
    ''' <summary>
    ''' ANSI entry point that takes a pointer to a marshalled BROWSEINFO and returns the chosen
    ''' folder's item ID list as an Integer; 0 means the dialog was cancelled.
    ''' </summary>
    Private Declare Function SHBrowseForFolder Lib "shell32.dll" _
    Alias "SHBrowseForFolderA" _
    (ByVal lpBrowseInfo As IntPtr) As Integer
    ''' <summary>
    ''' Writes the path for an item ID list into the StringBuilder, which must already have room for
    ''' 260 characters.
    ''' </summary>
    Private Declare Function SHGetPathFromIDList Lib "shell32.dll" _
       Alias "SHGetPathFromIDListA" _
       (ByVal pIdl As Integer, ByVal pszPath As _
       StringBuilder) As Integer
    ''' <summary>
    ''' Runs the delete step on one open connection, then opens and closes the connection again for
    ''' each grid row.
    ''' </summary>
    Private Sub OK_Button_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim ssql, ssql6, ssql7, ssql8, ssql9, ssql10, ssql11, sitemcode As String
        Dim prm() As String
        Dim nm As Integer
        Dim odstu As OleDb.OleDbDataAdapter
        Dim oledbconn As OleDb.OleDbConnection = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;" _
        & "data source=" & OpenFileName)
        Dim ds As DataSet
        ds = New DataSet
        ' Both item and unit are required; if either is blank after trimming, nothing is deleted
        ' or imported.
        If (Trim(TextBoxItem.Text) <> "") And (Trim(TextBoxUnit.Text) <> "") Then
            
        Else
            Exit Sub
        End If
        Dim mycommand As OleDb.OleDbCommand
        Dim saa() As String
        Dim Rg As Integer
        Dim sitem, sunit As String
        sunit = Trim(TextBoxUnit.Text)
        sitem = Trim(TextBoxItem.Text)
        oledbconn.Open()
        ' With ProUnitItem set, the funitno key used by the deletes is unit, apostrophe, item
        ' (unit "A1" and item "B2" give "A1'B2"). Otherwise the unit alone is used. The lookup,
        ' insert and update below always use the plain unit.
        If ProUnitItem = True Then
            sitemcode = "'" & sitem
        Else
            sitemcode = ""
        End If

        ' Each filled filter box runs its own delete, with the trimmed value cut to 20 characters.
        ' TextBox2 and TextBox3 both match fmaterialno.
        If TextBox2.Text <> "" Then
            saa = {"delete  from item_data where fmaterialno= ?", " and funitno= ?"}
            ssql = String.Concat(saa)
            mycommand = New OleDb.OleDbCommand(ssql, oledbconn)
            AddParams(mycommand, Microsoft.VisualBasic.Left(Trim(TextBox2.Text), 20), sunit & sitemcode)
            mycommand.ExecuteNonQuery()
        End If
        If TextBox3.Text <> "" Then
            saa = {"delete  from item_data where fmaterialno= ?", " and funitno= ?"}
            ssql = String.Concat(saa)
            mycommand = New OleDb.OleDbCommand(ssql, oledbconn)
            AddParams(mycommand, Microsoft.VisualBasic.Left(Trim(TextBox3.Text), 20), sunit & sitemcode)
            mycommand.ExecuteNonQuery()
        End If
        If TextBox5.Text <> "" Then
            saa = {"delete  from item_data where frunseqno= ?", " and funitno= ?"}
            ssql = String.Concat(saa)
            mycommand = New OleDb.OleDbCommand(ssql, oledbconn)
            AddParams(mycommand, Microsoft.VisualBasic.Left(Trim(TextBox5.Text), 20), sunit & sitemcode)
            mycommand.ExecuteNonQuery()
        End If
        If TextBox1.Text <> "" Then
            saa = {"delete  from item_data where flineaveno= ?", " and funitno= ?"}
            ssql = String.Concat(saa)
            mycommand = New OleDb.OleDbCommand(ssql, oledbconn)
            AddParams(mycommand, Microsoft.VisualBasic.Left(Trim(TextBox1.Text), 20), sunit & sitemcode)
            mycommand.ExecuteNonQuery()
        End If
        If TextBox4.Text <> "" Then
            saa = {"delete  from item_data where frungoodsno= ?", " and funitno= ?"}
            ssql = String.Concat(saa)
            mycommand = New OleDb.OleDbCommand(ssql, oledbconn)
            AddParams(mycommand, Microsoft.VisualBasic.Left(Trim(TextBox4.Text), 20), sunit & sitemcode)
            mycommand.ExecuteNonQuery()
        End If
        If TextBox6.Text <> "" Then
            saa = {"delete  from item_data where fstatus= ?", " and funitno= ?"}
            ssql = String.Concat(saa)
            mycommand = New OleDb.OleDbCommand(ssql, oledbconn)
            AddParams(mycommand, Microsoft.VisualBasic.Left(Trim(TextBox6.Text), 20), sunit & sitemcode)
            mycommand.ExecuteNonQuery()
        End If

        oledbconn.Close()
        ' Row 0 is the grid header, so data starts at row 1.
        For Rg = 1 To Grid1.Rows - 1

            ' Only rows whose column 7 reads "insert" are written; every other row is marked as
            ' skipped in column 8.
            If Grid1.Cell(Rg, 7).Text = "insert" Then
                If (Trim(Grid1.Cell(Rg, 1).Text) <> "") Then
                    ssql9 = Trim(Grid1.Cell(Rg, 1).Text)
                Else
                    ssql9 = ""
                End If
                ssql11 = Trim(Grid1.Cell(Rg, 6).Text)
                ssql10 = Trim(Grid1.Cell(Rg, 5).Text)
                ssql7 = Trim(Grid1.Cell(Rg, 2).Text)
                ' Only the first character of column 4 is used as the property.
                ssql8 = Microsoft.VisualBasic.Left(Grid1.Cell(Rg, 4).Text, 1)
                ssql6 = Trim(Grid1.Cell(Rg, 3).Text)
                oledbconn.Open()

                ' The lookup key is material (column 2), property, unit and item. The shared
                ' DataSet is cleared after each row, so the count covers only this row's lookup.
                odstu = New OleDb.OleDbDataAdapter("select *  from  item_data where fmaterialno= ? and fproperty=? and funitno=? and fitemno=?", oledbconn)
                AddParams(odstu.SelectCommand, ssql7, ssql8, sunit, sitem)
                odstu.Fill(ds, "aa")
                nm = ds.Tables("aa").Rows.Count
                If nm < 1 Then
                    ' Four insert shapes come from whether column 1 and column 3 are filled. When
                    ' column 1 is filled, the material value becomes column 1, apostrophe,
                    ' property ("M01" and "A" give "M01'A").
                    If (ssql9 <> "") Then
                        If (ssql6 <> "") Then
                            ' Values bind by position in prm order to the listed columns, so the
                            ' column list and prm must change together. All columns after them get
                            ' empty strings.
                            ssql = "INSERT INTO item_data(fsortno,fmaterialno,frunseqno,fproperty,fit_remark,fitemno" & _
                            ",funitno,fruntime,frunnumber,frunmate,frunarea,frunrate,frungoodsno,fconsumme,fper100,fsno) VALUES(" & _
                            "?,?,?,?,?,?,?,'','','','','','','','',''" & ")"
                            prm = {ssql7, ssql9 & "'" & ssql8, sitem, sunit, ssql11, ssql10, ssql6}
                        Else
                            ssql = "INSERT INTO item_data(fsortno,fmaterialno,frunseqno,fproperty,fitemno" & _
                            ",funitno,fruntime,frunnumber,frunmate,frunarea,frunrate,frungoodsno,fconsumme,fper100,fsno) VALUES(" & _
                            "?,?,?,?,?,?,'','','','','','','','',''" & ")"
                            prm = {ssql7, ssql9 & "'" & ssql8, sitem, sunit, ssql11, ssql10}

                        End If
                    Else
                        If (ssql6 <> "") Then
                            ssql = "INSERT INTO item_data(fsortno,fmaterialno,frunseqno,fproperty" & _
                            ",fitemno" & _
                            ",funitno,fit_remark,fruntime,frunnumber,frunmate,frunarea,frunrate,frungoodsno,fconsumme,fper100,fsno) VALUES(" & _
                            "?,?,?,?,?,?,?,'','','','','','','','',''" & ")"
                            prm = {ssql7, ssql8, sitem, sunit, ssql11, ssql10, ssql6}

                        Else
                            ssql = "INSERT INTO item_data(fsortno,fmaterialno,frunseqno,fproperty" & _
                            ",fitemno" & _
                            ",funitno,fruntime,frunnumber,frunmate,frunarea,frunrate,frungoodsno,fconsumme,fper100,fsno) VALUES(" & _
                            "?,?,?,?,?,?,'','','','','','','','',''" & ")"
                            prm = {ssql7, ssql8, sitem, sunit, ssql11, ssql10}

                        End If
                    End If
                   
                    mycommand = New OleDb.OleDbCommand(ssql, oledbconn)
                    AddParams(mycommand, prm)
                    mycommand.ExecuteNonQuery()
                    Grid1.Cell(Rg, 8).Text = "插入成功！"
                Else
                    ' Updates find the existing row by the same four-part key. Column 1, when
                    ' filled, replaces fmaterialno directly without the property suffix. Column 6
                    ' becomes fsortno and column 5 becomes frunseqno.
                    If (ssql9 <> "") Then
                        If (ssql6 <> "") Then
                            ssql = "update  item_data set fsortno=? ,fmaterialno=? ," & "frunseqno=? ,fitemno=? ,fit_remark=?" _
                                & " where  fmaterialno=? and fproperty=? and funitno=? and fitemno=?"
                            ' The last four values fill the WHERE placeholders and must stay in
                            ' that order after the SET values.
                            prm = {ssql11, ssql9, ssql10, sitem, ssql6, ssql7, ssql8, sunit, sitem}

                        Else
                            ssql = "update  item_data set fsortno=? ,fmaterialno=? ," & "frunseqno=? ,fitemno=?" _
                                & " where  fmaterialno=? and fproperty=? and funitno=? and fitemno=?"
                            prm = {ssql11, ssql9, ssql10, sitem, ssql7, ssql8, sunit, sitem}

                        End If
                    Else
                        If (ssql6 <> "") Then
                            ssql = "update  item_data set fsortno=? ,frunseqno=? ,fitemno=? ,fit_remark=?" _
                                & " where  fmaterialno=? and fproperty=? and funitno=? and fitemno=?"
                            prm = {ssql11, ssql10, sitem, ssql6, ssql7, ssql8, sunit, sitem}

                        Else
                            ssql = "update  item_data set fsortno=? ,frunseqno=? ,fitemno=?" _
                                & " where  fmaterialno=? and fproperty=? and funitno=? and fitemno=?"
                            prm = {ssql11, ssql10, sitem, ssql7, ssql8, sunit, sitem}

                        End If
                    End If
                   
                    mycommand = New OleDb.OleDbCommand(ssql, oledbconn)
                    AddParams(mycommand, prm)
                    mycommand.ExecuteNonQuery()
                    Grid1.Cell(Rg, 8).Text = "更新成功！"
                End If
                ' Clearing here keeps one row's lookup result from counting toward the next row.
                ds.Clear()
                oledbconn.Close()
            Else
                Grid1.Cell(Rg, 8).Text = "数据跳过"

            End If

        Next

    End Sub

    ''' <summary>
    ''' OleDb ignores parameter names and binds by the order parameters are added. Every value is
    ''' added as a string named "?", so values must be passed in the order the ? marks appear in the
    ''' SQL.
    ''' </summary>
    Private Shared Sub AddParams(ByVal cmd As OleDb.OleDbCommand, ByVal ParamArray values() As String)
        For Each v As String In values
            cmd.Parameters.AddWithValue("?", v)
        Next
    End Sub

    ''' <summary>
    ''' Shows the folder picker, puts the chosen path into TextBox7 and stores it in initpath.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Try
            '初始化  
            pnt = New IntPtr()
            BIptr = New IntPtr()
            pIdl = 0

            ' Stops with a message before any unmanaged memory is allocated if the start folder is
            ' missing.
            If My.Computer.FileSystem.DirectoryExists(initpath) = False Then
                MsgBox(initpath & " 文件夹不存在！")
                Exit Sub
            End If
            '创建BROWSEINFO结构  

            Dim bi As New BROWSEINFO
            bi.hOwner = Me.Handle
            bi.pszDisplayName = Space(260)
            bi.lpszTitle = "选择文件夹"
            ' Flag 1 limits the choice to file-system folders.
            bi.ulFlags = 1
            '回调函数设置  

            bi.lpfn = New fbCallBack(AddressOf BrowseCallBackProc)

            '设置初始化路径  
            bi.lParam = Marshal.StringToHGlobalAnsi(initpath)

            Dim sCurDir As String = ""
            'SHBrowseForFolder传递的是指针  
            BIptr = Marshal.AllocHGlobal(Marshal.SizeOf(bi))
            '强制将bi转化为指针  
            Marshal.StructureToPtr(bi, BIptr, False)
            '获取选择文件夹路径  
            pIdl = CInt(SHBrowseForFolder(BIptr))
            Marshal.DestroyStructure(BIptr, GetType(BROWSEINFO))
            ' Keeps the callback delegate alive until the dialog has returned, since the dialog
            ' may call it while open.
            GC.KeepAlive(bi.lpfn)

            ' On cancel the method returns early; the Finally block still frees the buffers.
            If pIdl = 0 Then
                Exit Sub
            End If
            Dim st As New StringBuilder(260)
            SHGetPathFromIDList(pIdl, st)
            sCurDir = st.ToString()
            TextBox7.Text = sCurDir
            initpath = sCurDir

            ' The item ID list is freed only after the path has been read from it.
            Marshal.FreeCoTaskMem(CType(pIdl, System.IntPtr))
        Catch ex As Exception
            ' Any failure is shown in full rather than rethrown.
            MsgBox(ex.ToString())
        Finally
            '释放内存  
            Marshal.FreeHGlobal(BIptr)
            Marshal.FreeHGlobal(pnt)
        End Try
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If NT888 Then
        End If

        ' Access is granted when NT888 is set and the code matches GetCode, or when it matches
        ' GetCode32 whatever NT888 is. And and Or evaluate both sides every time.
        If (NT888 = True And RegUserCode = MD5.GetCode(RegUnit, RegUsername)) Or RegUserCode = MD5.GetCode32(RegUnit, RegUsername) Then

            ' Turning off the cross-thread check lets readallexcel touch form controls from the
            ' worker thread.
            System.Windows.Forms.Control.CheckForIllegalCrossThreadCalls = False
            ' Each accepted click starts a new thread; t keeps only the latest one.
            t = New Thread(AddressOf readallexcel)
            t.Start()
        Else
            ' Without a matching code, shows a registration notice and opens a web page minimized.
            MsgBox("      在使用本软件时您需要获得使用授权。" _
          & vbCrLf & "     系统自动弹出网页，请填写提交客户信息。" _
          & vbCrLf & "     我们将在2个工作日内联系您，期待为您提供服务。" _
          & vbCrLf & "      感谢您客选择示例公司软件系列产品。" _
          , MsgBoxStyle.Information, "增加注册码")

            Shell("explorer  http://vendor.example/mo/mo.aspx", AppWinStyle.MinimizedFocus)


        End If
    End Sub


End Class
End Namespace
