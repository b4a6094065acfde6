' Stands in for Aspose.Words.Document, Section, PageSetup and Range: a Word document held as an NPOI XWPFDocument, opened from and saved to .docx content.
Imports System.IO
Imports NPOI.XWPF.UserModel
Imports NPOI.OpenXmlFormats.Wordprocessing

Namespace Aspose.Words

    Public Class Document
        Friend X As XWPFDocument
        Friend EvenAndOddHeaders As Boolean

        Public Sub New()
            X = New XWPFDocument()
        End Sub

        ''' <summary>Opens a .docx (Office Open XML) file; a binary .doc/.dot cannot be read here.</summary>
        Public Sub New(fileName As String)
            Using fs As New FileStream(fileName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                Try
                    X = New XWPFDocument(fs)
                Catch ex As Exception
                    Throw New NotSupportedException("Only Word 2007+ (.docx/.dotx) content can be opened: " & fileName, ex)
                End Try
            End Using
        End Sub

        Public ReadOnly Property FirstSection As New Section(Me)

        Public ReadOnly Property Range As New Range(Me)

        Public ReadOnly Property MailMerge As New MailMerge(Me)

        ''' <summary>Writes .docx content, also under a .doc name.</summary>
        Public Sub Save(fileName As String)
            File.WriteAllBytes(fileName, PackageXml.ToBytes(Me))
        End Sub

        Public Sub Save(fileName As String, format As SaveFormat)
            Save(fileName)
        End Sub

        ''' <summary>Removes every paragraph and table of the body.</summary>
        Public Sub RemoveAllChildren()
            For i = X.BodyElements.Count - 1 To 0 Step -1
                X.RemoveBodyElement(i)
            Next
        End Sub

        ''' <summary>Appends the body of another document on a new page, with its pictures.</summary>
        Public Sub AppendDocument(srcDoc As Document, importFormatMode As ImportFormatMode)
            PackageXml.Append(Me, srcDoc)
        End Sub

        Friend ReadOnly Property SectPr As CT_SectPr
            Get
                Dim body = X.Document.body
                If body.sectPr Is Nothing Then body.sectPr = New CT_SectPr()
                If body.sectPr.headerReference Is Nothing Then body.sectPr.headerReference = New List(Of CT_HdrFtrRef)()
                If body.sectPr.footerReference Is Nothing Then body.sectPr.footerReference = New List(Of CT_HdrFtrRef)()
                Return body.sectPr
            End Get
        End Property

        ''' <summary>Every paragraph of the body, its tables (nested too), headers and footers.</summary>
        Friend Iterator Function AllParagraphs() As IEnumerable(Of XWPFParagraph)
            For Each p In ParagraphsOf(X.BodyElements) : Yield p : Next
            For Each h In X.HeaderList
                For Each p In ParagraphsOf(h.BodyElements) : Yield p : Next
            Next
            For Each f In X.FooterList
                For Each p In ParagraphsOf(f.BodyElements) : Yield p : Next
            Next
        End Function

        ''' <summary>The body or table-cell paragraph holding the bookmark's start, or Nothing.</summary>
        Friend Function FindBookmark(name As String) As XWPFParagraph
            For Each p In AllParagraphs()
                Dim ct = CtpOf(p)
                If ct IsNot Nothing AndAlso ct.GetBookmarkStartList().Any(Function(b) String.Equals(b.name, name, StringComparison.OrdinalIgnoreCase)) Then Return p
            Next
            Return Nothing
        End Function

        ''' <summary>The XML object of a body or table-cell paragraph (NPOI keeps it internal), else Nothing.</summary>
        Friend Shared Function CtpOf(p As XWPFParagraph) As CT_P
            If TypeOf p.Body Is XWPFDocument Then
                Dim d = DirectCast(p.Body, XWPFDocument)
                Return d.Document.body.GetPArray(IndexOf(d.Paragraphs, p))
            ElseIf TypeOf p.Body Is XWPFTableCell Then
                Dim c = DirectCast(p.Body, XWPFTableCell)
                Return c.GetCTTc().GetPArray(IndexOf(c.Paragraphs, p))
            End If
            Return Nothing
        End Function

        ''' <summary>The builder writes at the end, so the last paragraph is tried first.</summary>
        Private Shared Function IndexOf(list As IList(Of XWPFParagraph), p As XWPFParagraph) As Integer
            Dim i = list.Count - 1
            Return If(i >= 0 AndAlso list(i) Is p, i, list.IndexOf(p))
        End Function

        Private Shared Iterator Function ParagraphsOf(elements As IList(Of IBodyElement)) As IEnumerable(Of XWPFParagraph)
            For Each e In elements.ToList()
                If TypeOf e Is XWPFParagraph Then
                    Yield DirectCast(e, XWPFParagraph)
                ElseIf TypeOf e Is XWPFTable Then
                    For Each r In DirectCast(e, XWPFTable).Rows
                        For Each c In r.GetTableCells()
                            For Each p In ParagraphsOf(c.BodyElements) : Yield p : Next
                        Next
                    Next
                End If
            Next
        End Function
    End Class

    Public Class Section
        Public ReadOnly Property PageSetup As PageSetup

        Friend Sub New(doc As Document)
            PageSetup = New PageSetup(doc)
        End Sub
    End Class

    ''' <summary>The body's section properties (w:sectPr) and the document settings.</summary>
    Public Class PageSetup
        Private ReadOnly doc As Document

        Friend Sub New(doc As Document)
            Me.doc = doc
        End Sub

        Public Property SectionStart As SectionStart
            Get
                Dim t = doc.SectPr.type
                Return If(t IsNot Nothing AndAlso t.val = ST_SectionMark.continuous, SectionStart.Continuous, SectionStart.NewPage)
            End Get
            Set(value As SectionStart)
                doc.SectPr.type = New CT_SectType() With {.val = If(value = SectionStart.Continuous, ST_SectionMark.continuous, ST_SectionMark.nextPage)}
            End Set
        End Property

        Public Property RestartPageNumbering As Boolean
            Get
                Return doc.SectPr.pgNumType IsNot Nothing AndAlso doc.SectPr.pgNumType.start = "1"
            End Get
            Set(value As Boolean)
                doc.SectPr.pgNumType = If(value, New CT_PageNumber() With {.start = "1"}, Nothing)
            End Set
        End Property

        Public Property DifferentFirstPageHeaderFooter As Boolean
            Get
                Return doc.SectPr.titlePg IsNot Nothing
            End Get
            Set(value As Boolean)
                doc.SectPr.titlePg = If(value, New CT_OnOff() With {.val = True}, Nothing)
            End Set
        End Property

        ''' <summary>Written into word/settings.xml when the document is saved.</summary>
        Public Property OddAndEvenPagesHeaderFooter As Boolean
            Get
                Return doc.EvenAndOddHeaders
            End Get
            Set(value As Boolean)
                doc.EvenAndOddHeaders = value
            End Set
        End Property
    End Class

    Public Class Range
        Private ReadOnly doc As Document

        Friend Sub New(doc As Document)
            Me.doc = doc
        End Sub

        ''' <summary>Replaces text in every paragraph, also across runs; returns the number of replacements.</summary>
        Public Function Replace(oldValue As String, newValue As String, isMatchCase As Boolean, isMatchWholeWord As Boolean) As Integer
            Dim n = 0
            If String.IsNullOrEmpty(oldValue) Then Return 0
            Dim cmp = If(isMatchCase, StringComparison.Ordinal, StringComparison.OrdinalIgnoreCase)
            For Each p In doc.AllParagraphs().ToList()
                Dim runs = p.Runs.ToList()
                Dim from = 0
                Do
                    Dim texts = runs.Select(Function(r) If(r.GetText(0), "")).ToList()
                    Dim full = String.Concat(texts)
                    Dim i = full.IndexOf(oldValue, from, cmp)
                    If i < 0 Then Exit Do
                    If isMatchWholeWord AndAlso Not IsWholeWord(full, i, oldValue.Length) Then
                        from = i + 1
                        Continue Do
                    End If
                    Dim j = i + oldValue.Length, pos = 0, first = True
                    For k = 0 To runs.Count - 1
                        Dim s = pos, e = pos + texts(k).Length
                        pos = e
                        If e <= i OrElse s >= j Then Continue For
                        Dim t = texts(k)
                        Dim keepHead = t.Substring(0, Math.Max(0, i - s))
                        Dim keepTail = If(j < e, t.Substring(j - s), "")
                        runs(k).SetText(keepHead & If(first, newValue, "") & keepTail, 0)
                        first = False
                    Next
                    n += 1
                    from = i + newValue.Length
                Loop
            Next
            Return n
        End Function

        Private Shared Function IsWholeWord(s As String, i As Integer, len As Integer) As Boolean
            Return (i = 0 OrElse Not Char.IsLetterOrDigit(s(i - 1))) AndAlso (i + len >= s.Length OrElse Not Char.IsLetterOrDigit(s(i + len)))
        End Function
    End Class

End Namespace
