' Copies the scoring items listed in a project parameter table into the daofang table of a results
' database, for one group. The project rows come from the database named by OpenFileName, and the
' rows are written to the file passed as dbname. The type in the third column decides how each
' item is written: timing items get one row per composite item, foul-counting items get one row
' per sub-item listed in table s1 of tmp\Yct.mdb, and rows of any other type are skipped. Before
' each insert the code checks for a matching row, so running it again adds no duplicates.
Imports System.Data.OleDb

Namespace drareno
Partial Public Class Etiming
    Inherits System.Windows.Forms.Form

    '消息框标题
    Private Const myname As String = "提示"
    'projectpara 第3列的项目类型: 电子计时、手工计时、犯规计数
    Private Const Pjt_Etiming As String = "电子计时"
    Private Const Pjt_editime As String = "手工计时"
    Private Const Pjt_Ecounterff As String = "犯规计数"

    ''' <param name="dbname">文件名</param>
    ''' <param name="GID">组别名</param>
    Private Sub fpdb_writeItem(ByVal dbname As String, ByVal GID As Integer)

        ' A Nothing name also equals "" under VB string comparison, so it stops here too, before
        ' any connection is opened.
        If dbname = "" Then
            MsgBox("没有任何数据文件名，不合并！", MsgBoxStyle.Critical, myname)
            Exit Sub
        End If

        ' Only -1 is rejected; any other group number, including 0, goes ahead.
        If GID = -1 Then
            MsgBox("没有组别，不合并！", MsgBoxStyle.Critical, myname)
            Exit Sub
        End If

        '连接数据库
        Dim myConnection = New OleDbConnection("provider=Microsoft.ACE.OLEDB.12.0;data source=" + OpenFileName)

        '读出所属的分数字所有记分项目
        Dim mySelect As String = "SELECT * FROM projectpara "
        '创建一个数据集   
        Dim objDataSet = New DataSet
        Dim Datatb As OleDbDataAdapter

        '打开数据库
        myConnection.Open()
        ' Fill opens and closes a closed connection by itself, so closing the connection right
        ' after building the adapter does not stop the read.
        Datatb = New OleDbDataAdapter(mySelect, myConnection)
        '关闭数据库
        myConnection.Close()
        ' The loop below reads columns by position: 0 is the item id, 1 is the composite item name
        ' and 2 is the item type.
        Datatb.Fill(objDataSet, "Projectparm")

        ' Refreshing the panel repaints the status text at once, because the loop that follows
        ' runs without yielding to the message loop.
        Labelmsg.Text = "正在读分数字的各项目...."
        Panel2.Refresh()

        If objDataSet.Tables("Projectparm").Rows.Count > 0 Then

            '连接更新数据库文件
            Dim myConnection1 = New OleDbConnection("provider=Microsoft.ACE.OLEDB.12.0;data source=" + dbname)

            '连接记分项目数据集
            Dim Dataset1 = New DataSet

            Dim DataAdapter As OleDbDataAdapter
            Dim objCmd As OleDbCommand
            Dim rs As Integer
            Dim objName As String, strData As String, strItemField As String, sqlstr As String
            Dim thisItemTable As String

            '打开数据库
            myConnection1.Open()
            ' The Finally block closes myConnection1 even when a query or insert throws; the
            ' exception still reaches the caller.
            Try

            '循环写入各分数字的累加项目
            strData = Application.StartupPath + "\tmp\Yct.mdb"

            ' Maximum is Count - 1, so the last rs value fills the bar; for example, 5 rows give
            ' values 0 through 4. Count is at least 1 here, so Maximum is never negative.
            ProgressBar1.Maximum = objDataSet.Tables("Projectparm").Rows.Count - 1
            For rs = 0 To objDataSet.Tables("Projectparm").Rows.Count - 1

                ' For example, an id of 7 is stored as "7"; an id that cannot be converted to an
                ' integer throws here.
                thisItemTable = CStr(CInt(objDataSet.Tables("Projectparm").Rows(rs)(0)))
                objName = objDataSet.Tables("Projectparm").Rows(rs)(1)

                ProgressBar1.Value = rs
                ProgressBar1.Refresh()
                '此处只处理计时和犯规项目(如果合成子项目，则增加子项目名)
                '计时项目
                If objDataSet.Tables("Projectparm").Rows(rs)(2) = Pjt_Etiming Then

                    ' The fixed 项目名 marks the item type in daofang: "审定" for electronic timing,
                    ' "备用" for manual timing and "犯规" for foul counting.
                    strItemField = "审定"
                    ' The group number is joined into the text as an integer (GID 3 gives 组别=3),
                    ' while the name goes in as a parameter.
                    mySelect = "SELECT * FROM daofang WHERE 合成项目名=? AND 组别=" & GID
                    DataAdapter = New OleDbDataAdapter(mySelect, myConnection1)
                    DataAdapter.SelectCommand.Parameters.AddWithValue("@p1", objName)
                    Dataset1.Clear()
                    DataAdapter.Fill(Dataset1, "DATA")

                    ' Any existing row with this composite name and group blocks the insert,
                    ' whatever its 项目名.
                    If Dataset1.Tables("DATA").Rows.Count < 1 Then
                        '写入记录
                        '保存到数据库
                        sqlstr = "INSERT INTO daofang(组别,项目标识,项目名,合成项目名) VALUES(?,?,?,?)"
                        ' OleDb binds ? placeholders by position, not by name, so the AddWithValue
                        ' calls must follow the column order.
                        objCmd = New OleDbCommand(sqlstr, myConnection1)
                        objCmd.Parameters.AddWithValue("@p1", GID)
                        objCmd.Parameters.AddWithValue("@p2", thisItemTable)
                        objCmd.Parameters.AddWithValue("@p3", strItemField)
                        objCmd.Parameters.AddWithValue("@p4", objName)
                        objCmd.ExecuteNonQuery()

                    End If


                ElseIf objDataSet.Tables("Projectparm").Rows(rs)(2) = Pjt_editime Then

                    '计时项目
                    strItemField = "备用"
                    mySelect = "SELECT * FROM daofang WHERE 合成项目名=? AND 组别=" & GID
                    DataAdapter = New OleDbDataAdapter(mySelect, myConnection1)
                    DataAdapter.SelectCommand.Parameters.AddWithValue("@p1", objName)
                    Dataset1.Clear()
                    DataAdapter.Fill(Dataset1, "DATA")

                    If Dataset1.Tables("DATA").Rows.Count < 1 Then
                        '写入记录
                        '保存到数据库
                        sqlstr = "INSERT INTO daofang(组别,项目标识,项目名,合成项目名) VALUES(?,?,?,?)"
                        objCmd = New OleDbCommand(sqlstr, myConnection1)
                        objCmd.Parameters.AddWithValue("@p1", GID)
                        objCmd.Parameters.AddWithValue("@p2", thisItemTable)
                        objCmd.Parameters.AddWithValue("@p3", strItemField)
                        objCmd.Parameters.AddWithValue("@p4", objName)
                        objCmd.ExecuteNonQuery()
                    End If


                ElseIf objDataSet.Tables("Projectparm").Rows(rs)(2) = Pjt_Ecounterff Then

                    strItemField = "犯规"
                    '连接子项目数据集
                    Dim myConnection2 = New OleDbConnection("provider=Microsoft.ACE.OLEDB.12.0;data source=" + strData)
                    Dim mydataset = New DataSet
                    Dim DataAdapter1 As OleDbDataAdapter
                    Dim rs1 As Integer
                    Dim subItemId As Integer

                    '打开数据库
                    myConnection2.Open()
                    Try

                    '查找写入的子项目
                    DataAdapter1 = New OleDbDataAdapter("SELECT * FROM s1 WHERE 合成项目名=?", myConnection2)
                    DataAdapter1.SelectCommand.Parameters.AddWithValue("@p1", objName)
                    mydataset.Clear()
                    DataAdapter1.Fill(mydataset, "S1")

                    Finally
                    ' The connection is closed before the write loop, which uses only
                    ' myConnection1.
                    myConnection2.Close()
                    End Try

                    ' If s1 has no rows for this composite name, nothing is written for the foul
                    ' item.
                    For rs1 = 0 To mydataset.Tables("S1").Rows.Count - 1

                        ' Adding the sub-item name to the check gives each sub-item its own row;
                        ' for example, s1 rows "A" and "B" yield two daofang rows.
                        mySelect = "SELECT * FROM daofang WHERE 合成项目名=? AND 子项目名=? AND 组别=" & CStr(GID)

                        DataAdapter = New OleDbDataAdapter(mySelect, myConnection1)
                        DataAdapter.SelectCommand.Parameters.AddWithValue("@p1", objName)
                        DataAdapter.SelectCommand.Parameters.AddWithValue("@p2", CStr(mydataset.Tables("S1").Rows(rs1)(1)))
                        Dataset1.Clear()

                        DataAdapter.Fill(Dataset1, "DATA")

                        subItemId = CStr(CInt(mydataset.Tables("S1").Rows(rs1)(0)))

                        If Dataset1.Tables("DATA").Rows.Count < 1 Then

                            sqlstr = "INSERT INTO daofang(组别,项目标识,项目名,合成项目名,子项目名) VALUES(?,?,?,?,?)"

                            objCmd = New OleDbCommand(sqlstr, myConnection1)
                            objCmd.Parameters.AddWithValue("@p1", GID)
                            objCmd.Parameters.AddWithValue("@p2", thisItemTable)
                            objCmd.Parameters.AddWithValue("@p3", strItemField)
                            objCmd.Parameters.AddWithValue("@p4", objName)
                            ' This is the same column-1 sub-item name used in the duplicate check,
                            ' so the check and the insert agree.
                            objCmd.Parameters.AddWithValue("@p5", CStr(mydataset.Tables("S1").Rows(rs1)(1)))
                            objCmd.ExecuteNonQuery()

                        End If

                    Next rs1

                End If

            Next rs

            objCmd = Nothing

            Finally
            '关闭数据库
            myConnection1.Close()
            End Try

        Else
            ' This path is taken when projectpara has no rows; the target file is never opened.
            MsgBox("没有成绩数据文件名，不合并！", MsgBoxStyle.Critical, myname)
        End If

        ' Both branches of the If reach this cleanup, but an exception thrown earlier skips it.
        Datatb.Dispose()
        objDataSet.Dispose()

    End Sub


End Class
End Namespace
