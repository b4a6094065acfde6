' Works with times written as hour:minute strings, splitting each at its first colon into hour and
' minute numbers. timecomp orders two such times, timeSubtim uses it to choose which time to
' subtract from which so the minute difference is never negative, and timeaddminute carries
' minutes past 60 into the hour.
Namespace drareno
Module time_class
    ''' <summary>
    ''' 时间相减
    ''' </summary>
    ''' <param name="str1">时间1</param>
    ''' <param name="str2">时间2</param>
    Public Function timeSubtim(ByVal str1 As String, ByVal str2 As String) As Integer
        If str2 = str1 Then Return 0
        ' True when str2 is not later than str1, so str1 becomes the minuend and str2 the
        ' subtrahend.
        Dim b As Boolean = timecomp(str2, str1)
        Dim q As String, z As String
        Dim h As String, m As String
        If b = True Then
            q = Left(str1, InStr(str1, ":") - 1)
            z = Left(str2, InStr(str2, ":") - 1)
            h = Right(str1, Len(str1) - InStr(str1, ":"))
            m = Right(str2, Len(str2) - InStr(str2, ":"))
        Else
            q = Left(str2, InStr(str2, ":") - 1)
            z = Left(str1, InStr(str1, ":") - 1)
            h = Right(str2, Len(str2) - InStr(str2, ":"))
            m = Right(str1, Len(str1) - InStr(str1, ":"))
        End If
        ' Example: "09:10" and "08:50" give (9-8)*60+10-50 = 20; swapping the arguments also gives
        ' 20.
        Return (Int(q) - Int(z)) * 60 + Int(h) - Int(m)
    End Function
    ''' <summary>
    ''' 计算时间
    ''' </summary>
    ''' <param name="strT">时间</param>
    ''' <param name="strM">分钟</param>
    Public Function timeaddminute(ByVal strT As String, ByVal strM As String) As String
        Dim hh As String, mm As String, h As Integer, m As String
        hh = Left(strT, InStr(strT, ":") - 1)
        mm = Right(strT, Len(strT) - InStr(strT, ":"))
        Dim i As Integer, OO As Integer
        ' Example: "08:50" plus "25" gives i = 75, so 15 minutes and 1 carried hour, returning
        ' "09:15".
        i = Int(mm) + Int(strM)
        h = i Mod 60
        OO = Fix(i / 60)
        ' Hours are not wrapped at 24, so "23:50" plus "20" gives "24:10".
        hh = Int(hh) + OO
        m = h
        If hh.Length < 2 Then hh = "0" + hh
        If m.Length < 2 Then m = "0" + m
        Return hh + ":" + m
    End Function
    ''' <summary>
    ''' 时间str1是否不大于str2
    ''' </summary>
    ''' <param name="str1">时间1</param>
    ''' <param name="str2">时间2</param>
    Public Function timecomp(ByVal str1 As String, ByVal str2 As String) As Boolean
        Dim hh1, hh2, mm1, mm2 As String
        hh1 = Left(str1, InStr(str1, ":") - 1)
        hh2 = Left(str2, InStr(str2, ":") - 1)

        mm1 = Right(str1, Len(str1) - InStr(str1, ":"))
        mm2 = Right(str2, Len(str2) - InStr(str2, ":"))
        ' Hours decide first; minutes are compared only on equal hours, and equal times count as
        ' True.
        If Int(hh1) > Int(hh2) Then Return False
        If Int(hh1) = Int(hh2) Then
            If Int(mm1) > Int(mm2) Then
                Return False
            Else
                Return True
            End If
        End If
        Return True
    End Function

End Module
End Namespace
