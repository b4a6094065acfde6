' Builds a printable participation sheet in Grid1 for the group, item and type picked in the three
' combo boxes. It first reads a status from the table named after the selected item, falling back
' to allMatche.mdb, and only a status equal to one of the two marker strings leads to a sheet. It
' then sets the page header and footer from info.ini, loads the item's rows for the group and type
' ordered by des, and lays out one block of grid rows per record. The block comes from the
' template row in AffectationPDF when there is one, otherwise from a fixed five-column form, and
' spacer rows are inserted between blocks so they line up with the A4 page height held in
' all_A4_px.
Imports System.Data.OleDb
Imports FlexCell
Imports drareno.ModuleMain
Namespace drareno
Partial Public Class ItemCheck
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Connection-string prefix; each connection in this file appends a database path to it, either
    ''' OpenFileName or allMatche.mdb under the startup folder.
    ''' </summary>
    Private Const OLEDBC As String = ConnStr1

#Region "affiche les infos a partir de la combobox (exercice et nomindividu)"
    ''' <summary>
    ''' Reads the three combo boxes once at the start, so later changes to them do not affect a
    ''' build in progress. Every exit passes through the Me.t.Abort() call at the end.
    ''' </summary>
    Private Sub gridshow2()
        ' j holds the AffectationPDF cell template, and each record's placeholders are substituted
        ' into a fresh copy of it.
        Dim mat, Nomindividu, nomTeam, typematche, score, j, query2 As String
        Dim i, nbrLigne As Integer
        Dim montant As String
        mat = Trim(Me.ComboBoxGroup.Text)
        Nomindividu = Trim(Me.ComboBoxItem.Text)
        typematche = Trim(Me.ComboBoxItemType.Text)
        score = "" : query2 = ""
        i = 0 : nbrLigne = 0
        '---------------------------------------début  LOAD liste saison --------------------------------------
        Dim selectCommand As String
        ' This connection stays open for both queries against OpenFileName. It is closed at the
        ' second fill, or in the final Else when the status does not qualify.
        Dim connection As New OleDbConnection(OLEDBC & OpenFileName)
        Dim dataAdapter As OleDbDataAdapter
        Dim dataSet As New DataSet()

        connection.Open()
        ' The table name comes from the item combo box with any "]" removed, so the name cannot
        ' close the bracket early. The group value is passed as a positional ? parameter, so the
        ' parameter name "@Item1" plays no part in matching.
        selectCommand = "SELECT * FROM [" & Replace(Nomindividu, "]", "") & "] WHERE " & _
                                 "Item1=?"
        dataAdapter = New OleDbDataAdapter(selectCommand, connection)
        dataAdapter.SelectCommand.Parameters.AddWithValue("@Item1", mat)
        dataAdapter.Fill(dataSet, "exir")
        i = dataSet.Tables("exir").Rows.Count
        TabControl1.SelectTab(0)
        If (i > 0) Then
            ' Only the first column of the first matching row is used as the status. Any further
            ' rows are ignored.
            score = dataSet.Tables("exir").Rows(0).Item(0)
        Else
            '----------ajout (recherche resultat dans la table de resultat initial
            Dim path3 As String
            path3 = Application.StartupPath & "\sports\allMatche.mdb"
            Dim Nomindividu2, Nomindividu3 As String
            ' The item name is split at its first "_". For example "Alpha_B12" has InStr = 6, so
            ' Left gives "Alpha" as the table and Right(…, 9 - 6) gives "B12" as the key. A name
            ' with no "_" makes Left receive -1, which raises an exception.
            Nomindividu2 = Microsoft.VisualBasic.Left(Nomindividu, InStr(Nomindividu, "_") - 1)
            Nomindividu3 = Microsoft.VisualBasic.Right(Nomindividu, Len(Nomindividu) - InStr(Nomindividu, "_"))
            Dim connectionn As New OleDbConnection(OLEDBC & path3)
            connectionn.Open()
            selectCommand = "SELECT * FROM [" & Replace(Nomindividu2, "]", "") & "] WHERE " & _
                                     "Item1=?"
            dataAdapter = New OleDbDataAdapter(selectCommand, connectionn)
            dataAdapter.SelectCommand.Parameters.AddWithValue("@Item1", Nomindividu3)
            ' Filling the same "exir" table adds rows to it. Because the first fill returned none,
            ' the count below reflects only this lookup.
            dataAdapter.Fill(dataSet, "exir")
            connectionn.Close()
            i = dataSet.Tables("exir").Rows.Count
            If (i > 0) Then
                score = dataSet.Tables("exir").Rows(0).Item(0)
            End If
            '------------------------
        End If
        ' Only these two status values produce a sheet. Any other value, including an empty one
        ' when neither lookup found a row, goes to the "no participation" message.
        If (score = "Exempted" Or score = "غير مشارك") Then
            With Grid1
                .Rows = 1
                ' Repainting stays off while hundreds of row and cell changes are made. It is
                ' turned back on after the With block ends, which also covers the GoTo fin path.
                .AutoRedraw = False
                Dim aktar As Integer = 0
                Dim somme_hai As Integer = 0
                ' Clears the rows of the status tables before the record query reuses the same
                ' DataSet.
                dataSet.Clear()


                '----------------------titre et pied de page-----------------------------

                With .PageSetup
                    'titre
                    Dim fichinfo As String
                    Dim affSportLogo As String
                    fichinfo = Application.StartupPath & "\info.ini"
                    ' An empty affSportLogo setting selects the built-in header on the Else
                    ' branch. A non-empty one is used as a template with %…% placeholders.
                    affSportLogo = GetINI("info", "affSportLogo", "", fichinfo)
                    Dim piedSport As String
                    piedSport = GetINI("info", "pied", "", fichinfo)
                    If affSportLogo <> "" Then
                        'resultat de match sportif
                        affSportLogo = affSportLogo.Replace("%genre%", mat)
                        affSportLogo = affSportLogo.Replace("%Nomindividu%", Nomindividu)
                        affSportLogo = affSportLogo.Replace("%Group%", typematche)
                        affSportLogo = affSportLogo.Replace("%resultat de l'équipe%", "الكشف عن المشاركة")
                        .CenterHeader = affSportLogo
                    Else
                        ' Chr(13) breaks the built-in header into three lines: the group, then
                        ' item and type, then status and title.
                        .CenterHeader = Sportifo & mat & Chr(13) & Nomindividu & typematche & Chr(13) & score & "الكشف عن المشاركة"
                    End If
                    'pied
                    If piedSport <> "" Then
                        .CenterFooter = piedSport
                    Else
                        .CenterFooter = "فرقة قاليب الهواء "
                    End If
                End With

                '---------------------------------------------------
                query2 = "SELECT * FROM [" & Replace(Nomindividu, "]", "") & "] WHERE " & _
                                         "Item1=? AND " & _
                                         "Item5=? " & _
                                         "ORDER BY des ASC"
                dataAdapter = New OleDbDataAdapter(query2, connection)
                dataAdapter.SelectCommand.Parameters.AddWithValue("@Item1", mat)
                dataAdapter.SelectCommand.Parameters.AddWithValue("@Item5", typematche)
                dataAdapter.Fill(dataSet, "matches")
                connection.Close()
                ' i is the index of the last record, not a count. Zero rows give -1, which stops
                ' the build. A single row gives 0, which leaves the progress bar maximum as it
                ' was.
                i = dataSet.Tables("matches").Rows.Count - 1
                ' Column 0 is kept as a narrow 20-pixel margin. Every layout below fills columns
                ' from 1 onward.
                .Column(0).Width = 20
                Dim reference, oldcat As String
                Dim somme As Integer = 0

                Dim code As Integer = 1
                ToolStripProgressBar1.Value = 0
                If (i > 0) Then
                    ToolStripProgressBar1.Maximum = i
                End If

                If (i < 0) Then
                    MsgBox("عذرا : خطأ في النظام ", MsgBoxStyle.Critical, "تنبيه")
                    ToolStripProgressBar1.Visible = False
                    GoTo fin
                End If

                '---------   chercher les dimnsions --------------
                Dim objConnection As New OleDbConnection(OLEDBC & Application.StartupPath & "\sports\allMatche.mdb")
                Dim dataSee As DataSet = New DataSet
                Dim LeDataAdapter As OleDbDataAdapter
                objConnection.Open()
                Dim query As String

                ' Only the first row of AffectationPDF is used. Its columns 2 to 5 hold the column
                ' widths, the block row heights, the cell template and the value passed to
                ' setGrid1mercell, in that order.
                query = "select * from AffectationPDF"
                LeDataAdapter = New OleDbDataAdapter(query, objConnection)
                LeDataAdapter.Fill(dataSee, "exir")
                Dim total2 As Integer = dataSee.Tables("exir").Rows.Count
                objConnection.Close()
                If (total2 > 0) Then ' il a une legne dans la table

                    Dim ch_columns, ch_celwidth, ch_celheight, itemo, mioa As String
                    itemo = dataSee.Tables("exir").Rows(0).Item(2)
                    mioa = dataSee.Tables("exir").Rows(0).Item(3)
                    ch_celheight = dataSee.Tables("exir").Rows(0).Item(4)
                    ch_celwidth = dataSee.Tables("exir").Rows(0).Item(5)
                    Dim nm() As String
                    ' Widths are separated by ";;". For example "80;;160" gives two data columns,
                    ' so Cols becomes 3 including the margin column.
                    nm = Split(itemo, ";;")
                    .Cols = nm.Length + 1
                    .Rows = 1

                    '--------------------------------------------------------------------------------
                    For p As Integer = 0 To UBound(nm)
                        .Column(p + 1).Width = Int(nm(p))
                    Next
                    .Rows = 1
                    For nbrLigne = 0 To i

                        ' r is the index of the first row of the new block. The block gets one row
                        ' per ";;" entry of the height list, and hauteur_ligne sums those heights.
                        Dim r As Integer = Grid1.Rows
                        Dim nmH() As String
                        nmH = Split(mioa, ";;")
                        Dim aw As Integer = Grid1.Rows + nmH.Length
                        .Rows = aw
                        Dim hauteur_ligne As Integer = 0
                        For p2 As Integer = 0 To UBound(nmH)
                            .Row(p2 + r).Height = Int(nmH(p2))
                            hauteur_ligne = hauteur_ligne + Int(nmH(p2))
                        Next
                        j = ch_celheight


                        '----------------------debut geston d'enormus lignes
                        ToolStripProgressBar1.Value = nbrLigne
                        '_---------------
                        If (IsDBNull(dataSet.Tables("matches").Rows(nbrLigne).Item(0))) Then
                            montant = ""
                        Else
                            montant = dataSet.Tables("matches").Rows(nbrLigne).Item(0)
                        End If
                        ' Columns 3, 1, 2 and 4 of the record feed the placeholders below. oldcat
                        ' must contain "_", because it is split into a name part and a year part.
                        oldcat = dataSet.Tables("matches").Rows(nbrLigne).Item(3)
                        reference = dataSet.Tables("matches").Rows(nbrLigne).Item(1)
                        nomTeam = dataSet.Tables("matches").Rows(nbrLigne).Item(2)
                        score = dataSet.Tables("matches").Rows(nbrLigne).Item(4)
                        ' Replace substitutes every occurrence, so the first line for a
                        ' placeholder decides its value. %equipe% takes typematche and
                        ' %entraineur% takes montant, and the later lines for those names find
                        ' nothing left to replace.
                        j = Replace(j, "%genre%", Sportifo)
                        j = Replace(j, "%Nomindividu%", mat)
                        j = Replace(j, "%Group%", Nomindividu)
                        j = Replace(j, "%equipe%", typematche)
                        j = Replace(j, "%nom du catégorie%", Microsoft.VisualBasic.Left(oldcat, InStr(oldcat, "_") - 1))
                        j = Replace(j, "%année%", Microsoft.VisualBasic.Right(oldcat, oldcat.Length - InStr(oldcat, "_")))
                        j = Replace(j, "%provience%", montant)
                        j = Replace(j, "%entraineur%", montant)
                        j = Replace(j, "%equipe%", IdToName(reference))
                        j = Replace(j, "%equipe1%", nomTeam)
                        j = Replace(j, "%equipe2%", nomTeam)
                        j = Replace(j, "%entraineur%", nomTeam)
                        j = Replace(j, "%etat%", score)
                        j = Replace(j, "%DescriptionTable%", score)
                        ' The filled template is applied starting at the block's first row. The
                        ' merge layout is applied from the row just above the block.
                        setGrid1_styles(r, j)
                        setGrid1mercell(r - 1, ch_celwidth)
                        aktar = aktar + hauteur_ligne
                        Dim nbr_fois As Integer
                        ' Counts how many blocks, each followed by a 25-pixel spacer, fit in one
                        ' page height. For example, with a page height of 1000 and a block of 300,
                        ' 1000 \ 325 = 3. hez spreads the leftover evenly over the gaps: (1000 -
                        ' 975) \ 2 = 12, so each spacer is 37 pixels high.
                        nbr_fois = all_A4_px \ (hauteur_ligne + 25)

                        If (nbr_fois > 1) Then
                            Dim hez As Integer = 0
                            hez = (all_A4_px - ((hauteur_ligne + 25) * nbr_fois)) \ (nbr_fois - 1)

                            ' aktar is the height used on the current page. A spacer is added only
                            ' if another block still fits after it. Otherwise aktar is reset and
                            ' the next block starts the page count again without a spacer.
                            If (aktar + hauteur_ligne <= all_A4_px) Then

                                .AddItem(" ", True)
                                .Range(.Rows - 1, 1, .Rows - 1, .Cols - 1).Merge()
                                .Cell(Grid1.Rows - 1, 1).Alignment = AlignmentEnum.CenterCenter
                                somme_hai = somme_hai + 1
                                .Row(Grid1.Rows - 1).Height = 25 + hez
                                aktar = aktar + 25 + hez
                            Else
                                aktar = 0
                            End If
                        Else
                            ' When at most one block fits per page, every block is followed by a
                            ' spacer that absorbs the whole remainder of the page height. aktar is
                            ' then reset so each page starts counting again.
                            Dim hez As Integer = 0
                            hez = (all_A4_px - ((hauteur_ligne + 25) * nbr_fois))
                            aktar = 0
                            .AddItem(" ", True)
                            .Cell(Grid1.Rows - 1, 1).Alignment = AlignmentEnum.CenterCenter
                            somme_hai = somme_hai + 1
                            .Row(Grid1.Rows - 1).Height = 25 + hez
                            aktar = aktar + 25 + hez
                        End If
                    Next nbrLigne

                Else    ' "affichage par defaut"

                    ' Fixed form used when AffectationPDF is empty: four data columns after the
                    ' margin, alternating 80 and 160 pixels.
                    .Cols = 5
                    .Rows = 1
                    .Row(0).Height = 20

                    .Column(1).Width = 80
                    .Column(2).Width = 160
                    .Column(3).Width = 80
                    .Column(4).Width = 160

                    ' In this branch somme_hai always equals Grid1.Rows - 1, because every AddItem
                    ' is paired with an increment. That lets it serve as the index of the row just
                    ' added.
                    For nbrLigne = 0 To i

                        '----------------------debut geston d'enormus lignes
                        ToolStripProgressBar1.Value = nbrLigne
                        '_---------------
                        If (IsDBNull(dataSet.Tables("matches").Rows(nbrLigne).Item(0))) Then
                            ' When the first column is null, the name derived from the reference
                            ' in column 1 is shown instead.
                            montant = IdToName(dataSet.Tables("matches").Rows(nbrLigne).Item(1))
                        Else
                            montant = dataSet.Tables("matches").Rows(nbrLigne).Item(0)
                        End If
                        reference = dataSet.Tables("matches").Rows(nbrLigne).Item(1)
                        ' A record without a column 3 raises an exception here. The build stops at
                        ' that record, and the rows already added stay in place.
                        Try
                            nomTeam = dataSet.Tables("matches").Rows(nbrLigne).Item(3)
                        Catch ex As Exception
                            MsgBox("البيانات غير موجودة ", MsgBoxStyle.Information, "تنبيه")
                            Exit For
                        End Try
                        nomTeam = dataSet.Tables("matches").Rows(nbrLigne).Item(3)
                        score = dataSet.Tables("matches").Rows(nbrLigne).Item(4)

                        .AddItem(Sportifo & mat & Nomindividu & typematche & "", True)

                        somme_hai = somme_hai + 1
                        Grid1.Cell(somme_hai, 1).Alignment = AlignmentEnum.GeneralCenter
                        Grid1.Range(somme_hai, 1, somme_hai, 4).Merge()
                        Grid1.Cell(somme_hai, 1).FontBold = True
                        Grid1.Cell(somme_hai, 1).FontSize = 12
                        Grid1.Row(somme_hai).Height = 75
                        Dim hauteur_ligne As Integer = 75       'hauteur de ligne
                        ' nomTeam is split at its first "_", and the two parts are joined without
                        ' a separator. It needs a "_", just like the item name.
                        .AddItem(mat & Nomindividu & typematche & recourd.get_recours(Nomindividu, mat, typematche) & Microsoft.VisualBasic.Left(nomTeam, InStr(nomTeam, "_") - 1) & Microsoft.VisualBasic.Right(nomTeam, nomTeam.Length - InStr(nomTeam, "_")), True)
                        somme_hai = somme_hai + 1
                        Grid1.Cell(somme_hai, 1).Alignment = AlignmentEnum.GeneralCenter
                        Grid1.Range(somme_hai, 1, somme_hai, 4).Merge()
                        Grid1.Cell(somme_hai, 1).FontSize = 12
                        Grid1.Row(somme_hai).Height = 25
                        hauteur_ligne = hauteur_ligne + 25
                        .AddItem("   " & montant & "   " & "القسم:" & score, True)
                        somme_hai = somme_hai + 1
                        Grid1.Row(somme_hai).Height = 25
                        hauteur_ligne = hauteur_ligne + 25

                        .AddItem("عدد الجولات والمباريات:" & "الاصابات:            ", True)
                        somme_hai = somme_hai + 1
                        Grid1.Row(somme_hai).Height = 25
                        hauteur_ligne = hauteur_ligne + 25

                        .AddItem("   " & "النقاط:", True)
                        somme_hai = somme_hai + 1
                        Grid1.Row(somme_hai).Height = 25
                        hauteur_ligne = hauteur_ligne + 25

                        .AddItem("" & "الاصابات:", True)
                        somme_hai = somme_hai + 1
                        Grid1.Row(somme_hai).Height = 25
                        hauteur_ligne = hauteur_ligne + 25

                        .AddItem("" & "شعور:", True)
                        somme_hai = somme_hai + 1
                        Grid1.Row(somme_hai).Height = 25
                        hauteur_ligne = hauteur_ligne + 25
                        ' Columns 2 to 4 are merged for the two last label rows. Row h+2, the row
                        ' with montant and score, and the two rows between it and them keep their
                        ' own cells.
                        Grid1.Range(somme_hai - 1, 2, somme_hai - 1, 4).Merge()
                        Grid1.Range(somme_hai, 2, somme_hai, 4).Merge()

                        ' The range somme_hai - 4 to somme_hai covers the five detail rows from
                        ' the montant row down. The title row and the recours row above it get no
                        ' borders.
                        Grid1.Range(somme_hai - 4, 1, somme_hai, 4).Alignment = AlignmentEnum.GeneralCenter
                        Grid1.Range(somme_hai - 4, 1, somme_hai, 4).SelectCells()
                        With Grid1.Selection
                            .Borders(EdgeEnum.Left) = LineStyleEnum.Thin
                            .Borders(EdgeEnum.Top) = LineStyleEnum.Thin
                            .Borders(EdgeEnum.Right) = LineStyleEnum.Thin
                            .Borders(EdgeEnum.Bottom) = LineStyleEnum.Thin
                            .Borders(EdgeEnum.InsideVertical) = LineStyleEnum.Thin
                            .Borders(EdgeEnum.InsideHorizontal) = LineStyleEnum.Thin
                        End With
                        '----------------------------
                        .AddItem("", True)
                        somme_hai = somme_hai + 1
                        Grid1.Row(somme_hai).Height = 25
                        hauteur_ligne = hauteur_ligne + 25


                        ' Without spacers, each record uses 75 + 7 × 25 = 250 pixels. For example,
                        ' with a page height of 1100, 1100 \ 275 = 4 blocks fit and hez = 0.
                        aktar = aktar + hauteur_ligne
                        Dim nbr_fois As Integer
                        nbr_fois = all_A4_px \ (hauteur_ligne + 25)
                        If (nbr_fois > 1) Then
                            Dim hez As Integer = 0
                            hez = (all_A4_px - ((hauteur_ligne + 25) * nbr_fois)) \ (nbr_fois - 1)
                            If (aktar + hauteur_ligne <= all_A4_px) Then
                                .AddItem(" ", True)
                                .Range(.Rows - 1, 1, .Rows - 1, .Cols - 1).Merge()
                                .Cell(Grid1.Rows - 1, 1).Alignment = AlignmentEnum.CenterCenter
                                somme_hai = somme_hai + 1
                                .Row(Grid1.Rows - 1).Height = 25 + hez
                                aktar = aktar + 25 + hez
                            Else
                                aktar = 0
                            End If
                        Else
                            Dim hez As Integer = 0
                            hez = (all_A4_px - ((hauteur_ligne + 25) * nbr_fois))
                            aktar = 0
                            .AddItem(" ", True)
                            .Range(.Rows - 1, 1, .Rows - 1, .Cols - 1).Merge()
                            .Cell(Grid1.Rows - 1, 1).Alignment = AlignmentEnum.CenterCenter
                            somme_hai = somme_hai + 1
                            .Row(Grid1.Rows - 1).Height = 25 + hez
                            aktar = aktar + 25 + hez
                        End If
                        ' This merges and centres the last row added, which is the spacer on both
                        ' paths except when the page is full. In that case it re-merges the empty
                        ' row that closes the block.
                        .Range(somme_hai, 1, somme_hai, 4).Merge()
                        .Cell(somme_hai, 1).Alignment = AlignmentEnum.GeneralCenter

                    Next nbrLigne
                End If
                ToolStripProgressBar1.Visible = False
' Target of the early exit taken when the record query returns no rows. The remaining steps still
' restore redraw and refresh the grid.
fin:
            End With
            Grid1.AutoRedraw = True
            Grid1.Refresh()
        Else
            ' This path never reaches the second query, so the connection is closed here instead.
            connection.Close()
            MsgBox("عذرا: ليست لديه مشاركة " & "", MsgBoxStyle.Information, "تنبيه")
        End If
        ' Runs on every path out of the method: after a built sheet, after the empty-result exit
        ' and after the no-participation message.
        Me.t.Abort()
    End Sub
#End Region

End Class
End Namespace
