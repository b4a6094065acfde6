' Stands in for the Jet engine behind System.Data.OleDb: turns the Jet SQL that the program sends into SQLite's, and maps Jet column types.
Imports System.Globalization
Imports System.Text

Namespace Global.System.Data.OleDb

    Friend Module JetSql

        Private Class Tok
            Public Kind As Char   ' w word, n number, s string, b [name], p punctuation, " " space
            Public Text As String
            Public Sub New(k As Char, t As String)
                Kind = k : Text = t
            End Sub
        End Class

        ' Jet type name -> the SQLite declared type that the reader maps back to a .NET type.
        Friend Function MapType(jetType As String) As String
            Select Case jetType.Trim().ToUpperInvariant()
                Case "COUNTER", "AUTOINCREMENT", "IDENTITY", "LONG", "INTEGER", "INT", "SHORT", "SMALLINT", "BYTE", "TINYINT", "BIGINT", "INTEGER1", "INTEGER2", "INTEGER4"
                    Return "INTEGER"
                Case "SINGLE", "DOUBLE", "FLOAT", "REAL", "NUMBER", "NUMERIC", "DECIMAL", "CURRENCY", "MONEY", "FLOAT4", "FLOAT8", "IEEESINGLE", "IEEEDOUBLE"
                    Return "DOUBLE"
                Case "TEXT", "VARCHAR", "NVARCHAR", "CHAR", "NCHAR", "CHARACTER", "STRING", "MEMO", "LONGTEXT", "LONGCHAR", "NOTE", "NTEXT", "ALPHANUMERIC"
                    Return "TEXT"
                Case "DATETIME", "DATE", "TIME", "TIMESTAMP"
                    Return "DATETIME"
                Case "YESNO", "BIT", "LOGICAL", "LOGICAL1", "BOOLEAN", "BOOL"
                    Return "BOOLEAN"
            End Select
            Return Nothing
        End Function

        ' The .NET type of a column whose declared type is given; Nothing when it has none.
        Friend Function ClrType(declType As String) As Type
            If String.IsNullOrEmpty(declType) Then Return Nothing
            Dim p = declType.IndexOf("("c)
            Select Case MapType(If(p > 0, declType.Substring(0, p), declType))
                Case "INTEGER" : Return GetType(Integer)
                Case "DOUBLE" : Return GetType(Double)
                Case "TEXT" : Return GetType(String)
                Case "DATETIME" : Return GetType(Date)
                Case "BOOLEAN" : Return GetType(Boolean)
            End Select
            Return Nothing
        End Function

        Private Function IsWordChar(c As Char) As Boolean
            Return Char.IsLetterOrDigit(c) OrElse c = "_"c OrElse c = "$"c OrElse AscW(c) > 127
        End Function

        Private Function Lex(sql As String) As List(Of Tok)
            Dim t As New List(Of Tok)
            Dim i = 0, n = sql.Length
            While i < n
                Dim c = sql(i)
                Dim j = i + 1
                If Char.IsWhiteSpace(c) Then
                    While j < n AndAlso Char.IsWhiteSpace(sql(j)) : j += 1 : End While
                    t.Add(New Tok(" "c, " "))
                ElseIf c = "'"c OrElse c = """"c Then
                    ' Jet takes both quotes for strings; SQLite only the single one.
                    Dim sb As New StringBuilder
                    While j < n
                        If sql(j) = c Then
                            If j + 1 < n AndAlso sql(j + 1) = c Then
                                sb.Append(c) : j += 2 : Continue While
                            End If
                            j += 1 : Exit While
                        End If
                        sb.Append(sql(j)) : j += 1
                    End While
                    t.Add(New Tok("s"c, "'" & sb.ToString().Replace("'", "''") & "'"))
                ElseIf c = "["c Then
                    Dim k = sql.IndexOf("]"c, i)
                    j = If(k < 0, n, k + 1)
                    t.Add(New Tok("b"c, sql.Substring(i, j - i)))
                ElseIf c = "#"c AndAlso sql.IndexOf("#"c, j) > 0 Then
                    ' #date# literal -> the text form that the reader reads back as a date
                    Dim k = sql.IndexOf("#"c, j)
                    Dim d As Date
                    If Date.TryParse(sql.Substring(j, k - j), CultureInfo.InvariantCulture, DateTimeStyles.None, d) Then
                        t.Add(New Tok("s"c, "'" & DateText(d) & "'"))
                        j = k + 1
                    Else
                        t.Add(New Tok("p"c, "#"))
                    End If
                ElseIf c = "@"c AndAlso j < n AndAlso IsWordChar(sql(j)) Then
                    ' a named Jet parameter is bound by position like ?
                    While j < n AndAlso IsWordChar(sql(j)) : j += 1 : End While
                    t.Add(New Tok("p"c, "?"))
                ElseIf IsWordChar(c) Then
                    While j < n AndAlso IsWordChar(sql(j)) : j += 1 : End While
                    Dim w = sql.Substring(i, j - i)
                    If Char.IsDigit(c) AndAlso Not Double.TryParse(w, NumberStyles.Float, CultureInfo.InvariantCulture, Nothing) Then
                        ' Jet takes a name that starts with a digit (FROM 1_hdw); SQLite needs it bracketed
                        t.Add(New Tok("b"c, "[" & w & "]"))
                    Else
                        t.Add(New Tok(If(Char.IsDigit(c), "n"c, "w"c), w))
                    End If
                Else
                    t.Add(New Tok("p"c, c.ToString()))
                End If
                i = j
            End While
            Return t
        End Function

        Friend Function DateText(d As Date) As String
            Return d.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
        End Function

        Private Function NextSig(t As List(Of Tok), i As Integer) As Integer
            Dim j = i + 1
            While j < t.Count AndAlso t(j).Kind = " "c : j += 1 : End While
            Return j
        End Function

        Private Function PrevSig(t As List(Of Tok), i As Integer) As Integer
            Dim j = i - 1
            While j >= 0 AndAlso t(j).Kind = " "c : j -= 1 : End While
            Return j
        End Function

        Private Function Up(t As List(Of Tok), i As Integer) As String
            If i < 0 OrElse i >= t.Count OrElse t(i).Kind <> "w"c Then Return ""
            Return t(i).Text.ToUpperInvariant()
        End Function

        Private Function Txt(t As List(Of Tok), i As Integer) As String
            If i < 0 OrElse i >= t.Count Then Return ""
            Return t(i).Text
        End Function

        ' The name of the column that ALTER TABLE ... ALTER COLUMN changes, with its new type, or Nothing.
        Friend Function AlterColumn(sql As String, ByRef table As String, ByRef column As String, ByRef newType As String) As Boolean
            Dim t = Lex(sql).FindAll(Function(x) x.Kind <> " "c)
            If t.Count < 6 OrElse Up(t, 0) <> "ALTER" OrElse Up(t, 1) <> "TABLE" OrElse Up(t, 3) <> "ALTER" OrElse Up(t, 4) <> "COLUMN" Then Return False
            table = Unquote(t(2).Text) : column = Unquote(t(5).Text)
            newType = If(t.Count > 6, MapType(t(6).Text), Nothing)
            Return newType IsNot Nothing
        End Function

        Friend Function Unquote(name As String) As String
            If name.StartsWith("[") AndAlso name.EndsWith("]") Then Return name.Substring(1, name.Length - 2)
            If name.StartsWith("'") AndAlso name.EndsWith("'") Then Return name.Substring(1, name.Length - 2).Replace("''", "'")
            If name.StartsWith("""") AndAlso name.EndsWith("""") Then Return name.Substring(1, name.Length - 2)
            Return name
        End Function

        ' Replaces the declared type of one column in a CREATE TABLE statement.
        Friend Function RetypeColumn(createSql As String, column As String, newType As String) As String
            Dim t = Lex(createSql)
            Dim depth = 0
            For i = 0 To t.Count - 1
                If t(i).Text = "(" Then depth += 1
                If t(i).Text = ")" Then depth -= 1
                If depth = 1 AndAlso (t(i).Text = "(" OrElse t(i).Text = ",") Then
                    Dim c = NextSig(t, i)
                    If c < t.Count AndAlso String.Equals(Unquote(t(c).Text), column, StringComparison.OrdinalIgnoreCase) Then
                        Dim ty = NextSig(t, c)
                        If ty < t.Count AndAlso t(ty).Kind = "w"c Then
                            t(ty).Text = newType
                        Else
                            t(c).Text &= " " & newType
                        End If
                        Exit For
                    End If
                End If
            Next
            Return Join(t)
        End Function

        Private Function Join(t As List(Of Tok)) As String
            Dim sb As New StringBuilder
            For Each x In t
                sb.Append(x.Text)
            Next
            Return sb.ToString().Trim()
        End Function

        ' Jet SQL -> SQLite SQL. A table of another file ([;database=file].table) becomes one of the
        ' schema jetdbN, N the file's place in files, which the caller attaches.
        Friend Function ToSqlite(sql As String, Optional files As List(Of String) = Nothing) As String
            Dim t = Lex(sql)
            Dim first = NextSig(t, -1)
            ' Jet lets an UPDATE end in ORDER BY and ignores it; SQLite rejects it.
            If Up(t, first) = "UPDATE" Then DropOrderBy(t) : DropSetQualifiers(t)
            For Each x In t
                If files IsNot Nothing AndAlso x.Kind = "b"c AndAlso x.Text.StartsWith("[;database=", StringComparison.OrdinalIgnoreCase) Then
                    Dim f = x.Text.Substring(11, x.Text.Length - 12)
                    If Not files.Contains(f) Then files.Add(f)
                    x.Text = "jetdb" & files.IndexOf(f)
                End If
            Next
            Dim ddl = (Up(t, first) = "CREATE" AndAlso Up(t, NextSig(t, first)) = "TABLE") OrElse
                      (Up(t, first) = "ALTER" AndAlso Up(t, NextSig(t, first)) = "TABLE")
            If ddl Then MapDdlTypes(t)

            Dim depth = 0
            Dim limits As New List(Of KeyValuePair(Of Integer, String))   ' (depth, n) of each open TOP
            Dim i = 0
            While i < t.Count
                Dim x = t(i)
                If x.Text = "(" Then depth += 1
                If x.Text = ")" OrElse x.Text = ";" Then
                    ' a TOP opened at this depth ends here
                    Dim d = If(x.Text = ")", depth, 0)
                    For k = limits.Count - 1 To 0 Step -1
                        If limits(k).Key >= d Then
                            t.Insert(i, New Tok("w"c, " LIMIT " & limits(k).Value & " "))
                            i += 1
                            limits.RemoveAt(k)
                        End If
                    Next
                    If x.Text = ")" Then depth -= 1
                End If
                If x.Kind = "w"c Then
                    Dim u = x.Text.ToUpperInvariant()
                    Dim nx = NextSig(t, i)
                    Dim pv = PrevSig(t, i)
                    If Txt(t, pv) = "." Then
                        ' a name after "table." may be an SQLite keyword (e.g. group)
                        x.Text = "[" & x.Text & "]"
                    ElseIf u = "TRUE" Then
                        x.Text = "1"
                    ElseIf u = "FALSE" Then
                        x.Text = "0"
                    ElseIf u = "DISTINCTROW" Then
                        x.Text = "DISTINCT"
                    ElseIf u = "TOP" AndAlso (Up(t, pv) = "SELECT" OrElse Up(t, pv) = "DISTINCT" OrElse Up(t, pv) = "DISTINCTROW" OrElse Up(t, pv) = "ALL") AndAlso nx < t.Count AndAlso t(nx).Kind = "n"c Then
                        limits.Add(New KeyValuePair(Of Integer, String)(depth, t(nx).Text))
                        x.Text = "" : t(nx).Text = ""
                    ElseIf u = "DELETE" AndAlso Txt(t, nx) = "*" Then
                        t(nx).Text = ""
                    ElseIf u = "LEFT" AndAlso Txt(t, nx) = "(" Then
                        ' LEFT is a join keyword in SQLite; the function goes by another name
                        x.Text = "jet" & u
                    End If
                ElseIf x.Kind = "s"c AndAlso NumberComparedWithJetNumber(t, i) Then
                    ' Jet compares Int(x)='5' as numbers; SQLite would compare a number with text
                    x.Text = x.Text.Trim("'"c)
                ElseIf x.Kind = "p"c Then
                    If x.Text = "&" Then
                        x.Text = "||"
                    ElseIf x.Text = "+" AndAlso (t(Math.Max(PrevSig(t, i), 0)).Kind = "s"c OrElse (NextSig(t, i) < t.Count AndAlso t(NextSig(t, i)).Kind = "s"c)) Then
                        ' Jet's + beside a string joins text
                        x.Text = "||"
                    End If
                End If
                i += 1
            End While
            Dim tail As New StringBuilder
            For k = limits.Count - 1 To 0 Step -1
                tail.Append(" LIMIT " & limits(k).Value)
            Next
            Return Join(t) & tail.ToString()
        End Function

        ' Jet takes table.column as the column that an UPDATE sets; SQLite only the bare column.
        Private Sub DropSetQualifiers(t As List(Of Tok))
            Dim inSet = False
            For i = 0 To t.Count - 1
                If Up(t, i) = "SET" Then inSet = True
                If Up(t, i) = "WHERE" Then Exit For
                Dim dot = NextSig(t, i)
                If inSet AndAlso (t(i).Kind = "w"c OrElse t(i).Kind = "b"c) AndAlso Txt(t, dot) = "." AndAlso Txt(t, NextSig(t, NextSig(t, dot))) = "=" Then
                    t(i).Text = "" : t(dot).Text = ""
                End If
            Next
        End Sub

        Private Sub DropOrderBy(t As List(Of Tok))
            Dim depth = 0
            For i = 0 To t.Count - 1
                If t(i).Text = "(" Then depth += 1
                If t(i).Text = ")" Then depth -= 1
                If depth = 0 AndAlso Up(t, i) = "ORDER" AndAlso Up(t, NextSig(t, i)) = "BY" Then
                    While i < t.Count AndAlso t(i).Text <> ";"
                        t(i).Text = "" : i += 1
                    End While
                    Exit For
                End If
            Next
        End Sub

        ' A quoted number after a comparison with int(...), cint(...), clng(...), val(...) or len(...).
        Private Function NumberComparedWithJetNumber(t As List(Of Tok), i As Integer) As Boolean
            Dim inner = t(i).Text.Trim("'"c)
            If Not Double.TryParse(inner, NumberStyles.Float, CultureInfo.InvariantCulture, Nothing) Then Return False
            Dim j = PrevSig(t, i)
            If j < 0 OrElse "=<>".IndexOf(Txt(t, j)) < 0 OrElse Txt(t, j).Length <> 1 Then Return False
            If "<>".Contains(Txt(t, PrevSig(t, j))) AndAlso Txt(t, PrevSig(t, j)).Length = 1 Then j = PrevSig(t, j)
            j = PrevSig(t, j)
            If Txt(t, j) <> ")" Then Return False
            Dim depth = 0
            While j >= 0
                If t(j).Text = ")" Then depth += 1
                If t(j).Text = "(" Then depth -= 1
                If depth = 0 Then Exit While
                j -= 1
            End While
            Select Case Up(t, PrevSig(t, j))
                Case "INT", "CINT", "CLNG", "VAL", "LEN" : Return True
            End Select
            Return False
        End Function

        ' Column types in CREATE TABLE (...) and ALTER TABLE ... ADD [COLUMN] name type.
        Private Sub MapDdlTypes(t As List(Of Tok))
            Dim isAlter = Up(t, NextSig(t, -1)) = "ALTER"
            Dim depth = 0
            For i = 0 To t.Count - 1
                If t(i).Text = "(" Then depth += 1
                If t(i).Text = ")" Then depth -= 1
                Dim nameAt = -1
                If Not isAlter AndAlso depth = 1 AndAlso (t(i).Text = "(" OrElse t(i).Text = ",") Then
                    nameAt = NextSig(t, i)
                    Select Case Up(t, nameAt)
                        Case "CONSTRAINT", "PRIMARY", "UNIQUE", "FOREIGN", "CHECK" : nameAt = -1
                    End Select
                ElseIf isAlter AndAlso depth = 0 AndAlso Up(t, i) = "ADD" Then
                    nameAt = NextSig(t, i)
                    If Up(t, nameAt) = "COLUMN" Then nameAt = NextSig(t, nameAt)
                End If
                If nameAt < 0 OrElse nameAt >= t.Count Then Continue For
                Dim ty = NextSig(t, nameAt)
                If ty >= t.Count OrElse t(ty).Kind <> "w"c Then Continue For
                Dim u = t(ty).Text.ToUpperInvariant()
                Dim mapped = MapType(u)
                If mapped Is Nothing Then Continue For
                If Not isAlter AndAlso (u = "COUNTER" OrElse u = "AUTOINCREMENT" OrElse u = "IDENTITY") Then
                    mapped = "INTEGER PRIMARY KEY AUTOINCREMENT"
                End If
                t(ty).Text = mapped
                ' drop a size or seed in parentheses: text(50), numeric(20,1), counter(1,1)
                Dim p = NextSig(t, ty)
                If Txt(t, p) = "(" Then
                    Dim k = p
                    While k < t.Count AndAlso t(k).Text <> ")"
                        t(k).Text = "" : k += 1
                    End While
                    If k < t.Count Then t(k).Text = ""
                End If
            Next
        End Sub

    End Module

End Namespace
