Imports VB = Microsoft.VisualBasic
Imports Aspose.Cells

Namespace drareno
Partial Public Class ItemProgamList
    Inherits System.Windows.Forms.Form

    Private Function WriteCell_ItemTable(ByVal Item_group As String, ByVal Item_name As String, ByVal Item_type As String, ByVal pro_type As String, ByVal time_cx As String, ByVal Now_row As Integer, ByVal Now_sheet As Integer, ByVal time_str As String) As Integer
        '        Item_group    移项目大组 
        '        Item_name    '移项目名称
        '   Item_type     '移职称
        '   pro_type      '移算法id1,2,3,4,5,比赛类别,1个人,5集体
        '   time_cx       ' 赛程名称
        '     Now_row       '现在行
        'Now_sheet)      '当前SHEET
        'time_str)   ' '该场次的时间,要查看没有给状态搞进去空格   


        Dim Now_Isheet As Aspose.Cells.Worksheet = workbook.Worksheets(Now_sheet)    '当前SHEET
        Dim Now_Icells As Aspose.Cells.Cell
        Dim Now_style As Aspose.Cells.Style
        Dim Now_AIstyle As Aspose.Cells.Style
        Dim colsnum As Integer = 0
        Dim colesnumAEJ As Integer = 0
        Dim rowsnum As Integer
        Dim AEJ_num As Integer = ListRNumber

        Dim AEJstyle As Aspose.Cells.Style
        Dim ychstr As String
        Dim r_num2 As String
        Dim st, st2, st3, st4 As String
        Dim curTeam, preTeam As String

        AEJstyle = New Aspose.Cells.Style '

        AEJstyle.Font.Name = TitleFont
        AEJstyle.Font.Size = TitleFontsize  '//文字大小
        AEJstyle.HorizontalAlignment = Aspose.Cells.TextAlignmentType.Center    '//水平对齐：居中 

        AEJstyle.VerticalAlignment = Aspose.Cells.TextAlignmentType.Center '//垂直对齐：居中
        AEJstyle.Font.IsBold = False      '//字体加粗 
        AEJstyle.IsTextWrapped = True      '//单元格内容自动换行

        Now_style = New Aspose.Cells.Style
        Now_style.Font.Name = BodyFont
        Now_style.Font.Size = BodyFontSize   '文字大小
        Now_style.HorizontalAlignment = Aspose.Cells.TextAlignmentType.Center
        Now_style.VerticalAlignment = Aspose.Cells.TextAlignmentType.Center '垂直对齐：居中
        Now_style.Font.IsBold = False      '//字体加粗 
        Now_AIstyle = New Aspose.Cells.Style
        Now_AIstyle.Font.Name = BodyFont
        Now_AIstyle.Font.Size = BodyFontSize   '文字大小
        Now_AIstyle.HorizontalAlignment = Aspose.Cells.TextAlignmentType.Center   '//水平对齐：居中 
        Now_AIstyle.VerticalAlignment = Aspose.Cells.TextAlignmentType.Center '垂直对齐：居中
        Now_AIstyle.Font.IsBold = isbold      '//字体加粗 

        ychstr = lastsc(Item_name, Item_group, Item_type)
        Dim AName As Integer
        Dim AUnit As Integer
        Dim Cmax As Integer
        Dim wstr As String
        Dim fksftrue As Boolean = False
        '   '判断是不是有小项
        wstr = willsc(Item_name, Item_group, Item_type)
        AUnit = getItemAuNum(Item_name, Item_group)   '队员数
        AName = getItemLQMC(Item_name, Item_group)  '项排名数
        Cmax = getItemNums(Item_name, Item_group, Item_type)   '报名总数
        Dim zz, z, MaxC As Integer
        Dim datatable As System.Data.OleDb.OleDbDataAdapter
        Dim myconn As System.Data.OleDb.OleDbConnection
        Dim ds As System.Data.DataSet


        If Item_type = peldafen_cnstr(52146) Or Item_type = peldafen_cnstr(52138) Or Item_type = peldafen_cnstr(27690) And ychstr <> "" Then
            Now_Isheet.Cells.Merge(Now_row, 0, 1, AEJ_num)
            Now_Icells = Now_Isheet.Cells(Now_row, 0)    '  
            Now_Isheet.Cells.SetRowHeight(Now_row, 40)
            If time_str <> "" Then
                If InStr(time_str, peldafen_cnstr(272)) Then
                    time_str = VB.Left(time_str, InStr(time_str, peldafen_cnstr(272)) - 1)
                End If
            End If
            Now_Icells.PutValue(time_cx & Item_group & Item_name & Item_type & peldafen_cnstr(61218) & time_str)
            Now_Icells.SetStyle(AEJstyle)
            Now_row = Now_row + 1


            Now_Isheet.Cells.Merge(Now_row, 0, 1, AEJ_num)
            Now_Icells = Now_Isheet.Cells(Now_row, 0)    '  
            If Item_type = peldafen_cnstr(27690) Then
                Now_Icells.PutValue(peldafen_cnstr(133414) & ychstr & peldafen_cnstr(133422) & AName & peldafen_cnstr(133438) & Cmax & peldafen_cnstr(133446) & Item_type)
            Else
                Now_Icells.PutValue(peldafen_cnstr(133414) & ychstr & peldafen_cnstr(133422) & AUnit * Cmax & peldafen_cnstr(133438) & Cmax & peldafen_cnstr(133446) & Item_type)
            End If

            Now_Icells.SetStyle(Now_style)
            Now_row = Now_row + 1

        Else
            myconn = New System.Data.OleDb.OleDbConnection(peldafen_cnstr(1444) & OpenFileName)
            ds = New System.Data.DataSet
            st2 = peldafen_cnstr(133458) & Item_type & peldafen_cnstr(5922) & Item_group & peldafen_cnstr(51944) & Item_name & peldafen_cnstr(132984)
            ds.Clear()
            myconn.Open()
            Try
                datatable = New System.Data.OleDb.OleDbDataAdapter(st2, myconn)
                datatable.Fill(ds, peldafen_cnstr(132652))
            Finally
                myconn.Close()
            End Try

            zz = ds.Tables(peldafen_cnstr(132652)).Rows.Count - 1  '实际人数
            preTeam = ""
            curTeam = ""
            st = ""
            st2 = ""
            st3 = ""
            st4 = ""
            Dim ckfk As Boolean = False
            If zz >= 0 Then           '
                preTeam = ""
                If IsDBNull(ds.Tables(peldafen_cnstr(132652)).Rows(0)(5)) = False Then
                    curTeam = ds.Tables(peldafen_cnstr(132652)).Rows(0)(5)
                Else
                    curTeam = peldafen_cnstr(133712)
                End If
                '-----------------------------------------------------------------


                If Item_type = peldafen_cnstr(52130) And wstr = peldafen_cnstr(27690) Then
                    Dim xss As Integer
                    xss = getItemNums(Item_name, Item_group, wstr)
                    If zz > AName Then
                        r_num2 = peldafen_cnstr(131842) & (CStr(zz + 1) + IIf(InStr(pro_type, peldafen_cnstr(62212)) > 0, peldafen_cnstr(73630), peldafen_cnstr(131668))) & VB.Left(curTeam, InStr(curTeam, peldafen_cnstr(91952)) - 1) & peldafen_cnstr(2478) & peldafen_cnstr(61218) & peldafen_cnstr(133722) & AName & peldafen_cnstr(133730) & xss & peldafen_cnstr(133738) & wstr
                    ElseIf ConJYLQ Then
                        r_num2 = peldafen_cnstr(131842) & (CStr(zz + 1) + IIf(InStr(pro_type, peldafen_cnstr(62212)) > 0, peldafen_cnstr(73630), peldafen_cnstr(131668))) & VB.Left(curTeam, InStr(curTeam, peldafen_cnstr(91952)) - 1) & peldafen_cnstr(2478) & peldafen_cnstr(61218) & peldafen_cnstr(133722) & zz - 1 & peldafen_cnstr(133750) & wstr
                    Else
                        r_num2 = peldafen_cnstr(131842) & (CStr(zz + 1) + IIf(InStr(pro_type, peldafen_cnstr(62212)) > 0, peldafen_cnstr(73630), peldafen_cnstr(131668))) & VB.Left(curTeam, InStr(curTeam, peldafen_cnstr(91952)) - 1) & peldafen_cnstr(2478) & peldafen_cnstr(61218) & peldafen_cnstr(133722) & zz & peldafen_cnstr(133750) & wstr
                    End If
                ElseIf Item_type = peldafen_cnstr(52130) And wstr <> peldafen_cnstr(27690) Then '可能需要增加参与奖
                    Dim xss As Integer
                    xss = getItemNums(Item_name, Item_group, wstr)
                    If zz > AUnit * xss Then
                        r_num2 = peldafen_cnstr(131842) & (CStr(zz + 1) + IIf(InStr(pro_type, peldafen_cnstr(62212)) > 0, peldafen_cnstr(73630), peldafen_cnstr(131668))) & VB.Left(curTeam, InStr(curTeam, peldafen_cnstr(91952)) - 1) & peldafen_cnstr(2478) & peldafen_cnstr(61218) & peldafen_cnstr(133722) & AUnit * xss & peldafen_cnstr(55232) & xss & peldafen_cnstr(133760) & wstr
                    Else
                        r_num2 = peldafen_cnstr(131842) & (CStr(zz + 1) + IIf(InStr(pro_type, peldafen_cnstr(62212)) > 0, peldafen_cnstr(73630), peldafen_cnstr(131668))) & VB.Left(curTeam, InStr(curTeam, peldafen_cnstr(91952)) - 1) & peldafen_cnstr(2478) & peldafen_cnstr(61218) & peldafen_cnstr(133722) & zz & peldafen_cnstr(133750) & wstr
                    End If
                Else
                    If zz > AName Then
                        r_num2 = peldafen_cnstr(131842) & (CStr(zz + 1) + IIf(InStr(pro_type, peldafen_cnstr(62212)) > 0, peldafen_cnstr(73630), peldafen_cnstr(131668))) & VB.Left(curTeam, InStr(curTeam, peldafen_cnstr(91952)) - 1) & peldafen_cnstr(2478) & peldafen_cnstr(61218) & peldafen_cnstr(133774) & AName & peldafen_cnstr(133780)
                    ElseIf ConJYLQ Then
                        r_num2 = peldafen_cnstr(131842) & (CStr(zz + 1) + IIf(InStr(pro_type, peldafen_cnstr(62212)) > 0, peldafen_cnstr(73630), peldafen_cnstr(131668))) & VB.Left(curTeam, InStr(curTeam, peldafen_cnstr(91952)) - 1) & peldafen_cnstr(2478) & peldafen_cnstr(61218) & peldafen_cnstr(133774) & zz & peldafen_cnstr(133780)
                    Else
                        r_num2 = peldafen_cnstr(131842) & (CStr(zz + 1) + IIf(InStr(pro_type, peldafen_cnstr(62212)) > 0, peldafen_cnstr(73630), peldafen_cnstr(131668))) & VB.Left(curTeam, InStr(curTeam, peldafen_cnstr(91952)) - 1) & peldafen_cnstr(2478) & peldafen_cnstr(61218) & peldafen_cnstr(133774) & zz + 1 & peldafen_cnstr(133780)
                    End If

                End If
                If time_str <> "" Then
                    If InStr(time_str, peldafen_cnstr(272)) Then
                        time_str = VB.Left(time_str, InStr(time_str, peldafen_cnstr(272)) - 1)
                    End If
                    r_num2 = r_num2 & peldafen_cnstr(133786) & time_str

                End If

                Now_Isheet.Cells.Merge(Now_row, 0, 1, AEJ_num)   '外面大表
                Now_Icells = Now_Isheet.Cells(Now_row, 0)    '  
                Now_Isheet.Cells.SetRowHeight(Now_row, 40)
                Now_Icells.PutValue(time_cx & Item_group & Item_name & Item_type & peldafen_cnstr(61218) & r_num2)
                Now_Icells.SetStyle(AEJstyle)
                Now_row = Now_row + 1
                Label14.Text = Item_group + Item_name & peldafen_cnstr(133800)
                Label14.Refresh()
                fksftrue = False

                If RadioStyle1.Checked = True Then    '竖版
                    For z = 0 To zz
                        If curTeam <> preTeam Then
                            MaxC = get_TemNum(Item_group, Item_name, Item_type, curTeam)
                            Now_Isheet.Cells.Merge(Now_row, 0, 1, AEJ_num)
                            Now_Icells = Now_Isheet.Cells(Now_row, 0)    '  
                            Now_Isheet.Cells.SetRowHeight(Now_row, 40)

                            Now_Icells.PutValue(peldafen_cnstr(133816) & VB.Right(curTeam, curTeam.Length - InStr(curTeam, peldafen_cnstr(91952))) & peldafen_cnstr(133824) & VB.Left(curTeam, InStr(curTeam, peldafen_cnstr(91952)) - 1) & peldafen_cnstr(2478))
                            Now_Icells.SetStyle(AEJstyle)
                            Now_row = Now_row + 1
                            ckfk = True
                        End If
                        If MaxC = 0 Then
                            colsnum = ListRNumber - 1
                        Else
                            If MaxC / (ListRNumber - 1) > MaxC \ (ListRNumber - 1) Then
                                rowsnum = MaxC \ (ListRNumber - 1) + 1
                            Else
                                rowsnum = MaxC \ (ListRNumber - 1)
                            End If

                            If MaxC / rowsnum > MaxC \ rowsnum Then
                                colsnum = MaxC \ rowsnum + 1
                            Else
                                colsnum = MaxC \ rowsnum
                            End If
                        End If

                        If colesnumAEJ > colsnum Then ckfk = True

                        If ckfk = True Then

                            If pro_type = peldafen_cnstr(36372) Or pro_type = peldafen_cnstr(6494) Or pro_type = peldafen_cnstr(108270) Or pro_type = peldafen_cnstr(133834) And AUnit <= 10 Then
                                st = peldafen_cnstr(133852)
                                fksftrue = True
                            Else
                                st = peldafen_cnstr(36292)

                                fksftrue = False

                            End If

                            If CheckBoxNN.Checked = True Then
                                st2 = peldafen_cnstr(133860)
                            Else
                                If ItemANum = True Then st2 = peldafen_cnstr(74456)
                                If ItemAname = True Then st3 = peldafen_cnstr(74542)

                            End If
                            If ItemAUnit = True Or InStr(pro_type, peldafen_cnstr(62212)) > 0 Then st4 = peldafen_cnstr(73630)
                            colesnumAEJ = 1
                            ckfk = False
                        End If

                        If IsDBNull(ds.Tables(peldafen_cnstr(132652)).Rows(z)(6)) Then  '运动员序号
                            st = st & peldafen_cnstr(706)
                        ElseIf fksftrue = True And AUnit <= 10 And CInt(ds.Tables(peldafen_cnstr(132652)).Rows(z)(6)) < 11 And CInt(ds.Tables(peldafen_cnstr(132652)).Rows(z)(6)) > 0 Then
                            st = st & peldafen_cnstr(706) & track(CInt(ds.Tables(peldafen_cnstr(132652)).Rows(z)(6)))
                        Else
                            st = st & peldafen_cnstr(706) & ds.Tables(peldafen_cnstr(132652)).Rows(z)(6)
                        End If


                        colesnumAEJ = colesnumAEJ + 1
                        If CheckBoxNN.Checked = True Then
                            If InStr(pro_type, peldafen_cnstr(62212)) <= 0 Then
                                If IsDBNull(ds.Tables(peldafen_cnstr(132652)).Rows(z)(0)) Then
                                    st2 = st2 & peldafen_cnstr(25596)
                                Else
                                    st2 = st2 & peldafen_cnstr(25596) & ds.Tables(peldafen_cnstr(132652)).Rows(z)(0)
                                End If
                                If IsDBNull(ds.Tables(peldafen_cnstr(132652)).Rows(z)(1)) = False Then
                                    st2 = st2 & peldafen_cnstr(2370) & IdToName(ds.Tables(peldafen_cnstr(132652)).Rows(z)(1))   '身份证
                                End If
                            End If



                        Else

                            If ItemANum = True And InStr(pro_type, peldafen_cnstr(62212)) <= 0 Then
                                If IsDBNull(ds.Tables(peldafen_cnstr(132652)).Rows(z)(0)) Then
                                    st2 = st2 & peldafen_cnstr(25596)
                                Else
                                    st2 = st2 & peldafen_cnstr(25596) & ds.Tables(peldafen_cnstr(132652)).Rows(z)(0)
                                End If
                            End If
                            If ItemAname = True And InStr(pro_type, peldafen_cnstr(62212)) <= 0 Then
                                st3 = st3 & peldafen_cnstr(706) & If(IsDBNull(ds.Tables(peldafen_cnstr(132652)).Rows(z)(1)), "", IdToName(ds.Tables(peldafen_cnstr(132652)).Rows(z)(1)))
                            End If
                        End If

                        If ItemAUnit = True Or InStr(pro_type, peldafen_cnstr(62212)) > 0 Then
                            st4 = st4 & peldafen_cnstr(706) & If(IsDBNull(ds.Tables(peldafen_cnstr(132652)).Rows(z)(2)), "", CStr(ds.Tables(peldafen_cnstr(132652)).Rows(z)(2)))
                        End If

                        If z < zz Then
                            If IsDBNull(ds.Tables(peldafen_cnstr(132652)).Rows(z)(5)) = False Then
                                preTeam = ds.Tables(peldafen_cnstr(132652)).Rows(z)(5)
                            End If
                            If IsDBNull(ds.Tables(peldafen_cnstr(132652)).Rows(z + 1)(5)) = False Then
                                curTeam = ds.Tables(peldafen_cnstr(132652)).Rows(z + 1)(5)
                            End If
                            If curTeam <> preTeam Then   '2012-0308-修改
                                Dim isstr() As String
                                isstr = Split(st, peldafen_cnstr(706))
                                For i = 0 To UBound(isstr)
                                    Now_Icells = Now_Isheet.Cells(Now_row, i)
                                    Now_Icells.PutValue(isstr(i))
                                    If i = 0 Then
                                        Now_Icells.SetStyle(Now_AIstyle)
                                    Else
                                        Now_Icells.SetStyle(Now_style)
                                    End If

                                Next i

                                Now_row = Now_row + 1


                                If CheckBoxNN.Checked = True Then
                                    If InStr(pro_type, peldafen_cnstr(62212)) <= 0 Then
                                        isstr = Split(st2, peldafen_cnstr(706))
                                        For i = 0 To UBound(isstr)
                                            Now_Icells = Now_Isheet.Cells(Now_row, i)
                                            Now_Icells.PutValue(isstr(i))
                                            If i = 0 Then
                                                Now_Icells.SetStyle(Now_AIstyle)
                                            Else
                                                Now_Icells.SetStyle(Now_style)
                                            End If

                                        Next i

                                        Now_row = Now_row + 1
                                    End If

                                Else
                                    If ItemANum = True And InStr(pro_type, peldafen_cnstr(62212)) <= 0 Then

                                        isstr = Split(st2, peldafen_cnstr(706))
                                        For i = 0 To UBound(isstr)
                                            Now_Icells = Now_Isheet.Cells(Now_row, i)
                                            Now_Icells.PutValue(isstr(i))
                                            If i = 0 Then
                                                Now_Icells.SetStyle(Now_AIstyle)
                                            Else
                                                Now_Icells.SetStyle(Now_style)
                                            End If

                                        Next i

                                        Now_row = Now_row + 1
                                    End If

                                    If ItemAname = True And InStr(pro_type, peldafen_cnstr(62212)) <= 0 Then
                                        isstr = Split(st3, peldafen_cnstr(706))
                                        For i = 0 To UBound(isstr)
                                            Now_Icells = Now_Isheet.Cells(Now_row, i)
                                            Now_Icells.PutValue(isstr(i))
                                            If i = 0 Then
                                                Now_Icells.SetStyle(Now_AIstyle)
                                            Else
                                                Now_Icells.SetStyle(Now_style)
                                            End If

                                        Next i


                                        Now_row = Now_row + 1
                                    End If

                                End If

                                If ItemAUnit = True Or InStr(pro_type, peldafen_cnstr(62212)) > 0 Then
                                    isstr = Split(st4, peldafen_cnstr(706))
                                    For i = 0 To UBound(isstr)
                                        Now_Icells = Now_Isheet.Cells(Now_row, i)
                                        Now_Icells.PutValue(isstr(i))
                                        If i = 0 Then
                                            Now_Icells.SetStyle(Now_AIstyle)
                                        Else
                                            Now_Icells.SetStyle(Now_style)
                                        End If

                                    Next i
                                    Now_row = Now_row + 1

                                End If
                            Else
                                If colesnumAEJ > colsnum Then
                                    Dim isstr() As String
                                    isstr = Split(st, peldafen_cnstr(706))
                                    For i = 0 To UBound(isstr)
                                        Now_Icells = Now_Isheet.Cells(Now_row, i)
                                        Now_Icells.PutValue(isstr(i))
                                        If i = 0 Then
                                            Now_Icells.SetStyle(Now_AIstyle)
                                        Else
                                            Now_Icells.SetStyle(Now_style)
                                        End If

                                    Next i

                                    Now_row = Now_row + 1


                                    If CheckBoxNN.Checked = True Then
                                        If InStr(pro_type, peldafen_cnstr(62212)) <= 0 Then
                                            isstr = Split(st2, peldafen_cnstr(706))
                                            For i = 0 To UBound(isstr)
                                                Now_Icells = Now_Isheet.Cells(Now_row, i)
                                                Now_Icells.PutValue(isstr(i))
                                                If i = 0 Then
                                                    Now_Icells.SetStyle(Now_AIstyle)
                                                Else
                                                    Now_Icells.SetStyle(Now_style)
                                                End If

                                            Next i

                                            Now_row = Now_row + 1
                                        End If

                                    Else
                                        If ItemANum = True And InStr(pro_type, peldafen_cnstr(62212)) <= 0 Then

                                            isstr = Split(st2, peldafen_cnstr(706))
                                            For i = 0 To UBound(isstr)
                                                Now_Icells = Now_Isheet.Cells(Now_row, i)
                                                Now_Icells.PutValue(isstr(i))
                                                If i = 0 Then
                                                    Now_Icells.SetStyle(Now_AIstyle)
                                                Else
                                                    Now_Icells.SetStyle(Now_style)
                                                End If

                                            Next i

                                            Now_row = Now_row + 1
                                        End If

                                        If ItemAname = True And InStr(pro_type, peldafen_cnstr(62212)) <= 0 Then
                                            isstr = Split(st3, peldafen_cnstr(706))
                                            For i = 0 To UBound(isstr)
                                                Now_Icells = Now_Isheet.Cells(Now_row, i)
                                                Now_Icells.PutValue(isstr(i))
                                                If i = 0 Then
                                                    Now_Icells.SetStyle(Now_AIstyle)
                                                Else
                                                    Now_Icells.SetStyle(Now_style)
                                                End If

                                            Next i

                                            Now_row = Now_row + 1
                                        End If

                                    End If

                                    If ItemAUnit = True Or InStr(pro_type, peldafen_cnstr(62212)) > 0 Then
                                        isstr = Split(st4, peldafen_cnstr(706))
                                        For i = 0 To UBound(isstr)
                                            Now_Icells = Now_Isheet.Cells(Now_row, i)
                                            Now_Icells.PutValue(isstr(i))
                                            If i = 0 Then
                                                Now_Icells.SetStyle(Now_AIstyle)
                                            Else
                                                Now_Icells.SetStyle(Now_style)
                                            End If

                                        Next i
                                        Now_row = Now_row + 1

                                    End If
                                End If
                            End If

                        Else
                            Dim isstr() As String
                            isstr = Split(st, peldafen_cnstr(706))
                            For i = 0 To UBound(isstr)
                                Now_Icells = Now_Isheet.Cells(Now_row, i)
                                Now_Icells.PutValue(isstr(i))
                                If i = 0 Then
                                    Now_Icells.SetStyle(Now_AIstyle)
                                Else
                                    Now_Icells.SetStyle(Now_style)
                                End If

                            Next i

                            Now_row = Now_row + 1


                            If CheckBoxNN.Checked = True Then
                                If InStr(pro_type, peldafen_cnstr(62212)) <= 0 Then
                                    isstr = Split(st2, peldafen_cnstr(706))
                                    For i = 0 To UBound(isstr)
                                        Now_Icells = Now_Isheet.Cells(Now_row, i)
                                        Now_Icells.PutValue(isstr(i))
                                        If i = 0 Then
                                            Now_Icells.SetStyle(Now_AIstyle)
                                        Else
                                            Now_Icells.SetStyle(Now_style)
                                        End If

                                    Next i

                                    Now_row = Now_row + 1
                                End If

                            Else
                                If ItemANum = True And InStr(pro_type, peldafen_cnstr(62212)) <= 0 Then

                                    isstr = Split(st2, peldafen_cnstr(706))
                                    For i = 0 To UBound(isstr)
                                        Now_Icells = Now_Isheet.Cells(Now_row, i)
                                        Now_Icells.PutValue(isstr(i))
                                        If i = 0 Then
                                            Now_Icells.SetStyle(Now_AIstyle)
                                        Else
                                            Now_Icells.SetStyle(Now_style)
                                        End If

                                    Next i

                                    Now_row = Now_row + 1
                                End If

                                If ItemAname = True And InStr(pro_type, peldafen_cnstr(62212)) <= 0 Then
                                    isstr = Split(st3, peldafen_cnstr(706))
                                    For i = 0 To UBound(isstr)
                                        Now_Icells = Now_Isheet.Cells(Now_row, i)
                                        Now_Icells.PutValue(isstr(i))
                                        If i = 0 Then
                                            Now_Icells.SetStyle(Now_AIstyle)
                                        Else
                                            Now_Icells.SetStyle(Now_style)
                                        End If

                                    Next i

                                    Now_row = Now_row + 1
                                End If

                            End If

                            If ItemAUnit = True Or InStr(pro_type, peldafen_cnstr(62212)) > 0 Then
                                isstr = Split(st4, peldafen_cnstr(706))
                                For i = 0 To UBound(isstr)
                                    Now_Icells = Now_Isheet.Cells(Now_row, i)
                                    Now_Icells.PutValue(isstr(i))
                                    If i = 0 Then
                                        Now_Icells.SetStyle(Now_AIstyle)
                                    Else
                                        Now_Icells.SetStyle(Now_style)
                                    End If

                                Next i
                                Now_row = Now_row + 1

                            End If

                        End If

                    Next z
                ElseIf RadioStyle2.Checked = True Then
                    MaxC = getMaxdc(Item_group, Item_name, Item_type, pro_type)
                    If MaxC = 0 Then
                        colsnum = ListRNumber - 1
                    Else
                        If MaxC / (ListRNumber - 1) > MaxC \ (ListRNumber - 1) Then
                            rowsnum = MaxC \ (ListRNumber - 1) + 1
                        Else
                            rowsnum = MaxC \ (ListRNumber - 1)
                        End If

                        If MaxC / rowsnum > MaxC \ rowsnum Then
                            colsnum = MaxC \ rowsnum + 1
                        Else
                            colsnum = MaxC \ rowsnum
                        End If
                    End If






                    If MaxC <= colsnum Then
                        If pro_type = peldafen_cnstr(36372) Or pro_type = peldafen_cnstr(6494) Then
                            st = peldafen_cnstr(133852)
                            fksftrue = True
                        Else
                            st = peldafen_cnstr(36292)
                            fksftrue = False
                        End If


                        If fksftrue = True And AUnit <= 10 Then
                            For i = 1 To MaxC
                                st = st & peldafen_cnstr(706) & track(i)
                            Next i

                        Else
                            For i = 1 To MaxC
                                st = st & peldafen_cnstr(706) & i
                            Next i
                        End If
                        Dim isstr() As String
                        isstr = Split(st, peldafen_cnstr(706))
                        For i = 0 To UBound(isstr)
                            Now_Icells = Now_Isheet.Cells(Now_row, i)
                            Now_Icells.PutValue(isstr(i))
                            If i = 0 Then
                                Now_Icells.SetStyle(Now_AIstyle)
                            Else
                                Now_Icells.SetStyle(Now_style)
                            End If

                        Next i

                        Now_row = Now_row + 1
                    End If

                    Dim xztj As String
                    xztj = ""
                    For z = 0 To zz
                        If curTeam <> preTeam Then
                            xztj = peldafen_cnstr(133816) & VB.Right(curTeam, curTeam.Length - InStr(curTeam, peldafen_cnstr(91952))) & peldafen_cnstr(2478)
                            ckfk = True
                        Else
                            xztj = ""
                        End If

                        If colesnumAEJ > colsnum Then ckfk = True
                        If ckfk = True Then
                            If MaxC > colsnum And Not (pro_type = peldafen_cnstr(36364)) Then
                                st = xztj
                                xztj = ""
                                st2 = ""
                                st3 = ""
                                st4 = ""

                            Else

                                If InStr(pro_type, peldafen_cnstr(62212)) <= 0 Then
                                    If CheckBoxNN.Checked = True Then
                                        st2 = xztj
                                        st3 = ""
                                        st4 = ""
                                    Else

                                        If ItemANum = True Then
                                            st2 = xztj
                                            st3 = ""
                                            st4 = ""
                                        Else
                                            If ItemAname = True Then
                                                st2 = ""
                                                st3 = xztj
                                                st4 = ""
                                            ElseIf ItemAUnit = True Then
                                                st2 = ""
                                                st3 = ""
                                                st4 = xztj
                                            End If
                                        End If
                                    End If

                                Else
                                    st2 = ""
                                    st3 = ""
                                    st4 = xztj

                                End If
                            End If
                            colesnumAEJ = 1
                            ckfk = False
                        End If

                        If IsDBNull(ds.Tables(peldafen_cnstr(132652)).Rows(z)(6)) Then  '运动员序号
                            st = st & peldafen_cnstr(706)
                        Else
                            If (is_NewTeam(st) Or is_NewTeam(st2) Or is_NewTeam(st3) Or is_NewTeam(st4)) And Not (CInt(ds.Tables(peldafen_cnstr(132652)).Rows(z)(6)) = 1) Then

                                For k = 1 To CInt(ds.Tables(peldafen_cnstr(132652)).Rows(z)(6)) - 1
                                    If MaxC > colsnum Then
                                        st = st & peldafen_cnstr(706) & k
                                    End If
                                    st2 = st2 & peldafen_cnstr(133870)
                                    st3 = st3 & peldafen_cnstr(133870)
                                    st4 = st4 & peldafen_cnstr(133870)
                                    colesnumAEJ = colesnumAEJ + 1   '2012-0414 修改训练队伸缩
                                Next k
                            End If

                            If MaxC > colsnum Then
                                st = st & peldafen_cnstr(706) & ds.Tables(peldafen_cnstr(132652)).Rows(z)(6)
                            End If
                        End If


                        colesnumAEJ = colesnumAEJ + 1   '2012-0414 修改训练队伸缩

                        If CheckBoxNN.Checked = True Then
                            If InStr(pro_type, peldafen_cnstr(62212)) <= 0 Then
                                If IsDBNull(ds.Tables(peldafen_cnstr(132652)).Rows(z)(0)) Then
                                    st2 = st2 & peldafen_cnstr(25596)
                                Else
                                    st2 = st2 & peldafen_cnstr(25596) & ds.Tables(peldafen_cnstr(132652)).Rows(z)(0)
                                End If
                                If IsDBNull(ds.Tables(peldafen_cnstr(132652)).Rows(z)(1)) = False Then
                                    st2 = st2 & peldafen_cnstr(2370) & IdToName(ds.Tables(peldafen_cnstr(132652)).Rows(z)(1))   '身份证
                                End If
                            End If



                        Else
                            If ItemANum = True And InStr(pro_type, peldafen_cnstr(62212)) <= 0 Then
                                If IsDBNull(ds.Tables(peldafen_cnstr(132652)).Rows(z)(0)) Then
                                    st2 = st2 & peldafen_cnstr(25596)
                                Else
                                    st2 = st2 & peldafen_cnstr(25596) & ds.Tables(peldafen_cnstr(132652)).Rows(z)(0)
                                End If
                            End If
                            If ItemAname = True And InStr(pro_type, peldafen_cnstr(62212)) <= 0 Then
                                st3 = st3 & peldafen_cnstr(706) & If(IsDBNull(ds.Tables(peldafen_cnstr(132652)).Rows(z)(1)), "", IdToName(ds.Tables(peldafen_cnstr(132652)).Rows(z)(1)))
                            End If
                        End If

                        If ItemAUnit = True Or InStr(pro_type, peldafen_cnstr(62212)) > 0 Then
                            st4 = st4 & peldafen_cnstr(706) & If(IsDBNull(ds.Tables(peldafen_cnstr(132652)).Rows(z)(2)), "", CStr(ds.Tables(peldafen_cnstr(132652)).Rows(z)(2)))
                        End If

                        If z < zz Then
                            If IsDBNull(ds.Tables(peldafen_cnstr(132652)).Rows(z)(5)) = False Then
                                preTeam = ds.Tables(peldafen_cnstr(132652)).Rows(z)(5)
                            End If
                            If IsDBNull(ds.Tables(peldafen_cnstr(132652)).Rows(z + 1)(5)) = False Then
                                curTeam = ds.Tables(peldafen_cnstr(132652)).Rows(z + 1)(5)
                            End If

                            If curTeam <> preTeam Then   '2012-0308-修改

                                If MaxC > colsnum Then
                                    If Not (pro_type = peldafen_cnstr(36364)) Then

                                        Dim isstr() As String
                                        isstr = Split(st, peldafen_cnstr(706))
                                        For i = 0 To UBound(isstr)
                                            Now_Icells = Now_Isheet.Cells(Now_row, i)
                                            Now_Icells.PutValue(isstr(i))
                                            If i = 0 Then
                                                Now_Icells.SetStyle(Now_AIstyle)
                                            Else
                                                Now_Icells.SetStyle(Now_style)
                                            End If

                                        Next i
                                        Now_row = Now_row + 1

                                    End If
                                End If


                                If CheckBoxNN.Checked = True Then
                                    If InStr(pro_type, peldafen_cnstr(62212)) <= 0 Then
                                        Dim isstr() As String
                                        isstr = Split(st2, peldafen_cnstr(706))
                                        For i = 0 To UBound(isstr)
                                            Now_Icells = Now_Isheet.Cells(Now_row, i)
                                            Now_Icells.PutValue(isstr(i))
                                            If i = 0 Then
                                                Now_Icells.SetStyle(Now_AIstyle)
                                            Else
                                                Now_Icells.SetStyle(Now_style)
                                            End If

                                        Next i
                                        Now_row = Now_row + 1
                                    End If

                                Else
                                    If ItemANum = True And InStr(pro_type, peldafen_cnstr(62212)) <= 0 Then

                                        Dim isstr() As String
                                        isstr = Split(st2, peldafen_cnstr(706))
                                        For i = 0 To UBound(isstr)
                                            Now_Icells = Now_Isheet.Cells(Now_row, i)
                                            Now_Icells.PutValue(isstr(i))
                                            If i = 0 Then
                                                Now_Icells.SetStyle(Now_AIstyle)
                                            Else
                                                Now_Icells.SetStyle(Now_style)
                                            End If

                                        Next i
                                        Now_row = Now_row + 1
                                    End If

                                    If ItemAname = True And InStr(pro_type, peldafen_cnstr(62212)) <= 0 Then
                                        Dim isstr() As String
                                        isstr = Split(st3, peldafen_cnstr(706))
                                        For i = 0 To UBound(isstr)
                                            Now_Icells = Now_Isheet.Cells(Now_row, i)
                                            Now_Icells.PutValue(isstr(i))
                                            If i = 0 Then
                                                Now_Icells.SetStyle(Now_AIstyle)
                                            Else
                                                Now_Icells.SetStyle(Now_style)
                                            End If

                                        Next i


                                        Now_row = Now_row + 1
                                    End If

                                End If

                                If ItemAUnit = True Or InStr(pro_type, peldafen_cnstr(62212)) > 0 Then
                                    Dim isstr() As String
                                    isstr = Split(st4, peldafen_cnstr(706))
                                    For i = 0 To UBound(isstr)
                                        Now_Icells = Now_Isheet.Cells(Now_row, i)
                                        Now_Icells.PutValue(isstr(i))
                                        If i = 0 Then
                                            Now_Icells.SetStyle(Now_AIstyle)
                                        Else
                                            Now_Icells.SetStyle(Now_style)
                                        End If

                                    Next i
                                    Now_row = Now_row + 1

                                End If
                            Else
                                If colesnumAEJ > colsnum Then
                                    If Not (pro_type = peldafen_cnstr(36364)) Then

                                        Dim isstr() As String
                                        isstr = Split(st, peldafen_cnstr(706))
                                        For i = 0 To UBound(isstr)
                                            Now_Icells = Now_Isheet.Cells(Now_row, i)
                                            Now_Icells.PutValue(isstr(i))
                                            If i = 0 Then
                                                Now_Icells.SetStyle(Now_AIstyle)
                                            Else
                                                Now_Icells.SetStyle(Now_style)
                                            End If

                                        Next i
                                        Now_row = Now_row + 1

                                    End If

                                    If CheckBoxNN.Checked = True Then
                                        If InStr(pro_type, peldafen_cnstr(62212)) <= 0 Then
                                            Dim isstr() As String
                                            isstr = Split(st2, peldafen_cnstr(706))
                                            For i = 0 To UBound(isstr)
                                                Now_Icells = Now_Isheet.Cells(Now_row, i)
                                                Now_Icells.PutValue(isstr(i))
                                                If i = 0 Then
                                                    Now_Icells.SetStyle(Now_AIstyle)
                                                Else
                                                    Now_Icells.SetStyle(Now_style)
                                                End If

                                            Next i
                                            Now_row = Now_row + 1
                                        End If

                                    Else
                                        If ItemANum = True And InStr(pro_type, peldafen_cnstr(62212)) <= 0 Then

                                            Dim isstr() As String
                                            isstr = Split(st2, peldafen_cnstr(706))
                                            For i = 0 To UBound(isstr)
                                                Now_Icells = Now_Isheet.Cells(Now_row, i)
                                                Now_Icells.PutValue(isstr(i))
                                                If i = 0 Then
                                                    Now_Icells.SetStyle(Now_AIstyle)
                                                Else
                                                    Now_Icells.SetStyle(Now_style)
                                                End If

                                            Next i
                                            Now_row = Now_row + 1
                                        End If

                                        If ItemAname = True And InStr(pro_type, peldafen_cnstr(62212)) <= 0 Then
                                            Dim isstr() As String
                                            isstr = Split(st3, peldafen_cnstr(706))
                                            For i = 0 To UBound(isstr)
                                                Now_Icells = Now_Isheet.Cells(Now_row, i)
                                                Now_Icells.PutValue(isstr(i))
                                                If i = 0 Then
                                                    Now_Icells.SetStyle(Now_AIstyle)
                                                Else
                                                    Now_Icells.SetStyle(Now_style)
                                                End If

                                            Next i


                                            Now_row = Now_row + 1
                                        End If

                                    End If

                                    If ItemAUnit = True Or InStr(pro_type, peldafen_cnstr(62212)) > 0 Then
                                        Dim isstr() As String
                                        isstr = Split(st4, peldafen_cnstr(706))
                                        For i = 0 To UBound(isstr)
                                            Now_Icells = Now_Isheet.Cells(Now_row, i)
                                            Now_Icells.PutValue(isstr(i))
                                            If i = 0 Then
                                                Now_Icells.SetStyle(Now_AIstyle)
                                            Else
                                                Now_Icells.SetStyle(Now_style)
                                            End If

                                        Next i
                                        Now_row = Now_row + 1

                                    End If
                                End If
                            End If

                        Else

                            If MaxC > colsnum Then

                                Dim isstr() As String
                                isstr = Split(st, peldafen_cnstr(706))
                                For i = 0 To UBound(isstr)
                                    Now_Icells = Now_Isheet.Cells(Now_row, i)
                                    Now_Icells.PutValue(isstr(i))
                                    If i = 0 Then
                                        Now_Icells.SetStyle(Now_AIstyle)
                                    Else
                                        Now_Icells.SetStyle(Now_style)
                                    End If
                                    If pro_type = peldafen_cnstr(36364) Then Exit For
                                Next i
                                If Not (pro_type = peldafen_cnstr(36364)) Then   '2012-0414  修改团体非个人项目报项

                                    Now_row = Now_row + 1
                                End If
                            End If

                            If CheckBoxNN.Checked = True Then
                                If InStr(pro_type, peldafen_cnstr(62212)) <= 0 Then
                                    Dim isstr() As String
                                    isstr = Split(st2, peldafen_cnstr(706))
                                    For i = 0 To UBound(isstr)
                                        If Not (pro_type = peldafen_cnstr(36364)) Or i > 0 Then
                                            Now_Icells = Now_Isheet.Cells(Now_row, i)
                                            Now_Icells.PutValue(isstr(i))
                                            If i = 0 Then
                                                Now_Icells.SetStyle(Now_AIstyle)
                                            Else
                                                Now_Icells.SetStyle(Now_style)
                                            End If
                                        End If

                                    Next i
                                    Now_row = Now_row + 1
                                End If

                            Else
                                If ItemANum = True And InStr(pro_type, peldafen_cnstr(62212)) <= 0 Then

                                    Dim isstr() As String
                                    isstr = Split(st2, peldafen_cnstr(706))
                                    For i = 0 To UBound(isstr)
                                        Now_Icells = Now_Isheet.Cells(Now_row, i)
                                        Now_Icells.PutValue(isstr(i))
                                        If i = 0 Then
                                            Now_Icells.SetStyle(Now_AIstyle)
                                        Else
                                            Now_Icells.SetStyle(Now_style)
                                        End If

                                    Next i
                                    Now_row = Now_row + 1
                                End If

                                If ItemAname = True And InStr(pro_type, peldafen_cnstr(62212)) <= 0 Then

                                    Dim isstr() As String
                                    isstr = Split(st3, peldafen_cnstr(706))
                                    For i = 0 To UBound(isstr)
                                        Now_Icells = Now_Isheet.Cells(Now_row, i)
                                        Now_Icells.PutValue(isstr(i))
                                        If i = 0 Then
                                            Now_Icells.SetStyle(Now_AIstyle)
                                        Else
                                            Now_Icells.SetStyle(Now_style)
                                        End If

                                    Next i
                                    Now_row = Now_row + 1
                                End If

                            End If

                            If ItemAUnit = True Or InStr(pro_type, peldafen_cnstr(62212)) > 0 Then
                                Dim isstr() As String
                                isstr = Split(st4, peldafen_cnstr(706))
                                For i = 0 To UBound(isstr)
                                    Now_Icells = Now_Isheet.Cells(Now_row, i)
                                    Now_Icells.PutValue(isstr(i))
                                    If i = 0 Then
                                        Now_Icells.SetStyle(Now_AIstyle)
                                    Else
                                        Now_Icells.SetStyle(Now_style)
                                    End If
                                Next i
                                Now_row = Now_row + 1

                            End If

                        End If

                    Next z

                Else  '横排
                    Dim xhlie, colsch As Integer
                    xhlie = 1
                    colesnumAEJ = 1
                    If ItemANum = True And InStr(pro_type, peldafen_cnstr(62212)) <= 0 Then xhlie = xhlie + 1
                    If ItemAname = True And InStr(pro_type, peldafen_cnstr(62212)) <= 0 Then xhlie = xhlie + 1
                    If ItemAUnit = True Or InStr(pro_type, peldafen_cnstr(62212)) > 0 Then xhlie = xhlie + 1
                    If (ListRNumber - 1) \ xhlie > 0 Then
                        colsnum = (ListRNumber - 1) \ xhlie
                    Else
                        colsnum = (ListRNumber - 1) \ xhlie + 1
                    End If

                    colesnumAEJ = xhlie * colsnum
                    colsch = 0

                    For z = 0 To zz
                        If curTeam <> preTeam Then
                            Now_Isheet.Cells.Merge(Now_row, 0, 1, AEJ_num)
                            Now_Icells = Now_Isheet.Cells(Now_row, 0)    '  写模块
                            Now_Icells.PutValue(peldafen_cnstr(133816) & VB.Right(curTeam, curTeam.Length - InStr(curTeam, peldafen_cnstr(91952))) & peldafen_cnstr(133824) & VB.Left(curTeam, InStr(curTeam, peldafen_cnstr(91952)) - 1) & peldafen_cnstr(2478))
                            Now_Isheet.Cells.SetRowHeight(Now_row, 35)
                            Now_Icells.SetStyle(AEJstyle)

                            Now_row = Now_row + 1
                            ckfk = True
                            colsch = 0
                            For crow = 1 To colsnum
                                Now_Icells = Now_Isheet.Cells(Now_row, colsch)

                                If pro_type = peldafen_cnstr(36372) Or pro_type = peldafen_cnstr(6494) Or pro_type = peldafen_cnstr(108270) Or pro_type = peldafen_cnstr(133834) Then
                                    Now_Icells.PutValue(peldafen_cnstr(133852))
                                Else
                                    Now_Icells.PutValue(peldafen_cnstr(36292))
                                End If


                                Now_Icells.SetStyle(Now_AIstyle)
                                colsch = colsch + 1
                                If ItemANum = True And InStr(pro_type, peldafen_cnstr(62212)) <= 0 Then
                                    Now_Icells = Now_Isheet.Cells(Now_row, colsch)
                                    Now_Icells.PutValue(peldafen_cnstr(74456))
                                    Now_Icells.SetStyle(Now_AIstyle)
                                    colsch = colsch + 1
                                End If

                                If ItemAname = True And InStr(pro_type, peldafen_cnstr(62212)) <= 0 Then
                                    Now_Icells = Now_Isheet.Cells(Now_row, colsch)
                                    Now_Icells.PutValue(peldafen_cnstr(74542))
                                    Now_Icells.SetStyle(Now_AIstyle)
                                    colsch = colsch + 1
                                End If

                                If ItemAUnit = True Or InStr(pro_type, peldafen_cnstr(62212)) > 0 Then
                                    Now_Icells = Now_Isheet.Cells(Now_row, colsch)
                                    Now_Icells.PutValue(peldafen_cnstr(73630))
                                    Now_Icells.SetStyle(Now_AIstyle)
                                    colsch = colsch + 1
                                End If

                            Next
                            colsch = 0
                            Now_row = Now_row + 1

                        End If

                        If IsDBNull(ds.Tables(peldafen_cnstr(132652)).Rows(z)(6)) = False Then  '运动员序号
                            Now_Icells = Now_Isheet.Cells(Now_row, colsch)
                            Now_Icells.PutValue(ds.Tables(peldafen_cnstr(132652)).Rows(z)(6))
                            Now_Icells.SetStyle(Now_style)

                        End If

                        colsch = colsch + 1
                        If ItemANum = True And InStr(pro_type, peldafen_cnstr(62212)) <= 0 Then    '需要序号


                            If IsDBNull(ds.Tables(peldafen_cnstr(132652)).Rows(z)(0)) = False Then
                                Now_Icells = Now_Isheet.Cells(Now_row, colsch)
                                Now_Icells.PutValue(ds.Tables(peldafen_cnstr(132652)).Rows(z)(0))
                                Now_Icells.SetStyle(Now_style)
                            End If
                            colsch = colsch + 1
                        End If

                        If ItemAname = True And InStr(pro_type, peldafen_cnstr(62212)) <= 0 Then
                            Now_Icells = Now_Isheet.Cells(Now_row, colsch)
                            Now_Icells.PutValue(If(IsDBNull(ds.Tables(peldafen_cnstr(132652)).Rows(z)(1)), "", IdToName(ds.Tables(peldafen_cnstr(132652)).Rows(z)(1))))
                            Now_Icells.SetStyle(Now_style)
                            colsch = colsch + 1
                        End If

                        If ItemAUnit = True Or InStr(pro_type, peldafen_cnstr(62212)) > 0 Then

                            Now_Icells = Now_Isheet.Cells(Now_row, colsch)
                            Now_Icells.PutValue(ds.Tables(peldafen_cnstr(132652)).Rows(z)(2))
                            Now_Icells.SetStyle(Now_style)
                            colsch = colsch + 1
                        End If





                        If z < zz Then
                            If IsDBNull(ds.Tables(peldafen_cnstr(132652)).Rows(z)(5)) = False Then
                                preTeam = ds.Tables(peldafen_cnstr(132652)).Rows(z)(5)
                            End If
                            If IsDBNull(ds.Tables(peldafen_cnstr(132652)).Rows(z + 1)(5)) = False Then
                                curTeam = ds.Tables(peldafen_cnstr(132652)).Rows(z + 1)(5)
                            End If

                            If preTeam <> curTeam Then
                                colsch = 0
                                Now_row = Now_row + 1
                            Else
                                If colsch >= colesnumAEJ Then
                                    colsch = 0
                                    Now_row = Now_row + 1
                                End If
                            End If
                        Else
                            colsch = 0
                            Now_row = Now_row + 1
                        End If    '2012_0414 修改


                    Next z
                End If

            End If
        End If
        Return Now_row
    End Function
End Class
End Namespace
