' Builds a worksheet named "Program" in the shared workbook from an Access database. It copies
' INVENTARIO_PREFECTOS into a temporary table, reads that copy ordered by Nombre and the grouping
' fields, and writes one numbered row per record. While walking the records it looks one row
' ahead, so a title row appears whenever Categoria changes. A new block, with its own heading row
' and restarted numbering, begins whenever the first two characters of SUBCATEGORIA change. Fonts
' come from HeadFont, TitleFont and BodyFont values declared elsewhere in the class, and progress
' shows on ProgressBar1 and Label14.
#Region "========Listed imports========"
Imports System.Data.OleDb
#End Region

Namespace drareno
Partial Public Class ItemProgamList
    Inherits System.Windows.Forms.Form

#Region "========Variables========"
#End Region

#Region "========Functions========"
    ''' <summary>
    ''' Callers must set workbook and OpenFileName first, because the sheet is taken from workbook
    ''' and the database path is appended to the connection prefix.
    ''' </summary>
    Private Sub MakeCell_TimeList()
        Dim xlWorkSheet As Aspose.Cells.Worksheet
        Dim xCell As Aspose.Cells.Cell
        Dim BodyStyle As Aspose.Cells.Style
        Dim BodyStyleCenterRight As Aspose.Cells.Style

        'Reading Detail Data from Access file
        Dim xcounter As Integer
        ' Holds one table, "Athlete", whose items are indexed by SELECT position: 0 CodAct, 1
        ' Actividad, 2 Nombre, 3 Cedula, 5 Evento, 6 Horas, 7 Categoria, 8 SUBCATEGORIA, 9
        ' Disciplina.
        Dim DataSet1 As DataSet
        Dim SqlStr As String
        ' RowFieldCode and ColFieldCode hold Cedula and Categoria of the row about to be written,
        ' and the Before variables hold the same fields of the row just written; comparing them
        ' finds group changes.
        Dim RowFieldCode As String
        Dim ColFieldCode As String
        ' ColFieldLib is SUBCATEGORIA of the row about to be written and ColField that of the
        ' previous row; only their first two characters are compared.
        Dim ColFieldLib As String
        Dim RowFieldCodeBefore As String
        Dim ColFieldCodeBefore As String
        Dim ColField As String


        Dim LastRow As Integer
        ' Eight columns, matching the heading labels written at indexes 0 through 7.
        Dim ColCount As Integer
        ' Number of fields we want to show in a row
        Dim Row As Integer

        'Program Header
        Dim ProhramStyle As New Aspose.Cells.Style
        With ProhramStyle.Font
            .Name = HeadFont
            .Size = HeadFontSize
            .IsBold = isbold
        End With
        With ProhramStyle
            .VerticalAlignment = Aspose.Cells.TextAlignmentType.Center
            .HorizontalAlignment = Aspose.Cells.TextAlignmentType.Center
        End With


        Dim TimeListTitleStyle As New Aspose.Cells.Style
        With TimeListTitleStyle.Font
            .Name = TitleFont
            .Size = TitleFontsize
            .IsBold = isbold
        End With
        With TimeListTitleStyle
            .VerticalAlignment = Aspose.Cells.TextAlignmentType.Center
            .HorizontalAlignment = Aspose.Cells.TextAlignmentType.Center
        End With


        'Body 
        BodyStyle = New Aspose.Cells.Style
        With BodyStyle.Font
            .Name = BodyFont
            .Size = BodyFontSize
            .IsBold = False
        End With
        With BodyStyle
            .VerticalAlignment = Aspose.Cells.TextAlignmentType.Center
            .HorizontalAlignment = Aspose.Cells.TextAlignmentType.Center
        End With

        ' Bold according to isbold and centred both ways; it is used only for the column heading
        ' row of each block.
        BodyStyleCenterRight = New Aspose.Cells.Style
        With BodyStyleCenterRight.Font
            .Name = BodyFont
            .Size = BodyFontSize
            .IsBold = isbold
        End With
        With BodyStyleCenterRight
            .VerticalAlignment = Aspose.Cells.TextAlignmentType.Center
            .HorizontalAlignment = Aspose.Cells.TextAlignmentType.Center
        End With

        ' The sheet index depends on how many of the two boxes are checked: with both checked a
        ' sheet is added and index 2 is used, with one checked index 1 is used, and with none the
        ' existing sheet at index 0 is renamed.
        If CheckBox6.Checked = True And CheckBox7.Checked = True Then
            workbook.Worksheets.Add()
            xlWorkSheet = workbook.Worksheets(2)

        ElseIf CheckBox6.Checked = True Or CheckBox7.Checked = True Then
            workbook.Worksheets.Add()
            xlWorkSheet = workbook.Worksheets(1)
        Else
            xlWorkSheet = workbook.Worksheets(0)
        End If
        xlWorkSheet.Name = "Program"


        'Column Settings
        ColCount = 8

        Dim cn As OleDbConnection


        ' The connection string is the settings prefix followed directly by OpenFileName, so the
        ' prefix must end where the file path begins.
        cn = New OleDbConnection(My.Settings.MicrosoftJetOLEDB & OpenFileName)
        DataSet1 = New DataSet
        ' Row 0 is a merged banner across all eight columns, 40 points high, with two lines
        ' separated by a line feed; body rows start at Row = 1.
        xlWorkSheet.Cells.Merge(0, 0, 1, ColCount)
        xCell = xlWorkSheet.Cells(0, 0)
        xlWorkSheet.Cells.SetRowHeight(0, 40)
        xCell.PutValue(Sportifo & vbLf & My.Settings.ProhramList)
        xCell.SetStyle(ProhramStyle)

        Row = 1
        cn.Open()
        ' The Finally block closes the connection even when a command fails, and the exception
        ' still propagates, so no sheet body is written.
        Try
        ' The report reads from a fresh copy of INVENTARIO_PREFECTOS, and any earlier copy is
        ' dropped first so that CREATE TABLE does not collide with it.
        SqlStr = "DROP TABLE IF EXISTS  INVENTARIO_PREFECTOS_TEMP"
        Dim command As New OleDbCommand(SqlStr, cn)
        command.ExecuteNonQuery()

        SqlStr = "CREATE TABLE INVENTARIO_PREFECTOS_TEMP as SELECT * FROM INVENTARIO_PREFECTOS"
        command = New OleDbCommand(SqlStr, cn)
        command.ExecuteNonQuery()

        SqlStr = "Select CodAct, Actividad, Nombre, Cedula, CodEvento, Evento, Horas,  Categoria, SUBCATEGORIA, Disciplina, Orden from  INVENTARIO_PREFECTOS_TEMP ORDER BY Nombre, Categoria, Subcategoria, Disciplina, CodEvento, Actividad"

        Dim da As OleDbDataAdapter = New OleDbDataAdapter(SqlStr, cn)

        da.Fill(DataSet1, "Athlete")
        Finally
            cn.Close()
        End Try
        ' With no records LastRow is -1, the loop below does not run, and the sheet holds only the
        ' banner.
        LastRow = DataSet1.Tables("Athlete").Rows.Count - 1
        RowFieldCode = ""
        RowFieldCodeBefore = ""
        ColFieldCode = ""
        ColFieldCodeBefore = ""
        ColField = ""
        ColFieldLib = ""
        Dim EventCode As String



        ' Seeds the current values from the first record while the Before values stay empty. The
        ' first row therefore gets a title row unless its Categoria is null or empty, and a new
        ' block unless its SUBCATEGORIA begins with two empty characters.
        If LastRow >= 0 Then
            If IsDBNull(DataSet1.Tables("Athlete").Rows(0).Item(3)) Then
                RowFieldCode = ""
            Else
                RowFieldCode = DataSet1.Tables("Athlete").Rows(0).Item(3)
            End If

            If IsDBNull(DataSet1.Tables("Athlete").Rows(0).Item(7)) Then
                ColFieldCode = ""
            Else
                ColFieldCode = DataSet1.Tables("Athlete").Rows(0).Item(7)
            End If

            If IsDBNull(DataSet1.Tables("Athlete").Rows(0).Item(8)) Then
                ColFieldLib = ""
            Else
                ColFieldLib = DataSet1.Tables("Athlete").Rows(0).Item(8)
            End If

        End If
        If LastRow > 1 Then
            ProgressBar1.Maximum = LastRow
        End If
        Label14.Text = "Preparation des donnees"
        Label14.Refresh()
        ' ProgressBar1.Value runs from 0 to LastRow, so the maximum is set to LastRow to keep the
        ' last value within range.
        If LastRow > 0 Then
            ProgressBar1.Maximum = LastRow
        End If
        For Counter As Integer = 0 To LastRow
            Me.ProgressBar1.Value = Counter
            ' Lets the form repaint and process input between rows during a long export.
            Application.DoEvents()
            Me.ProgressBar1.Value = Counter

            ' creating rowfield and columnfield
            If Not ColFieldCode = ColFieldCodeBefore Then
                xlWorkSheet.Cells.Merge(Row, 0, 1, ColCount)
                xCell = xlWorkSheet.Cells(Row, 0)
                xCell.PutValue(RowFieldCode & " - " & ColFieldCode)
                xCell.SetStyle(TimeListTitleStyle)

                Row = Row + 1
                xcounter = 0
            End If

            ' Example: SUBCATEGORIA values "M1 x" and "M1 y" share the prefix "M1" and stay in one
            ' block, while a following "M2 z" opens a new block with fresh headings and numbering
            ' back at 1.
            If Not Strings.Left(ColFieldLib, 2) = Strings.Left(ColField, 2) Then
                xlWorkSheet.Cells.Merge(Row, 0, 1, ColCount)
                xCell = xlWorkSheet.Cells(Row, 0)
                xCell.PutValue(ColFieldLib)
                xCell.SetStyle(TimeListTitleStyle)

                Row = Row + 1

                xCell = xlWorkSheet.Cells(Row, 0)
                xCell.PutValue("No")
                xCell.SetStyle(BodyStyleCenterRight)
                xCell = xlWorkSheet.Cells(Row, 1)
                xCell.PutValue("Dorsal")
                xCell.SetStyle(BodyStyleCenterRight)
                xCell = xlWorkSheet.Cells(Row, 2)
                xCell.PutValue("Code")
                xCell.SetStyle(BodyStyleCenterRight)
                xCell = xlWorkSheet.Cells(Row, 3)
                xCell.PutValue("Nom")
                xCell.SetStyle(BodyStyleCenterRight)
                xCell = xlWorkSheet.Cells(Row, 4)
                xCell.PutValue("Categoria")
                xCell.SetStyle(BodyStyleCenterRight)
                xCell = xlWorkSheet.Cells(Row, 5)
                xCell.PutValue("Horas")
                xCell.SetStyle(BodyStyleCenterRight)
                xCell = xlWorkSheet.Cells(Row, 6)
                xCell.PutValue("Programas")
                xCell.SetStyle(BodyStyleCenterRight)
                xCell = xlWorkSheet.Cells(Row, 7)
                xCell.PutValue("No Prefecto")
                xCell.SetStyle(BodyStyleCenterRight)
                xcounter = 0
                Row = Row + 1
            End If
            ' Numbers rows within the current block, not across the sheet.
            xcounter = xcounter + 1

            xCell = xlWorkSheet.Cells(Row, 0)
            ' A null Disciplina marks the number with a trailing degree sign, so "3°" instead of
            ' "3".
            If IsDBNull(DataSet1.Tables("Athlete").Rows(Counter).Item(9)) Then
                xCell.PutValue(xcounter & "°")
            Else
                xCell.PutValue(CStr(xcounter))
            End If

            xCell.SetStyle(BodyStyle)

            xCell = xlWorkSheet.Cells(Row, 1)
            ' These three columns are expected to be non-null, because CStr on a DBNull raises
            ' InvalidCastException.
            xCell.PutValue(CStr(DataSet1.Tables("Athlete").Rows(Counter).Item(0)))
            xCell.SetStyle(BodyStyle)

            xCell = xlWorkSheet.Cells(Row, 2)
            xCell.PutValue(CStr(DataSet1.Tables("Athlete").Rows(Counter).Item(1)))
            xCell.SetStyle(BodyStyle)


            xCell = xlWorkSheet.Cells(Row, 3)
            xCell.PutValue(CStr(DataSet1.Tables("Athlete").Rows(Counter).Item(2)))
            xCell.SetStyle(BodyStyle)

            ' The Evento cell gets a second line, "Sportifo" if SUBCATEGORIA contains that word
            ' and "Participacion" otherwise. It is left empty when SUBCATEGORIA is null, and
            ' unwritten when Evento is null, though the cell is still styled.
            If Not IsDBNull(DataSet1.Tables("Athlete").Rows(Counter).Item(5)) Then
                xCell = xlWorkSheet.Cells(Row, 4)
                If Not IsDBNull(DataSet1.Tables("Athlete").Rows(Counter).Item(8)) Then
                    If InStr(DataSet1.Tables("Athlete").Rows(Counter).Item(8), "Sportifo") > 0 Then
                        xCell.PutValue(CStr(DataSet1.Tables("Athlete").Rows(Counter).Item(5)) & vbLf & "Sportifo")
                    Else
                        xCell.PutValue(CStr(DataSet1.Tables("Athlete").Rows(Counter).Item(5)) & vbLf & "Participacion")
                    End If
                Else
                    xCell.PutValue("")
                End If
                xCell.SetStyle(BodyStyle)
            Else
                xCell = xlWorkSheet.Cells(Row, 4)
                xCell.SetStyle(BodyStyle)
            End If


            If Not IsDBNull(DataSet1.Tables("Athlete").Rows(Counter).Item(6)) Then
                xCell = xlWorkSheet.Cells(Row, 5)
                xCell.PutValue(CStr(DataSet1.Tables("Athlete").Rows(Counter).Item(6)))
                xCell.SetStyle(BodyStyle)
            Else
                xCell = xlWorkSheet.Cells(Row, 5)
                xCell.SetStyle(BodyStyle)
            End If
            If Not IsDBNull(DataSet1.Tables("Athlete").Rows(Counter).Item(8)) Then
                EventCode = DataSet1.Tables("Athlete").Rows(Counter).Item(8)
                ' For matching values, "(Sportifo)" is removed and then every space is removed, so
                ' "Salto (Sportifo)" becomes "Salto" and "Tiempo Integral" becomes
                ' "TiempoIntegral". Other values are written unchanged.
                If InStr(EventCode, "Sportifo") > 0 Or InStr(EventCode, "Tiempo Integral") > 0 Then
                    EventCode = EventCode.Replace("(" & "Sportifo" & ")", "")
                    EventCode = EventCode.Replace(" ", "")
                End If
                xCell = xlWorkSheet.Cells(Row, 6)
                xCell.PutValue(EventCode)
                xCell.SetStyle(BodyStyle)

            End If

            If Not IsDBNull(DataSet1.Tables("Athlete").Rows(Counter).Item(9)) Then
                xCell = xlWorkSheet.Cells(Row, 7)
                ' Disciplina is written as the raw field value rather than converted to a string.
                xCell.PutValue(DataSet1.Tables("Athlete").Rows(Counter).Item(9))
                xCell.SetStyle(BodyStyle)
            Else
                xCell = xlWorkSheet.Cells(Row, 7)
                xCell.SetStyle(BodyStyle)
            End If
            Row = Row + 1

            ' Sets up the next iteration's comparisons: Before values come from this row and
            ' current values from the next one. On the last row nothing is read past the table's
            ' end.
            If Counter < LastRow Then

                If IsDBNull(DataSet1.Tables("Athlete").Rows(Counter).Item(3)) Then
                    RowFieldCodeBefore = ""
                Else
                    RowFieldCodeBefore = DataSet1.Tables("Athlete").Rows(Counter).Item(3)
                End If
                If IsDBNull(DataSet1.Tables("Athlete").Rows(Counter + 1).Item(3)) Then
                    RowFieldCode = ""
                Else
                    RowFieldCode = DataSet1.Tables("Athlete").Rows(Counter + 1).Item(3)
                End If

                If IsDBNull(DataSet1.Tables("Athlete").Rows(Counter).Item(7)) Then
                    ColFieldCodeBefore = ""
                Else
                    ColFieldCodeBefore = DataSet1.Tables("Athlete").Rows(Counter).Item(7)
                End If
                If IsDBNull(DataSet1.Tables("Athlete").Rows(Counter + 1).Item(7)) Then
                    ColFieldCode = ""
                Else
                    ColFieldCode = DataSet1.Tables("Athlete").Rows(Counter + 1).Item(7)
                End If

                If IsDBNull(DataSet1.Tables("Athlete").Rows(Counter).Item(8)) Then
                    ColField = ""
                Else
                    ColField = DataSet1.Tables("Athlete").Rows(Counter).Item(8)
                End If

                If IsDBNull(DataSet1.Tables("Athlete").Rows(Counter + 1).Item(8)) Then
                    ColFieldLib = ""
                Else
                    ColFieldLib = DataSet1.Tables("Athlete").Rows(Counter + 1).Item(8)
                End If

            End If


        Next Counter

    End Sub
#End Region

End Class
End Namespace

' My.Settings: the two settings that ItemProgamList reads (the project has no settings file).
Namespace My
    ''' <summary>
    ''' Supplies the two values read through My.Settings in the export.
    ''' </summary>
    Friend NotInheritable Class MySettings
        ''' <summary>
        ''' Used as the provider prefix that OpenFileName is appended to when the connection is
        ''' opened.
        ''' </summary>
        Public ReadOnly Property MicrosoftJetOLEDB As String = drareno.ConnStr1
        ''' <summary>
        ''' A fixed literal placed on the banner's second line, after the Sportifo value and a line
        ''' feed.
        ''' </summary>
        Public ReadOnly Property ProhramList As String = "竞赛日程表"
    End Class
    ''' <summary>
    ''' HideModuleName lets callers write My.Settings without naming this module.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleName()> Friend Module MySettingsProperty
        ''' <summary>
        ''' One shared instance serves every My.Settings access.
        ''' </summary>
        Friend ReadOnly Settings As New MySettings
    End Module
End Namespace
