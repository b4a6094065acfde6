' Builds one group's block of an entrant report in the FlexCell grid Grid1, appended below row
' rowsn. Nreportlist2 first adds a title row, an info row and a heading row. It then reads rows
' from an OLE DB source opened on OpenFileName, filtered by the CheckBoxMan, CheckBoxWoman and
' CheckBoxHw choices and shaped by RadioButtonI. For each fetched row it runs numbered detail
' queries and appends their results. Finally it merges runs of repeated text in columns 1 and 2
' and draws thin borders over the block.
Imports daldevia.ModuleMain
Imports FlexCell
Imports System.Data.OleDb
Namespace daldevia
Partial Public Class SpcmsMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' rowsn should be the grid's last row index on entry, because each AddItem appends and the
    ''' code addresses the new rows as rowsn+1, rowsn+2 and rowsn+3; data rows start at rowsn+4.
    ''' </summary>
    Private Sub Nreportlist2(ByVal NGroupName As String, ByVal rowsn As Integer)
        Dim bc, rc As Integer
        Dim sexepd, sexepmd As String
        Dim rx, kl, ky As Integer
        Dim LCaneserDataAdapter As OleDbDataAdapter
        Dim LCaneserConnection As OleDbConnection
        Dim LCaneserDataSet As DataSet
        ' i sets how many numbered detail queries run per fetched row (1 to i); a value of 0 adds
        ' no detail rows.
        Dim i As Integer = NumericUpDown1.Value
        Dim Vj As String
        Dim qk As Boolean = False
        Dim itx As String

        Dim gtagn As String
        Dim t1 As Integer

        Dim bnc1 As Integer, bnc2 As String
        Dim bnc3 As Integer
        Dim sqc1 As Integer, sqc2 As String
        Dim sqc3 As Integer
        Dim tcx1 As String
        Dim sumc As Integer



        ' Title row: text merged from column 1 to the last column (Cols - 1), so column 0 is left
        ' outside the merge.
        With Grid1
            .AddItem(Sportifo & NGroupName & Myst(24710), True)
            Grid1.Cell(rowsn + 1, 1).Alignment = AlignmentEnum.CenterCenter
            Grid1.Range(rowsn + 1, 1, rowsn + 1, Grid1.Cols - 1).Merge()

            Grid1.Cell(rowsn + 1, 1).FontBold = True
            Grid1.Cell(rowsn + 1, 1).FontSize = 12
            Grid1.Row(rowsn + 1).Height = 120

            ' Info row: NGroupName spans columns 2–3, a label sits at Cols-3, and today's date is
            ' merged over the last two columns.
            .AddItem(Myst(24724), True)
            Grid1.Cell(rowsn + 2, 2).Text = NGroupName
            Grid1.Range(rowsn + 2, 2, rowsn + 2, 3).Merge()

            Grid1.Cell(rowsn + 2, Grid1.Cols - 3).Text = Myst(24734)
            Grid1.Cell(rowsn + 2, Grid1.Cols - 2).Text = Today.Date
            Grid1.Range(rowsn + 2, Grid1.Cols - 2, rowsn + 2, Grid1.Cols - 1).Merge()

            Grid1.Range(rowsn + 2, 1, rowsn + 2, Grid1.Cols - 1).SelectCells()
            Grid1.Selection.FontBold = True
            Grid1.Selection.FontSize = 11
            Grid1.Row(rowsn + 2).Height = 30
            ' The heading row's text depends on RadioButtonI, matching the two row layouts built
            ' further down.
            If RadioButtonI.Checked = True Then
                .AddItem(Myst(24748), True)
            Else
                .AddItem(Myst(24798), True)
            End If

            Grid1.Range(rowsn + 3, 1, rowsn + 3, Grid1.Cols - 1).SelectCells()
            Grid1.Selection.FontBold = True
            Grid1.Selection.Alignment = AlignmentEnum.CenterCenter
        End With

        LCaneserConnection = New OleDbConnection(Myst(3316) & OpenFileName)
        LCaneserDataSet = New DataSet()

        gtagn = ""
        sexepmd = ""

        LCaneserConnection.Open()

        'Man Woman
        If CheckBoxMan.Enabled = True And CheckBoxMan.Checked = True Then
            sexepmd = sexepmd & Myst(4876) & getsexgroup(Myst(4956), NGroupName) & Myst(6336)
        End If

        If CheckBoxWoman.Enabled = True And CheckBoxWoman.Checked = True Then
            sexepmd = sexepmd & Myst(4876) & getsexgroup(Myst(4970), NGroupName) & Myst(6336)
        End If
        If CheckBoxHw.Enabled = True And CheckBoxHw.Checked = True Then
            sexepmd = sexepmd & Myst(4876) & getsexgroup(Myst(4978), NGroupName) & Myst(6336)
        End If

        sexepmd = sexepmd & Myst(5160)
        sexepmd = Replace(sexepmd, Myst(5210), "")

        ' When no box contributed, no query runs: the block keeps only its three header rows, gets
        ' no borders, and the connection is closed.
        If sexepmd <> "" And sexepmd <> Myst(5160) Then
            ' RadioButtonI mode issues one combined query. Otherwise one query runs per checked
            ' box, in the order Man, Woman, Hw, all filled into the same table name so their rows
            ' accumulate in that order.
            If RadioButtonI.Checked = True Then
                itx = Myst(24848) & sexepmd & Myst(25028)
                LCaneserDataAdapter = New OleDbDataAdapter(itx, LCaneserConnection)
                LCaneserDataAdapter.Fill(LCaneserDataSet, Myst(4882))
            Else
                If CheckBoxMan.Enabled = True And CheckBoxMan.Checked = True Then
                    sexepmd = getsexgroup(Myst(4956), NGroupName)
                    itx = Myst(25104) & sexepmd & Myst(25280)
                    LCaneserDataAdapter = New OleDbDataAdapter(itx, LCaneserConnection)
                    LCaneserDataAdapter.Fill(LCaneserDataSet, Myst(4882))
                End If

                If CheckBoxWoman.Enabled = True And CheckBoxWoman.Checked = True Then
                    sexepmd = getsexgroup(Myst(4970), NGroupName)
                    itx = Myst(25104) & sexepmd & Myst(25280)
                    LCaneserDataAdapter = New OleDbDataAdapter(itx, LCaneserConnection)
                    LCaneserDataAdapter.Fill(LCaneserDataSet, Myst(4882))
                End If
                If CheckBoxHw.Enabled = True And CheckBoxHw.Checked = True Then
                    sexepmd = getsexgroup(Myst(4978), NGroupName)
                    itx = Myst(25104) & sexepmd & Myst(25280)
                    LCaneserDataAdapter = New OleDbDataAdapter(itx, LCaneserConnection)
                    LCaneserDataAdapter.Fill(LCaneserDataSet, Myst(4882))
                End If

            End If

            ' bc is the last row index; an empty result gives -1 and the loop below is skipped.
            ' The connection closes here because each fetched row reopens it for its own detail
            ' queries.
            bc = LCaneserDataSet.Tables(Myst(4882)).Rows.Count - 1
            LCaneserConnection.Close()

            sexepd = ""

            ' Column 1 of the fetched row is tested against the three markers in order, and the
            ' first match sets sexepd and gtagn. If none matches, both keep the previous row's
            ' values, or stay empty for the first row. In RadioButtonI mode sexepd is Item(0), a
            ' tab, then the marker; otherwise it is a prefix followed by Item(0).
            For rx = 0 To bc
                If RadioButtonI.Checked = True Then
                    If InStr(LCaneserDataSet.Tables(Myst(4882)).Rows(rx).Item(1), Myst(4956)) > 0 Then ' 性别
                        sexepd = LCaneserDataSet.Tables(Myst(4882)).Rows(rx).Item(0) + ControlChars.Tab + Myst(4956)
                        gtagn = Myst(4956)
                    ElseIf InStr(LCaneserDataSet.Tables(Myst(4882)).Rows(rx).Item(1), Myst(4970)) > 0 Then ' 性别
                        sexepd = LCaneserDataSet.Tables(Myst(4882)).Rows(rx).Item(0) + ControlChars.Tab + Myst(4970)
                        gtagn = Myst(4970)
                    ElseIf InStr(LCaneserDataSet.Tables(Myst(4882)).Rows(rx).Item(1), Myst(4978)) > 0 Then
                        sexepd = LCaneserDataSet.Tables(Myst(4882)).Rows(rx).Item(0) + ControlChars.Tab + Myst(4978)
                        gtagn = Myst(4978)
                    End If

                Else
                    If InStr(LCaneserDataSet.Tables(Myst(4882)).Rows(rx).Item(1), Myst(4956)) > 0 Then ' 性别
                        sexepd = Myst(24010) + LCaneserDataSet.Tables(Myst(4882)).Rows(rx).Item(0)
                        gtagn = Myst(4956)
                    ElseIf InStr(LCaneserDataSet.Tables(Myst(4882)).Rows(rx).Item(1), Myst(4970)) > 0 Then ' 性别
                        sexepd = Myst(24020) + LCaneserDataSet.Tables(Myst(4882)).Rows(rx).Item(0)
                        gtagn = Myst(4970)
                    ElseIf InStr(LCaneserDataSet.Tables(Myst(4882)).Rows(rx).Item(1), Myst(4978)) > 0 Then ' 性别
                        sexepd = Myst(24030) + LCaneserDataSet.Tables(Myst(4882)).Rows(rx).Item(0)
                        gtagn = Myst(4978)
                    End If
                End If

                sumc = 0
                t1 = Grid1.Rows - 1

                itx = ""
                qk = False
                LCaneserConnection.Open()
                ' Each pass builds a query from the row's Item(0), the getsexgroup result for
                ' gtagn, and kl appended last. For example, i = 3 with 2 fetched rows gives 6
                ' queries.
                For kl = 1 To i
                    Vj = getsexgroup(gtagn, NGroupName)

                    itx = Myst(25356) & LCaneserDataSet.Tables(Myst(4882)).Rows(rx).Item(0) & Myst(25562) & Vj & Myst(25650) & CStr(kl)
                    LCaneserDataAdapter = New OleDbDataAdapter(itx, LCaneserConnection)
                    LCaneserDataAdapter.Fill(LCaneserDataSet, Myst(25772))

                    rc = LCaneserDataSet.Tables(Myst(25772)).Rows.Count - 1

                    For ky = 0 To rc
                        ' One grid line per detail row: sexepd, a separator, then fields 4, 2, the
                        ' IdToName result for field 1, 3 and 5, tab-separated.
                        Grid1.AddItem(sexepd & Myst(22634) & LCaneserDataSet.Tables(Myst(25772)).Rows(ky).Item(4) & vbTab & LCaneserDataSet.Tables(Myst(25772)).Rows(ky).Item(2) & vbTab & IdToName(LCaneserDataSet.Tables(Myst(25772)).Rows(ky).Item(1)) & vbTab & LCaneserDataSet.Tables(Myst(25772)).Rows(ky).Item(3) & vbTab & LCaneserDataSet.Tables(Myst(25772)).Rows(ky).Item(5), True)
                    Next
                    ' Clearing is required because the next Fill into the same table would
                    ' otherwise keep these rows, and the ky loop would append them again.
                    LCaneserDataSet.Tables(Myst(25772)).Clear()
                Next
                LCaneserConnection.Close()

            Next

            Dim tmpalu As String
            ' The first data row (rowsn+4) seeds the comparison when it exists; otherwise an
            ' empty string is used.
            If Grid1.Rows > rowsn + 4 Then
                tmpalu = Grid1.Cell(rowsn + 4, 1).Text
            Else
                tmpalu = ""
            End If

            Dim B3, B4 As Integer
            Dim b1, b2 As String

            b1 = ""
            B3 = rowsn + 4
            ' B3 marks the first row of the current run of equal column 1 text. When the text
            ' changes, rows B3 to B4-1 are merged if they span more than one row. Example: with
            ' rowsn+4 = 10 and column 1 reading A, A, B in rows 10–12, row 11 matches, and at row
            ' 12 rows 10–11 merge and B3 becomes 12.
            For B4 = rowsn + 5 To Grid1.Rows - 1
                b1 = Grid1.Cell(B4, 1).Text

                If b1 <> tmpalu Then

                    If B4 - 1 > B3 Then
                        Grid1.Range(B3, 1, B4 - 1, 1).Merge()
                        Grid1.Range(B3, 1, B4 - 1, 1).Alignment = AlignmentEnum.CenterTop
                        bnc1 = B3
                        ' The seed comes from the first data row, not from row B3. Either way the
                        ' state is the same after the first step: a mismatch resets bnc1 and bnc2
                        ' to row B3, and a match leaves bnc1 at B3.
                        If Grid1.Rows > rowsn + 6 Then
                            bnc2 = Grid1.Cell(rowsn + 4, 2).Text
                        Else
                            bnc2 = ""
                        End If

                        For bnc3 = B3 To B4 - 1
                            b2 = Grid1.Cell(bnc3, 2).Text
                            If b2 <> bnc2 Then
                                ' A column 2 sub-run closes when its text changes. The run's last
                                ' row closes it inclusively when it still matches; a trailing
                                ' single differing row is left unmerged.
                                If bnc3 - 1 > bnc1 Then
                                    Grid1.Range(bnc1, 2, bnc3 - 1, 2).Merge()
                                    Grid1.Range(bnc1, 2, bnc3 - 1, 2).Alignment = AlignmentEnum.CenterCenter
                                End If
                                bnc1 = bnc3
                                bnc2 = Grid1.Cell(bnc3, 2).Text
                            Else
                                If bnc3 = B4 - 1 Then
                                    If bnc3 > bnc1 Then
                                        Grid1.Range(bnc1, 2, bnc3, 2).Merge()
                                        Grid1.Range(bnc1, 2, bnc3, 2).Alignment = AlignmentEnum.CenterCenter
                                    End If
                                End If
                            End If
                        Next
                    End If

                    B3 = B4
                    tmpalu = Grid1.Cell(B4, 1).Text
                Else
                    ' When the grid's last row still matches the run, no later change will close
                    ' it, so it is closed here, including B4, with the same column 2 sub-merging.
                    If B4 = Grid1.Rows - 1 Then
                        If B4 > B3 Then
                            Grid1.Range(B3, 1, B4, 1).Merge()
                            Grid1.Range(B3, 1, B4, 1).Alignment = AlignmentEnum.CenterTop

                            sqc1 = B3
                            If Grid1.Rows > rowsn + 6 Then
                                sqc2 = Grid1.Cell(rowsn + 4, 2).Text
                            Else
                                sqc2 = ""
                            End If

                            For sqc3 = B3 To B4

                                tcx1 = Grid1.Cell(sqc3, 2).Text
                                If tcx1 <> sqc2 Then
                                    If sqc3 - 1 > sqc1 Then
                                        Grid1.Range(sqc1, 2, sqc3 - 1, 2).Merge()
                                        Grid1.Range(sqc1, 2, sqc3 - 1, 2).Alignment = AlignmentEnum.CenterCenter
                                    End If
                                    sqc1 = sqc3
                                    sqc2 = Grid1.Cell(sqc3, 2).Text
                                Else
                                    If sqc3 = B4 Then
                                        If sqc3 > sqc1 Then
                                            Grid1.Range(sqc1, 2, sqc3, 2).Merge()
                                            Grid1.Range(sqc1, 2, sqc3, 2).Alignment = AlignmentEnum.CenterCenter
                                        End If
                                    End If
                                End If
                            Next
                        End If
                    End If
                End If
            Next

            ' Borders cover the heading row through the last data row and columns 1 to Cols-1,
            ' matching the merged title width.
            Grid1.Range(rowsn + 3, 1, Grid1.Rows - 1, Grid1.Cols - 1).SelectCells()
            Grid1.Selection.Borders(EdgeEnum.Left) = LineStyleEnum.Thin
            Grid1.Selection.Borders(EdgeEnum.Top) = LineStyleEnum.Thin
            Grid1.Selection.Borders(EdgeEnum.Right) = LineStyleEnum.Thin
            Grid1.Selection.Borders(EdgeEnum.Bottom) = LineStyleEnum.Thin
            Grid1.Selection.Borders(EdgeEnum.InsideVertical) = LineStyleEnum.Thin
            Grid1.Selection.Borders(EdgeEnum.InsideHorizontal) = LineStyleEnum.Thin
        Else
            LCaneserConnection.Close()
        End If

    End Sub




End Class
End Namespace
