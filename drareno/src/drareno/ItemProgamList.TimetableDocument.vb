' Builds the race timetable section of a Word document with Aspose.Words from the Access file
' named by OpenFileName. It first tidies the TimeList table, then reads TimeList joined to
' Programe, sorted by day, start time and program number. Rows are walked in that order. A time
' heading is written whenever the start time changes, and a new eight-column table with a header
' row starts whenever the time or the first two characters of the category change. The method
' relies on oWordApplic, oDoc, OpenFileName and the font fields being set before it is called.
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports System.Math
Imports peldafen
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices.Marshal
Imports System.Data.SqlClient
Imports Aspose.Words.Drawing
Namespace drareno
Partial Public Class ItemProgamList
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes to the database as well as to the document: the UPDATE and DELETE below change the
    ''' Access file permanently before any row is read.
    ''' </summary>
    Private Sub MakeWord_TimeList()
        Dim aa, bb, kk, c2, h2, m2, n2 As String
        ' d walks row indexes from 0 to n, n is the last row index, and k is the running row
        ' number inside the current table.
        Dim n, d, k As Integer
        'بداية موضوع الملف
        oWordApplic.MoveToDocumentEnd()
        oDoc.FirstSection.PageSetup.SectionStart = Aspose.Words.SectionStart.Continuous
        oDoc.FirstSection.PageSetup.RestartPageNumbering = True
        oWordApplic.InsertBreak(Aspose.Words.BreakType.PageBreak)
        'نهاية موضوع الملف
        Dim cn As OleDbConnection
        Dim ds As DataSet
        Dim DataAdapter As OleDbDataAdapter
        Dim cmd As OleDbCommand
        Dim i As Integer
        Dim j As Integer
        Dim l, m, mm, t1, t2, t3, t4, t5 As String
        ' The ACE OLEDB provider opens the Access file by path. The connection is opened outside
        ' the Try, so a failed Open leaves nothing to close.
        cn = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & OpenFileName)
        ds = New DataSet
        oWordApplic.ParagraphFormat.Alignment = Aspose.Words.ParagraphAlignment.Center
        oWordApplic.Font.Size = HeadFontSize
        oWordApplic.Font.Name = HeadFont
        oWordApplic.Font.Bold = isbold
        oWordApplic.RowFormat.Height = 28
        ' This heading uses the head font settings. Later headings switch to the title font, so
        ' the order of these property sets matters.
        oWordApplic.Writeln(Sportifo & "قائمة بأوقات السباقات")
        cn.Open()
        Dim sqltext As String
        Try
        'removesextempty
        sqltext = "Update TimeList set TimeList.SexP = 'ذكور' WHERE TimeList.SexP Is Null  "
        cmd = New OleDbCommand(sqltext, cn)
        cmd.ExecuteNonQuery()
        ' Rows with no TimeList value are deleted from the file. Without this they would be joined
        ' and printed as rows with empty cells.
        sqltext = "delete  FROM TimeList WHERE TimeList.TimeList is Null"
        cmd = New OleDbCommand(sqltext, cn)
        cmd.ExecuteNonQuery()

        ' The comma join with WHERE keeps only TimeList rows that have a matching Programe row.
        ' The loop compares only neighbouring rows, so grouping depends entirely on this ORDER BY.
        ' Category is not a sort key, so alternating categories within one time slot produce
        ' several small tables. SELECT * also means every Item(n) index below depends on the
        ' column order of both tables.
        sqltext = "SELECT * FROM [TimeList],[Programe] WHERE [TimeList].[ProgScatherNo]=[Programe].[ProgFrom] order by Programe.DayNumber,[TimeList].TimeFrom , [Programe].ProgFrom "
        DataAdapter = New OleDb.OleDbDataAdapter(sqltext, cn)
        ' The table name is only a key into ds and must match every lookup below.
        DataAdapter.Fill(ds, "TimeList,Programe")
        Finally
            ' The connection is closed even if a query throws. With no Catch, the exception still
            ' leaves the method, after only the heading has been written.
            cn.Close()
        End Try
        ' For an empty result, n is -1: the seeding block and the loop are both skipped, so no
        ' table is ever started or ended.
        n = ds.Tables("TimeList,Programe").Rows.Count - 1
        Dim dayno, day As String
        dayno = ""
        day = ""
        t1 = ""
        kk = ""
        bb = ""
        m = ""
        ' Seeds the first row's day, time and category. m and kk start as "", so the first row
        ' gets a time heading only if its time (item 7) is non-empty. It always gets a category
        ' table.
        If n >= 0 Then
            If IsDBNull(ds.Tables("TimeList,Programe").Rows(0).Item(3)) = True Then
                dayno = ""
            Else
                dayno = ds.Tables("TimeList,Programe").Rows(0).Item(3)
            End If

            If IsDBNull(ds.Tables("TimeList,Programe").Rows(0).Item(7)) = True Then
                t1 = ""
            Else
                t1 = ds.Tables("TimeList,Programe").Rows(0).Item(7)
            End If
            If IsDBNull(ds.Tables("TimeList,Programe").Rows(0).Item(8)) = True Then
                bb = ""
            Else
                bb = ds.Tables("TimeList,Programe").Rows(0).Item(8)
            End If
        End If
        If n > 1 Then ProgressBar1.Maximum = n
        Label14.Text = "جاري انشأ  مف ملف Microsoft Word"
        Label14.Refresh()
        If n > 0 Then ProgressBar1.Maximum = n
        ' Each pass writes one record as one table row. Headings and table starts are decided at
        ' the top of the pass, and table ends are decided at the bottom from a look-ahead at the
        ' next row.
        For d = 0 To n

            ProgressBar1.Value = d
            ' Lets the form repaint the label and progress bar during a long export.
            System.Windows.Forms.Application.DoEvents()

            ProgressBar1.Value = d
            ' m holds the previous row's time and t1 holds this row's time, both set at the end of
            ' the previous pass. When they differ, the previous table was already ended, so this
            ' heading lands outside any table.
            If m <> t1 Then
                oWordApplic.RowFormat.Height = 22
                oWordApplic.Font.Size = TitleFontsize
                oWordApplic.Font.Name = TitleFont
                oWordApplic.ParagraphFormat.Alignment = Aspose.Words.ParagraphAlignment.Center
                ' dayno was read from this row's Item(3) in the previous pass, or by the seeding
                ' block for row 0.
                oWordApplic.Writeln("موعد السباق  ..  " & dayno & "  " & t1)
                k = 0
            End If
            ' Opens a new table for the first row, for a new time, or for a category whose first
            ' two characters differ from the previous row's. For example, "AB x" followed by "AB
            ' y" stays in one table, while "CD z" starts another. This test must match the
            ' EndTable checks at the bottom, or tables will be left open or ended twice.
            If d = 0 Or m <> t1 Or Microsoft.VisualBasic.Left(bb, 2) <> Microsoft.VisualBasic.Left(kk, 2) Then

                oWordApplic.RowFormat.Height = 22
                oWordApplic.Font.Size = TitleFontsize
                oWordApplic.Font.Name = TitleFont
                oWordApplic.ParagraphFormat.Alignment = Aspose.Words.ParagraphAlignment.Center
                ' The category title is written above the table, outside it.
                oWordApplic.Writeln(bb)
                ' The header row has eight cells. Every data row below must also insert exactly
                ' eight cells to keep the columns lined up.
                oWordApplic.StartTable()
                oWordApplic.ParagraphFormat.Alignment = Aspose.Words.ParagraphAlignment.Left
                Aspose.Words.Tables.PreferredWidth.FromPercent(100.0)
                oWordApplic.CellFormat.Borders.LineStyle = Aspose.Words.LineStyle.None
                oWordApplic.RowFormat.Height = 20.2
                oWordApplic.InsertCell()
                oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                oWordApplic.ParagraphFormat.Alignment = Aspose.Words.ParagraphAlignment.Center
                oWordApplic.CellFormat.Borders.LineStyle = Aspose.Words.LineStyle.Single
                oWordApplic.Font.Size = BodyFontSize
                oWordApplic.Font.Name = BodyFont
                oWordApplic.Bold = True
                oWordApplic.Write("السباق")
                oWordApplic.InsertCell()
                oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                oWordApplic.ParagraphFormat.Alignment = Aspose.Words.ParagraphAlignment.Center
                oWordApplic.CellFormat.Borders.LineStyle = Aspose.Words.LineStyle.Single
                oWordApplic.Font.Size = BodyFontSize
                oWordApplic.Font.Name = BodyFont
                oWordApplic.Bold = True
                oWordApplic.Write("نوع")
                oWordApplic.InsertCell()
                oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                oWordApplic.ParagraphFormat.Alignment = Aspose.Words.ParagraphAlignment.Center
                oWordApplic.CellFormat.Borders.LineStyle = Aspose.Words.LineStyle.Single
                oWordApplic.Font.Size = BodyFontSize
                oWordApplic.Font.Name = BodyFont
                oWordApplic.Bold = True
                oWordApplic.Write("الفئة")
                oWordApplic.InsertCell()
                oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                oWordApplic.ParagraphFormat.Alignment = Aspose.Words.ParagraphAlignment.Center
                oWordApplic.CellFormat.Borders.LineStyle = Aspose.Words.LineStyle.Single
                oWordApplic.Font.Size = BodyFontSize
                oWordApplic.Font.Name = BodyFont
                oWordApplic.Bold = True
                oWordApplic.Write("رقم")
                oWordApplic.InsertCell()
                oWordApplic.ParagraphFormat.Alignment = Aspose.Words.ParagraphAlignment.Center
                oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                oWordApplic.CellFormat.Borders.LineStyle = Aspose.Words.LineStyle.Single
                oWordApplic.Font.Size = BodyFontSize
                oWordApplic.Font.Name = BodyFont
                oWordApplic.Bold = True
                oWordApplic.Write("مرحلة")
                oWordApplic.InsertCell()
                oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                oWordApplic.ParagraphFormat.Alignment = Aspose.Words.ParagraphAlignment.Center
                oWordApplic.CellFormat.Borders.LineStyle = Aspose.Words.LineStyle.Single
                oWordApplic.Font.Size = BodyFontSize
                oWordApplic.Font.Name = BodyFont
                oWordApplic.Bold = True
                oWordApplic.Write("المجموعة ")
                oWordApplic.InsertCell()
                oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                oWordApplic.ParagraphFormat.Alignment = Aspose.Words.ParagraphAlignment.Center
                oWordApplic.CellFormat.Borders.LineStyle = Aspose.Words.LineStyle.Single
                oWordApplic.Font.Size = BodyFontSize
                oWordApplic.Font.Name = BodyFont
                oWordApplic.Bold = True
                oWordApplic.Write("المسافة")
                oWordApplic.InsertCell()
                oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                oWordApplic.ParagraphFormat.Alignment = Aspose.Words.ParagraphAlignment.Center
                oWordApplic.CellFormat.Borders.LineStyle = Aspose.Words.LineStyle.Single
                oWordApplic.Font.Size = BodyFontSize
                oWordApplic.Font.Name = BodyFont
                oWordApplic.Bold = True
                oWordApplic.Write("الجائزة")
                ' k is reset here so the first data row of each table is numbered 1.
                oWordApplic.EndRow()
                k = 0
            End If
            ' In a table with three records, the first cell shows 1, 2, 3. The count restarts at
            ' every new table.
            k = k + 1

            oWordApplic.InsertCell()
            oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
            oWordApplic.CellFormat.Borders.LineStyle = Aspose.Words.LineStyle.Single
            oWordApplic.Font.Size = BodyFontSize
            oWordApplic.Font.Name = BodyFont
            oWordApplic.Bold = False
            If IsDBNull(ds.Tables("TimeList,Programe").Rows(d).Item(9)) = True Then
                oWordApplic.Write(k & "")
            Else
                oWordApplic.Write(k)
            End If
            oWordApplic.InsertCell()
            oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
            oWordApplic.CellFormat.Borders.LineStyle = Aspose.Words.LineStyle.Single
            oWordApplic.Font.Size = BodyFontSize
            oWordApplic.Font.Name = BodyFont
            oWordApplic.Bold = False
            ' Items 0 to 2 fill the next three columns exactly as read.
            oWordApplic.Write(ds.Tables("TimeList,Programe").Rows(d).Item(0))
            oWordApplic.InsertCell()
            oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
            oWordApplic.CellFormat.Borders.LineStyle = Aspose.Words.LineStyle.Single
            oWordApplic.Font.Size = BodyFontSize
            oWordApplic.Font.Name = BodyFont
            oWordApplic.Bold = False
            oWordApplic.Write(ds.Tables("TimeList,Programe").Rows(d).Item(1))
            oWordApplic.InsertCell()
            oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
            oWordApplic.CellFormat.Borders.LineStyle = Aspose.Words.LineStyle.Single
            oWordApplic.Font.Size = BodyFontSize
            oWordApplic.Font.Name = BodyFont
            oWordApplic.Bold = False
            oWordApplic.Write(ds.Tables("TimeList,Programe").Rows(d).Item(2))

            ' When Item(5) is null, an empty cell is still inserted so later values stay under the
            ' right headers.
            If IsDBNull(ds.Tables("TimeList,Programe").Rows(d).Item(5)) = False Then

                oWordApplic.InsertCell()
                oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                oWordApplic.CellFormat.Borders.LineStyle = Aspose.Words.LineStyle.Single
                oWordApplic.Font.Size = BodyFontSize
                oWordApplic.Font.Name = BodyFont
                oWordApplic.Bold = False

                If IsDBNull(ds.Tables("TimeList,Programe").Rows(d).Item(8)) = False Then

                    ' The value gets a suffix chosen from the category. If the category contains
                    ' the marked word, that word is appended, so "100" becomes "100 مفتوح".
                    ' Otherwise " م" is appended. A null category leaves the value bare.
                    If InStr(ds.Tables("TimeList,Programe").Rows(d).Item(8), " مفتوح") > 0 Then
                        oWordApplic.Write(ds.Tables("TimeList,Programe").Rows(d).Item(5) & " مفتوح")
                    Else
                        oWordApplic.Write(ds.Tables("TimeList,Programe").Rows(d).Item(5) & " م")
                    End If
                Else
                    oWordApplic.Write(ds.Tables("TimeList,Programe").Rows(d).Item(5))
                End If

            Else
                ' An empty cell preserves the eight-column layout.
                oWordApplic.InsertCell()
                oWordApplic.Bold = False
            End If

            If IsDBNull(ds.Tables("TimeList,Programe").Rows(d).Item(6)) = False Then

                oWordApplic.InsertCell()
                oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                oWordApplic.CellFormat.Borders.LineStyle = Aspose.Words.LineStyle.Single
                oWordApplic.Font.Size = BodyFontSize
                oWordApplic.Font.Name = BodyFont
                oWordApplic.Bold = False
                oWordApplic.Write(ds.Tables("TimeList,Programe").Rows(d).Item(6))
            Else
                oWordApplic.InsertCell()
                oWordApplic.Bold = False
            End If

            ' The category cell is always inserted, even when Item(8) is null, so this column
            ' never shifts.
            oWordApplic.InsertCell()
            oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
            oWordApplic.CellFormat.Borders.LineStyle = Aspose.Words.LineStyle.Single
            oWordApplic.Font.Size = BodyFontSize
            oWordApplic.Font.Name = BodyFont
            oWordApplic.Bold = False
            If IsDBNull(ds.Tables("TimeList,Programe").Rows(d).Item(8)) = False Then
                mm = ds.Tables("TimeList,Programe").Rows(d).Item(8)
                ' Only the two words preceded by a space are removed. For example, "AB ذكور"
                ' prints as "AB", while a word with no leading space stays.
                If InStr(mm, " مفتوح") > 0 Or InStr(mm, " ذكور") > 0 Then
                    mm = mm.Replace(" مفتوح", "")
                    mm = mm.Replace(" ذكور", "")
                End If
                oWordApplic.Write(mm)
            End If
            ' Item(9) fills the last column. A null value gives an empty cell rather than a
            ' missing one.
            If IsDBNull(ds.Tables("TimeList,Programe").Rows(d).Item(9)) = False Then
                oWordApplic.InsertCell()
                oWordApplic.CellFormat.VerticalAlignment = Aspose.Words.Tables.CellVerticalAlignment.Center
                oWordApplic.CellFormat.Borders.LineStyle = Aspose.Words.LineStyle.Single
                oWordApplic.Font.Size = BodyFontSize
                oWordApplic.Font.Name = BodyFont
                oWordApplic.Bold = False
                oWordApplic.Write(ds.Tables("TimeList,Programe").Rows(d).Item(9))
            Else
                oWordApplic.InsertCell()
                oWordApplic.Bold = False
            End If
            ' This ends the data row. The table itself stays open until the look-ahead below
            ' decides to end it.
            oWordApplic.EndRow()

            ' Look-ahead: m, kk and day take this row's values, while t1, bb and dayno take the
            ' next row's. The top of the next pass then reads m and kk as "previous" and t1 and bb
            ' as "current".
            If d < n Then
                If IsDBNull(ds.Tables("TimeList,Programe").Rows(d).Item(3)) = True Then
                    day = ""
                Else
                    day = ds.Tables("TimeList,Programe").Rows(d).Item(3)
                End If
                If IsDBNull(ds.Tables("TimeList,Programe").Rows(d + 1).Item(3)) = True Then
                    dayno = ""
                Else
                    dayno = ds.Tables("TimeList,Programe").Rows(d + 1).Item(3)
                End If

                If IsDBNull(ds.Tables("TimeList,Programe").Rows(d).Item(7)) = True Then
                    m = ""
                Else
                    m = ds.Tables("TimeList,Programe").Rows(d).Item(7)
                End If
                If IsDBNull(ds.Tables("TimeList,Programe").Rows(d + 1).Item(7)) = True Then
                    t1 = ""
                Else
                    t1 = ds.Tables("TimeList,Programe").Rows(d + 1).Item(7)
                End If


                If IsDBNull(ds.Tables("TimeList,Programe").Rows(d).Item(8)) = True Then
                    kk = ""
                Else
                    kk = ds.Tables("TimeList,Programe").Rows(d).Item(8)
                End If
                If IsDBNull(ds.Tables("TimeList,Programe").Rows(d + 1).Item(8)) = True Then
                    bb = ""
                Else
                    bb = ds.Tables("TimeList,Programe").Rows(d + 1).Item(8)
                End If

                ' This repeats the top-of-loop tests in advance, so the open table is ended
                ' exactly when the next pass will start a new one. A time change is checked first,
                ' and the category prefix only when the time is unchanged.
                If m <> t1 Then
                    oWordApplic.EndTable().PreferredWidth = Aspose.Words.Tables.PreferredWidth.FromPercent(100.0)

                Else
                    If Microsoft.VisualBasic.Left(bb, 2) <> Microsoft.VisualBasic.Left(kk, 2) Then
                        oWordApplic.EndTable().PreferredWidth = Aspose.Words.Tables.PreferredWidth.FromPercent(100.0)

                    End If
                End If

            Else
                ' The last row always ends the open table, and the table is set to full page
                ' width, matching the other EndTable calls.
                oWordApplic.EndTable().PreferredWidth = Aspose.Words.Tables.PreferredWidth.FromPercent(100.0)
            End If
        Next


    End Sub


End Class
End Namespace
