' Converts grid cell text to stored values and back, using a format string. keyGridpress
' normalizes what the user typed, turns it into a number, and hands it to dec_cj_num to render.
' When the format selects the time branch, dot-separated parts become a millisecond total.
' dec_cj_num maps six sentinel numbers to fixed texts, splits milliseconds into hours, minutes and
' seconds rounded by ExRu, or applies a plain Format pattern with a unit suffix. get_cj_num reads
' rendered text back into a millisecond number or stripped text. The shared HmsSeting flag picks
' which set of time markers dec_cj_num emits.
Imports System.Text.RegularExpressions
Imports vJiGl01UUJfXfNWas3

Namespace drareno
Module ModuleKey_Convert

    ''' <summary>
    ''' Returns the display text for an input Str under format Gsstr. NewStr is passed through to
    ''' dec_cj_num, where it controls marker substitution.
    ''' </summary>
    Public Function keyGridpress(ByVal Str As String, ByVal Gsstr As String, Optional ByVal NewStr As Boolean = True) As String
        '保存时转化输入数据所用，不考单位，备注，时分秒公式区分
        Dim sign As String
        Dim Str_out As String
        Dim NewStr2 As String
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim H_num As Double
        Dim K_s As String
        Dim Str_k As String()
        Dim errcx As Exception
        ' If the first character equals entry 272, it is remembered in sign and cut off. A
        ' one-character input is not shortened, because Len - 1 is 0.
        If Left(Str, 1) = DyyVDbaRvM1YfIq9il.KX0HrYNeb(272) Then
            sign = DyyVDbaRvM1YfIq9il.KX0HrYNeb(272)
            If Len(Str) - 1 > 0 Then
                Str = Right(Str, Len(Str) - 1)
            End If
        Else : sign = ""
        End If
        If is_sign(Str) = False And Not Str = "" Then
            ' When the text ends in entry 418 or entry 424 and contains no entry 430, entry 436 is
            ' appended before the regex passes.
            If (Right(Str, 1) = DyyVDbaRvM1YfIq9il.KX0HrYNeb(418) Or Right(Str, 1) = DyyVDbaRvM1YfIq9il.KX0HrYNeb(424)) And InStr(Str, DyyVDbaRvM1YfIq9il.KX0HrYNeb(430)) <= 0 Then
                Str = Str & DyyVDbaRvM1YfIq9il.KX0HrYNeb(436)
            End If
            NewStr2 = Regex.Replace(Str, DyyVDbaRvM1YfIq9il.KX0HrYNeb(444), "", RegexOptions.Compiled)
            NewStr2 = Regex.Replace(NewStr2, DyyVDbaRvM1YfIq9il.KX0HrYNeb(456), DyyVDbaRvM1YfIq9il.KX0HrYNeb(430), RegexOptions.Compiled)

            If Not NewStr2 = "" Then
                ' The time branch runs when the format contains entry 424. It builds a millisecond
                ' count and has no Try, so a CInt failure on non-numeric parts propagates to the
                ' caller.
                If InStr(Gsstr, DyyVDbaRvM1YfIq9il.KX0HrYNeb(424)) > 0 Then
                    '输入数据需要分解时(转换时、分、秒)
                    j = 0 : k = 0 : i = 0 : K_s = 0

                    If InStr(NewStr2, DyyVDbaRvM1YfIq9il.KX0HrYNeb(430)) <= 0 Then
                        ' A value with no separator is taken as whole seconds. For example, "12"
                        ' gives 12000 ms.
                        H_num = CInt(NewStr2) * 1000
                    Else
                        ' Two parts are read as seconds.fraction and three as
                        ' minutes.seconds.fraction. Four or more are read as
                        ' hours.minutes.seconds.fraction, and anything past the fourth part is
                        ' ignored. Empty parts count as 0.
                        Str_k = NewStr2.Split("."c)
                        If Str_k.Length = 2 Then
                            If Not Str_k(1) = "" Then
                                j = hm_num(Str_k(1))
                            Else
                                j = 0
                            End If
                            If Not Str_k(0) = "" Then
                                k = CInt(Str_k(0))
                            Else
                                k = 0
                            End If
                            i = 0 : K_s = 0
                        ElseIf Str_k.Length = 3 Then
                            If Not Str_k(2) = "" Then
                                j = hm_num(Str_k(2))
                            Else
                                j = 0
                            End If
                            If Not Str_k(1) = "" Then
                                k = CInt(Str_k(1))
                            Else
                                k = 0
                            End If
                            If Not Str_k(0) = "" Then
                                i = CInt(Str_k(0))
                            Else
                                i = 0
                            End If
                            K_s = 0
                        Else
                            If Not Str_k(3) = "" Then
                                j = hm_num(Str_k(3))
                            Else
                                j = 0
                            End If
                            If Not Str_k(2) = "" Then
                                k = CInt(Str_k(2))
                            Else
                                k = 0
                            End If
                            If Not Str_k(1) = "" Then
                                i = CInt(Str_k(1))
                            Else
                                i = 0
                            End If
                            If Not Str_k(0) = "" Then
                                K_s = Str_k(0)
                            Else
                                K_s = 0
                            End If
                        End If
                        H_num = CDbl(K_s) * (3600 * 1000) + i * (60 * 1000) + k * 1000 + j
                    End If

                    Str_out = dec_cj_num(Gsstr, H_num, NewStr)

                Else
                    Try
                        ' The number text is re-parsed with the stripped sign text put back in
                        ' front. Any conversion failure yields an empty string instead of an
                        ' exception.
                        Str_out = CStr(dec_cj_num(Gsstr, CDbl(sign & CStr(CDbl(NewStr2))), NewStr))
                    Catch errcx
                        Str_out = ""
                    End Try
                End If
            Else
                Str_out = ""
            End If
        Else
            Str_out = Str
        End If
        keyGridpress = Str_out
    End Function

    ''' <summary>
    ''' Reads fractional-second digits as milliseconds, padding or truncating to three places:
    ''' "5"→500, "45"→450, "123"→123, "1234"→123, and "" gives 0.
    ''' </summary>
    Private Function hm_num(ByVal Str As String) As Integer
        If Str.Length > 3 Then
            hm_num = CInt(Left(Str, 3))
        ElseIf Str.Length = 3 Then
            hm_num = CInt(Str)
        ElseIf Str.Length = 2 Then
            hm_num = CInt(Str) * 10
        ElseIf Str.Length = 1 Then
            hm_num = CInt(Str) * 100
        Else
            hm_num = 0
        End If
    End Function

    ''' <summary>
    ''' Has no declared return type, so it returns Object holding a String. SJ is a number, or
    ''' milliseconds when the time branch is chosen. CJGS selects the branch and pattern.
    ''' </summary>
    Public Function dec_cj_num(ByVal CJGS As String, ByVal SJ As Double, Optional ByVal Newstr As Boolean = True)
        Dim s As String
        Dim s_H As Double
        Dim s_M As Double
        Dim s_S As Double
        Dim S_c As String
        Dim S_b As String
        Dim St_L As Double
        Dim st1 As String
        Dim st2 As String

        If IsDBNull(SJ) Then
            dec_cj_num = "" '空返回空
        ElseIf SJ = -99999 Then
            dec_cj_num = DyyVDbaRvM1YfIq9il.KX0HrYNeb(466)
        ElseIf SJ = -99998 Then
            dec_cj_num = DyyVDbaRvM1YfIq9il.KX0HrYNeb(474)
        ElseIf SJ = -99997 Then
            dec_cj_num = DyyVDbaRvM1YfIq9il.KX0HrYNeb(482)
        ElseIf SJ = -99996 Then
            dec_cj_num = DyyVDbaRvM1YfIq9il.KX0HrYNeb(490)
        ElseIf SJ = -99995 Then
            dec_cj_num = DyyVDbaRvM1YfIq9il.KX0HrYNeb(500)
        ElseIf SJ = -99994 Then
            dec_cj_num = DyyVDbaRvM1YfIq9il.KX0HrYNeb(510)
        ElseIf (InStr(CJGS, DyyVDbaRvM1YfIq9il.KX0HrYNeb(518)) > 0 Or InStr(CJGS, DyyVDbaRvM1YfIq9il.KX0HrYNeb(524)) > 0 Or InStr(CJGS, DyyVDbaRvM1YfIq9il.KX0HrYNeb(424)) > 0) And Not Right(CJGS, 1) = DyyVDbaRvM1YfIq9il.KX0HrYNeb(524) Then
            '当数据转化为时日秒
            s_H = 0 : s_M = 0 : s_S = 0
            ' With \ and Mod the millisecond count is peeled into parts. For example, 3,723,450
            ' gives s_H=1, then 123,450, s_M=2, then 3,450, s_S=3, and 450 remain for St_L.
            s_H = SJ \ (3600 * 1000)
            St_L = SJ Mod (3600 * 1000)
            s_M = St_L \ (60 * 1000)
            St_L = St_L Mod (60 * 1000)
            s_S = St_L \ 1000
            St_L = St_L Mod 1000

            ' Hour text appears only for nonzero hours. Otherwise fixed text 530 is used when the
            ' format contains the hour marker, and nothing when it does not.
            If s_H <> 0 Then
                st1 = CStr(s_H) & DyyVDbaRvM1YfIq9il.KX0HrYNeb(518)
            ElseIf InStr(CJGS, DyyVDbaRvM1YfIq9il.KX0HrYNeb(518)) > 0 Then
                st1 = DyyVDbaRvM1YfIq9il.KX0HrYNeb(530)
            Else
                st1 = ""
            End If
            If Not s_M = 0 Then
                ' Minutes under 10 get entry 538 in front only when an hour part precedes them.
                ' Zero minutes become text 544 after hours, or text 554 when the format contains
                ' the minute marker.
                If s_M < 10 And Not s_H = 0 Then
                    S_c = DyyVDbaRvM1YfIq9il.KX0HrYNeb(538) & CStr(s_M) & DyyVDbaRvM1YfIq9il.KX0HrYNeb(524)
                Else
                    S_c = CStr(s_M) & DyyVDbaRvM1YfIq9il.KX0HrYNeb(524)
                End If
            Else
                If Not s_H = 0 Then
                    S_c = DyyVDbaRvM1YfIq9il.KX0HrYNeb(544)
                ElseIf InStr(CJGS, DyyVDbaRvM1YfIq9il.KX0HrYNeb(524)) > 0 Then
                    S_c = DyyVDbaRvM1YfIq9il.KX0HrYNeb(554)
                Else
                    S_c = ""
                End If
            End If
            st2 = ""
            S_b = CStr(s_S)
            If Not S_c = "" Then st2 = DyyVDbaRvM1YfIq9il.KX0HrYNeb(538)
            ' The leftover milliseconds are formatted with pattern 562 and joined to the whole
            ' seconds by entry 430. Val then reads the result as one number for ExRu.
            s = Format(Convert.ToDecimal(CStr(St_L)), DyyVDbaRvM1YfIq9il.KX0HrYNeb(562)) '小数部分
            S_b = S_b + DyyVDbaRvM1YfIq9il.KX0HrYNeb(430) + s

            ' The first matching format marker picks the rounding: entries 572 and 602 give 3
            ' places, 616 and 642 give 2, 654 and 676 give 1, and 686 gives 0. Entries 572, 616
            ' and 654 append entry 424. Entries 602, 642, 676 and 686 replace entry 430 with entry
            ' 424 instead. With no match, S_b keeps the unrounded text.
            If InStr(CJGS, DyyVDbaRvM1YfIq9il.KX0HrYNeb(572)) > 0 Then
                S_b = Format(Convert.ToDecimal(CStr(ExRu(Val(S_b), 3))), st2 + DyyVDbaRvM1YfIq9il.KX0HrYNeb(588)) + DyyVDbaRvM1YfIq9il.KX0HrYNeb(424) '小数点部分
            ElseIf InStr(CJGS, DyyVDbaRvM1YfIq9il.KX0HrYNeb(602)) > 0 Then
                S_b = Replace(Format(Convert.ToDecimal(CStr(ExRu(Val(S_b), 3))), st2 + DyyVDbaRvM1YfIq9il.KX0HrYNeb(588)), DyyVDbaRvM1YfIq9il.KX0HrYNeb(430), DyyVDbaRvM1YfIq9il.KX0HrYNeb(424)) '小数点部分
            ElseIf InStr(CJGS, DyyVDbaRvM1YfIq9il.KX0HrYNeb(616)) > 0 Then
                S_b = Format(Convert.ToDecimal(CStr(ExRu(Val(S_b), 2))), st2 + DyyVDbaRvM1YfIq9il.KX0HrYNeb(630)) + DyyVDbaRvM1YfIq9il.KX0HrYNeb(424) '小数点部分
            ElseIf InStr(CJGS, DyyVDbaRvM1YfIq9il.KX0HrYNeb(642)) > 0 Then
                S_b = Replace(Format(Convert.ToDecimal(CStr(ExRu(Val(S_b), 2))), st2 + DyyVDbaRvM1YfIq9il.KX0HrYNeb(630)), DyyVDbaRvM1YfIq9il.KX0HrYNeb(430), DyyVDbaRvM1YfIq9il.KX0HrYNeb(424)) '小数点部分
            ElseIf InStr(CJGS, DyyVDbaRvM1YfIq9il.KX0HrYNeb(654)) > 0 Then
                S_b = Format(Convert.ToDecimal(CStr(ExRu(Val(S_b), 1))), st2 + DyyVDbaRvM1YfIq9il.KX0HrYNeb(666)) + DyyVDbaRvM1YfIq9il.KX0HrYNeb(424) '小数点部分
            ElseIf InStr(CJGS, DyyVDbaRvM1YfIq9il.KX0HrYNeb(676)) > 0 Then
                S_b = Replace(Format(Convert.ToDecimal(CStr(ExRu(Val(S_b), 1))), st2 + DyyVDbaRvM1YfIq9il.KX0HrYNeb(666)), DyyVDbaRvM1YfIq9il.KX0HrYNeb(430), DyyVDbaRvM1YfIq9il.KX0HrYNeb(424)) '小数点部分
            ElseIf InStr(CJGS, DyyVDbaRvM1YfIq9il.KX0HrYNeb(686)) > 0 Then
                S_b = Replace(Format(Convert.ToDecimal(CStr(ExRu(Val(S_b), 0))), st2 + DyyVDbaRvM1YfIq9il.KX0HrYNeb(666)), DyyVDbaRvM1YfIq9il.KX0HrYNeb(430), DyyVDbaRvM1YfIq9il.KX0HrYNeb(424)) '小数点部分
            End If
            dec_cj_num = st1 + S_c + S_b

            If HmsSeting = True And Newstr = True Then '同步修改异步修改，0:同步修改，1:异步修改
                dec_cj_num = Replace(dec_cj_num, DyyVDbaRvM1YfIq9il.KX0HrYNeb(518), DyyVDbaRvM1YfIq9il.KX0HrYNeb(694))
                dec_cj_num = Replace(dec_cj_num, DyyVDbaRvM1YfIq9il.KX0HrYNeb(524), DyyVDbaRvM1YfIq9il.KX0HrYNeb(700))
                dec_cj_num = Replace(dec_cj_num, DyyVDbaRvM1YfIq9il.KX0HrYNeb(424), DyyVDbaRvM1YfIq9il.KX0HrYNeb(418))
            End If
        Else
            '正常保存时处理数据
            Dim s_un As String
            s_un = CJGS
            ' s_un is the format with entries 706 and 430 deleted, which leaves the suffix text.
            ' That suffix is cut out of st_un, entry 706 becomes entry 538, and the rest serves as
            ' the numeric pattern with the suffix appended after it.
            s_un = CJGS.Replace(DyyVDbaRvM1YfIq9il.KX0HrYNeb(706), "")
            s_un = s_un.Replace(DyyVDbaRvM1YfIq9il.KX0HrYNeb(430), "")
            Dim st_un As String
            st_un = CJGS
            ' An empty suffix is skipped, because Replace with an empty search string is not valid
            ' here. The String.Replace call removes every occurrence of the suffix, not only the
            ' trailing one.
            If Not s_un = "" Then st_un = st_un.Replace(s_un, "")
            st_un = st_un.Replace(DyyVDbaRvM1YfIq9il.KX0HrYNeb(706), DyyVDbaRvM1YfIq9il.KX0HrYNeb(538))
            dec_cj_num = Format(Convert.ToDecimal(CStr(SJ)), st_un) & s_un
        End If
    End Function

    ''' <summary>
    ''' Adds just under half a unit of the target place before Math.Round. As a result, nearly any
    ''' remainder rounds up: with i=2, 1.231 + 0.00499 = 1.23599 gives 1.24, while an exact 1.23
    ''' stays 1.23. Any i outside 0–3 returns obj unchanged.
    ''' </summary>
    Public Function ExRu(ByVal obj As Decimal, ByVal i As Integer) As Decimal

        If i = 3 Then
            obj = CDec(obj + 0.00049)
            Return CDec(Math.Round(Val(obj), 3))
        ElseIf i = 2 Then
            obj = CDec(obj + 0.00499)
            Return CDec(Math.Round(Val(obj), 2))
        ElseIf i = 1 Then
            obj = CDec(obj + 0.04999)
            Return CDec(Math.Round(Val(obj), 1))
        ElseIf i = 0 Then
            obj = CDec(obj + 0.49999)
            Return CDec(Math.Round(Val(obj), 0))
        End If
        Return obj

    End Function

    ''' <summary>
    ''' Reverses dec_cj_num. It maps empty input and the six sentinel texts to entries 712–804,
    ''' parses time text to milliseconds, or strips characters otherwise.
    ''' </summary>
    Public Function get_cj_num(ByVal SJ As String) As String
        Dim S_p As String

        If SJ = "" Then
            get_cj_num = DyyVDbaRvM1YfIq9il.KX0HrYNeb(712)
        ElseIf SJ = DyyVDbaRvM1YfIq9il.KX0HrYNeb(466) Then
            get_cj_num = DyyVDbaRvM1YfIq9il.KX0HrYNeb(724)
        ElseIf SJ = DyyVDbaRvM1YfIq9il.KX0HrYNeb(474) Then
            get_cj_num = DyyVDbaRvM1YfIq9il.KX0HrYNeb(740)
        ElseIf SJ = DyyVDbaRvM1YfIq9il.KX0HrYNeb(482) Then
            get_cj_num = DyyVDbaRvM1YfIq9il.KX0HrYNeb(756)
        ElseIf SJ = DyyVDbaRvM1YfIq9il.KX0HrYNeb(490) Then
            get_cj_num = DyyVDbaRvM1YfIq9il.KX0HrYNeb(772)
        ElseIf SJ = DyyVDbaRvM1YfIq9il.KX0HrYNeb(500) Then
            get_cj_num = DyyVDbaRvM1YfIq9il.KX0HrYNeb(788)
        ElseIf SJ = DyyVDbaRvM1YfIq9il.KX0HrYNeb(510) Then
            get_cj_num = DyyVDbaRvM1YfIq9il.KX0HrYNeb(804)
        ElseIf (InStr(SJ, DyyVDbaRvM1YfIq9il.KX0HrYNeb(518)) > 0 Or InStr(SJ, DyyVDbaRvM1YfIq9il.KX0HrYNeb(524)) > 0 Or InStr(SJ, DyyVDbaRvM1YfIq9il.KX0HrYNeb(424)) > 0) And Not Right(SJ, 1) = DyyVDbaRvM1YfIq9il.KX0HrYNeb(524) Or (InStr(SJ, DyyVDbaRvM1YfIq9il.KX0HrYNeb(694)) > 0 Or InStr(SJ, DyyVDbaRvM1YfIq9il.KX0HrYNeb(700)) > 0 Or InStr(SJ, DyyVDbaRvM1YfIq9il.KX0HrYNeb(418)) > 0) Then
            '解析时间转化方式
            Dim s_h As String
            Dim s_m As String
            Dim s_s As String
            Dim st As String
            Dim i_SJ As Double
            s_h = DyyVDbaRvM1YfIq9il.KX0HrYNeb(538)
            s_m = DyyVDbaRvM1YfIq9il.KX0HrYNeb(538)
            s_s = DyyVDbaRvM1YfIq9il.KX0HrYNeb(538)
            st = SJ
            ' InStr > 1 requires at least one character before the marker. A marker in first
            ' position is not treated as a part, and that value defaults instead.
            If InStr(st, DyyVDbaRvM1YfIq9il.KX0HrYNeb(518)) > 1 Then
                '解析时
                s_h = Left(st, InStr(st, DyyVDbaRvM1YfIq9il.KX0HrYNeb(518)) - 1)
                If st.Length > InStr(st, DyyVDbaRvM1YfIq9il.KX0HrYNeb(518)) Then
                    st = Right(st, st.Length - InStr(st, DyyVDbaRvM1YfIq9il.KX0HrYNeb(518)))
                Else
                    st = ""
                End If
            ElseIf InStr(st, DyyVDbaRvM1YfIq9il.KX0HrYNeb(694)) > 1 Then
                '解析时
                s_h = Left(st, InStr(st, DyyVDbaRvM1YfIq9il.KX0HrYNeb(694)) - 1)
                If st.Length > InStr(st, DyyVDbaRvM1YfIq9il.KX0HrYNeb(694)) Then
                    st = Right(st, st.Length - InStr(st, DyyVDbaRvM1YfIq9il.KX0HrYNeb(694)))
                Else
                    st = ""
                End If
            Else
                s_h = DyyVDbaRvM1YfIq9il.KX0HrYNeb(538)
            End If
            If InStr(st, DyyVDbaRvM1YfIq9il.KX0HrYNeb(524)) > 1 Then
                '解析分
                s_m = Left(st, InStr(st, DyyVDbaRvM1YfIq9il.KX0HrYNeb(524)) - 1)
                If st.Length > InStr(st, DyyVDbaRvM1YfIq9il.KX0HrYNeb(524)) Then
                    st = Right(st, st.Length - InStr(st, DyyVDbaRvM1YfIq9il.KX0HrYNeb(524)))
                Else
                    st = ""
                End If
            ElseIf InStr(st, DyyVDbaRvM1YfIq9il.KX0HrYNeb(700)) > 1 Then
                '解析分
                s_m = Left(st, InStr(st, DyyVDbaRvM1YfIq9il.KX0HrYNeb(700)) - 1)
                If st.Length > InStr(st, DyyVDbaRvM1YfIq9il.KX0HrYNeb(700)) Then
                    st = Right(st, st.Length - InStr(st, DyyVDbaRvM1YfIq9il.KX0HrYNeb(700)))
                Else
                    st = ""
                End If
            Else
                s_m = DyyVDbaRvM1YfIq9il.KX0HrYNeb(538)
            End If
            If InStr(st, DyyVDbaRvM1YfIq9il.KX0HrYNeb(424)) > 1 Then
                '解析秒
                s_s = Left(st, InStr(st, DyyVDbaRvM1YfIq9il.KX0HrYNeb(424)) - 1)
                st = Right(st, st.Length - InStr(st, DyyVDbaRvM1YfIq9il.KX0HrYNeb(424)))
                If st.Length > InStr(st, DyyVDbaRvM1YfIq9il.KX0HrYNeb(424)) Then
                    st = Right(st, st.Length - InStr(st, DyyVDbaRvM1YfIq9il.KX0HrYNeb(424)))
                Else
                    st = ""
                End If
                If Not st = "" Then
                    st = DyyVDbaRvM1YfIq9il.KX0HrYNeb(820) & st
                Else
                    st = DyyVDbaRvM1YfIq9il.KX0HrYNeb(538)
                End If
            Else
                If InStr(st, DyyVDbaRvM1YfIq9il.KX0HrYNeb(418)) > 1 Then
                    '解析秒
                    s_s = Left(st, InStr(st, DyyVDbaRvM1YfIq9il.KX0HrYNeb(418)) - 1)
                    st = Right(st, st.Length - InStr(st, DyyVDbaRvM1YfIq9il.KX0HrYNeb(418)))
                    If st.Length > InStr(st, DyyVDbaRvM1YfIq9il.KX0HrYNeb(418)) Then
                        st = Right(st, st.Length - InStr(st, DyyVDbaRvM1YfIq9il.KX0HrYNeb(418)))
                    Else
                        st = ""
                    End If
                    If Not st = "" Then
                        st = DyyVDbaRvM1YfIq9il.KX0HrYNeb(820) & st
                    Else
                        st = DyyVDbaRvM1YfIq9il.KX0HrYNeb(538)
                    End If
                Else
                    ' With no seconds marker, all remaining text is the seconds and st becomes
                    ' entry 538.
                    s_s = st
                    st = DyyVDbaRvM1YfIq9il.KX0HrYNeb(538)
                End If
            End If
            ' Example: hours "1", minutes "2", seconds "3" and st adding 0 give 3,600,000 +
            ' 120,000 + 3,000 = 3,723,000.
            i_SJ = CDbl(s_h) * (3600 * 1000) + CDbl(s_m) * (60 * 1000) + (CDbl(s_s) + CDbl(st)) * 1000
            get_cj_num = CStr(i_SJ)
        Else
            '强行清除
            S_p = System.Text.RegularExpressions.Regex.Replace(SJ, DyyVDbaRvM1YfIq9il.KX0HrYNeb(828), "")
            get_cj_num = S_p
        End If

    End Function


End Module
End Namespace
