' Stands in for Aspose.Words.MailMerge: fills the document's MERGEFIELD fields from a DataTable, one copy of the document per row, each on a new page.
Imports System.Xml

Namespace Aspose.Words

    Public Class MailMerge
        Private ReadOnly doc As Document

        Friend Sub New(doc As Document)
            Me.doc = doc
        End Sub

        Public Sub Execute(table As DataTable)
            PackageXml.Edit(doc, Sub(x, zip)
                                     Dim template = PackageXml.Content(x)
                                     For Each n In template
                                         n.ParentNode.RemoveChild(n)
                                     Next
                                     For r = 0 To table.Rows.Count - 1
                                         If r > 0 Then PackageXml.AddPageBreak(x)
                                         For Each n In template
                                             Dim copy = n.CloneNode(True)
                                             Fill(copy, table.Rows(r))
                                             PackageXml.AddToBody(x, copy)
                                         Next
                                     Next
                                 End Sub)
        End Sub

        ''' <summary>Replaces simple (w:fldSimple) and complex (w:fldChar ... w:instrText ...) merge fields under node.</summary>
        Private Shared Sub Fill(node As XmlNode, row As DataRow)
            Dim x = node.OwnerDocument
            For Each f In node.SelectNodes("descendant-or-self::*[local-name()='fldSimple']").Cast(Of XmlElement)().ToList()
                Dim name = FieldName(f.GetAttribute("instr", PackageXml.W))
                If name Is Nothing Then Continue For
                Dim firstRun = f.SelectSingleNode("*[local-name()='r']")
                f.ParentNode.ReplaceChild(ValueRun(x, firstRun, Value(row, name)), f)
            Next
            For Each p In node.SelectNodes("descendant-or-self::*[local-name()='p']").Cast(Of XmlElement)().ToList()
                Dim runs = p.SelectNodes("*[local-name()='r']").Cast(Of XmlElement)().ToList()
                Dim i = 0
                Do While i < runs.Count
                    If FldChar(runs(i)) <> "begin" Then i += 1 : Continue Do
                    Dim instr = "", j = i + 1, sep = -1
                    Do While j < runs.Count AndAlso FldChar(runs(j)) <> "end"
                        If FldChar(runs(j)) = "separate" Then sep = j
                        If sep < 0 Then instr &= String.Concat(runs(j).SelectNodes("*[local-name()='instrText']").Cast(Of XmlNode)().Select(Function(t) t.InnerText))
                        j += 1
                    Loop
                    Dim name = FieldName(instr)
                    If name Is Nothing OrElse j >= runs.Count Then i = j + 1 : Continue Do
                    Dim styleRun = If(sep >= 0 AndAlso sep + 1 < j, runs(sep + 1), runs(i))
                    p.InsertBefore(ValueRun(x, styleRun, Value(row, name)), runs(i))
                    For k = i To j
                        p.RemoveChild(runs(k))
                    Next
                    i = j + 1
                Loop
            Next
        End Sub

        Private Shared Function FldChar(r As XmlElement) As String
            Dim f = TryCast(r.SelectSingleNode("*[local-name()='fldChar']"), XmlElement)
            Return If(f Is Nothing, "", f.GetAttribute("fldCharType", PackageXml.W))
        End Function

        ''' <summary>"MERGEFIELD  Name \* MERGEFORMAT" gives Name; other fields give Nothing.</summary>
        Private Shared Function FieldName(instr As String) As String
            Dim parts = instr.Trim().Split({" "c, ChrW(9)}, StringSplitOptions.RemoveEmptyEntries)
            If parts.Length < 2 OrElse Not parts(0).Equals("MERGEFIELD", StringComparison.OrdinalIgnoreCase) Then Return Nothing
            Return parts(1).Trim(""""c)
        End Function

        Private Shared Function Value(row As DataRow, name As String) As String
            If Not row.Table.Columns.Contains(name) OrElse IsDBNull(row(name)) Then Return ""
            Return Convert.ToString(row(name))
        End Function

        ''' <summary>A run holding text, with the formatting (w:rPr) of styleRun when there is one.</summary>
        Private Shared Function ValueRun(x As XmlDocument, styleRun As XmlNode, text As String) As XmlElement
            Dim r = x.CreateElement("w", "r", PackageXml.W)
            Dim rPr = styleRun?.SelectSingleNode("*[local-name()='rPr']")
            If rPr IsNot Nothing Then r.AppendChild(rPr.CloneNode(True))
            Dim t = x.CreateElement("w", "t", PackageXml.W)
            t.SetAttribute("xml:space", "preserve")
            t.InnerText = text
            r.AppendChild(t)
            Return r
        End Function
    End Class

End Namespace
