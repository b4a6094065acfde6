' Scans the hetText records in the database at OpenFileName and lists in TextBox1 each one that
' has no matching SportRC record and whose pair is missing from sinText. Button1 clears the stop
' flag and the output, then runs the scan on the UI thread. Cancel sets the shared fortemp flag,
' which the scan checks after each row. ProgressBar1 and Label1 show progress and are hidden on
' load and again after the scan.
Namespace drareno
Public Class Error_Box
    ''' <summary>
    ''' Stop flag shared by Cancel_Button_Click and the finderr loop; Button1_Click clears it before
    ''' each run.
    ''' </summary>
    Private fortemp As Boolean

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        fortemp = True
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub SetSportRC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ProgressBar1.Visible = False
        Label1.Visible = False
        Label2.Visible = True
        Label2.Text = "请点击Start开始查找并修复错误记录"

    End Sub
    ''' <summary>
    ''' Any exception from the database calls or value conversions ends the whole scan and is shown
    ''' in a message box, while rows already reported stay in TextBox1.
    ''' </summary>
    Private Sub finderr()
        Try
            Dim cn As OleDb.OleDbConnection
            Dim i, rc As Integer
            Dim sqlStr, tempStr, msg As String
            Dim j, k, ind, tlindex As Integer
            Dim eventidStr, batcolstr, tlidstr As String
            Dim seperatevar() As String
            Dim str As String
            Dim oleDbDataAdapter1 As System.Data.OleDb.OleDbDataAdapter
            Dim dataset1 As System.Data.DataSet
            Dim dataset2 As System.Data.DataSet
            Dim playerid, subidStr As String
            Dim name, tlstr As String
            Label2.Visible = False
            cn = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + OpenFileName)
            dataset1 = New DataSet
            dataset2 = New DataSet
            sqlStr = "select * from sinText"
            msg = ""
            Dim mdbpath As String
            mdbpath = Application.StartupPath + "\sports.mdb"
            oleDbDataAdapter1 = New OleDb.OleDbDataAdapter(sqlStr, cn)
            dataset1 = New DataSet
            oleDbDataAdapter1.Fill(dataset1, "sinText")
            rc = dataset1.Tables("sinText").Rows.Count - 1
            ' msg becomes a chain of ",Item(1),Item(0)" pairs, one per sinText row, so a row
            ' ("12","A  B") adds ",A  B,12".
            For j = 0 To rc
                msg = msg + "," + dataset1.Tables("sinText").Rows(j).Item(1) + "," + dataset1.Tables("sinText").Rows(j).Item(0)
            Next
            ' Clear empties the rows of every table but keeps the tables, so the loaded sinText
            ' pairs now live only in msg.
            dataset1.Clear()
            sqlStr = "select * from hetText"

            oleDbDataAdapter1 = New OleDb.OleDbDataAdapter(sqlStr, cn)
            oleDbDataAdapter1.Fill(dataset1, "hetText")
            rc = dataset1.Tables("hetText").Rows.Count - 1
            ' With no hetText rows, rc is -1. Maximum is kept at 0 or more, and the loop below
            ' then runs no rows.
            ProgressBar1.Maximum = Math.Max(rc, 0)
            ProgressBar1.Value = 0
            Label1.Text = "数据处理中，请不要离开"
            ProgressBar1.Visible = True
            Label1.Visible = True
            ' The upper bound is read once when the loop starts, so reusing rc for SportRC counts
            ' inside the body does not change how many hetText rows are visited.
            For i = 0 To rc
                ProgressBar1.Value = i
                name = dataset1.Tables("hetText").Rows(i).Item(0)
                tlidstr = dataset1.Tables("hetText").Rows(i).Item(1)
                eventidStr = dataset1.Tables("hetText").Rows(i).Item(2)
                tempStr = dataset1.Tables("hetText").Rows(i).Item(3)
                Label1.Text = "在字符串" + tempStr + "中寻找" + IdToName(tlidstr) + "的项目" + eventidStr
                Label1.Refresh()
                sqlStr = "select * from SportRC where (name like ?)"


                oleDbDataAdapter1 = New OleDb.OleDbDataAdapter(sqlStr, cn)
                ' The pattern needs eventidStr and then tempStr somewhere in SportRC.name, so "12"
                ' and "A**B" give "%12%A**B%".
                oleDbDataAdapter1.SelectCommand.Parameters.AddWithValue("@name", "%" + eventidStr + "%" + tempStr + "%")
                dataset2.Clear()
                oleDbDataAdapter1.Fill(dataset2, "SportRC")
                rc = dataset2.Tables("SportRC").Rows.Count
                ' Both star forms become two spaces, so "A**B" and "A* *B" both turn into "A  B"
                ' before the sinText lookup.
                batcolstr = Replace(tempStr, "* *", "  ")
                batcolstr = Replace(batcolstr, "**", "  ")
                tlindex = 0
                ind = -1
                If rc < 1 Then
                    tlstr = "," + batcolstr + "," + Trim(eventidStr)
                    tlindex = 0
                    ' tlindex becomes 1 only when the built pair is absent from msg; for example,
                    ' "A**B" with id "12 " gives ",A  B,12", which a sinText row ("12","A  B")
                    ' supplies, so the row is not reported.
                    If InStr(msg, tlstr) <= 0 Then tlindex = 1

                    str = eventidStr
                    ' For an id such as "12-3", the search is retried with only "12", and ind
                    ' becomes 0 only if that also misses; an id without a dash counts as unmatched
                    ' at once.
                    If InStr(str, "-") > 0 Then
                        seperatevar = str.Split("-"c)
                        playerid = seperatevar(0)
                        subidStr = seperatevar(1)


                        sqlStr = "select * from SportRC where (name like ?)"

                        oleDbDataAdapter1 = New OleDb.OleDbDataAdapter(sqlStr, cn)
                        oleDbDataAdapter1.SelectCommand.Parameters.AddWithValue("@name", "%" + playerid + "%" + tempStr + "%")
                        dataset2.Clear()
                        oleDbDataAdapter1.Fill(dataset2, "SportRC")
                        rc = dataset2.Tables("SportRC").Rows.Count
                        If rc < 1 Then
                            ind = 0
                        End If
                    Else
                        ind = 0
                    End If
                End If
                ' ind stays -1 whenever any SportRC search found a row, so a report needs every
                ' search to miss and the sinText pair to be absent.
                If tlindex > 0 And ind = 0 Then
                    TextBox1.Text = TextBox1.Text + "," + name + "在字符串" + tempStr + "中寻找" + IdToName(tlidstr) + "的项目" + eventidStr + "（未找到匹配的比赛记录）"
                    TextBox1.Refresh()
                End If

                ' DoEvents lets a Cancel click run mid-scan and set fortemp, which is checked
                ' right after.
                My.Application.DoEvents()
                If fortemp Then
                    MsgBox("已经中断处理", MsgBoxStyle.Information, "提示")
                    Exit For
                End If

            Next
            ProgressBar1.Visible = False
            Label1.Visible = False
            ' TextBox1 is still empty only when no row was reported, which includes a scan stopped
            ' before its first report.
            If TextBox1.Text = "" Then MsgBox("未能找到发现错误的内容", MsgBoxStyle.Information, "提示")


        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "提示")
        End Try
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Resetting the flag and output first lets a stopped scan start over cleanly.
        fortemp = False
        TextBox1.Text = ""
        finderr()
    End Sub
End Class
End Namespace
