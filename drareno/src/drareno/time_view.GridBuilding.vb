' Builds and saves the schedule grid shown by time_view. grid_start loads a saved grid layout and
' adds one row per event per day. It merges repeated cells in columns 2 and 3 and lays out one
' column per timeJG step across the two sessions. It then fills and merges each row's booked
' intervals from 活动时间表 and calls get_can_usetime to grey the first-day and last-day slots and
' derive CanUseTime. On close, FormClosed saves the grid three times, the last save with only the
' header row, which grid_start opens first next time.
Imports System.Data.OleDb
Imports drareno.ModuleMain
Namespace drareno
Partial Public Class time_view
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Total schedulable minutes: day count × combined session length, less timeJG for each slot
    ''' greyed on the first and last day; grid_start and get_can_usetime both set it.
    ''' </summary>
    Public CanUseTime As Integer

    Private Sub grid_start()
        Dim i, j, daycount As Integer
        Dim timet, backc As String
        Dim t3 As Integer
        '-------grid 設置-----------
        Dim ghearch As Integer
        Dim angreed As Boolean
        Dim oledbda As OleDbDataAdapter
        Dim oledbco As OleDbConnection
        Dim ds As DataSet
        Dim ptimeh As Integer
        Dim a1 As String
        Dim regtime As Boolean
        Dim datename As String
        Dim datafile As String

        ' This name must match filename2 in FormClosed, which saves only the header row there, so
        ' reopening restores column layout for the same session bounds and interval.
        datafile = Application.StartupPath + "\数据2" + Replace(mstarttime, ":", "") + Replace(mendtime, ":", "") + Replace(ostarttime, ":", "") + Replace(oendtime, ":", "") + "-" + timeJG.ToString + ".txt"
        If IO.File.Exists(datafile) Then
            Me.Grid1.OpenFile(datafile)
        ElseIf IO.File.Exists(Application.StartupPath + "\数据2.txt") Then
            Me.Grid1.OpenFile(Application.StartupPath + "\数据2.txt")
        Else
            MsgBox("数据文件丢失，请重新选择活动项目！", MsgBoxStyle.Critical, "提示")
        End If
        ' Only the header row is kept; the event rows are added again below.
        Me.Grid1.Rows = 1
        Me.Grid1.Locked = False '设计时 指定整个 Grid 锁定在代码中无效

        Me.Grid1.BackColor1 = Color.FromArgb(255, 255, 255)
        Me.Grid1.BackColor2 = Color.FromArgb(239, 243, 255)
        '------------------------------------------------------------------  天数 ----------------------
        ghearch = DateDiff(DateInterval.DayOfYear, date1, date2) + 1
        '-----连接access数据库---------***************************

        oledbco = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ModuleMain.OpenFileName)
        ' Fill opens and closes the connection by itself when it is closed, so the connection is
        ' never opened explicitly here.
        ds = New DataSet
        Dim strSQL As String = "select * from 事件信息表 order by opentime asc"
        oledbda = New OleDbDataAdapter(strSQL, oledbco)
        oledbda.Fill(ds, "事件名称信息表")
        ptimeh = ds.Tables("事件名称信息表").Rows.Count
        Dim sn_arr As String
        process_bar.Label1.Refresh()
        '--------------产生第一列同时产生事件名称，场地，活动时间---------------------------------------
        For i = 0 To ptimeh - 1 '对所有行循环
            ' ghearch is the inclusive day count, e.g. date2 two days after date1 gives 3, so each
            ' event gets that many consecutive rows, one per date.
            For a = 0 To ghearch - 1 '对所有的天数循环
                a1 = Format(DateAdd(DateInterval.Day, a, date1), "yyyy-MM-dd") '天数加日期
                ' Later steps read the event key from column 1 and the date from column 4 of these
                ' rows.
                Me.Grid1.AddItem(ds.Tables("事件名称信息表").Rows(i)(0) & Chr(9) & ds.Tables("事件名称信息表").Rows(i)(1) & Chr(9) & ds.Tables("事件名称信息表").Rows(i)(2) & Chr(9) & a1, True)
            Next a

        Next i
        '-----------处理合并-------------------
        Dim yyy As String
        Dim scglast As Integer
        Dim laname, lacang As String
        Dim ysj As Integer
        Dim nwsj As String

        ' Guards an empty event table, where Cell(1, …) does not exist.
        If Me.Grid1.Rows > 1 Then
            yyy = Me.Grid1.Cell(1, 2).Text
            nwsj = Me.Grid1.Cell(1, 3).Text
        Else
            yyy = ""
            nwsj = ""
        End If

        laname = ""
        scglast = 1
        lacang = ""
        ysj = 1
        ' Runs of equal text in column 2, and separately in column 3, are merged vertically;
        ' scglast and ysj hold where the current run began. E.g. A,A,B,B,B in rows 1–5: at row 3
        ' rows 1–2 merge, and at the last row rows 3–5 merge. A run of one row is never merged.
        For i = 1 To Me.Grid1.Rows - 1
            laname = Me.Grid1.Cell(i, 2).Text
            lacang = Me.Grid1.Cell(i, 3).Text
            If laname <> yyy Then
                If i - 1 > scglast Then Me.Grid1.Range(scglast, 2, i - 1, 2).Merge()

                scglast = i
                yyy = Me.Grid1.Cell(i, 2).Text

            Else
                If i = Me.Grid1.Rows - 1 Then
                    If i > scglast Then Me.Grid1.Range(scglast, 2, i, 2).Merge()
                End If
            End If
            '-----------------处理场地-------------------------
            If lacang <> nwsj Then
                If i - 1 > ysj Then Me.Grid1.Range(ysj, 3, i - 1, 3).Merge()
                ysj = i
                nwsj = Me.Grid1.Cell(i, 3).Text
            Else
                If i = Me.Grid1.Rows - 1 Then
                    If i > ysj Then Me.Grid1.Range(ysj, 3, i, 3).Merge()
                End If
            End If
        Next i
        '----------事件名称行和合并行为换行
        Me.Grid1.Range(0, 2, Me.Grid1.Rows - 1, 2).WrapText = True
        Me.Grid1.Range(0, 3, Me.Grid1.Rows - 1, 3).WrapText = True


        Dim moejg As Integer
        moejg = time_class.timeSubtim(mstarttime, mendtime) + time_class.timeSubtim(ostarttime, oendtime)
        CanUseTime = ghearch * moejg
        Dim otmj As Integer
        ' Assigning the quotient to an Integer rounds it, so the next line bumps it to a ceiling:
        ' 150/60 = 2.5 rounds to 2, then becomes 3; 210/60 = 3.5 rounds to 4 and stays.
        otmj = moejg / timeJG
        If otmj < moejg / timeJG Then otmj = otmj + 1

        ' Columns 0–4 hold the row data, then one column per interval, plus two for the
        ' session-end columns that the header loop adds.
        Me.Grid1.Cols = 5 + otmj + 2
        regtime = True
        timet = mstarttime
        Me.Grid1.Range(0, 5, 0, Me.Grid1.Cols - 1).Orientation = FlexCell.TextOrientationEnum.Rotate90
        Me.Grid1.FixedCols = 5
        process_bar.ProgressBar1.Maximum = Me.Grid1.Cols
        process_bar.Label1.Refresh()
        For j = 5 To Me.Grid1.Cols - 1

            ' Headers step from mstarttime by timeJG until the previous header reaches mendtime,
            ' then jump by the gap to ostarttime. Trace with 08:00–10:00, 14:00–16:00 and timeJG
            ' 60 (timecomp holding for 08:00 and 09:00 against 10:00): columns 5–10 read 08:00,
            ' 09:00, 10:00, then 08:00+180+180 = 14:00, 15:00, 16:00.
            process_bar.ProgressBar1.Value = j
            System.Windows.Forms.Application.DoEvents()
            '------第一行生成时间表-------------------
            If time_class.timecomp(timet, mendtime) = True And timet <> mendtime Then
                timet = time_class.timeaddminute(mstarttime, timeJG * (j - 5))
            Else
                timet = time_class.timeaddminute(time_class.timeaddminute(mstarttime, timeJG * (j - 5)), time_class.timeSubtim(ostarttime, mendtime) - timeJG)
            End If
            Me.Grid1.Cell(0, j).Text = timet
            ' The columns labelled with a session end are narrowed and tinted pink as boundaries.
            If timet = mendtime Or timet = oendtime Then
                Me.Grid1.Column(j).Width = 25
                Me.Grid1.Cell(0, j).BackColor = Color.Pink
            End If

        Next j
        '-----------后续处理----------------------------------------------下面处理有事件的行和列的内容（连日期帮定）---连事件
        ds = New DataSet
        process_bar.Label1.Text = "正在处理列单元格内容请耐心等待一会"
        process_bar.Label1.Refresh()
        process_bar.ProgressBar1.Maximum = Me.Grid1.Rows
        process_bar.ProgressBar1.Value = 0
        For i = 1 To Me.Grid1.Rows - 1 '循环行
            process_bar.ProgressBar1.Value = i
            System.Windows.Forms.Application.DoEvents()

            ' Column 1 and column 4 are the event key and date used as query parameters below.
            datename = Me.Grid1.Cell(i, 1).Text
            sn_arr = Me.Grid1.Cell(i, 4).Text
            '----------------查询对应事件的活动时间分配------------------------------

            strSQL = "select begintime,endtime,beijing from 活动时间表 where opentime=? and eventname=?"
            oledbda = New OleDbDataAdapter(strSQL, oledbco)
            ' OleDb binds "?" markers by position, so these AddWithValue calls must stay in the
            ' order of opentime then eventname in the SQL.
            oledbda.SelectCommand.Parameters.AddWithValue("@opentime", sn_arr)
            oledbda.SelectCommand.Parameters.AddWithValue("@eventname", datename)
            ' The DataSet is reused per row; clearing it keeps earlier rows' intervals out of this
            ' row.
            ds.Clear()
            oledbda.Fill(ds, "活动时间表")
            ptimeh = ds.Tables("活动时间表").Rows.Count
            ' daycount is the column where the forward search starts, so a later interval is
            ' looked for after the previous interval's end.
            daycount = 5
            For j = 0 To ptimeh - 1
                Dim dj, dk As String
                timet = ds.Tables("活动时间表").Rows(j)(0) & "-" & ds.Tables("活动时间表").Rows(j)(1) & "-" & ds.Tables("活动时间表").Rows(j)(2)
                backc = ds.Tables("活动时间表").Rows(j)(3)
                ' Text before the first "@" is the start header dk and text after it the end time
                ' dj; without "@" both are the whole value.
                If InStr(backc, "@", CompareMethod.Binary) > 0 Then
                    dk = Strings.Left(backc, InStr(backc, "@", CompareMethod.Binary) - 1)
                    dj = Strings.Right(backc, Len(backc) - InStr(backc, "@", CompareMethod.Binary))

                Else
                    dk = backc
                    dj = backc

                End If

                angreed = False
                ' A column matching dk gets the label and comment; the column whose header plus
                ' timeJG equals dj ends the interval, and the cells from t3 to it merge. E.g.
                ' "08:00@10:00" with the headers above starts at column 5, ends at column 6 and
                ' merges 5–6.
                For k = daycount To Me.Grid1.Cols - 1

                    If dk = Me.Grid1.Cell(0, k).Text Then  ' 开始时间
                        t3 = k
                        Me.Grid1.Cell(i, k).Text = timet
                        Me.Grid1.Cell(i, k).Comment = timet
                        angreed = True

                    End If
                    If dj = time_class.timeaddminute(Me.Grid1.Cell(0, k).Text, timeJG) Then  '结束时间
                        If t3 <> k Then Me.Grid1.Range(i, t3, i, k).Merge()
                        ' daycount only advances while a column remains before the last one.
                        If k + 1 < Me.Grid1.Cols - 1 Then
                            daycount = k + 1
                        End If
                        GoTo xyg
                    End If
                Next k
