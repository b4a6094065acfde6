' Builds odds text and top-score text from the match database file for the server form, and
' handles the form's odds grid buttons. getcj and load_top_Score each open an OleDb connection
' from the conn prefix plus ModuleMain.OpenFileName, read a table, and fold its rows into one
' delimited string. load_top_Score keeps the form field hsSendGame between calls so that
' successive calls walk through the top-level rows one at a time. The grid handlers share status
' column 8: ButtonSave writes "ok" or "error" there, and Button2 counts "ok" rows before it opens
' the Itemprocess dialog.
Imports System.Data.OleDb
Imports System.Security.Cryptography

Namespace drareno
Partial Public Class MorServer
    Inherits System.Windows.Forms.Form

    '比赛文件的连接串前缀
    Private Const conn As String = ConnStr1

    ''' <summary>
    ''' Rows of itemcj are read by column position, so the column order of "select * from itemcj"
    ''' matters: team, id, rate, text, encoded odds, head. Each row with non-empty odds adds "#H"
    ''' &amp; head &amp; "#" &amp; team &amp; "@" &amp; rate &amp; "(" &amp; TeamDS &amp; ")" &amp;
    ''' odds &amp; ";", for example "#HA#T@R(D)1.5;". When the rate equals TeamDS the "(TeamDS" part
    ''' is dropped ("#HA#T@R)1.5;"), and "@" is left out when the team is empty. With no matching
    ''' rows the result is "".
    ''' </summary>
    Friend Shared Function getcj(ByVal Gname As String, ByVal Iname As String, ByVal Itype As String) As String
        Dim itemcj As String
        Dim tcj As String
        Dim teamname As String
        Dim TeamDS, rate As String
        Dim cjtext As String
        Dim cjhead As String
        Dim strcj As String
        Dim numcj As Decimal
        Dim temp As String
        Dim oleda As OleDbDataAdapter
        Dim oleconn As New OleDbConnection(conn & ModuleMain.OpenFileName)
        Dim ds As New DataSet
        oleconn.Open()
        strcj = "select * from itemcj where ItemName=? and GroupName=? and itemtype=? and userlequan=?" '获得开赔队 
        ' tcj is looked up once per call and passed to dec_cj_num for every row.
        tcj = ModuleMain.Get_ItemCJGS(Iname, Gname)
        oleda = New OleDbDataAdapter(strcj, oleconn)
        oleda.SelectCommand.Parameters.AddWithValue("@ItemName", If(Iname, ""))
        oleda.SelectCommand.Parameters.AddWithValue("@GroupName", If(Gname, ""))
        oleda.SelectCommand.Parameters.AddWithValue("@itemtype", If(Itype, ""))
        ' The parameters are positional placeholders, so the order of the AddWithValue calls must
        ' match the order of the ? marks.
        oleda.SelectCommand.Parameters.AddWithValue("@userlequan", CStr(ModuleMain.ItemLQMC))
        oleda.Fill(ds, "itemcj")
        temp = ""
        For i As Integer = 0 To ds.Tables("itemcj").Rows.Count - 1
            If IsDBNull(ds.Tables("itemcj").Rows(i).Item(0)) Then
                teamname = ""
            Else
                teamname = ds.Tables("itemcj").Rows(i).Item(0)  '队
            End If
            If IsDBNull(ds.Tables("itemcj").Rows(i).Item(1)) Then
                TeamDS = ""
            Else
                TeamDS = ModuleMain.IdToName(ds.Tables("itemcj").Rows(i).Item(1))   '队
            End If
            If IsDBNull(ds.Tables("itemcj").Rows(i).Item(2)) Then
                rate = ""
            Else
                rate = NumtoVioce(ds.Tables("itemcj").Rows(i).Item(2))  '请注意这里
            End If
            If IsDBNull(ds.Tables("itemcj").Rows(i).Item(3)) Then
                cjtext = ""
            Else
                cjtext = ds.Tables("itemcj").Rows(i).Item(3)
            End If

            If IsDBNull(ds.Tables("itemcj").Rows(i).Item(4)) Then
                itemcj = ""
            Else
                itemcj = dec_cj_num(tcj, ds.Tables("itemcj").Rows(i).Item(4), True)   '获得数据库中的开赔
                ' "(" and ")" from the decoded value are mapped to H and Z. An H means the odds
                ' came in bracketed form: the H is removed, the rest goes through Decimal so the
                ' number is reparsed, and a single trailing H is appended again.
                itemcj = itemcj.Replace("(", "H")
                itemcj = itemcj.Replace(")", "Z")
                If InStr(itemcj, "H") > 0 Then ' 是滚球中分析出来的，应该把.1 .2 .3  .4弄掉.
                    itemcj = itemcj.Replace("H", "")
                    numcj = itemcj
                    itemcj = numcj & "H"
                End If
            End If

            If IsDBNull(ds.Tables("itemcj").Rows(i).Item(5)) Then
                cjhead = ""
            Else
                cjhead = ds.Tables("itemcj").Rows(i).Item(5)
            End If
            If itemcj <> "" Then
                If teamname <> "" Then
                    temp = temp & "#H" & cjhead & "#" & teamname & "@"
                Else
                    temp = temp & "#H" & cjhead & "#"
                End If

                If rate <> TeamDS Then
                    temp = temp & rate & "(" & TeamDS & ")" & itemcj & ";" '得到结果
                Else
                    temp = temp & rate & ")" & itemcj & ";" '得到结果
                End If
            End If
        Next
        oleconn.Close()
        oleconn = Nothing
        getcj = temp
    End Function
    ''' <summary>
    ''' Runs a fixed list of substring replacements, in order, on the rate text. Order matters
    ''' because later patterns see the output of earlier ones: after "球" becomes "球爷", "让球" has
    ''' already turned into "让球爷", so the "让球" rule then yields "让分爷".
    ''' </summary>
    Friend Shared Function NumtoVioce(ByVal Numstr As String)
        Numstr = Numstr.Replace("球", "球爷")
        Numstr = Numstr.Replace("局", "局爷")
        Numstr = Numstr.Replace("盘", "盘爷")
        Numstr = Numstr.Replace("进球", "第一个进球")
        Numstr = Numstr.Replace("定胜负", "独赢")
        Numstr = Numstr.Replace("大小球", "大小")
        Numstr = Numstr.Replace("让球", "让分")
        Numstr = Numstr.Replace("主Over", "主队大于")
        Numstr = Numstr.Replace("客队Over", "客队大于")
        Numstr = Numstr.Replace("Under", "小于")
        Return Numstr
    End Function
    ''' <summary>
    ''' Returns lngNum letters drawn from A to Z, or "" when lngNum is zero or negative. Each letter
    ''' comes from four cryptographic random bytes read as a UInt32 and taken modulo 26 (iX + 1),
    ''' then used as a 1-based Mid index. For example, a value of 27 gives 27 Mod 26 = 1, which is
    ''' index 2, so "B".
    ''' </summary>
    Public Function GetRndString(ByVal lngNum As Long) As String
        '*虚拟密码
        '*功能：在ABC~Z中随机抽取数字
        '*参数：所截取的字符长度
        '*返回：所截取的字符
        Dim l As Long
        GetRndString = ""
        If lngNum <= 0 Then Exit Function
        Dim iX As Integer
        iX = Len("ABCDEFGHIJKLMNOPQRSTUVWXYZ") - 1
        '设置随机数产生器
        Dim rng As RandomNumberGenerator = RandomNumberGenerator.Create()
        Dim buf(3) As Byte
        For l = 1 To lngNum
            rng.GetBytes(buf)
            GetRndString = GetRndString & Mid("ABCDEFGHIJKLMNOPQRSTUVWXYZ", CInt(BitConverter.ToUInt32(buf, 0) Mod CUInt(iX + 1)) + 1, 1)
        Next
    End Function

    ''' <summary>
    ''' Returns "try" followed by home, away and score joined together, then "≮" and LoadResultList
    ''' for the first toplevel row (highest Level first) whose key is not yet in hsSendGame and
    ''' whose three fields are all non-empty. The key is then appended to hsSendGame, so the next
    ''' call moves on to the next row.
    ''' </summary>
    Private Function load_top_Score() As String
        Dim LevelDs As String
        Dim oleda As OleDbDataAdapter
        Dim oleconn As New OleDbConnection(conn & ModuleMain.OpenFileName)
        Dim ds As New DataSet
        oleconn.Open()
        LevelDs = "select * from toplevel order by Level desc"
        oleda = New OleDbDataAdapter(LevelDs, oleconn)
        oleda.Fill(ds, "itemcj")
        oleconn.Close()
        ' "eeeeeeeeee" is the result for an empty table and for a table with no usable rows.
        If ds.Tables("itemcj").Rows.Count = 0 Then
            Return "eeeeeeeeee"
        End If

        Dim strDayDs As String
        Dim bGot As Boolean
        Dim tmp As String
        Dim ls1, ls2, ls3 As String
        bGot = False
        tmp = ""
        For i As Integer = 0 To ds.Tables("itemcj").Rows.Count - 1
            strDayDs = ds.Tables("itemcj").Rows(i).Item(0)
            ' hsSendGame is matched as "#key#", so it must begin with "#", and each added key is
            ' followed by "#".
            If InStr(hsSendGame, "#" & strDayDs & "#") < 1 Then '判断一下,是否客户端已经有这个联赛了，如果有了就不取回去
                If Not IsDBNull(ds.Tables("itemcj").Rows(i).Item(1)) Then  '主队
                    ls1 = ds.Tables("itemcj").Rows(i).Item(1)
                Else
                    ls1 = ""
                End If
                If Not IsDBNull(ds.Tables("itemcj").Rows(i).Item(2)) Then
                    ls2 = ds.Tables("itemcj").Rows(i).Item(2)    '客队
                Else
                    ls2 = ""
                End If
                If Not IsDBNull(ds.Tables("itemcj").Rows(i).Item(3)) Then
                    ls3 = ds.Tables("itemcj").Rows(i).Item(3)    '比分
                Else
                    ls3 = ""
                End If

                If ls1 <> "" And ls2 <> "" And ls3 <> "" Then
                    tmp = ls1 & ls2 & ls3 & "≮" & LoadResultList(ls1, ls2, ls3)
                    bGot = True
                    hsSendGame = hsSendGame & strDayDs & "#"
                    Exit For
                End If
            End If
        Next

        ' If every row was skipped, the list is reset to "#" and the search runs once more from
        ' the top. The recursion stops because a second miss finds hsSendGame already equal to "#"
        ' and returns the sentinel.
        If bGot = False Then
            If hsSendGame = "#" Then Return "eeeeeeeeee"
            hsSendGame = "#"
            Return load_top_Score()
        End If
        Return "try" & tmp
    End Function


    ''' <summary>
    ''' Saves each selected row by passing its column 6 text to savecj, then marks column 8 "ok"
    ''' with a coral background, or "error" with a white background. The summary box appears once,
    ''' after all rows, whatever the individual results were. A FirstRow of 0 or less counts as no
    ''' selection.
    ''' </summary>
    Private Sub ButtonSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSave.Click
        Dim i, l_row_first, l_row_last As Integer
        l_row_first = Grid1.Selection.FirstRow
        l_row_last = Grid1.Selection.LastRow
        If l_row_first > 0 Then
            For i = l_row_first To l_row_last
                If savecj(Grid1.Cell(i, 6).Text) = True Then '保存ok，
                    Grid1.Cell(i, 8).Text = "ok"
                    Grid1.Range(i, 1, i, 8).BackColor = Color.Coral
                Else
                    Grid1.Cell(i, 8).Text = "error"
                    Grid1.Range(i, 1, i, 8).BackColor = Color.White
                End If
            Next
            MsgBox("保存球队赔率ok", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "提示")
        Else
            MsgBox("您没有选中任何赔率", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "提示")
        End If
    End Sub

    ''' <summary>
    ''' Column 5 of the selected row starts with a count before "档", for example "3档" gives k = 3.
    ''' The search counts distinct column 5 values among rows that have the same group, item and
    ''' sequence and are marked "ok". num starts at 1 for the selected row, whatever its status. If
    ''' fewer than k values are found, the user must confirm before the Itemprocess dialog opens.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim l_row_first As Integer
        l_row_first = Grid1.Selection.FirstRow
        If l_row_first > 0 Then
            Dim str As String
            str = "#" & Grid1.Cell(l_row_first, 5).Text & "#"
            Dim num, i, k, j As Integer
            Dim lStr As String
            num = 1
            lStr = Grid1.Cell(l_row_first, 5).Text
            ' GroupName, ItemName and ItemSequence are stored in form fields before any branch
            ' opens the dialog.
            GroupName = Grid1.Cell(l_row_first, 2).Text
            ItemName = Grid1.Cell(l_row_first, 3).Text
            ItemSequence = Grid1.Cell(l_row_first, 4).Text
            If Not (lStr = "eeeeeeeee") Then
                ' Throws if the text has no "档" or does not start with digits, because Left would
                ' then get a negative or non-numeric length.
                k = CInt(Strings.Left(lStr, InStr(lStr, "档") - 1))
                For i = l_row_first - 1 To 1 Step -1 '向上寻找
                    If Grid1.Cell(i, 2).Text = GroupName And Grid1.Cell(i, 3).Text = ItemName And Grid1.Cell(i, 4).Text = ItemSequence And Grid1.Cell(i, 8).Text = "ok" Then
                        If InStr(str, "#" & Grid1.Cell(i, 5).Text & "#") <= 0 Then
                            str = str & Grid1.Cell(i, 5).Text & "#"
                            num = num + 1 '至少有Num个
                        End If
                    End If
                Next
                For i = l_row_first + 1 To Grid1.Rows - 1 '向下寻找
                    If Grid1.Cell(i, 2).Text = GroupName And Grid1.Cell(i, 3).Text = ItemName And Grid1.Cell(i, 4).Text = ItemSequence And Grid1.Cell(i, 8).Text = "ok" Then
                        If InStr(str, "#" & Grid1.Cell(i, 5).Text & "#") <= 0 Then
                            str = str & Grid1.Cell(i, 5).Text & "#"
                            num = num + 1 '至少有Num个
                        End If
                    End If
                Next
                If num < k Then '有未保存的话
                    j = MsgBox("有未保存的开赔，要继续下注么", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "提示")
                    If j = vbYes Then   '继续开盘
                        ProessMode = False
                        ' Form.ShowDialog throws if the form is already visible, so it is hidden
                        ' first on this path.
                        Itemprocess.Visible = False
                        Try
                            Itemprocess.ShowDialog()
                        Catch ex As Exception
                            MsgBox("出现错误，请报告系统管理员，由于顽固性Bug，请关闭在线下注软件，重新开启软件，下注，如果出现关盘，请选择‘恢复盘面’或者排除后重新开盘", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "警告")
                        End Try
                    End If
                Else
                    ProessMode = False
                    Try
                        Itemprocess.ShowDialog()
                    Catch ex As Exception
                        MsgBox("出现错误，请报告系统管理员，由于顽固性Bug，请关闭在线下注软件，重新开启软件，下注，如果出现关盘，请选择‘恢复盘面’或者排除后重新开盘", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "警告")
                    End Try
                End If
            Else
                ProessMode = False
                Try
                    Itemprocess.ShowDialog()
                Catch ex As Exception
                    MsgBox("出现错误，请报告系统管理员，由于顽固性Bug，请关闭在线下注软件，重新开启软件，下注，如果出现关盘，请选择‘恢复盘面’或者排除后重新开盘", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "警告")
                End Try
            End If
        Else
            MsgBox("出现错误，请报告系统管理员，由于顽固性Bug，请关闭在线下注软件，重新开启软件，下注，如果出现关盘，请选择‘恢复盘面’或者排除后重新开盘", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "警告")
        End If
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim b As New UserSet
        b.ShowDialog()
    End Sub

    Private Sub ServerPort_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ServerPort.LostFocus
        ' Any non-numeric entry is replaced with the literal "246" when the box loses focus.
        If IsNumeric(ServerPort.Text) = False Then ServerPort.Text = "246"
    End Sub
End Class
End Namespace
