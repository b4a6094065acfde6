' Handles the submit button of the result-entry form. It normalises and saves the edited grid
' cell, then logs the submission time. For heats and finals it checks the result sheet in the
' Access database and may open follow-up dialogs and a medal prompt. When the INI setting
' NetResultTo is on, a background thread reads the result rows, flattens them into a bar- and
' comma-delimited string and posts it through PostData. The click handler and the upload both read
' the shared ModuleMain group, item and database path, so these must be set before submit.
Imports System.Threading
Imports System.Data.Odbc
Imports System.Data.OleDb

Imports System.IO
Imports System.Net.HttpWebRequest
Imports System.Net.HttpWebResponse
Imports System.Net.WebRequest
Imports System.Text
Imports System.Net


Namespace drareno
Partial Public Class Itemprocess
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Caption used for every message box in this part of the form.
    ''' </summary>
    Private Const tis As String = "提示"
    ' PeldaFenWin.INI 中上传成绩设置所在的节（Netlabel_Click 读同一节）
    Private Const HeadSection As String = "窗体"

    Private Sub Button5_Click(sender As System.Object, e As System.EventArgs) Handles Button5.Click
        ' Column 5 holds the score. Unless it holds the header text, the text is narrowed
        ' (full-width characters become half-width) and passed through keyGridpress with ItemSJGS
        ' before the row is saved.
        If Grid1.Selection.LastCol = 5 And Grid1.Cell(Grid1.Selection.LastRow, Grid1.Selection.LastCol).Text <> "犯规(V)" Then

            Grid1.Cell(Grid1.Selection.LastRow, Grid1.Selection.LastCol).Text = StrConv(Grid1.Cell(Grid1.Selection.LastRow, Grid1.Selection.LastCol).Text, VbStrConv.Narrow)
            Grid1.Cell(Grid1.Selection.LastRow, Grid1.Selection.LastCol).Text = keyGridpress(Grid1.Cell(Grid1.Selection.LastRow, Grid1.Selection.LastCol).Text, ItemSJGS, True)
            CjSave(Grid1.Selection.LastRow)
        ElseIf Grid1.Selection.LastCol = 6 And Grid1.Cell(Grid1.Selection.LastRow, Grid1.Selection.LastCol).Text <> "道次" Then
            If Grid1.Cell(Grid1.Selection.LastRow, Grid1.Selection.LastCol).Text <> "" Then
                If IsNumeric(Grid1.Cell(Grid1.Selection.LastRow, Grid1.Selection.LastCol).Text) Then
                    ' Header cell (3,1) tells whether the sheet lists athletes. If it reads 姓名,
                    ' column 1 is passed as the name and column 3 as the third argument. Otherwise
                    ' the name is empty and column 2 is passed twice.
                    If Grid1.Cell(3, 1).Text = "姓名" Then

                        writeJY(Grid1.Cell(Grid1.Selection.LastRow, 2).Text, Grid1.Cell(Grid1.Selection.LastRow, 1).Text, Grid1.Cell(Grid1.Selection.LastRow, 3).Text, CType(Grid1.Cell(Grid1.Selection.LastRow, 6).Text, Integer))
                    Else
                        writeJY(Grid1.Cell(Grid1.Selection.LastRow, 2).Text, "", Grid1.Cell(Grid1.Selection.LastRow, 2).Text, CType(Grid1.Cell(Grid1.Selection.LastRow, 6).Text, Integer))
                    End If
                Else
                    MsgBox("输入有错", MsgBoxStyle.Information, tis)
                End If
            End If

        End If
        Cjindex()
        CjSaveMC()
        NewRecord()
        ' Cj_Submit is set on every path, even when the lane input was rejected.
        Cj_Submit = True
        WriteProTime(GroupName, ItemName, ItemSequence)
        ' Only heats (预赛) and finals (决赛) lead to the follow-up steps. This branch also requires
        ' Button2 to be enabled and counts result rows first.
        If Button2.Enabled And (ItemSequence = "预赛" Or ItemSequence = "决赛") Then
            Dim sql As String
            Dim Num As Integer
            sql = ""

            Dim myconn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ModuleMain.OpenFileName)


            Dim adotable As New DataSet


            ' OLE DB ignores parameter names, so the three AddWithValue calls below must stay in
            ' the same order as the ? marks.
            sql = "SELECT 项目名称,代表队,号次,组别,小项,量级,顺序点 from 成绩单 Where 项目=? and 组别=? and 小项=? order by val(顺序点)"

            myconn.Open()
            Dim myadapter As New OleDbDataAdapter(sql, myconn)
            myadapter.SelectCommand.Parameters.AddWithValue("?", ModuleMain.ItemName)
            myadapter.SelectCommand.Parameters.AddWithValue("?", GroupName)
            myadapter.SelectCommand.Parameters.AddWithValue("?", ItemSequence)

            myadapter.Fill(adotable, "成绩单")

            myconn.Close()
            ' Num is the last row index, so Num < 1 means zero or one matching row. For example,
            ' one row gives Num = 0 and the no-data message.
            Num = adotable.Tables("成绩单").Rows.Count - 1
            If Num < 1 Then
                MsgBox("无数据产生", MsgBoxStyle.Information, tis)
            Else
                If AutoUnitCourse Then
                    ' autocourse is raised just before ItemClass opens modally, and the handler
                    ' waits here until that dialog closes.
                    autocourse = True
                    ItemClass.ShowDialog()
                End If
            End If
        ElseIf ItemSequence = "预赛" Or ItemSequence = "决赛" Then
            If AutoUnitCourse Then
                autocourse = True
                ' No rows are counted on this path. isAllItem chooses between AllItemFS and
                ' ItemClass.
                If isAllItem Then
                    AllItemFS.ShowDialog()
                Else
                    ItemClass.ShowDialog()
                End If

            End If
        End If
        If (lastsc = "预赛" Or lastsc = "决赛") And Not Button2.Enabled Then
            If jzcan Then
                Dim re As Integer
                re = MsgBox("是否采集奖牌", MsgBoxStyle.Question + MsgBoxStyle.AbortRetryIgnore + MsgBoxStyle.OkCancel, tis)
                ' 6 and 2 are the MsgBoxResult values Yes and Cancel. Only Cancel clears jzcan to
                ' stop the prompt on later submits, and any other answer leaves it in place.
                If re = 6 Then
                    DialogJiangZhuang.ShowDialog()
                ElseIf re = 2 Then
                    jzcan = False
                End If
            End If

        End If

        Dim INIPath As String = System.Windows.Forms.Application.StartupPath & "\PeldaFenWin.INI"
        ' The INI is reread on each click, so changing NetResultTo takes effect on the next
        ' submit. The upload runs on a new thread so the form does not wait on the network.
        NetResultTo = GetINI(HeadSection, "NetResultTo", False, INIPath)
        If NetResultTo Then
            ' t holds only the latest upload thread; earlier ones keep running on their own.
            t = New Thread(AddressOf Me.result_toNet)

            Me.t.Start()
        End If


    End Sub
    Private Sub result_toNet()
        ' Group, item and round are copied into locals at the start, so the query and the posted
        ' header use the same values.
        Dim curGroup As String = ModuleMain.GroupName
        Dim curItem As String = ModuleMain.ItemName
        Dim itemseq As String = ComboBoxItemType.Text

        Dim INIPath As String = System.Windows.Forms.Application.StartupPath & "\PeldaFenWin.INI"
        ' Both credentials are reread from the INI. If either is empty, nothing is queried and the
        ' register message shows instead.
        net_id = GetINI(HeadSection, "net_id", "", INIPath)
        net_code = GetINI(HeadSection, "net_code", "", INIPath)

        Dim result As String
        If net_id <> "" And net_code <> "" Then
            Dim sql As String
            sql = ""

            Dim myconn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ModuleMain.OpenFileName)


            Dim adotable As New DataSet
            Dim myadapter As OleDbDataAdapter

            sql = "SELECT * from 成绩单 Where 项目名称=? and 组别=? and 小项=?"


            myconn.Open()
            myadapter = New OleDbDataAdapter(sql, myconn)
            myadapter.SelectCommand.Parameters.AddWithValue("?", curItem)
            myadapter.SelectCommand.Parameters.AddWithValue("?", curGroup)
            myadapter.SelectCommand.Parameters.AddWithValue("?", itemseq)


            myadapter.Fill(adotable, "成绩单")
            myconn.Close()
            Dim Num As Integer = adotable.Tables("成绩单").Rows.Count - 1
            ' Rows are joined with commas and fields with bars. Take one row for team A with gold
            ' 1, score 9.5, rank 1 and other fields null: clood goes from "," to
            ' ",,A|1|||9.5|1||". Replace then drops the leading ",,", leaving "A|1|||9.5|1||", and
            ' a second row adds ",B|...". A non-null 备注 is appended with no trailing bar.
            Dim clood As String = ","
            Dim index As Integer
            For index = 0 To Num
                clood = clood & "," & adotable.Tables("成绩单").Rows(index).Item("代表队") & "|"
                If Not IsDBNull(adotable.Tables("成绩单").Rows(index).Item("金牌")) Then
                    clood = clood & adotable.Tables("成绩单").Rows(index).Item("金牌") & "|"
                Else
                    clood = clood & "|"
                End If
                If Not IsDBNull(adotable.Tables("成绩单").Rows(index).Item("银牌")) Then
                    clood = clood & adotable.Tables("成绩单").Rows(index).Item("银牌") & "|"
                Else
                    clood = clood & "|"
                End If
                If Not IsDBNull(adotable.Tables("成绩单").Rows(index).Item("铜牌")) Then
                    clood = clood & adotable.Tables("成绩单").Rows(index).Item("铜牌") & "|"
                Else
                    clood = clood & "|"
                End If
                If Not IsDBNull(adotable.Tables("成绩单").Rows(index).Item("成绩")) Then
                    clood = clood & adotable.Tables("成绩单").Rows(index).Item("成绩") & "|"
                Else
                    clood = clood & "|"
                End If
                If Not IsDBNull(adotable.Tables("成绩单").Rows(index).Item("名次")) Then
                    clood = clood & adotable.Tables("成绩单").Rows(index).Item("名次") & "|"
                Else
                    clood = clood & "|"
                End If
                If Not IsDBNull(adotable.Tables("成绩单").Rows(index).Item("备注")) Then
                    clood = clood & adotable.Tables("成绩单").Rows(index).Item("备注")
                Else
                    clood = clood & "|"
                End If


            Next
            ' With no rows, clood is still "," and nothing is posted.
            If clood <> "," Then
                clood = clood.Replace(",,", "")

                ' The body is a single form field, net_id, whose value joins id, code, group,
                ' item, round and the row string with commas.
                result = PostData(GetINI(HeadSection, "NetResultURL", "http://results.example:4060/GetResult.ashx", INIPath), "net_id=" & net_id & "," & net_code & "," & curGroup & "," & curItem & "," & itemseq & "," & clood)

                ' The reply is matched by substring. The cyclecompeititem branch and unmatched
                ' replies, including the empty string PostData returns after an error, show
                ' nothing.
                If InStr(result, "cyclecompeititem") > 0 Then
                ElseIf InStr(result, "getNodata") > 0 Then
                    MsgBox("没有正确验证失败", MsgBoxStyle.Information, tis)
                ElseIf InStr(result, "cantfind") > 0 Then
                    MsgBox("连接失败", MsgBoxStyle.Information, tis)
                ElseIf InStr(result, "cyclenetcome") > 0 Then
                    MsgBox("没有验证或网络连接不可用", MsgBoxStyle.Information, tis)
                ElseIf InStr(result, "getdataerror") > 0 Then
                    MsgBox("发数据出错", MsgBoxStyle.Information, tis)
                Else

                End If
            End If

        Else


            MsgBox("请注册后才能使用网络功能", MsgBoxStyle.Information, tis)

        End If
        ' Ends this upload's own thread; t may hold a newer submit's by now.
        Thread.CurrentThread.Abort()
    End Sub

    Public Shared Function PostData(ByVal url As String, ByVal data As String) As String
        Dim strResult As String
        '将 System.Net.ServicePointManager.Expect100Continue 设置为 False 以禁用 100-continue。
        System.Net.ServicePointManager.Expect100Continue = False
        Dim request As HttpWebRequest = CType(WebRequest.Create(url), HttpWebRequest)
        request.Method = "POST"
        request.ContentType = "application/x-www-form-urlencoded"
        ' ContentLength must be the UTF-8 byte count, not the character count: each Chinese
        ' character such as 项 takes three bytes.
        Dim utf8Enc As UTF8Encoding = New UTF8Encoding
        Dim postBytes As Byte() = utf8Enc.GetBytes(data)
        request.ContentLength = postBytes.Length
        ' 发送请求并获取相应回应数据
        Try
            Dim newStream As Stream = request.GetRequestStream
            newStream.Write(postBytes, 0, postBytes.Length)
            newStream.Close()

            Dim response As HttpWebResponse = CType(request.GetResponse, HttpWebResponse)

            Dim sr As StreamReader = New StreamReader(response.GetResponseStream)
            strResult = sr.ReadToEnd
            ' Aborting the request after the body is read releases its connection.
            request.Abort()
            request = Nothing
            Return strResult
        Catch ex As Exception
            ' Any failure while sending or reading shows the exception text and returns an empty
            ' string, so callers find none of their expected markers.
            MsgBox(ex.Message, MsgBoxStyle.Critical, tis)
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Logs one submission into 时间顺序 with the current time as text. The INSERT has no column list,
    ''' so the table's columns must be time, group, name and round in that order, matching the
    ''' parameter order.
    ''' </summary>
    Private Sub WriteProTime(ByVal I_group As String, ByVal I_name As String, ByVal I_Sequence As String)
        Dim myconn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ModuleMain.OpenFileName)
        Dim strSQL As String
        strSQL = "insert into 时间顺序 values(?,?,?,?)"


        myconn.Open()

        Dim myInsertCommand As New OleDbCommand(strSQL, myconn)
        myInsertCommand.Parameters.AddWithValue("?", Format(Now(), "yyyy-MM-dd HH:mm:ss"))
        myInsertCommand.Parameters.AddWithValue("?", I_group)
        myInsertCommand.Parameters.AddWithValue("?", I_name)
        myInsertCommand.Parameters.AddWithValue("?", I_Sequence)
        myInsertCommand.ExecuteNonQuery()
        myInsertCommand.Dispose()

        myconn.Close()
    End Sub


End Class
End Namespace
