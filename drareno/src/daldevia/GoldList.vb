' Rebuilds a results table in a Jet database, shows it for one unit in a FlexCell grid and exports
' that grid to Excel. Load fills ComboBox1 from 参加单位, hides Grid1 and sets Actform. The next
' Activated event then runs dbtask, which empties 金牌榜, refills it from 替代 matched against 运动员, and
' calls ShowGoldList to draw the selected unit's rows. OK_Button reads registration values from a
' hardware key while NT888 is set, and exports only if the resulting registration code matches one
' of the MD5 checks.
Imports FlexCell
Imports System.Data.OleDb
Namespace daldevia
Public Class GoldList
    ''' <summary>
    ''' Set True by Load and cleared at the end of dbtask and on Dispose, so the rebuild runs on the
    ''' first activation only. If dbtask throws before its end, the flag stays True and the next
    ''' activation runs it again.
    ''' </summary>
    Public Actform As Boolean
    ''' <summary>
    ''' The DELETE runs before the loop, so every run replaces all earlier 金牌榜 contents. In each 替代
    ''' row, column 0 is an id, column 1 the unit and column 2 the sex.
    ''' </summary>
    Private Sub dbtask()
        Dim X As Integer
        Dim sex As String
        Dim itype As Integer
        Dim uid As String
        ' The connection is opened here and closed in the Finally block, so it is released even if
        ' a query fails.
        Dim cn As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & OpenFileName)
        Dim objexcdata As New DataSet
        Dim objdata As New DataSet
        cn.Open()
        Try
        Dim oleda As New OleDbDataAdapter("select * from 替代", cn)
        oleda.Fill(objexcdata, "替代")
        Dim sql As String = " DELETE FROM 金牌榜"
        Dim cmd As OleDbCommand = New OleDbCommand(sql, cn)
        cmd.ExecuteNonQuery()
        ProgressBar1.Visible = True
        ProgressBar1.Minimum = 1
        ProgressBar1.Maximum = objexcdata.Tables("替代").Rows.Count
        For X = 0 To objexcdata.Tables("替代").Rows.Count - 1
            ProgressBar1.Value = X + 1
            ProgressBar1.Refresh()
            sex = objexcdata.Tables("替代").Rows(X).Item(2)
            ' Spaces and parentheses are stripped from the id, for example " (A 12)" becomes
            ' "A12".
            uid = Replace(Replace(Replace(objexcdata.Tables("替代").Rows(X).Item(0), " ", ""), "(", ""), ")", "")
            objdata.Clear()
            ' 编号 is matched with like "%A12%", so any 编号 containing the stripped id matches. One
            ' 替代 row can therefore match several athletes.
            oleda = New OleDbDataAdapter("select * from 运动员 where 代表队 = ? and  编号 like ?", cn)
            oleda.SelectCommand.Parameters.AddWithValue("@代表队", objexcdata.Tables("替代").Rows(X).Item(1).ToString)
            oleda.SelectCommand.Parameters.AddWithValue("@编号", "%" & uid & "%")
            oleda.Fill(objdata, "运动员")
            ' itype is the number of matching athletes, and it selects which insert runs.
            itype = objdata.Tables("运动员").Rows.Count
            If itype < 1 Then
                If sex = "男" Then
                    sql = "insert into 金牌榜(部门,队名,姓名,性别,修改标记) values (?,'总计',?,'男', 0)"
                ElseIf sex = "女" Then
                    sql = "insert into 金牌榜(部门,队名,姓名,性别,修改标记) values (?,'总计',?,'女', 0)"
                Else
                    sql = "insert into 金牌榜(部门,队名,姓名,性别,修改标记) values (?,'总计',?,'男女', 0)"
                End If
            Else
                ' When athletes match, insert-select copies every matching 运动员 row, using the same
                ' two filters as the count query.
                If sex = "男" Then
                    sql = "insert into 金牌榜(部门,队名,性别,姓名,学号,修改标记) select 代表队,队名,'男',姓名,编号,0 from 运动员 where 代表队 = ? and  编号 like ?"
                ElseIf sex = "女" Then
                    sql = "insert into 金牌榜(部门,队名,性别,姓名,学号,修改标记) select 代表队,队名,'女',姓名,编号,0 from 运动员 where 代表队 = ? and  编号 like ?"
                Else
                    sql = "insert into 金牌榜(部门,队名,性别,姓名,学号,修改标记) select 代表队,队名,'男/女',姓名,编号,0 from 运动员 where 代表队 = ? and  编号 like ?"
                End If
            End If
            ' OleDb binds ? placeholders by position and ignores parameter names. The AddWithValue
            ' calls must therefore follow the placeholder order of whichever statement was chosen.
            cmd = New OleDbCommand(sql, cn)
            If itype < 1 Then
                cmd.Parameters.AddWithValue("@部门", objexcdata.Tables("替代").Rows(X).Item(1).ToString & " ")
                cmd.Parameters.AddWithValue("@姓名", If(uid, ""))
            Else
                cmd.Parameters.AddWithValue("@代表队", objexcdata.Tables("替代").Rows(X).Item(1).ToString)
                cmd.Parameters.AddWithValue("@编号", "%" & uid & "%")
            End If
            cmd.ExecuteNonQuery()
        Next
        ProgressBar1.Visible = False
        Finally
            cn.Close()
        End Try
        cn = Nothing
        ' Runs after the connection closes. It draws the unit currently in ComboBox1 and reveals
        ' the grid that Load hid.
        ShowGoldList(ComboBox1.Text)
        Grid1.Visible = True
        Actform = False
    End Sub
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim tfileName As String
        Dim a As Integer
        Dim CardName As String
        Dim pBuffer2(32) As Byte
        Dim kk As Integer
        Dim mc As Long

        If NT888 Then
            CardName = "NT88USB"
            mc = NTFindFirst(CardName)
            If mc <> 0 Then
                NT888 = False

            Else
                mc = NTGetHardwareID(pBuffer2(0))
                If mc <> 0 Then
                    MsgBox("读取HardwareID错误,代码:" & mc.ToString, vbCritical, "提示")
                    NT888 = False

                Else
                    HardCode = ConvertByteArrayToString(pBuffer2)
                    CardName = "NT88_LOGIN_PASSWORD"
                    mc = NTLogin(CardName)
                    ' ConvertByteArrayToString may leave a trailing character with code 0. Only
                    ' one such character is dropped here.
                    HardCode = Trim(ConvertByteArrayToString(pBuffer2))
                    kk = Asc(Microsoft.VisualBasic.Right(HardCode, 1))
                    If kk = 0 Then
                        HardCode = Microsoft.VisualBasic.Left(HardCode, HardCode.Length - 1)
                    End If
                    Dim mornet As New morfungnet.mornet
                    mc = NTLogin(CardName)
                    If mc <> 0 Then
                        MsgBox("登陆错误,代码:" & mc.ToString, vbCritical, "提示")
                        NT888 = False

                    Else
                        If mornet.notok(MD5.MD5CODE(HardCode, 16)) = False Then
                            Dim Pos6 As Long = 0
                            Dim Len6 As Long = 1024
                            Dim AA(1024) As Byte
                            mc = NTRead(Pos6, Len6, AA(0))
                            Dim m1 As Integer = 0
                            Dim m2 As Integer = 0
                            ' Finds the first two consecutive bytes of value 35 and stores their
                            ' index in m1. The loop at 124 finds the next pair after it, in m2. If
                            ' no pair is found, the index stays 0.
                            For a = 0 To 1024
                                Dim osks As Integer = CInt(AA(a))
                                If osks = 35 Then
                                    If CInt(AA(a + 1)) = 35 Then
                                        m1 = a
                                        Exit For
                                    End If
                                End If
                            Next
                            For a = m1 + 2 To 1024
                                Dim osks As Integer = CInt(AA(a))
                                If osks = 35 Then
                                    If CInt(AA(a + 1)) = 35 Then
                                        m2 = a
                                        Exit For
                                    End If
                                End If

                            Next
                            Dim Bcd8(m1) As Byte
                            For a = 0 To m1 - 1
                                Bcd8(a) = AA(a)
                            Next
                            ' An upper bound of m2 - 3 - m1 gives m2 - m1 - 2 elements, exactly
                            ' the bytes between the two markers. c9 holds the same bytes as
                            ' characters.
                            Dim L9 As Integer = m2 - 3 - m1
                            Dim bcd9(L9) As Byte
                            Dim c9 As String = ""
                            For a = m1 + 2 To m2 - 1
                                bcd9(a - m1 - 2) = AA(a)
                                c9 = c9 & Chr(AA(a))
                            Next
                            Dim RegUnit_Temp As String = System.Text.Encoding.UTF8.GetString(Bcd8)
                            Dim Position As Integer = 15
                            Dim Pos1() As Integer = {5, 7, 19, 28, 36, 41, 57}
                            Dim Pos2() As Integer = {23, 35, 54, 79, 151, 162, 168, 179, 193, 237, 251, 264, 321, 347, 362, 377, 412}
                            Dim tmp_count1 As Integer = 0
                            Dim tmp_count2 As Integer = 0
                            Dim fStart As Integer = 0
                            Dim sStart As Integer = 0
                            Dim ParakeyStart As Integer = 32
                            Dim RegUsername_Temp As String = ""
                            Dim ParakeyNumStr As String = ""
                            Dim tmpstr As String
                            ' The character at index 24 sets Position, its code minus 32, which is
                            ' how many characters go into RegUsername_Temp. Those characters sit
                            ' at ParakeyStart (first 32) plus each Pos1 offset in turn. After
                            ' that, characters at the new ParakeyStart plus each Pos2 offset form
                            ' ParakeyNumStr.
                            For Ct9 As Integer = 0 To UBound(bcd9)
                                If Ct9 = 24 Then
                                    tmpstr = Mid$(c9, Ct9 + 1, 1)
                                    Position = Asc(tmpstr) - 32
                                ElseIf Ct9 = ParakeyStart + Pos1(tmp_count1) And tmp_count2 < Position Then
                                    tmpstr = Mid$(c9, Ct9 + 1, 1)
                                    RegUsername_Temp = RegUsername_Temp + tmpstr
                                    tmp_count2 = tmp_count2 + 1
                                    tmp_count1 = tmp_count1 + 1


                                    If tmp_count1 >= Pos1.Length Then
                                        ParakeyStart = Ct9
                                        tmp_count1 = 0
                                    End If

                                    ' Once Position characters are collected, the current index
                                    ' becomes the fixed base for every Pos2 offset that follows.
                                    If tmp_count2 >= Position Then
                                        ParakeyStart = Ct9
                                    End If

                                ElseIf tmp_count2 >= Position And Ct9 = ParakeyStart + Pos2(fStart) And sStart < 16 Then
                                    tmpstr = Mid$(c9, Ct9 + 1, 1)
                                    ParakeyNumStr = ParakeyNumStr + tmpstr

                                    ' The dashes are added when the length reaches 4, 9 and 14,
                                    ' giving the form XXXX-XXXX-XXXX-XXXX.
                                    If ParakeyNumStr.Length = 4 Then
                                        ParakeyNumStr = ParakeyNumStr + "-"
                                    End If
                                    If ParakeyNumStr.Length = 9 Then
                                        ParakeyNumStr = ParakeyNumStr + "-"
                                    End If
                                    If ParakeyNumStr.Length = 14 Then
                                        ParakeyNumStr = ParakeyNumStr + "-"
                                    End If

                                    sStart = sStart + 1
                                    fStart = fStart + 1

                                Else

                                End If
                            Next
                            ' mc still holds the NTRead result here, since parsing does not change
                            ' it.
                            If mc <> 0 Then
                                MsgBox("读取错误,代码:" & mc.ToString, vbCritical, "提示")
                                NT888 = False

                            Else
                                ' The username taken from the block must equal the key's hardware
                                ' id, or NT888 is cleared.
                                If RegUsername_Temp <> HardCode Then
                                    MsgBox("本软件与其它软件冲突,请重新生成此软件!", , "提示")
                                    NT888 = False

                                Else
                                    ' The unit comes from the bytes before the first marker, the
                                    ' username from the hardware id, and the code from the dashed
                                    ' string.
                                    RegUnit = RegUnit_Temp
                                    RegUsername = Trim(HardCode)
                                    kk = Asc(Microsoft.VisualBasic.Right(RegUnit, 1))
                                    If kk = 0 Then
                                        RegUnit = Microsoft.VisualBasic.Left(RegUnit, RegUnit.Length - 1)
                                    End If
                                    kk = 1
                                    kk = Asc(Microsoft.VisualBasic.Right(RegUsername, 1))
                                    If kk = 0 Then
                                        RegUsername = Microsoft.VisualBasic.Left(RegUsername, RegUsername.Length - 1)
                                    End If
                                    RegUserCode = ParakeyNumStr
                                End If
                            End If
                        Else
                            ' Same marker search on a 256-byte read. Here the unit is the part
                            ' before the first marker, and the code is the bytes between the
                            ' markers taken as they are.
                            Dim Pos6 As Long = 0
                            Dim Len6 As Long = 256
                            Dim AA(256) As Byte
                            mc = NTRead(Pos6, Len6, AA(0))
                            Dim m1 As Integer = 0
                            Dim m2 As Integer = 0
                            For a = 0 To 256
                                Dim osks As Integer = CInt(AA(a))
                                If osks = 35 Then
                                    If CInt(AA(a + 1)) = 35 Then
                                        m1 = a
                                        Exit For
                                    End If
                                End If
                            Next
                            For a = m1 + 2 To 256
                                Dim osks As Integer = CInt(AA(a))
                                If osks = 35 Then
                                    If CInt(AA(a + 1)) = 35 Then
                                        m2 = a
                                        Exit For
                                    End If
                                End If
                            Next
                            Dim Bcd8(m1) As Byte
                            For a = 0 To m1 - 1
                                Bcd8(a) = AA(a)
                            Next
                            Dim L9 As Integer = m2 - 3 - m1
                            Dim bcd9(L9) As Byte
                            For a = m1 + 2 To m2 - 1
                                bcd9(a - m1 - 2) = AA(a)
                            Next
                            If mc <> 0 Then
                                MsgBox("读取错误,代码:" & mc.ToString, vbCritical, "提示")
                                NT888 = False

                            Else
                                kk = 1
                                RegUnit = Trim(System.Text.Encoding.UTF8.GetString(Bcd8))
                                RegUsername = Trim(HardCode)
                                kk = Asc(Microsoft.VisualBasic.Right(RegUnit, 1))
                                If kk = 0 Then
                                    RegUnit = Microsoft.VisualBasic.Left(RegUnit, RegUnit.Length - 1)
                                End If
                                kk = 1
                                kk = Asc(Microsoft.VisualBasic.Right(RegUsername, 1))
                                If kk = 0 Then
                                    RegUsername = Microsoft.VisualBasic.Left(RegUsername, RegUsername.Length - 1)
                                End If
                                RegUserCode = Trim(ConvertByteArrayToString(bcd9)).ToString
                            End If
                        End If

                    End If
                End If
            End If
        End If
        ' The dialog is shown whatever the registration outcome. Cancel leaves tfileName empty,
        ' which skips the export.
        Dim objSaveFileDialog As New SaveFileDialog
        Grid1.Column(0).Width = 0
        objSaveFileDialog.InitialDirectory = System.IO.Directory.GetCurrentDirectory
        objSaveFileDialog.Filter = "EXCEL files (*.xls)|*.xls"
        objSaveFileDialog.FileName = ComboBox1.Text + ".xls"
        If objSaveFileDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            tfileName = objSaveFileDialog.FileName
        Else
            tfileName = ""
        End If
        If tfileName <> "" Then
            ' VB's And binds tighter than Or, and both sides are always evaluated. The GetCode
            ' match counts only while NT888 is still True, but the GetCode32 match counts either
            ' way.
            If (NT888 And RegUserCode = MD5.GetCode(RegUnit, RegUsername)) Or RegUserCode = MD5.GetCode32(RegUnit, RegUsername) Then
                Grid1.Column(0).Width = 0
                If Grid1.ExportToExcel(tfileName, False, False) Then
                    MsgBox("导出成功！", MsgBoxStyle.Exclamation, "提示")
                End If
                Grid1.Column(0).Width = 20
            Else
                MsgBox("版权信息错误，拒绝执行操作!", vbInformation, "提示")
                ' Shell opens Readme.txt from the current working directory.
                Shell("Notepad Readme.txt", AppWinStyle.MinimizedFocus)
            End If
        End If
        Grid1.Column(0).Width = 20
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' Activated fires every time the form regains focus, so Actform limits the rebuild to once.
    ''' </summary>
    Private Sub GoldList_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        If Actform Then
            Call dbtask()
        End If
    End Sub

    Private Sub GoldList_Disposed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Disposed
        Actform = False
    End Sub

    ''' <summary>
    ''' Actform is set before the database work, so the first Activated after Load runs dbtask. If
    ''' 参加单位 is empty, ComboBox1.Text stays empty and ShowGoldList filters on an empty 部门.
    ''' </summary>
    Private Sub Dialog1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Actform = True
        Dim x As Integer
        Dim cn As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & OpenFileName)
        Dim objexcdata As New DataSet
        cn.Open()
        Dim oleda As New OleDbDataAdapter("select * from 参加单位", cn)
        oleda.Fill(objexcdata, "参加单位")
        ComboBox1.Items.Clear()
        For x = 0 To objexcdata.Tables("参加单位").Rows.Count - 1
            ComboBox1.Items.Add(objexcdata.Tables("参加单位").Rows(x).Item(0))
        Next
        If ComboBox1.Items.Count > 0 Then
            ComboBox1.Text = ComboBox1.Items(0)
        End If

        cn.Close()
        cn = Nothing
        ' AutoRedraw stays off during setup and is turned back on before Refresh. The height of 0
        ' on row 0 hides the header row.
        With Grid1
            .Visible = False
            .AutoRedraw = False
            .DefaultFont = New Font("宋体", 8)
            .GridColor = Color.White
            Grid1.ReadonlyFocusRect = 0
            Grid1.PageSetup.CenterHorizontally = True
            Grid1.PageSetup.LeftMargin = 0
            Grid1.PageSetup.RightMargin = 0
            Grid1.Row(0).Height = 0
            .AutoRedraw = True
            .Refresh()
        End With

    End Sub

   
    ''' <summary>
    ''' Resets the grid to eight columns and the header row only, then adds one row per 金牌榜 entry
    ''' for the unit, sorted by 性别 descending, then 队名, then 姓名. G1, G2 and G3 are added to
    ''' Grid1.Images on every call.
    ''' </summary>
    Private Sub ShowGoldList(ByVal temname As String)
        Dim x As Integer
        Dim dibol As Bitmap
        Dim cn As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & OpenFileName)
        Dim objdata As New DataSet
        dibol = New Bitmap(My.Resources.G1)
        Grid1.Images.Add(dibol, "G1")
        dibol = New Bitmap(My.Resources.G2)
        Grid1.Images.Add(dibol, "G2")
        dibol = New Bitmap(My.Resources.G3)
        Grid1.Images.Add(dibol, "G3")
        dibol.Dispose()
        dibol = Nothing
        Grid1.Cols = 8
        ' Rows = 1 removes the data rows left by the previous call.
        Grid1.Rows = 1
        Grid1.Row(0).Height = 0
        Grid1.Column(1).Width = 120
        Grid1.Column(2).Width = 15
        Grid1.Column(4).Width = 15
        Grid1.Column(6).Width = 15
        Grid1.Column(3).Width = 80
        Grid1.Column(5).Width = 80
        Grid1.Column(7).Width = 80

        cn.Open()
        Dim sql As String = "select 队名,姓名,性别,学号 from 金牌榜 where 部门=? order by 性别 desc,队名,姓名"
        Dim oleda As New OleDbDataAdapter(sql, cn)
        oleda.SelectCommand.Parameters.AddWithValue("@部门", If(temname, ""))
        oleda.Fill(objdata, "金牌榜")
        For x = 0 To objdata.Tables("金牌榜").Rows.Count - 1
            ' The double vbTab skips the image columns 2, 4 and 6, so the four values land in
            ' columns 1, 3, 5 and 7.
            Grid1.AddItem(objdata.Tables("金牌榜").Rows(x).Item(0) & vbTab & vbTab & objdata.Tables("金牌榜").Rows(x).Item(1) & vbTab & vbTab & objdata.Tables("金牌榜").Rows(x).Item(2) & vbTab & vbTab & objdata.Tables("金牌榜").Rows(x).Item(3), True)
            ' Column 0 gets a running number that starts at 1.
            Grid1.Cell(Grid1.Rows - 1, 0).Text = x + 1
            Grid1.Row(Grid1.Rows - 1).Height = 20
            Grid1.Cell(Grid1.Rows - 1, 2).SetImage("G1")
            Grid1.Cell(Grid1.Rows - 1, 4).SetImage("G2")
            Grid1.Cell(Grid1.Rows - 1, 6).SetImage("G3")
            Grid1.Range(Grid1.Rows - 1, 2, Grid1.Rows - 1, 7).Alignment = 10
        Next

        oleda.Dispose()
        objdata = Nothing
        cn.Close()
    End Sub

    ''' <summary>
    ''' Redraws the grid for the current selection from the existing 金牌榜 rows, without rebuilding
    ''' the table.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ShowGoldList(ComboBox1.Text)
    End Sub
End Class
End Namespace