xyg:
                ' If the start was not found ahead of daycount, the scan repeats from column 5 up
                ' to daycount, so intervals listed out of time order are still placed.
                If angreed = False Then
                    For k = 5 To daycount
                        If dk = Me.Grid1.Cell(0, k).Text Then  ' 开始时间
                            t3 = k
                            Me.Grid1.Cell(i, k).Text = timet
                            Me.Grid1.Cell(i, k).Comment = timet
                            angreed = True

                        End If
                        If dj = time_class.timeaddminute(Me.Grid1.Cell(0, k).Text, timeJG) Then  '结束时间
                            If t3 <> k Then Me.Grid1.Range(i, t3, i, k).Merge()

                            GoTo skk
                        End If
                    Next k
                End If
skk:

            Next j

        Next i
        ' Runs after the cells are filled so its grey backgrounds are applied last.
        get_can_usetime()
        Me.Grid1.FixedRows = 1
        Me.Grid1.Locked = True
        oledbco.Close()

    End Sub

    ''' <summary>
    ''' Recomputes CanUseTime from scratch, then greys, from the left, the header columns before
    ''' timecomp(starttime, header) first holds on rows dated date1, and from the right those after
    ''' timecomp(header, endtime) first holds on rows dated date2.
    ''' </summary>
    Private Sub get_can_usetime()
        Dim tag2, btag As Boolean
        btag = True

        tag2 = True
        Dim hsom As Integer
        Dim i, j As Integer
        Dim mj As Integer

        hsom = DateDiff(DateInterval.DayOfYear, date1, date2) + 1
        mj = time_class.timeSubtim(mstarttime, mendtime) + time_class.timeSubtim(ostarttime, oendtime)

        CanUseTime = hsom * mj

        For i = 1 To Me.Grid1.Rows - 1

            ' Rows without a date are skipped so CDate is never given empty text.
            If Not Me.Grid1.Cell(i, 4).Text = "" Then
                If CDate(Me.Grid1.Cell(i, 4).Text) = date1 Then

                    For j = 5 To Me.Grid1.Cols - 1
                        If Not time_class.timecomp(starttime, Me.Grid1.Cell(0, j).Text) Then
                            Me.Grid1.Cell(i, j).BackColor = Color.LightGray
                            ' btag and tag2 let only the first matching row subtract, so each
                            ' greyed slot is counted once per day rather than once per event.
                            If btag = True Then
                                CanUseTime = CanUseTime - timeJG
                            End If
                        Else
                            Exit For

                        End If
                    Next j
                    btag = False
                End If

                If CDate(Me.Grid1.Cell(i, 4).Text) = date2 Then

                    ' Scans from the rightmost column, so greying stops at the last column that
                    ' passes the end check.
                    For j = Me.Grid1.Cols - 1 To 5 Step -1
                        If Not time_class.timecomp(Me.Grid1.Cell(0, j).Text, endtime) Then
                            Me.Grid1.Cell(i, j).BackColor = Color.LightGray
                            If tag2 = True Then
                                CanUseTime = CanUseTime - timeJG
                            End If
                        Else
                            Exit For

                        End If
                    Next j
                    tag2 = False
                End If
            End If


        Next i
    End Sub

    ''' <summary>
    ''' Writes 数据2.txt, the fallback grid_start reads, and a file named from the MD5 code of
    ''' OpenFileName. Rows are removed only after those full saves, before writing the
    ''' session-specific file.
    ''' </summary>
    Private Sub time_view_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        Item_list.Close()
        Dim filename As String
        filename = Application.StartupPath + "\数据2.txt"
        Me.Grid1.SaveFile(filename)
        '-----------为每一场次保存发布文件----------------
        Dim filename3, filename2 As String
        filename3 = MD5.MD5CODE(Replace(ModuleMain.OpenFileName, "", ""), 16)
        filename3 = Application.StartupPath + "\数据2" + filename3 + ".txt"
        Me.Grid1.SaveFile(filename3)
        filename2 = Application.StartupPath + "\数据2" + Replace(mstarttime, ":", "") + Replace(mendtime, ":", "") + Replace(ostarttime, ":", "") + Replace(oendtime, ":", "") + "-" + timeJG.ToString + ".txt"

        '-----------------------------删除行，只保存一行信息
        Me.Grid1.Rows = 1
        Me.Grid1.SaveFile(filename2)

    End Sub

    ''' <summary>
    ''' Folds Euclid's algorithm along the array: each pair's GCD is written back into pa(n+1), so
    ''' the last element ends up holding the GCD of all. E.g. {60, 90, 45}: gcd(60, 90) = 30, then
    ''' gcd(30, 45) = 15. Elements must be nonzero, as Mod by zero throws; the caller's array is
    ''' overwritten.
    ''' </summary>
    Public Function MaxMulnum(ByVal pa() As Object) As Object
        '计算最大公约数
        Dim n As Integer
        Dim a, b, c, g As Long
        For n = LBound(pa) To UBound(pa) - 1
            a = IIf(Int(pa(n)) >= Int(pa(n + 1)), Int(pa(n)), Int(pa(n + 1)))
            b = IIf(Int(pa(n)) <= Int(pa(n + 1)), Int(pa(n)), Int(pa(n + 1)))
            Do
                c = a Mod b   '取余数
                If c = 0 Then Exit Do '整除时退出
                a = b
                b = c '继续相除取余数
            Loop
            g = b
            pa(n + 1) = CStr(g)
        Next
        ' After the loop n equals UBound, or LBound for a single element, which is then returned
        ' as is.
        Return Int(pa(n))
    End Function

    ''' <summary>
    ''' Returns 0 when the query yields no rows; otherwise the GCD of the positive interval lengths
    ''' found.
    ''' </summary>
    Private Function gettimes() As Integer
        Dim gcdtime As Integer
        Dim rowcount As Integer
        Dim timelist As String
        Dim oledbco As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + ModuleMain.OpenFileName)
        Dim oledbda As OleDbDataAdapter
        Dim ds As DataSet
        Dim strSQL As String = ""
        oledbco.Open()
        ds = New DataSet
        oledbda = New OleDbDataAdapter(strSQL, oledbco)
        oledbda.Fill(ds, "")
        rowcount = ds.Tables("").Rows.Count
        Dim r, pos, span As Integer
        Dim btime, etime, timestr As String
        Dim timearr() As String
        If rowcount > 0 Then
            timelist = ""
            For r = 0 To rowcount - 1
                timestr = ds.Tables("").Rows(r)(0)
                ' Values are split at the first "@" into begin and end; only positive getm
                ' differences are kept.
                pos = InStr(timestr, "@", CompareMethod.Binary)
                If pos > 0 Then
                    btime = Strings.Left(timestr, pos - 1)
                    etime = Strings.Right(timestr, timestr.Length - pos)
                    span = getm(etime) - getm(btime)
                    If span > 0 Then timelist = timelist + "" + CStr(span)
                End If
            Next r
            If timelist = "" Then
                timelist = 0
            Else
                timelist = Replace(timelist, "", "")
                If InStr(timelist, "", CompareMethod.Binary) > 0 Then
                    timearr = Split(timelist, "")
                    gcdtime = MaxMulnum(timearr)
                Else
                    gcdtime = timelist
                End If
            End If
        Else
            gcdtime = 0
        End If
        oledbco.Close()
        ds.Dispose()
        oledbda.Dispose()
        Return gcdtime
    End Function

    Private Sub time_view_Invalidated(sender As Object, e As InvalidateEventArgs)
    End Sub

End Class


End Namespace
