' Stands in for Aspose.Words.DocumentBuilder with its Font, ParagraphFormat, CellFormat and RowFormat: writes runs, paragraphs, tables, headers, breaks and pictures into the NPOI XWPFDocument.
Imports System.IO
Imports NPOI.XWPF.UserModel
Imports NPOI.XWPF.Model
Imports NPOI.OpenXmlFormats.Wordprocessing
Imports Aspose.Words.Tables

Namespace Aspose.Words

    Public Class DocumentBuilder
        Private ReadOnly doc As Document
        Private header As XWPFHeader
        Private para As XWPFParagraph
        Private table As XWPFTable
        Private row As XWPFTableRow
        Private cell As XWPFTableCell
        Private cells As Integer

        Public ReadOnly Property Font As New Font()
        Public ReadOnly Property ParagraphFormat As New ParagraphFormat()
        Public ReadOnly Property CellFormat As New CellFormat()
        Public ReadOnly Property RowFormat As New RowFormat()

        Public Sub New(doc As Document)
            Me.doc = doc
        End Sub

        Public Property Bold As Boolean
            Get
                Return Font.Bold
            End Get
            Set(value As Boolean)
                Font.Bold = value
            End Set
        End Property

        Public ReadOnly Property PageSetup As PageSetup
            Get
                Return doc.FirstSection.PageSetup
            End Get
        End Property

        ''' <summary>Writes text at the insertion point; a CR or LF in it starts a new paragraph.</summary>
        Public Sub Write(text As String)
            Dim parts = If(text, "").Replace(vbCrLf, vbCr).Replace(vbLf, vbCr).Split(CChar(vbCr))
            For i = 0 To parts.Length - 1
                If i > 0 Then para = Nothing
                Dim p = CurrentParagraph()
                If parts(i).Length > 0 Then
                    Dim r = p.CreateRun()
                    r.SetText(parts(i))
                    Font.ApplyTo(r)
                End If
            Next
        End Sub

        ''' <summary>Writes text and ends the paragraph.</summary>
        Public Sub Writeln(text As String)
            Write(text)
            CurrentParagraph()
            para = Nothing
        End Sub

        Public Sub StartTable()
            EndTable()
        End Sub

        ''' <summary>Starts a cell in the current row, a row in the current table, or a new table. CellFormat
        ''' set after this call still applies to the new cell, up to the next InsertCell or EndRow.</summary>
        Public Sub InsertCell()
            If cell IsNot Nothing Then CellFormat.ApplyTo(cell)
            If table Is Nothing Then
                header = Nothing
                table = doc.X.CreateTable()
                row = table.GetRow(0)
                cells = 0
            ElseIf row Is Nothing Then
                row = table.CreateRow()
                cells = 0
            End If
            ' A new row comes with as many cells as the first row; they are used first.
            cell = If(cells < row.GetTableCells().Count, row.GetCell(cells), row.AddNewTableCell())
            cells += 1
            CellFormat.ApplyTo(cell)
            RowFormat.ApplyTo(row)
            para = cell.Paragraphs(0)
        End Sub

        ''' <summary>Ends the row, dropping cells of the row that were not inserted.</summary>
        Public Sub EndRow()
            If cell IsNot Nothing Then CellFormat.ApplyTo(cell)
            If row IsNot Nothing Then
                RowFormat.ApplyTo(row)
                For i = row.GetTableCells().Count - 1 To cells Step -1
                    row.RemoveCell(i)
                Next
            End If
            row = Nothing
            cell = Nothing
            para = Nothing
        End Sub

        ''' <summary>Ends the table; the table returned takes a preferred width.</summary>
        Public Function EndTable() As Table
            EndRow()
            Dim ended As New Table(table)
            table = Nothing
            Return ended
        End Function

        ''' <summary>Moves to the end of the body's last paragraph.</summary>
        Public Sub MoveToDocumentEnd()
            EndTable()
            header = Nothing
            Dim els = doc.X.BodyElements
            para = If(els.Count > 0, TryCast(els(els.Count - 1), XWPFParagraph), Nothing)
        End Sub

        ''' <summary>Moves back into the body, to its first paragraph (the callers use it on an empty body).</summary>
        Public Sub MoveToDocumentStart()
            EndTable()
            header = Nothing
            Dim els = doc.X.BodyElements
            para = If(els.Count > 0, TryCast(els(0), XWPFParagraph), Nothing)
        End Sub

        ''' <summary>Moves into the header of that kind, making it when the section has none.</summary>
        Public Sub MoveToHeaderFooter(headerFooterType As HeaderFooterType)
            EndTable()
            Dim policy = If(doc.X.GetHeaderFooterPolicy(), New XWPFHeaderFooterPolicy(doc.X, doc.SectPr))
            Select Case headerFooterType
                Case HeaderFooterType.HeaderFirst
                    header = If(policy.GetFirstPageHeader(), policy.CreateHeader(XWPFHeaderFooterPolicy.FIRST, NewParagraphs()))
                Case HeaderFooterType.HeaderEven
                    header = If(policy.GetEvenPageHeader(), policy.CreateHeader(XWPFHeaderFooterPolicy.EVEN, NewParagraphs()))
                Case Else
                    header = If(policy.GetDefaultHeader(), policy.CreateHeader(XWPFHeaderFooterPolicy.DEFAULT, NewParagraphs()))
            End Select
            para = If(header.Paragraphs.Count > 0, header.Paragraphs(header.Paragraphs.Count - 1), Nothing)
        End Sub

        ''' <summary>One empty paragraph for a new header (NPOI 2.4.1 fails on a header made without one).</summary>
        Private Function NewParagraphs() As XWPFParagraph()
            Return {New XWPFParagraph(New CT_P(), doc.X)}
        End Function

        ''' <summary>Moves to the end of the paragraph holding the bookmark; False when there is none.</summary>
        Public Function MoveToBookmark(bookmarkName As String) As Boolean
            Dim p = doc.FindBookmark(bookmarkName)
            If p Is Nothing Then Return False
            EndTable()
            header = Nothing
            para = p
            Return True
        End Function

        Public Sub InsertBreak(breakType As BreakType)
            CurrentParagraph().CreateRun().AddBreak(NPOI.XWPF.UserModel.BreakType.PAGE)
        End Sub

        ''' <summary>Inserts a picture file, width and height in points.</summary>
        Public Sub InsertImage(fileName As String, width As Double, height As Double)
            Dim ext = Path.GetExtension(fileName).ToLowerInvariant()
            Dim type = If(ext = ".png", PictureType.PNG, If(ext = ".gif", PictureType.GIF, If(ext = ".bmp", PictureType.BMP, PictureType.JPEG)))
            Using fs As New FileStream(fileName, FileMode.Open, FileAccess.Read)
                CurrentParagraph().CreateRun().AddPicture(fs, CInt(type), Path.GetFileName(fileName), NPOI.Util.Units.ToEMU(width), NPOI.Util.Units.ToEMU(height))
            End Using
        End Sub

        ''' <summary>The paragraph being written, made in the cell, header or body when there is none.</summary>
        Private Function CurrentParagraph() As XWPFParagraph
            If para Is Nothing Then
                If cell IsNot Nothing Then
                    para = cell.AddParagraph()
                ElseIf header IsNot Nothing Then
                    para = New XWPFParagraph(header._getHdrFtr().AddNewP(), header)
                Else
                    table = Nothing
                    row = Nothing
                    para = doc.X.CreateParagraph()
                End If
            End If
            ParagraphFormat.ApplyTo(para)
            Return para
        End Function
    End Class

    Public Class Font
        Public Property Name As String
        Public Property Size As Double = 12
        Public Property Bold As Boolean

        Friend Sub ApplyTo(r As XWPFRun)
            If Not String.IsNullOrEmpty(Name) Then
                r.SetFontFamily(Name, FontCharRange.Ascii)
                r.SetFontFamily(Name, FontCharRange.HAnsi)
                r.SetFontFamily(Name, FontCharRange.EastAsia)
            End If
            Dim rPr = If(r.GetCTR().rPr, r.GetCTR().AddNewRPr())
            rPr.AddNewSz().val = CULng(Math.Round(Size * 2))
            rPr.AddNewSzCs().val = CULng(Math.Round(Size * 2))
            r.IsBold = Bold
        End Sub
    End Class

    Public Class ParagraphFormat
        Public Property Alignment As ParagraphAlignment
        ''' <summary>In points; 12 is single spacing. 0 leaves the spacing alone.</summary>
        Public Property LineSpacing As Double

        Friend Sub ApplyTo(p As XWPFParagraph)
            Select Case Alignment
                Case ParagraphAlignment.Center : p.Alignment = NPOI.XWPF.UserModel.ParagraphAlignment.CENTER
                Case ParagraphAlignment.Right : p.Alignment = NPOI.XWPF.UserModel.ParagraphAlignment.RIGHT
                Case Else : p.Alignment = NPOI.XWPF.UserModel.ParagraphAlignment.LEFT
            End Select
            Dim ct = Document.CtpOf(p)
            If LineSpacing > 0 AndAlso ct IsNot Nothing Then
                Dim pPr = If(ct.pPr, ct.AddNewPPr())
                pPr.spacing = New CT_Spacing() With {.line = CStr(CInt(LineSpacing * 20)), .lineRule = ST_LineSpacingRule.auto}
            End If
        End Sub
    End Class

    Public Class CellFormat
        Public ReadOnly Property Borders As New BorderCollection()
        Public Property VerticalAlignment As CellVerticalAlignment
        ''' <summary>In points; 0 leaves the width to Word.</summary>
        Public Property Width As Double
        Public Property WrapText As Boolean = True

        Friend Sub ApplyTo(c As XWPFTableCell)
            Dim tc = c.GetCTTc()
            Dim tcPr = If(tc.tcPr, tc.AddNewTcPr())
            If Width > 0 Then
                Dim w = tcPr.AddNewTcW()
                w.w = CStr(CInt(Width * 20))
                w.type = ST_TblWidth.dxa
            End If
            Select Case VerticalAlignment
                Case CellVerticalAlignment.Center : c.SetVerticalAlignment(XWPFTableCell.XWPFVertAlign.CENTER)
                Case CellVerticalAlignment.Bottom : c.SetVerticalAlignment(XWPFTableCell.XWPFVertAlign.BOTTOM)
                Case Else : c.SetVerticalAlignment(XWPFTableCell.XWPFVertAlign.TOP)
            End Select
            tcPr.noWrap = If(WrapText, Nothing, New CT_OnOff() With {.val = True})
            Dim val = If(Borders.LineStyle = LineStyle.Single, ST_Border.single, ST_Border.nil)
            tcPr.tcBorders = New CT_TcBorders() With {
                .top = New CT_Border() With {.val = val, .sz = 4},
                .left = New CT_Border() With {.val = val, .sz = 4},
                .bottom = New CT_Border() With {.val = val, .sz = 4},
                .right = New CT_Border() With {.val = val, .sz = 4}}
        End Sub
    End Class

    ''' <summary>The line style of all four cell borders.</summary>
    Public Class BorderCollection
        Public Property LineStyle As LineStyle = LineStyle.Single
    End Class

    Public Class RowFormat
        ''' <summary>In points; 0 leaves the height to Word.</summary>
        Public Property Height As Double

        Friend Sub ApplyTo(r As XWPFTableRow)
            If Height > 0 Then r.Height = CInt(Height * 20)
        End Sub
    End Class

End Namespace
