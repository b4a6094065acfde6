' Builds a gold-medal standings table from a Jet database and lets the user export it to Excel. On
' load, the form fills ComboBox1 from the Input table and sets Actform. The first Activated event
' then runs dbtask, which recomputes the GoldM and GoldF totals in the Team table. dbtask then
' calls Goldlist to draw the sorted grid and clears Actform. Every database access opens its own
' connection to the file named by the shared OpenFileName. Export runs a dongle and registration
' check that fills the shared NT888, HardCode and Reg* values, and writes the file only when the
' stored registration code matches.
Imports System.Data.OleDb
Imports FlexCell
Imports System.IO
Imports morfungnet

Namespace drareno
Public Class GoldList

    ''' <summary>
    ''' Gate for the one-time recalculation. Load sets it True; dbtask and Disposed set it False, so
    ''' later activations do not recompute.
    ''' </summary>
    Public Actform As Boolean

    ''' <summary>
    ''' Recomputes the medal totals and then shows the grid. The loop reads a Team snapshot taken
    ''' before the reset, so every row's column-1 value is applied once to zeroed totals.
    ''' </summary>
    Private Sub dbtask()

        Dim DBCon1 As New OleDbConnection

        DBCon1.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & OpenFileName
        Dim Records1 As New DataSet
        Dim Records2 As New DataSet
        DBCon1.Open()
        Try

        Dim ServerCommand As OleDbDataAdapter
        ServerCommand = New OleDbDataAdapter("select * from Team", DBCon1)
        ' Records1 is filled before the reset below. Its rows therefore keep their original values
        ' and drive the per-row updates.
        ServerCommand.Fill(Records1, "Team")

        Dim DBcommand1 As OleDbCommand
        Dim mysql As String
        ' Clears both totals for all Team rows so the loop rebuilds them from scratch instead of
        ' adding to earlier runs.
        mysql = "update Team set GoldM=0,GoldF=0"
        DBcommand1 = New OleDbCommand(mysql, DBCon1)
        DBcommand1.ExecuteNonQuery()


        ProgressBar1.Visible = True
        ProgressBar1.Minimum = 1
        ' The bar runs from 1 to the row count, and Value is set to i + 1. For 5 rows it shows 1
        ' to 5.
        ProgressBar1.Maximum = Records1.Tables("Team").Rows.Count
        Dim i As Integer
        Dim ss As String
        Dim s As String
        For i = 0 To Records1.Tables("Team").Rows.Count - 1
            ProgressBar1.Value = i + 1
            ProgressBar1.Refresh()
            ' Column 2 selects the update branch below. Column 0, with the listed substrings
            ' removed, becomes the team key ss used both for the ID lookup and as the Team
            ' parameter.
            s = Records1.Tables("Team").Rows(i)(2)
            ss = Replace(Records1.Tables("Team").Rows(i)(0), "队", "")
            ss = Replace(ss, "代表", "")
            ss = Replace(ss, "对", "")
            ' Clearing before each Fill keeps the row count limited to the current team; otherwise
            ' rows from earlier teams would accumulate.
            Records2.Clear()
            ServerCommand = New OleDbDataAdapter("select * from ID where Team=?", DBCon1)
            ServerCommand.SelectCommand.Parameters.AddWithValue("?", ss)
            ServerCommand.Fill(Records2, "Team")
            Dim records As Integer
            records = Records2.Tables("Team").Rows.Count
            ' With no ID rows for the team, the column-1 value is added, filtered by team and a
            ' fixed Sex literal chosen from s. With ID rows, it is subtracted from GoldM or GoldF
            ' for every row of that team.
            If records < 1 Then

                If s = "男子" Then
                    mysql = "update Team set GoldM=GoldM+? where Team=? and Sex='男子'"
                ElseIf s = "女子" Then
                    mysql = "update Team set GoldM=GoldM+? where Team=? and Sex='女子'"
                Else
                    mysql = "update Team set GoldM=GoldM+? where Team=? and Sex='同性'"
                End If
            Else
                If s = "男子" Then
                    mysql = "update Team set GoldM=GoldM-? where Team=?"
                ElseIf s = "女子" Then
                    mysql = "update Team set GoldF=GoldF-? where Team=?"
                Else
                    mysql = "update Team set GoldM=GoldM-? where Team=?"
                End If
            End If

            DBcommand1 = New OleDbCommand(mysql, DBCon1)
            ' OleDb binds "?" markers by position, so the amount must be added before the team
            ' name to match the SQL text.
            DBcommand1.Parameters.AddWithValue("?", Records1.Tables("Team").Rows(i)(1))
            DBcommand1.Parameters.AddWithValue("?", ss)
            DBcommand1.ExecuteNonQuery()
        Next
        ProgressBar1.Visible = False

        Finally
            ' Runs even if a query throws, so the database file is not left open. In that case the
            ' code after End Try is skipped, and the grid stays hidden with Actform still True.
            DBCon1.Close()
        End Try
        DBCon1 = Nothing
        Goldlist(ComboBox1.Text)
        Grid1.Visible = True
        ' Clearing the flag stops GoldList_Activated from running the recalculation again whenever
        ' focus returns to the form.
        Actform = False
    End Sub

    ''' <summary>
    ''' Asks for a file name and exports the grid to Excel. When NT888 is set, it first reads
    ''' registration data from the dongle. Any failed dongle step clears NT888 and jumps to gline2,
    ''' leaving only the GetCode32 comparison able to allow the export.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim SS As String
        If NT888 Then
            Dim sUserUnit As String
            Dim sRegCode As String
            Dim big As Long
            Dim JieMi As Byte()
            Dim lastchr As Integer
            sRegCode = "YOUR_DONGLE_ID"
            ' Each dongle call returns 0 on success. Any other value is treated as a failure and,
            ' for the hardware-ID and login steps, shown in a message.
            big = NTFindFirst(sRegCode)
            If big <> 0 Then
                NT888 = False
                GoTo gline2
            End If
            ReDim JieMi(32)
            big = NTGetHardwareID(JieMi(0))
            If big <> 0 Then
                MsgBox("获取硬件ID失败，级别错误：" & big.ToString, MsgBoxStyle.Critical, "南腾软件锁警告")
                NT888 = False
                GoTo gline2
            End If

            HardCode = ConvertByteArrayToString(JieMi)
            sRegCode = "YOUR_DONGLE_PASSWORD"
            big = NTLogin(sRegCode)
            HardCode = Trim(ConvertByteArrayToString(JieMi))
            lastchr = Asc(Microsoft.VisualBasic.Right(HardCode, 1))
            ' Drops one trailing zero character left over from the fixed-size byte buffer so that
            ' HardCode compares correctly with the string extracted from memory.
            If lastchr = 0 Then
                HardCode = Microsoft.VisualBasic.Left(HardCode, HardCode.Length - 1)
            End If
            Dim npeldafen As New mornet
            big = NTLogin(sRegCode)
            If big <> 0 Then
                MsgBox("软件锁登录失败，级别错误：" & big.ToString, MsgBoxStyle.Critical, "南腾软件锁警告")
                NT888 = False
                GoTo gline2
            End If

            ' The result of notok on the hashed hardware ID selects the layout to read: a
            ' 1025-byte buffer holding interleaved fields, or a 257-byte buffer with a plain
            ' segment.
            If Not npeldafen.notok(MD5.MD5CODE(HardCode, 16)) Then
                Dim unit As Integer
                Dim lbuffer As Byte() = New Byte(1024) {}
                big = NTRead(0, 1024, lbuffer(0))
                Dim first1, first2 As Integer
                Dim loop1, chr1 As Integer
                ' Finds the first pair of consecutive bytes equal to 35. Text before it is the
                ' unit name, and the next such pair, searched from two bytes later, closes the
                ' code segment.
                For loop1 = 0 To 1024
                    chr1 = lbuffer(loop1)
                    If chr1 = 35 Then
                        If lbuffer(loop1 + 1) = 35 Then
                            first1 = loop1
                            Exit For
                        End If
                    End If
                Next

                For loop1 = first1 + 2 To 1024
                    chr1 = lbuffer(loop1)
                    If chr1 = 35 Then
                        If lbuffer(loop1 + 1) = 35 Then
                            first2 = loop1
                            Exit For
                        End If
                    End If
                Next

                Dim lbtemp As Byte() = New Byte(first1) {}
                For loop1 = 0 To first1 - 1
                    lbtemp(loop1) = lbuffer(loop1)
                Next

                ' Sizes ltemp1 from the marker positions. Its upper bound is one less than the
                ' segment length, so the copy loop below fills every element.
                Dim lrtemp As Integer = first2 - 3 - first1
                Dim ltemp1 As Byte() = New Byte(lrtemp) {}
                Dim rtemp As String
                rtemp = ""

                For loop1 = first1 + 2 To first2 - 1
                    ltemp1(loop1 - first1 - 2) = lbuffer(loop1)
                    rtemp = rtemp & Chr(lbuffer(loop1))
                Next
                Dim unitstr As String

                ' The bytes before the first marker are decoded as UTF-8 to give the unit name.
                unitstr = System.Text.Encoding.UTF8.GetString(lbtemp)
                unit = 15
                Dim number1(6) As Integer
                number1(0) = 5
                number1(1) = 7
                number1(2) = 19
                number1(3) = 28
                number1(4) = 36
                number1(5) = 41
                number1(6) = 57

                Dim number2(16) As Integer
                number2(0) = 23
                number2(1) = 35
                number2(2) = 54
                number2(3) = 79
                number2(4) = 151
                number2(5) = 162
                number2(6) = 168
                number2(7) = 179
                number2(8) = 193
                number2(9) = 237
                number2(10) = 251
                number2(11) = 264
                number2(12) = 321
                number2(13) = 347
                number2(14) = 362
                number2(15) = 377
                number2(16) = 412

                Dim one As Integer = 0
                Dim two As Integer = 0

                Dim loop5 As Integer = 0
                Dim loop4 As Integer = 0

                Dim temp As Integer = 32
                Dim temp1, temp2, temp3 As String
                temp1 = ""
                temp2 = ""
                Dim loop2a As Integer
                ' Walks the segment once. The character at index 24 sets how many characters
                ' belong to the first field. Those characters are taken at offsets from number1,
                ' added to temp, into temp1. Later picks use offsets from number2 and go into
                ' temp2.
                For loop2a = 0 To UBound(ltemp1)
                    If (loop2a = 24) Then
                        temp3 = Mid(rtemp, loop2a + 1, 1)
                        unit = Asc(temp3) - 32
                    ElseIf loop2a = temp + number1(one) And two < unit Then
                        temp3 = Mid(rtemp, loop2a + 1, 1)
                        temp1 = temp1 & temp3
                        two = two + 1
                        one = one + 1
                        ' After the last number1 offset is used, the base temp moves to the
                        ' current index, so the offsets repeat from the new position.
                        If (one >= number1.Length) Then
                            temp = loop2a
                            one = 0
                        End If
                        If (two >= unit) Then
                            temp = loop2a
                        End If
                    ElseIf two >= unit And loop2a = temp + number2(loop5) And loop4 < 16 Then
                        temp3 = Mid(rtemp, loop2a + 1, 1)
                        temp2 = temp2 & temp3
                        ' A dash is appended whenever temp2 reaches length 4, 9 or 14. Sixteen
                        ' picked characters therefore give a 19-character code with three dashes.
                        If temp2.Length = 4 Then
                            temp2 = temp2 & "-"
                        End If
                        If temp2.Length = 9 Then
                            temp2 = temp2 & "-"
                        End If
                        If temp2.Length = 14 Then
                            temp2 = temp2 & "-"
                        End If
                        loop4 = loop4 + 1
                        loop5 = loop5 + 1

                    End If
                Next

                If (big <> 0) Then
                    MsgBox("获取单位名称失败，级别错误：" & big.ToString, MsgBoxStyle.Critical, "南腾软件锁警告")
                    NT888 = False
                    GoTo gline2
                End If
                ' The characters pulled into temp1 must equal the hardware ID. Otherwise the
                ' registration is rejected and NT888 is cleared.
                If temp1 <> HardCode Then
                    MsgBox("注册信息不符合，请重新注册，谢谢", MsgBoxStyle.OkOnly, "南腾软件锁警告")
                    NT888 = False
                    GoTo gline2
                End If
                RegUnit = unitstr
                RegUsername = Trim(HardCode)

                ' Same trailing zero-character trim as for HardCode, applied to the unit name and
                ' the user name.
                first1 = Asc(Microsoft.VisualBasic.Right(RegUnit, 1))
                If first1 = 0 Then
                    RegUnit = Microsoft.VisualBasic.Left(RegUnit, RegUnit.Length - 1)
                End If
                first1 = 1
                first1 = Asc(Microsoft.VisualBasic.Right(RegUsername, 1))
                If first1 = 0 Then
                    RegUsername = Microsoft.VisualBasic.Left(RegUsername, RegUsername.Length - 1)
                End If
                RegUserCode = temp2
            Else
                ' Simpler layout: the unit name comes before the first marker pair, and the bytes
                ' between the pairs are taken whole as the registration code.
                Dim loop1, chr1 As Integer
                Dim lbuffer As Byte() = New Byte(256) {}
                big = NTRead(0, 256, lbuffer(0))
                Dim first1, first2 As Integer
                For loop1 = 0 To 256
                    chr1 = lbuffer(loop1)
                    If chr1 = 35 Then
                        If lbuffer(loop1 + 1) = 35 Then
                            first1 = loop1
                            Exit For
                        End If
                    End If

                Next
                For loop1 = first1 + 2 To 256
                    chr1 = lbuffer(loop1)
                    If chr1 = 35 Then
                        If lbuffer(loop1 + 1) = 35 Then
                            first2 = loop1
                            Exit For
                        End If
                    End If
                Next

                Dim lbtemp As Byte() = New Byte(first1) {}
                For loop1 = 0 To first1 - 1
                    lbtemp(loop1) = lbuffer(loop1)
                Next

                Dim lrtemp As Integer = first2 - 3 - first1
                Dim ltemp1 As Byte() = New Byte(lrtemp) {}
                For loop1 = first1 + 2 To first2 - 1
                    ltemp1(loop1 - first1 - 2) = lbuffer(loop1)
                Next

                If (big <> 0) Then
                    MsgBox("获取单位名称失败，级别错误：" & big.ToString, MsgBoxStyle.Critical, "南腾软件锁警告")
                    NT888 = False
                    GoTo gline2
                End If
                first1 = 1
                RegUnit = Trim(System.Text.Encoding.UTF8.GetString(lbtemp))
                RegUsername = Trim(HardCode)
                first1 = Asc(Microsoft.VisualBasic.Right(RegUnit, 1))
                If first1 = 0 Then
                    RegUnit = Microsoft.VisualBasic.Left(RegUnit, RegUnit.Length - 1)
                End If
                first1 = 1
                first1 = Asc(Microsoft.VisualBasic.Right(RegUsername, 1))
                If first1 = 0 Then
                    RegUsername = Microsoft.VisualBasic.Left(RegUsername, RegUsername.Length - 1)
                End If
                ' RegUserCode is built from the raw segment bytes, with no character picking or
                ' dash insertion.
                RegUserCode = Trim(ConvertByteArrayToString(ltemp1)).ToString
            End If
        End If
