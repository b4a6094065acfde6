' Stands in for the FlexCell grid control: saving and opening a grid, export to Excel (NPOI), HTML and PDF,
' printing through System.Drawing.Printing.
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports System.IO
Imports System.Text
Imports NPOI.SS.UserModel
Imports NPOI.SS.Util

Namespace FlexCell

    Partial Public Class Grid

#Region "Grid files"
        ''' <summary>Writes cells, sizes and merges to an XML file that OpenFile reads back.</summary>
        Public Sub SaveFile(fileName As String)
            EndEdit(True)
            Dim root As New XElement("grid", New XAttribute("rows", Rows), New XAttribute("cols", Cols),
                                     New XAttribute("fixedRows", mFixedRows), New XAttribute("fixedCols", mFixedCols))
            For c As Integer = 0 To Cols - 1
                root.Add(New XElement("col", New XAttribute("i", c), New XAttribute("width", colList(c).Width)))
            Next
            For r As Integer = 0 To Rows - 1
                root.Add(New XElement("row", New XAttribute("i", r), New XAttribute("height", rowList(r).Height)))
                For c As Integer = 0 To Cols - 1
                    Dim d As CellData = GetData(r, c, False)
                    If d Is Nothing Then Continue For
                    Dim x As New XElement("cell", New XAttribute("r", r), New XAttribute("c", c), New XAttribute("text", d.Text),
                                          New XAttribute("align", CInt(d.Alignment)), New XAttribute("wrap", d.WrapText),
                                          New XAttribute("comment", d.Comment))
                    If Not d.BackColor.IsEmpty Then x.Add(New XAttribute("back", d.BackColor.ToArgb()))
                    If Not d.ForeColor.IsEmpty Then x.Add(New XAttribute("fore", d.ForeColor.ToArgb()))
                    If d.FontBold.HasValue Then x.Add(New XAttribute("bold", d.FontBold.Value))
                    If d.FontSize > 0 Then x.Add(New XAttribute("size", d.FontSize))
                    If d.Locked.HasValue Then x.Add(New XAttribute("locked", d.Locked.Value))
                    x.Add(New XAttribute("borders", String.Join(",", d.Borders.Select(Function(b) CInt(b)))))
                    root.Add(x)
                Next
            Next
            For Each m As MergeArea In merges
                root.Add(New XElement("merge", New XAttribute("r1", m.R1), New XAttribute("c1", m.C1), New XAttribute("r2", m.R2), New XAttribute("c2", m.C2)))
            Next
            root.Save(fileName)
        End Sub

        Public Sub OpenFile(fileName As String)
            Dim root As XElement = XElement.Load(fileName)
            Dim saved As Boolean = mAutoRedraw
            mAutoRedraw = False
            DataSource = Nothing
            SyncLock listLock
                rowList.Clear()
                colList.Clear()
                merges.Clear()
            End SyncLock
            mFixedRows = CInt(root.@fixedRows)
            mFixedCols = CInt(root.@fixedCols)
            Cols = CInt(root.@cols)
            Rows = CInt(root.@rows)
            For Each x As XElement In root.Elements("col")
                colList(CInt(x.@i)).Width = CInt(x.@width)
            Next
            For Each x As XElement In root.Elements("row")
                rowList(CInt(x.@i)).Height = CInt(x.@height)
            Next
            For Each x As XElement In root.Elements("cell")
                Dim d As CellData = GetData(CInt(x.@r), CInt(x.@c), True)
                d.Text = x.@text
                d.Alignment = CType(CInt(x.@align), AlignmentEnum)
                d.WrapText = CBool(x.@wrap)
                d.Comment = x.@comment
                If x.@back IsNot Nothing Then d.BackColor = Color.FromArgb(CInt(x.@back))
                If x.@fore IsNot Nothing Then d.ForeColor = Color.FromArgb(CInt(x.@fore))
                If x.@bold IsNot Nothing Then d.FontBold = CBool(x.@bold)
                If x.@size IsNot Nothing Then d.FontSize = CSng(Val(x.@size))
                If x.@locked IsNot Nothing Then d.Locked = CBool(x.@locked)
                Dim b() As String = x.@borders.Split(","c)
                For i As Integer = 0 To Math.Min(b.Length, d.Borders.Length) - 1
                    d.Borders(i) = CType(CInt(b(i)), LineStyleEnum)
                Next
            Next
            For Each x As XElement In root.Elements("merge")
                SyncLock listLock
                    merges.Add(New MergeArea With {.R1 = CInt(x.@r1), .C1 = CInt(x.@c1), .R2 = CInt(x.@r2), .C2 = CInt(x.@c2)})
                End SyncLock
            Next
            ClampPositions()
            mAutoRedraw = saved
            Changed(True)
        End Sub
#End Region

#Region "Export"
        Private Function ShownRows() As List(Of Integer)
            Return Enumerable.Range(0, Rows).Where(Function(r) rowList(r).Height > 0).ToList()
        End Function

        Private Function ShownCols() As List(Of Integer)
            Return Enumerable.Range(0, Cols).Where(Function(c) ColWidth(c) > 0).ToList()
        End Function

        ''' <summary>Asks for a file name when none is given; Nothing when the user cancels.</summary>
        Private Shared Function AskFileName(fileName As String, filter As String) As String
            If Not String.IsNullOrEmpty(fileName) Then Return fileName
            Using dlg As New SaveFileDialog()
                dlg.Filter = filter
                If dlg.ShowDialog() <> DialogResult.OK Then Return Nothing
                Return dlg.FileName
            End Using
        End Function

        ''' <summary>Writes the shown rows and columns (those with a height and width) to an Excel file.</summary>
        Public Function ExportToExcel(fileName As String, Optional exportFixedRows As Boolean = True, Optional exportFixedCols As Boolean = True) As Boolean
            fileName = AskFileName(fileName, "Excel (*.xls)|*.xls|Excel (*.xlsx)|*.xlsx")
            If fileName Is Nothing Then Return False
            EndEdit(True)
            Dim rowsOut As List(Of Integer) = ShownRows().Where(Function(r) exportFixedRows OrElse r >= mFixedRows).ToList()
            Dim colsOut As List(Of Integer) = ShownCols().Where(Function(c) exportFixedCols OrElse c >= mFixedCols).ToList()
            Try
                Dim book As IWorkbook
                If fileName.EndsWith(".xlsx", StringComparison.OrdinalIgnoreCase) Then
                    book = New NPOI.XSSF.UserModel.XSSFWorkbook()
                Else
                    book = New NPOI.HSSF.UserModel.HSSFWorkbook()
                End If
                Dim sheet As ISheet = book.CreateSheet("Sheet1")
                Dim boldStyle As ICellStyle = book.CreateCellStyle()
                Dim boldFont As IFont = book.CreateFont()
                boldFont.Boldweight = CShort(FontBoldWeight.Bold)
                boldStyle.SetFont(boldFont)
                For j As Integer = 0 To colsOut.Count - 1
                    sheet.SetColumnWidth(j, Math.Min(255 * 256, ColWidth(colsOut(j)) * 256 \ 7))
                Next
                For i As Integer = 0 To rowsOut.Count - 1
                    Dim xr As IRow = sheet.CreateRow(i)
                    xr.HeightInPoints = rowList(rowsOut(i)).Height * 0.75F
                    For j As Integer = 0 To colsOut.Count - 1
                        Dim xc As ICell = xr.CreateCell(j)
                        xc.SetCellValue(GetText(rowsOut(i), colsOut(j)))
                        If CellFont(rowsOut(i), colsOut(j)).Bold Then xc.CellStyle = boldStyle
                    Next
                Next
                For Each m As MergeArea In merges
                    Dim r1 As Integer = rowsOut.FindIndex(Function(r) r >= m.R1)
                    Dim r2 As Integer = rowsOut.FindLastIndex(Function(r) r <= m.R2)
                    Dim c1 As Integer = colsOut.FindIndex(Function(c) c >= m.C1)
                    Dim c2 As Integer = colsOut.FindLastIndex(Function(c) c <= m.C2)
                    If r1 >= 0 AndAlso c1 >= 0 AndAlso r2 >= r1 AndAlso c2 >= c1 AndAlso (r2 > r1 OrElse c2 > c1) Then
                        sheet.AddMergedRegion(New CellRangeAddress(r1, r2, c1, c2))
                    End If
                Next
                Using fs As New FileStream(fileName, FileMode.Create, FileAccess.Write)
                    book.Write(fs)
                End Using
                Return True
            Catch ex As IOException
                Return False
            Catch ex As UnauthorizedAccessException
                Return False
            End Try
        End Function

        ''' <summary>Writes the shown cells as an HTML table, merged areas spanning rows and columns.</summary>
        Public Function ExportToHTML(fileName As String) As Boolean
            fileName = AskFileName(fileName, "HTML (*.htm)|*.htm;*.html")
            If fileName Is Nothing Then Return False
            EndEdit(True)
            Dim rowsOut As List(Of Integer) = ShownRows()
            Dim colsOut As List(Of Integer) = ShownCols()
            Dim sb As New StringBuilder()
            sb.AppendLine("<html><head><meta charset=""utf-8""></head><body><table border=""1"" cellspacing=""0"">")
            For Each r As Integer In rowsOut
                sb.Append("<tr>")
                For Each c As Integer In colsOut
                    Dim m As MergeArea = FindMerge(r, c)
                    Dim attrs As String = ""
                    If m IsNot Nothing Then
                        If m.R1 <> r AndAlso rowsOut.Contains(m.R1) OrElse m.C1 <> c AndAlso colsOut.Contains(m.C1) Then Continue For
                        If rowsOut.Contains(m.R1) AndAlso m.C1 <> c AndAlso Not colsOut.Contains(m.C1) Then Continue For
                        Dim rs As Integer = rowsOut.Where(Function(x) x >= r AndAlso x <= m.R2).Count()
                        Dim cs As Integer = colsOut.Where(Function(x) x >= c AndAlso x <= m.C2).Count()
                        attrs = String.Format(" rowspan=""{0}"" colspan=""{1}""", rs, cs)
                    End If
                    Dim tag As String = If(CellFont(r, c).Bold, "th", "td")
                    sb.AppendFormat("<{0}{1}>{2}</{0}>", tag, attrs, Net.WebUtility.HtmlEncode(GetText(r, c)))
                Next
                sb.AppendLine("</tr>")
            Next
            sb.AppendLine("</table></body></html>")
            Try
                File.WriteAllText(fileName, sb.ToString(), Encoding.UTF8)
                Return True
            Catch ex As IOException
                Return False
            End Try
        End Function

        ''' <summary>Writes the printed pages, drawn as pictures, to a PDF file.</summary>
        Public Function ExportToPDF(fileName As String) As Boolean
            fileName = AskFileName(fileName, "PDF (*.pdf)|*.pdf")
            If fileName Is Nothing Then Return False
            EndEdit(True)
            Dim paper As System.Drawing.Printing.PaperSize = mPageSetup.PaperSize
            Dim bounds As Rectangle = Rectangle.FromLTRB(PageSetup.ToHundredths(mPageSetup.LeftMargin), PageSetup.ToHundredths(mPageSetup.TopMargin),
                                                         paper.Width - PageSetup.ToHundredths(mPageSetup.RightMargin), paper.Height - PageSetup.ToHundredths(mPageSetup.BottomMargin))
            Dim pages As New List(Of Byte())
            Dim nextRow As Integer = 0
            Dim more As Boolean = True
            While more
                Using bmp As New Bitmap(paper.Width * 2, paper.Height * 2)
                    bmp.SetResolution(200, 200)
                    Using g As Graphics = Graphics.FromImage(bmp)
                        g.Clear(Color.White)
                        g.ScaleTransform(2, 2)
                        more = PrintPage(g, bounds, nextRow, pages.Count + 1)
                    End Using
                    Using ms As New MemoryStream()
                        bmp.Save(ms, ImageFormat.Jpeg)
                        pages.Add(ms.ToArray())
                    End Using
                End Using
            End While
            Try
                WritePdf(fileName, pages, paper.Width * 2, paper.Height * 2, paper.Width * 72.0 / 100, paper.Height * 72.0 / 100)
                Return True
            Catch ex As IOException
                Return False
            End Try
        End Function

        Private Shared Sub WritePdf(fileName As String, pages As List(Of Byte()), pxW As Integer, pxH As Integer, ptW As Double, ptH As Double)
            Dim inv As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture
            Using fs As New FileStream(fileName, FileMode.Create, FileAccess.Write)
                Dim offsets As New List(Of Long)
                Dim put As Action(Of String) = Sub(s)
                                                   Dim b() As Byte = Encoding.ASCII.GetBytes(s)
                                                   fs.Write(b, 0, b.Length)
                                               End Sub
                put("%PDF-1.4" & vbLf)
                Dim kids As New StringBuilder()
                For i As Integer = 0 To pages.Count - 1
                    kids.AppendFormat("{0} 0 R ", 3 + i * 3)
                Next
                offsets.Add(fs.Position) : put("1 0 obj << /Type /Catalog /Pages 2 0 R >> endobj" & vbLf)
                offsets.Add(fs.Position) : put(String.Format("2 0 obj << /Type /Pages /Kids [{0}] /Count {1} >> endobj" & vbLf, kids, pages.Count))
                For i As Integer = 0 To pages.Count - 1
                    Dim pageNo As Integer = 3 + i * 3
                    Dim content As String = String.Format(inv, "q {0:0.##} 0 0 {1:0.##} 0 0 cm /Im0 Do Q", ptW, ptH)
                    offsets.Add(fs.Position)
                    put(String.Format(inv, "{0} 0 obj << /Type /Page /Parent 2 0 R /MediaBox [0 0 {1:0.##} {2:0.##}] /Resources << /XObject << /Im0 {3} 0 R >> >> /Contents {4} 0 R >> endobj" & vbLf,
                                      pageNo, ptW, ptH, pageNo + 2, pageNo + 1))
                    offsets.Add(fs.Position)
                    put(String.Format("{0} 0 obj << /Length {1} >> stream" & vbLf & "{2}" & vbLf & "endstream endobj" & vbLf, pageNo + 1, content.Length, content))
                    offsets.Add(fs.Position)
                    put(String.Format("{0} 0 obj << /Type /XObject /Subtype /Image /Width {1} /Height {2} /ColorSpace /DeviceRGB /BitsPerComponent 8 /Filter /DCTDecode /Length {3} >> stream" & vbLf,
                                      pageNo + 2, pxW, pxH, pages(i).Length))
                    fs.Write(pages(i), 0, pages(i).Length)
                    put(vbLf & "endstream endobj" & vbLf)
                Next
                Dim xref As Long = fs.Position
                put(String.Format("xref" & vbLf & "0 {0}" & vbLf & "0000000000 65535 f " & vbLf, offsets.Count + 1))
                For Each o As Long In offsets
                    put(o.ToString("0000000000") & " 00000 n " & vbLf)
                Next
                put(String.Format("trailer << /Size {0} /Root 1 0 R >>" & vbLf & "startxref" & vbLf & "{1}" & vbLf & "%%EOF" & vbLf, offsets.Count + 1, xref))
            End Using
        End Sub
#End Region

#Region "Printing"
        ' Whether the page being drawn goes to a printer (not to the preview).
        Private onPaper As Boolean

        ''' <summary>Draws one page from row nextRow on; returns whether rows remain.</summary>
        Private Function PrintPage(g As Graphics, bounds As Rectangle, ByRef nextRow As Integer, pageNo As Integer) As Boolean
            Dim colsOut As List(Of Integer) = ShownCols()
            Dim tableW As Integer = colsOut.Sum(Function(c) ColWidth(c))
            Dim scale As Single = If(tableW > bounds.Width, CSng(bounds.Width / tableW), 1.0F)
            Dim limit As Single = bounds.Height / scale
            ' Page codes of the header and footer: &D date, &T time, &P page number, &N and &Q page count.
            Dim total As String = CStr(PageCount(limit))
            Dim fill As Func(Of String, String) = Function(s) s.Replace("&D", Now.ToShortDateString()).Replace("&T", Now.ToShortTimeString()).Replace("&P", CStr(pageNo)).Replace("&N", total).Replace("&Q", total)
            Using f As New Font(DefaultFont.FontFamily, 10)
                Using sf As New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Far}
                    If mPageSetup.CenterHeader <> "" Then DrawText(g, fill(mPageSetup.CenterHeader), f, Brushes.Black, New RectangleF(bounds.Left, 0, bounds.Width, bounds.Top - 4), sf, True)
                    sf.LineAlignment = StringAlignment.Near
                    If mPageSetup.CenterFooter <> "" Then DrawText(g, fill(mPageSetup.CenterFooter), f, Brushes.Black, New RectangleF(bounds.Left, bounds.Bottom + 4, bounds.Width, 40), sf, True)
                End Using
            End Using
            Dim x0 As Single = bounds.Left
            If mPageSetup.CenterHorizontally Then x0 += (bounds.Width - tableW * scale) / 2
            Dim state As Drawing2D.GraphicsState = g.Save()
            g.TranslateTransform(x0, bounds.Top)
            g.ScaleTransform(scale, scale)
            Dim xs As New Dictionary(Of Integer, Integer)
            Dim x As Integer = 0
            For Each c As Integer In colsOut
                xs(c) = x
                x += ColWidth(c)
            Next
            Dim r As Integer = PageEnd(nextRow, limit)
            Dim ys As New Dictionary(Of Integer, Integer)
            Dim y As Integer = 0
            For Each row As Integer In Enumerable.Range(nextRow, r - nextRow).Where(Function(k) rowList(k).Height > 0)
                ys(row) = y
                y += rowList(row).Height
            Next
            For Each row As Integer In ys.Keys
                For Each c As Integer In colsOut
                    Dim m As MergeArea = FindMerge(row, c)
                    Dim rect As New Rectangle(xs(c), ys(row), ColWidth(c), rowList(row).Height)
                    If m IsNot Nothing Then
                        If (m.R1 <> row AndAlso ys.ContainsKey(m.R1)) OrElse (m.C1 <> c AndAlso xs.ContainsKey(m.C1)) Then Continue For
                        If m.C1 <> c AndAlso Not xs.ContainsKey(m.C1) AndAlso colsOut.IndexOf(c) > 0 AndAlso FindMerge(row, colsOut(colsOut.IndexOf(c) - 1)) Is m Then Continue For
                        For Each rr As Integer In ys.Keys.Where(Function(k) k > row AndAlso k <= m.R2)
                            rect.Height += rowList(rr).Height
                        Next
                        For Each cc As Integer In colsOut.Where(Function(k) k > c AndAlso k <= m.C2)
                            rect.Width += ColWidth(cc)
                        Next
                        DrawCell(g, m.R1, m.C1, rect, True)
                    Else
                        DrawCell(g, row, c, rect, True)
                    End If
                Next
            Next
            g.Restore(state)
            nextRow = r
            Return r < Rows
        End Function

        ''' <summary>The row that the page after the one starting at row first starts at: a page takes the
        ''' rows (at least one) that fit into limit.</summary>
        Private Function PageEnd(first As Integer, limit As Single) As Integer
            Dim y As Integer = 0
            Dim r As Integer = first
            While r < Rows
                Dim h As Integer = rowList(r).Height
                If h > 0 Then
                    If y > 0 AndAlso y + h > limit Then Exit While
                    y += h
                End If
                r += 1
            End While
            Return r
        End Function

        ''' <summary>The pages that the rows take, as PrintPage lays them out.</summary>
        Private Function PageCount(limit As Single) As Integer
            Dim pages As Integer = 1
            Dim r As Integer = PageEnd(0, limit)
            While r < Rows
                pages += 1
                r = PageEnd(r, limit)
            End While
            Return pages
        End Function

        Private Function MakeDocument() As PrintDocument
            Dim doc As New PrintDocument()
            doc.DocumentName = mPageSetup.DocumentName
            doc.DefaultPageSettings.PaperSize = mPageSetup.PaperSize
            doc.DefaultPageSettings.Margins = New Margins(PageSetup.ToHundredths(mPageSetup.LeftMargin), PageSetup.ToHundredths(mPageSetup.RightMargin),
                                                          PageSetup.ToHundredths(mPageSetup.TopMargin), PageSetup.ToHundredths(mPageSetup.BottomMargin))
            Dim nextRow As Integer = 0
            Dim pageNo As Integer = 0
            AddHandler doc.BeginPrint, Sub()
                                           nextRow = 0
                                           pageNo = 0
                                       End Sub
            AddHandler doc.PrintPage, Sub(s As Object, e As PrintPageEventArgs)
                                          pageNo += 1
                                          onPaper = Not doc.PrintController.IsPreview
                                          e.HasMorePages = PrintPage(e.Graphics, e.MarginBounds, nextRow, pageNo)
                                      End Sub
            Return doc
        End Function

        Public Sub PrintPreview()
            EndEdit(True)
            Using doc As PrintDocument = MakeDocument(), dlg As New PrintPreviewDialog()
                dlg.Document = doc
                dlg.ShowDialog()
            End Using
        End Sub

        Public Sub Print()
            EndEdit(True)
            Using doc As PrintDocument = MakeDocument()
                doc.Print()
            End Using
        End Sub

        ''' <summary>Lets the user change paper and margins, kept in PageSetup.</summary>
        Public Sub ShowPageSetupDialog()
            Using doc As PrintDocument = MakeDocument(), dlg As New PageSetupDialog()
                dlg.Document = doc
                If dlg.ShowDialog() = DialogResult.OK Then
                    Dim ps As PageSettings = doc.DefaultPageSettings
                    mPageSetup.PaperSize = ps.PaperSize
                    mPageSetup.LeftMargin = PageSetup.ToCm(ps.Margins.Left)
                    mPageSetup.RightMargin = PageSetup.ToCm(ps.Margins.Right)
                    mPageSetup.TopMargin = PageSetup.ToCm(ps.Margins.Top)
                    mPageSetup.BottomMargin = PageSetup.ToCm(ps.Margins.Bottom)
                End If
            End Using
        End Sub
#End Region

    End Class

End Namespace
