' Stands in for the parts of Aspose.Words that work on a whole document (mail merge, appending documents, settings): done on the .docx package's XML that NPOI writes and reads back.
Imports System.IO
Imports System.IO.Compression
Imports System.Xml
Imports NPOI.XWPF.UserModel

Namespace Aspose.Words

    Friend Module PackageXml
        Friend Const W As String = "http://schemas.openxmlformats.org/wordprocessingml/2006/main"
        Private Const RelNs As String = "http://schemas.openxmlformats.org/package/2006/relationships"
        Private Const RNs As String = "http://schemas.openxmlformats.org/officeDocument/2006/relationships"

        ''' <summary>The document as .docx bytes, with the settings that XWPF does not write.</summary>
        Friend Function ToBytes(doc As Document) As Byte()
            Dim ms As New MemoryStream()
            doc.X.Write(ms)
            If Not doc.EvenAndOddHeaders Then Return ms.ToArray()
            Dim data = ms.ToArray()
            Using m As New MemoryStream()
                m.Write(data, 0, data.Length)
                Using zip As New ZipArchive(m, ZipArchiveMode.Update, True)
                    Dim settings = ReadXml(zip, "word/settings.xml")
                    If settings IsNot Nothing AndAlso settings.DocumentElement.SelectSingleNode("*[local-name()='evenAndOddHeaders']") Is Nothing Then
                        settings.DocumentElement.PrependChild(settings.CreateElement("w", "evenAndOddHeaders", W))
                        WriteXml(zip, "word/settings.xml", settings)
                    End If
                End Using
                Return m.ToArray()
            End Using
        End Function

        ''' <summary>Lets edit change word/document.xml (and other parts), then reloads the document from the package.</summary>
        Friend Sub Edit(doc As Document, edit As Action(Of XmlDocument, ZipArchive))
            Dim data = ToBytes(doc)
            Using m As New MemoryStream()
                m.Write(data, 0, data.Length)
                Using zip As New ZipArchive(m, ZipArchiveMode.Update, True)
                    Dim x = ReadXml(zip, "word/document.xml")
                    edit(x, zip)
                    WriteXml(zip, "word/document.xml", x)
                End Using
                m.Position = 0
                doc.X = New XWPFDocument(m)
            End Using
        End Sub

        Friend Function ReadXml(zip As ZipArchive, name As String) As XmlDocument
            Dim e = zip.GetEntry(name)
            If e Is Nothing Then Return Nothing
            Dim x As New XmlDocument() With {.PreserveWhitespace = True}
            Using s = e.Open()
                x.Load(s)
            End Using
            Return x
        End Function

        Friend Sub WriteXml(zip As ZipArchive, name As String, x As XmlDocument)
            Dim old = zip.GetEntry(name)
            If old IsNot Nothing Then old.Delete()
            Using s = zip.CreateEntry(name).Open()
                x.Save(s)
            End Using
        End Sub

        Friend Function Body(x As XmlDocument) As XmlElement
            Return DirectCast(x.DocumentElement.SelectSingleNode("*[local-name()='body']"), XmlElement)
        End Function

        ''' <summary>The body's children other than the closing section properties.</summary>
        Friend Function Content(x As XmlDocument) As List(Of XmlNode)
            Return Body(x).ChildNodes.Cast(Of XmlNode)().Where(Function(n) n.NodeType = XmlNodeType.Element AndAlso n.LocalName <> "sectPr").ToList()
        End Function

        ''' <summary>Inserts a paragraph holding a page break before the body's section properties.</summary>
        Friend Sub AddPageBreak(x As XmlDocument)
            Dim p = x.CreateElement("w", "p", W)
            Dim br = p.AppendChild(x.CreateElement("w", "r", W)).AppendChild(x.CreateElement("w", "br", W))
            DirectCast(br, XmlElement).SetAttribute("type", W, "page")
            AddToBody(x, p)
        End Sub

        Friend Sub AddToBody(x As XmlDocument, node As XmlNode)
            Dim b = Body(x)
            Dim sect = b.SelectSingleNode("*[local-name()='sectPr']")
            If sect Is Nothing Then b.AppendChild(node) Else b.InsertBefore(node, sect)
        End Sub

        ''' <summary>Appends src's body to dest's on a new page; pictures get new relationships in dest.</summary>
        Friend Sub Append(dest As Document, src As Document)
            Dim srcData = ToBytes(src)
            Using sm As New MemoryStream(srcData), srcZip As New ZipArchive(sm, ZipArchiveMode.Read)
                Dim sx = ReadXml(srcZip, "word/document.xml")
                Dim srcRels = ReadXml(srcZip, "word/_rels/document.xml.rels")
                Edit(dest, Sub(dx, zip)
                               Dim rels = ReadXml(zip, "word/_rels/document.xml.rels")
                               Dim types = ReadXml(zip, "[Content_Types].xml")
                               If Content(dx).Count > 0 Then AddPageBreak(dx)
                               For Each n In Content(sx)
                                   Dim copy = dx.ImportNode(n, True)
                                   For Each a In copy.SelectNodes(".//@*[local-name()='embed']").Cast(Of XmlAttribute)().ToList()
                                       a.Value = CopyPicture(a.Value, srcRels, srcZip, rels, types, zip)
                                   Next
                                   AddToBody(dx, copy)
                               Next
                               WriteXml(zip, "word/_rels/document.xml.rels", rels)
                               WriteXml(zip, "[Content_Types].xml", types)
                           End Sub)
            End Using
        End Sub

        Private Function CopyPicture(id As String, srcRels As XmlDocument, srcZip As ZipArchive, rels As XmlDocument, types As XmlDocument, zip As ZipArchive) As String
            Dim rel = srcRels.DocumentElement.ChildNodes.OfType(Of XmlElement)().FirstOrDefault(Function(e) e.GetAttribute("Id") = id)
            If rel Is Nothing Then Return id
            Dim target = rel.GetAttribute("Target")
            Dim entry = srcZip.GetEntry("word/" & target.TrimStart("/"c).Replace("word/", ""))
            If entry Is Nothing Then Return id
            Dim ext = Path.GetExtension(target).TrimStart("."c).ToLowerInvariant()
            Dim n = 1
            Do While zip.GetEntry("word/media/append" & n & "." & ext) IsNot Nothing
                n += 1
            Loop
            Dim name = "media/append" & n & "." & ext
            Using s = entry.Open(), d = zip.CreateEntry("word/" & name).Open()
                s.CopyTo(d)
            End Using
            Dim newId = "rIdAppend" & n & ext
            Dim r = rels.CreateElement("Relationship", RelNs)
            r.SetAttribute("Id", newId)
            r.SetAttribute("Type", rel.GetAttribute("Type"))
            r.SetAttribute("Target", name)
            rels.DocumentElement.AppendChild(r)
            If Not types.DocumentElement.ChildNodes.OfType(Of XmlElement)().Any(Function(e) e.LocalName = "Default" AndAlso e.GetAttribute("Extension").ToLowerInvariant() = ext) Then
                Dim d = types.CreateElement("Default", types.DocumentElement.NamespaceURI)
                d.SetAttribute("Extension", ext)
                d.SetAttribute("ContentType", If(ext = "png", "image/png", If(ext = "gif", "image/gif", If(ext = "bmp", "image/bmp", "image/jpeg"))))
                types.DocumentElement.PrependChild(d)
            End If
            Return newId
        End Function
    End Module

End Namespace
