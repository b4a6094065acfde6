Imports System.Text
Imports System.Security.Cryptography
Namespace drareno
Module MD5
    ''' <summary>
    ''' Hashes the ASCII bytes of strSource with MD5 and returns lowercase hex. Code 16 takes bytes
    ''' 4 to 11, and 32 or any other value takes all 16 bytes. Hex writes no leading zero, so a byte
    ''' such as 0x0A adds only "a" and the result can be shorter than 16 or 32 characters.
    ''' </summary>
    Function MD5CODE(ByVal strSource As String, ByVal Code As Short) As String
        Dim i As Integer
        Dim bt() As Byte
        Dim strTemp As String = ""

        ' ASCIIEncoding turns every character outside 0 to 127 into "?", so inputs that differ
        ' only in such characters hash alike.
        bt = New System.Text.ASCIIEncoding().GetBytes(strSource)
        bt = System.Security.Cryptography.HashAlgorithm.Create("MD5").ComputeHash(bt)
        Select Case Code
            Case 16
                For i = 4 To 11
                    strTemp = strTemp & Hex(bt(i)).ToLower
                Next
            Case 32
                For i = 0 To 15
                    strTemp = strTemp & Hex(bt(i)).ToLower
                Next
            Case Else
                For i = 0 To bt.Length - 1
                    strTemp = strTemp & Hex(bt(i)).ToLower
                Next
        End Select
        Return strTemp
    End Function
    ''' <summary>
    ''' str3 is first rewritten as the hex of each character code, so "AB" gives "4142". Four
    ''' 4-character slices of double MD5 hashes of it combined with Str2 are then joined, giving at
    ''' most 16 characters.
    ''' </summary>
    Function GetCode(ByVal str3 As String, ByVal Str2 As String)
        Dim i As Integer
        Dim str As String = ""
        For i = 0 To Len(str3) - 1
            str = str & Hex(Asc(Mid(str3, i + 1, 1)))
        Next
        Return Mid(MD5CODE(Mid(MD5CODE(str & Str2, 16), 1, 4), 16), 2, 4) & _
               "" & _
               Mid(MD5CODE(Mid(MD5CODE(Str2 & str, 32), 2, 4), 32), 3, 4) & _
               "" & _
               Mid(MD5CODE(Mid(MD5CODE(str & Str2, 32), 5, 4), 32), 6, 4) & _
               "" & _
               Mid(MD5CODE(Mid(MD5CODE(Str2 & str, 16), 3, 4), 16), 6, 4)
    End Function
    ''' <summary>
    ''' Uses the same scheme as GetCode with other slice offsets, and its last inner slice takes 5
    ''' characters instead of 4.
    ''' </summary>
    Function GetCode32(ByVal str3 As String, ByVal Str2 As String)
        Dim i As Integer
        Dim str As String = ""
        For i = 0 To Len(str3) - 1
            str = str & Hex(Asc(Mid(str3, i + 1, 1)))
        Next
        Return Mid(MD5CODE(Mid(MD5CODE(str & Str2, 16), 3, 4), 16), 2, 4) & _
                  "" & _
                  Mid(MD5CODE(Mid(MD5CODE(Str2 & str, 32), 1, 4), 32), 3, 4) & _
                  "" & _
                  Mid(MD5CODE(Mid(MD5CODE(str & Str2, 32), 7, 4), 32), 6, 4) & _
                  "" & _
               Mid(MD5CODE(Mid(MD5CODE(Str2 & str, 16), 3, 5), 16), 6, 4)
    End Function

    Function Encrypt(ByVal PlainStr As String, _
                                ByVal key As String) As String
        Return PlainStr
    End Function

    Function Decrypt(ByVal PlainStr As String, _
                                ByVal key As String) As String
        Return PlainStr

    End Function

    ''' <summary>
    ''' XORs each character with the key, cycling through the key's characters. The key must be
    ''' non-empty, since Asc of an empty string throws.
    ''' </summary>
    Public Function Encrypt2(ByVal PlainStr As String, ByVal key As String) As String
        Dim i, j As Integer
        Dim keychar, restr, codestr, str1, str2 As String
        j = 1
        restr = ""
        For i = 1 To Len(PlainStr)
            codestr = Mid(PlainStr, i, 1)
            keychar = Mid(key, j, 1)
            restr = restr & Chr(Asc(codestr) Xor Asc(keychar))
            ' Wraps j back to 1 after the last key character, so key "ab" gives positions 1, 2, 1,
            ' 2.
            If j = Len(key) Then j = 0
            j = j + 1
        Next
        ' For even lengths each half is reversed in place, so "abcd" becomes "badc". Results of
        ' odd length are left as they are.
        If Len(restr) Mod 2 = 0 Then
            str1 = StrReverse(Left(restr, Len(restr) / 2))
            str2 = StrReverse(Right(restr, Len(restr) / 2))
            restr = str1 & str2
        End If
        Encrypt2 = restr
    End Function

    Public Function Decrypt2(ByVal PlainStr As String, ByVal key As String) As String
        Dim i, j As Integer
        Dim keychar, restr, codestr, str1, str2 As String
        j = 1
        ' Undoes Encrypt2 in reverse order. The halves are reversed first, since that step is its
        ' own inverse, and then the same XOR restores the characters.
        If Len(PlainStr) Mod 2 = 0 Then
            str1 = StrReverse(Left(PlainStr, Len(PlainStr) / 2))
            str2 = StrReverse(Right(PlainStr, Len(PlainStr) / 2))
            PlainStr = str1 & str2
        End If
        restr = ""
        For i = 1 To Len(PlainStr)
            codestr = Mid(PlainStr, i, 1)
            keychar = Mid(key, j, 1)
            restr = restr & Chr(Asc(codestr) Xor Asc(keychar))
            If j = Len(key) Then j = 0
            j = j + 1
        Next
        Decrypt2 = restr
    End Function
End Module
End Namespace