gline2:

        Dim mysave As SaveFileDialog

        mysave = New SaveFileDialog
        ' Column 0 holds the rank numbers. It is zero width during the dialog and export and is
        ' restored to 20 afterwards on both paths.
        Grid1.Column(0).Width = 0

        mysave.InitialDirectory = System.IO.Directory.GetCurrentDirectory
        mysave.Filter = "Excel文件(*.xls)|*.xls|所有文件(*.*)|*.*"
        mysave.FileName = ComboBox1.Text & "_金牌榜.xls"


        If mysave.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            SS = mysave.FileName
        Else
            SS = ""
        End If
        If SS <> "" Then
            ' Export is allowed when the code matches GetCode for unit and user while NT888 is
            ' still set, or when it matches GetCode32 in any mode.
            If (NT888 And RegUserCode = MD5.GetCode(RegUnit, RegUsername)) Or RegUserCode = MD5.GetCode32(RegUnit, RegUsername) Then
                Grid1.Column(0).Width = 0
                ' ExportToExcel returns True on success; only then is the completion message
                ' shown.
                If Grid1.ExportToExcel(SS, False, False) Then
                    MsgBox("导出完成!", MsgBoxStyle.Exclamation, "南腾软件锁警告")
                End If
                Grid1.Column(0).Width = 20
            Else
                ' An unregistered user gets a message and an external program is launched, and
                ' nothing is written.
                MsgBox("尚未注册，不能保存！！", MsgBoxStyle.Information, "南腾软件锁警告")
                Call Shell("write.exe http://www.vendor.example/registry.htm", AppWinStyle.MinimizedFocus)
            End If
        End If
        Grid1.Column(0).Width = 20

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs the recalculation on the first activation after Load. At that point the form is on
    ''' screen, so the progress bar can be seen.
    ''' </summary>
    Private Sub GoldList_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If Actform Then
            dbtask()
        End If

    End Sub

    ''' <summary>
    ''' Clears the flag so no recalculation starts while the form is being torn down.
    ''' </summary>
    Private Sub GoldList_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        Actform = False

    End Sub

    ''' <summary>
    ''' Arms the recalculation and fills ComboBox1 with the TeamN values, selecting the first one if
    ''' any exist.
    ''' </summary>
    Private Sub Dialog1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Actform = True
        Dim dbcon85 As New OleDbConnection
        dbcon85.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & OpenFileName
        Dim Records2 As New DataSet
        dbcon85.Open()

        Dim TableCommand4 As OleDbDataAdapter
        TableCommand4 = New OleDbDataAdapter("select TeamN from Input", dbcon85)
        TableCommand4.Fill(Records2, "Input")
        ComboBox1.Items.Clear()
        Dim i As Integer
        For i = 0 To Records2.Tables("Input").Rows.Count - 1
            ComboBox1.Items.Add(Records2.Tables("Input").Rows(i).Item(0))
        Next
        If ComboBox1.Items.Count > 0 Then
            ComboBox1.Text = ComboBox1.Items(0)
        End If
        dbcon85.Close()
        dbcon85 = Nothing

        ' The grid stays hidden until dbtask has filled it. Turning AutoRedraw off during setup
        ' avoids repainting after each property change.
        With Me.Grid1

            .Visible = False
            .AutoRedraw = False
            .DefaultFont = New Font("宋体", 8)
            .GridColor = Color.White
            Grid1.ReadonlyFocusRect = FocusRectEnum.None
            Grid1.PageSetup.CenterHorizontally = True
            Grid1.PageSetup.LeftMargin = 0
            Grid1.PageSetup.RightMargin = 0
            ' A zero-height row 0 hides the fixed header row.
            Grid1.Row(0).Height = 0
            .AutoRedraw = True
            .Refresh()
        End With

    End Sub

  
    ''' <summary>
    ''' Rebuilds the grid for the Type given in temname, listing Team rows from most to fewest
    ''' GoldM. Ties are broken by GoldF and then by Bz.
    ''' </summary>
    Private Sub Goldlist(ByVal temname As String)
        Dim dbcon8 As New OleDbConnection

        dbcon8.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & OpenFileName
        Dim Records1 As New DataSet
        Dim imagehandle As Bitmap
        ' Adds the three resource images to the grid under the keys used by SetImage below.
        imagehandle = New Bitmap(My.Resources.G1)
        Grid1.Images.Add(imagehandle, "G1")
        imagehandle = New Bitmap(My.Resources.G2)
        Grid1.Images.Add(imagehandle, "G2")
        imagehandle = New Bitmap(My.Resources.G3)
        Grid1.Images.Add(imagehandle, "G3")
        imagehandle.Dispose()
        imagehandle = Nothing

        Grid1.Cols = 8
        ' Setting Rows to 1 removes all earlier data rows, so repeated calls do not append
        ' duplicates.
        Grid1.Rows = 1
        Grid1.Row(0).Height = 0
        Grid1.Column(1).Width = 120
        Grid1.Column(2).Width = 15
        Grid1.Column(4).Width = 15
        Grid1.Column(6).Width = 15
        Grid1.Column(3).Width = 80
        Grid1.Column(5).Width = 80
        Grid1.Column(7).Width = 80
        dbcon8.Open()

        Dim TableCommand1 As OleDbDataAdapter
        Dim s As String
        s = "select * from Team where Type=? order BY GoldM DESC,GoldF DESC,Bz DESC"
        TableCommand1 = New OleDbDataAdapter(s, dbcon8)
        TableCommand1.SelectCommand.Parameters.AddWithValue("?", temname)
        TableCommand1.Fill(Records1, "Team")
        Dim i As Integer
        For i = 0 To Records1.Tables("Team").Rows.Count - 1
            ' Fields 0 to 3 go to columns 1, 3, 5 and 7. The doubled tabs leave columns 2, 4 and 6
            ' empty for the images.
            Grid1.AddItem(Records1.Tables("Team").Rows(i)(0) & Chr(9) & Chr(9) & Records1.Tables("Team").Rows(i)(1) & Chr(9) & Chr(9) & Records1.Tables("Team").Rows(i)(2) & Chr(9) & Chr(9) & Records1.Tables("Team").Rows(i)(3), True)
            ' The rank is the 1-based position in the sorted result, so tied teams still get
            ' different numbers.
            Grid1.Cell(Grid1.Rows - 1, 0).Text = i + 1
            Grid1.Row(Grid1.Rows - 1).Height = 20
            Grid1.Cell(Grid1.Rows - 1, 2).SetImage("G1")
            Grid1.Cell(Grid1.Rows - 1, 4).SetImage("G2")
            Grid1.Cell(Grid1.Rows - 1, 6).SetImage("G3")

            Grid1.Range(Grid1.Rows - 1, 2, Grid1.Rows - 1, 7).Alignment = 10
        Next

        TableCommand1.Dispose()
        Records1 = Nothing
        dbcon8.Close()

    End Sub

    ''' <summary>
    ''' Redraws the list for the selected type from the current totals without recomputing them.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Goldlist(ComboBox1.Text)

    End Sub
End Class
End Namespace
