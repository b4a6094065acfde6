' Imports a competition entry sheet from an Excel workbook into a FlexCell grid, then checks each
' grid row against an OLE DB database. Load sets up the nine grid columns and swaps the main
' window's help text, and FormClosed puts it back through the shared oldhelp value. Button1 reads
' the second worksheet for the item name and the first worksheet for its header fields and its
' entry rows, starting at row 5. For each row it builds, in column 6, a tab-separated list of the
' row 4 headers whose cells are filled. Button2 runs after that import: it splits each column 6
' list, looks every name up in the unit and dataitem tables, and writes into column 7 either the
' names it cannot match or an insert mark.
Imports System.Data.OleDb
Imports FlexCell
Imports System.Drawing.Imaging
Imports System.Windows.Forms
Imports System.Drawing.Printing
Imports AsposeBarCode = Aspose.BarCode
Namespace drareno
Partial Public Class ExcelToItem
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Row 0 holds the headers set in Load, and each imported sheet row adds one grid row, so data
    ''' rows run from 1 to Rows - 1.
    ''' </summary>
    Friend WithEvents Grid1 As FlexCell.Grid
    ''' <summary>
    ''' Item name read from the second worksheet; Button2 needs it non-empty and uses it as the
    ''' sport name in its unit lookups.
    ''' </summary>
    Friend WithEvents TextBoxItem As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Unit name from sheet cell (0,1); if it is empty, no rows are imported, and Button2 uses it
    ''' in its first unit lookup.
    ''' </summary>
    Friend WithEvents TextBoxUnit As System.Windows.Forms.TextBox
    ''' <summary>
    ''' This file only writes these boxes, filling them from header cells of the first worksheet.
    ''' </summary>
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox

    Public Declare Function SendMessage Lib "user32" Alias "SendMessageA" _
   (ByVal hWnd As Integer, _
   ByVal wMsg As Integer, _
   ByVal wParam As Integer, _
   ByVal lParam As Integer) As Integer
    ''' <summary>
    ''' On uMsg 1 it sends message &amp;H466 with wParam 1, and on uMsg 2 message &amp;H464 with
    ''' wParam 0, each time passing lpData through; other values send nothing, and the function
    ''' returns 0 since no result is assigned.
    ''' </summary>
    Public Function BrowseCallBackProc(ByVal hWnd As Integer, _
                                   ByVal uMsg As Integer, _
                                   ByVal lParam As Integer, _
                                   ByVal lpData As Integer) As Integer
        Try
            Select Case uMsg
                Case 1
                    SendMessage(hWnd, &H466, 1, lpData)
                Case 2
                    SendMessage(hWnd, &H464, 0, lpData)
            End Select
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' The result is set before Close so that a caller which opened the form with ShowDialog reads
    ''' OK.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Same as OK_Button_Click but reports Cancel.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            Dim wh As String = FileINEXCEL

            makedir(wh)

            Dim openDialog As New OpenFileDialog

            openDialog.InitialDirectory = wh
            openDialog.Filter = "Excel ไฟล์|*.xls;*.xlsx"
            ' Cancelling leaves FileName empty, so the If below skips the import and the grid
            ' keeps its rows.
            openDialog.ShowDialog(Me)

            Dim cnn2 As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & OpenFileName)
            Dim ds2 As New DataSet

            Dim fileName As String = openDialog.FileName


            If fileName <> "" Then
                Dim workbook As New Aspose.Cells.Workbook(fileName)
                Dim worksheet As Aspose.Cells.Worksheet = workbook.Worksheets(0)
                Dim workItem As Aspose.Cells.Worksheet = workbook.Worksheets(1)
                ' MaxDataRow and MaxDataColumn are zero-based indexes of the last filled row and
                ' column, so the loops below include them.
                Dim MaxColumn As Long = worksheet.Cells.MaxDataColumn
                Dim MaxRow As Long = worksheet.Cells.MaxDataRow

                Dim maxcol As Long = worksheet.Cells.MaxDataColumn
                Dim maxrow2 As Long = worksheet.Cells.MaxDataRow

                ' Drops earlier data rows but keeps header row 0, so each import replaces the
                ' previous one.
                Grid1.Rows = 1
                Dim cell As Aspose.Cells.Cell

                Dim bt31 As Boolean

                ' Cells(row, column) is zero-based and row 4 is the header row. If its column 1
                ' text equals the grid's column 1 caption, the sheet carries a per-row count to
                ' copy.
                cell = worksheet.Cells(4, 1)


                If cell.Value = "จำนวนนักกีฬา" Then
                    bt31 = True
                Else
                    bt31 = False

                End If

                ' If the column 3 header equals the grid's column 3 caption, this layout reads the
                ' three header fields from column 4; otherwise they come from column 5.
                If worksheet.Cells(4, 3).Value = "ลงทะเบียน" Then

                    TextBox3.Text = Trim(worksheet.Cells(2, 4).Value)
                    TextBox5.Text = Trim(worksheet.Cells(1, 4).Value)
                    TextBox6.Text = Trim(worksheet.Cells(0, 4).Value)
                Else

                    TextBox3.Text = Trim(worksheet.Cells(2, 5).Value)
                    TextBox5.Text = Trim(worksheet.Cells(1, 5).Value)
                    TextBox6.Text = Trim(worksheet.Cells(0, 5).Value)

                End If

                TextBoxUnit.Text = Trim(worksheet.Cells(0, 1).Value)
                TextBoxItem.Text = Trim(workItem.Cells(1, 1).Value)
                TextBox1.Text = Trim(worksheet.Cells(1, 1).Value)
                TextBox2.Text = Trim(worksheet.Cells(2, 1).Value)
                TextBox4.Text = Trim(worksheet.Cells(3, 1).Value)
                ' Without a unit name nothing is imported; data rows start at 5, just below the
                ' header row.
                If TextBoxUnit.Text <> "" Then
                    Dim i2 As Long
                    Dim i As Long
                    For i2 = 5 To MaxRow
                        Dim unit As String = Trim(worksheet.Cells(i2, 2).Value)
                        ' Rows with an empty column 2 are skipped and add no grid row.
                        If unit <> "" Then
                            Dim sex As String = ""
                            Grid1.AddItem("", True)
                            ' The placeholder unit text is replaced by the workbook's own unit
                            ' name, with 1 in grid column 5. Any other unit gets 30 there and,
                            ' when the count column exists, the count from sheet column 1.
                            If unit = "ใส่ยูนิต/กลุ่ม" Then
                                Grid1.Cell(Grid1.Rows - 1, 2).Text = TextBoxUnit.Text

                                Grid1.Cell(Grid1.Rows - 1, 5).Text = "1"

                            Else
                                If bt31 Then
                                    Grid1.Cell(Grid1.Rows - 1, 1).Text = Trim(worksheet.Cells(i2, 1).Value)
                                End If
                                Grid1.Cell(Grid1.Rows - 1, 2).Text = unit

                                Grid1.Cell(Grid1.Rows - 1, 5).Text = "30"

                            End If

                            ' Only the texts ชาย, หญิง and เสมอภาค are copied to grid column 4;
                            ' any other value leaves it empty, and Button2 passes that emptiness
                            ' on to getsexgroup.
                            Dim group As String = Trim(worksheet.Cells(i2, 0).Value)
                            If group = "ชาย" Then
                                Grid1.Cell(Grid1.Rows - 1, 4).Text = "ชาย"
                            ElseIf group = "หญิง" Then
                                Grid1.Cell(Grid1.Rows - 1, 4).Text = "หญิง"

                            ElseIf group = "เสมอภาค" Then
                                Grid1.Cell(Grid1.Rows - 1, 4).Text = "เสมอภาค"

                            End If

                            ' With the registration column, column 3 is copied as is and the list
                            ' scan starts at column 4; otherwise column 3 is part of the list.
                            If worksheet.Cells(4, 3).Value = "ลงทะเบียน" Then
                                Grid1.Cell(Grid1.Rows - 1, 3).Text = worksheet.Cells(i2, 3).Value
                                For i = 4 To MaxColumn


                                    ' Each filled cell adds a tab and that column's row 4 header.
                                    ' Filled cells under headers A and C give tab A tab C, always
                                    ' with a leading tab.
                                    If Trim(worksheet.Cells(i2, i).Value) <> "" Then
                                        sex = sex & vbTab & Trim(worksheet.Cells(4, i).Value)

                                    End If

                                Next
                            Else
                                For i = 3 To MaxColumn


                                    If Trim(worksheet.Cells(i2, i).Value) <> "" Then
                                        sex = sex & vbTab & Trim(worksheet.Cells(4, i).Value)

                                    End If

                                Next
                            End If

                            ' An empty list here makes Button2 give the row its no-list marker.
                            Grid1.Cell(Grid1.Rows - 1, 6).Text = sex


                        End If
                    Next
                Else
                    MsgBox("ท่านยังลงชื่อหน่วยในการข่งขันไม่ครบ", MsgBoxStyle.Critical, "ผิดพลาด")
                End If
            End If

        Catch ex As Exception
            ' Any exception during the import shows the same message as a missing unit name.
            MsgBox("ท่านยังลงชื่อหน่วยในการข่งขันไม่ครบ", MsgBoxStyle.Critical, "ผิดพลาด")

        End Try

    End Sub

    Private Sub ExcelToItem_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed


        ' Restores the help text saved by ExcelToItem_Load, so it relies on Load having run first.
        SpcmsMain.textboxhelp.Text = oldhelp

    End Sub

    Private Sub ExcelToItem_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        ' Column 0 holds no data and columns 1 to 8 hold the fields captioned below; ExtendLastCol
        ' stretches column 8, whose width is not set.
        Me.Grid1.Cols = 9
        Grid1.ExtendLastCol = True

        Grid1.Column(0).Width = 15
        Grid1.Column(1).Width = 40
        Grid1.Column(2).Width = 60
        Grid1.Column(3).Width = 100
        Grid1.Column(4).Width = 80
        Grid1.Column(5).Width = 60
        Grid1.Column(6).Width = 120
        Grid1.Column(7).Width = 120


        Grid1.Cell(0, 1).Text = "จำนวนนักกีฬา"
        Grid1.Cell(0, 2).Text = "หน่วย"
        Grid1.Cell(0, 3).Text = "ลงทะเบียน"
        Grid1.Cell(0, 4).Text = "เพศ"
        Grid1.Cell(0, 5).Text = "จำนวน ค.น/ท"
        Grid1.Cell(0, 6).Text = "จำนวน ค.น/ส"
        Grid1.Cell(0, 7).Text = "รายการ บัว"
        Grid1.Cell(0, 8).Text = "รายการที่ตัด"

        ' The help text is saved in the shared oldhelp before being replaced, so FormClosed can
        ' restore it.
        oldhelp = SpcmsMain.textboxhelp.Text
        SpcmsMain.textboxhelp.Text = "<*-*>หน่วย หมายถึง หน่วยรถ เทศบาล หรือ กลุ่มที่แยกแต่ละหน่วย ออกจากกัน เช่น หน่วยย่อย กชอ เทศบาล จังหวัด <*-*>จำนวน ค.น/ส หมายถึง จำนวนครั้งที่นักกีฬาจะทำได้ในการแข่งขัน <*-*>จำนวน ค.น/ส หมายถึง จำนวนสนามของแต่ละระบบ ยกเว้นทั้งสองระบบ เช่น แบบแบ่งกลุ่มและ แบบน็อกจะมี 2 สนาม"

    End Sub

    ''' <summary>
    ''' Checks each imported grid row against the database at OpenFileName and writes the outcome to
    ''' column 7: unmatched names, a marker for a missing list or unit, or insert.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim xi As Integer
        Dim cnn2 As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & OpenFileName)
        Dim ds2 As New DataSet
        Dim ds21 As New DataSet
        Dim da2 As OleDb.OleDbDataAdapter
        Dim da21 As OleDb.OleDbDataAdapter



        cnn2.Open()
        Dim txt1 As String
        txt1 = ""
        Dim sql As String
        sql = "SELECT * FROM  dataitem  ORDER BY instr "

        da2 = New OleDbDataAdapter(sql, cnn2)
        ds2 = New DataSet
        da2.Fill(ds2, "dataitem")

        Dim i As Integer

        ' Builds txt1 as tab-led pairs, column 1 then column 0 of each row. For rows (X1, Y1) and
        ' (X2, Y2) it reads tab Y1 tab X1 tab Y2 tab X2, and the name check below searches this
        ' string.
        For i = 0 To ds2.Tables("dataitem").Rows.Count - 1 'For each row

            txt1 = txt1 + vbTab + ds2.Tables("dataitem").Rows(i).Item(1) + vbTab + ds2.Tables("dataitem").Rows(i).Item(0)
        Next
        ' Emptying the tables lets ds2 be reused for the unit lookup.
        ds2.Clear()
        If Trim(TextBoxItem.Text) <> "" And Trim(TextBoxUnit.Text) <> "" Then
            Dim unit As String = TextBoxUnit.Text
            Dim sport As String = Trim(TextBoxItem.Text)

            ' ProUnitItem decides whether the unit must also be recorded for this item; without
            ' it, any record with the unit name counts.
            If ProUnitItem Then
                da2 = New OleDbDataAdapter("SELECT  *  FROM  unit  where unitname  = ? and spname  = ? ", cnn2)
                da2.SelectCommand.Parameters.AddWithValue("@unitname", unit)
                da2.SelectCommand.Parameters.AddWithValue("@spname", sport)
            Else
                da2 = New OleDbDataAdapter("SELECT  *  FROM  unit  where unitname  = ? ", cnn2)
                da2.SelectCommand.Parameters.AddWithValue("@unitname", unit)
            End If
            da2.Fill(ds2, "unit")
            i = ds2.Tables("unit").Rows.Count

            ' With no matching unit, every row's column 6 list is wiped, so a later run gives
            ' every row the no-list marker.
            If i < 1 Then
                MsgBox("คุณยังไม่ได้เลือกหน่วย" & vbCrLf & sport & " ยังไม่ถูกสร้าง", MsgBoxStyle.Critical, "No program")
                For xi = 1 To Grid1.Rows - 1
                    Grid1.Cell(xi, 6).Text = ""
                Next

            Else

                Dim indexgroup As Integer = 0
                For xi = 1 To Grid1.Rows - 1


                    ' An empty list is tested before an empty unit, so a row missing both gets the
                    ' first marker.
                    If Trim(Grid1.Cell(xi, 6).Text) = "" Then
                        Grid1.Cell(xi, 7).Text = "ไม่มี ค.น/ท"
                    ElseIf Trim(Grid1.Cell(xi, 2).Text) = "" Then
                        Grid1.Cell(xi, 7).Text = "ช่องหน่วยว่าง"
                    Else

                        ' Tabs become commas; the list's leading tab is dropped, or the loop
                        ' below would stop at its first pass.
                        Dim s As String = Mid(Replace(Grid1.Cell(xi, 6).Text, vbTab, ","), 2)
                        Grid1.Cell(xi, 7).Text = ""


                        ' Starting at 2 only lets the loop enter its first pass; each pass then
                        ' sets it from the real comma position.
                        Dim commaPos As Integer = 2
                        Dim namefind As String

                        Dim le As Integer
                        indexgroup = 0
                        le = s.Length
                        ' Each pass appends a comma, takes the text before the first comma as one
                        ' name and keeps the rest. For A,B the passes yield A with rest B, then B
                        ' with a lone comma left, then an empty name, after which the comma is
                        ' first and the loop ends.
                        While commaPos > 1 And le > 1

                            s = Trim(s) & ","
                            le = s.Length
                            commaPos = InStr(s, ",")


                            namefind = Microsoft.VisualBasic.Left(s, commaPos - 1)


                            If Trim(namefind) <> "" Then
                                indexgroup = indexgroup + 1
                                Dim sex As String

                                ' getsexgroup maps the row's column 4 text and the item name to
                                ' the spname to look up. find is that value with หญิง and ชาย
                                ' replaced by เสมอภาค, and it is matched against the dataitem
                                ' pairs.
                                sex = getsexgroup(Grid1.Cell(xi, 4).Text, Trim(TextBoxItem.Text))

                                Dim find As String = Replace(sex, "หญิง", "เสมอภาค")
                                find = Replace(find, "ชาย", "เสมอภาค")

                                da21 = New OleDbDataAdapter("SELECT  *  FROM  unit  where unitname  = ?  and spname  = ? ", cnn2)
                                da21.SelectCommand.Parameters.AddWithValue("@unitname", Trim(namefind))
                                ' If(sex, "") sends an empty string when getsexgroup returns
                                ' Nothing.
                                da21.SelectCommand.Parameters.AddWithValue("@spname", If(sex, ""))
                                da21.Fill(ds21, "unit")
                                i = ds21.Tables("unit").Rows.Count

                                ' A name is flagged only when it has no unit record for this
                                ' spname and txt1 holds no tab find tab name sequence.
                                If i < 1 Then
                                    Dim ssf As String = vbTab & find & vbTab & Trim(namefind)
                                    If InStr(txt1, ssf) <= 0 Then
                                        Grid1.Cell(xi, 7).Text = Grid1.Cell(xi, 7).Text & vbTab & namefind & "(ยังไม่มี ค.น/ท)"

                                    End If

                                End If
                                ' Fill adds to the existing table, so clearing after each name
                                ' keeps the count above limited to this name's rows.
                                ds21.Clear()
                            End If

                            ' le was measured after the appended comma, so this keeps everything
                            ' after the comma just consumed.
                            s = Microsoft.VisualBasic.Right(s, le - commaPos)

                        End While

                        ' A row with nothing flagged is marked "insert", the mark OK_Button imports.
                        If Grid1.Cell(xi, 7).Text = "" Then
                            Grid1.Cell(xi, 7).Text = "insert"
                        End If

                    End If

                Next


            End If
            ds21 = Nothing
            da21 = Nothing
            ds2 = Nothing

            da2 = Nothing
            cnn2.Close()
        End If

    End Sub


End Class
End Namespace
