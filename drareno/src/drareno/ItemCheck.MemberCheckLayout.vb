' Builds a fixed check form in Grid4, with a title, a message, a bordered four-column block for
' ID, name, amount, check, date and signature, and a note line; every label is a localized string
' from ResxReader.
Imports FlexCell
Imports sports_lang
Imports Aspose.Words
Imports Aspose.Words.Drawing
Namespace drareno
Partial Public Class ItemCheck
    Inherits System.Windows.Forms.Form

#Region "member"
    Private Sub loadMCtable()
        With Me.Grid4
            ' Seven rows and five columns give content rows 1–6 and columns 1–4; index 0 is only
            ' given a height here.
            .Cols = 5
            .Rows = 7
            .Row(0).Height = 20
            .Column(1).Width = 80
            .Column(2).Width = 160
            .Column(3).Width = 80
            .Column(4).Width = 160
            ' Rows 1 and 2 each merge into one cell spanning all four columns.
            .Range(1, 1, 1, 4).Merge()
            .Range(2, 1, 2, 4).Merge()
            .Cell(1, 1).Text = ResxReader.getString("PeldafenCheck")
            .Cell(1, 1).FontSize = 16
            .Row(1).Height = 75
            .Cell(1, 1).Alignment = AlignmentEnum.CenterCenter
            .Cell(2, 1).Text = ResxReader.getString("noVacaFound")
            .Cell(2, 1).FontSize = 12
            .Cell(2, 1).Alignment = AlignmentEnum.CenterCenter
            .Row(2).Height = 30
            .Cell(3, 1).Text = ResxReader.getString("ID")
            .Cell(3, 2).Text = ResxReader.getString("Name")
            .Cell(3, 3).Text = ResxReader.getString("Amount")
            .Cell(3, 4).Text = ResxReader.getString("Check")
            .Row(3).Height = 25
            .Cell(4, 1).Text = ResxReader.getString("DateCheck")
            .Cell(5, 1).Text = ResxReader.getString("Sign")
            ' The date and signature labels stay in column 1, and their value cells merge across
            ' columns 2–4.
            .Range(4, 2, 4, 4).Merge()
            .Range(5, 2, 5, 4).Merge()
            .Row(4).Height = 25
            .Row(5).Height = 25
            ' Only rows 3–5 get thin borders, so the title, message and note rows stay unboxed.
            .Range(3, 1, 5, 4).Borders(EdgeEnum.Outside Or EdgeEnum.Inside) = LineStyleEnum.Thin
            .Cell(6, 1).Text = ResxReader.getString("Noted")
            .Cell(6, 1).Alignment = AlignmentEnum.CenterCenter
            .Row(6).Height = 25
            ' The note row spans the full width, like the title rows.
            .Range(6, 1, 6, 4).Merge()
        End With
    End Sub
#End Region

End Class
End Namespace
