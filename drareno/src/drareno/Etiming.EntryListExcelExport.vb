' Builds an Excel export of the entry list and provides database lookups for item codes. getITTYPE
' maps an item name and its type text to a fixed integer code. getitemLQMC and getItemTime each
' open their own Jet connection to OpenFileName and return the first matching value, or 3 when
' nothing matches. to_excel walks the rows of Grid3, fetches the matching SPORT_REC rows for each
' one, and writes them under a 13-column header with Aspose.Cells. The workbook is saved only
' after the database connection has been closed.
Imports System.Data.OleDb
Imports Aspose.Cells
Namespace drareno
Partial Public Class Etiming
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only the type "僧成" depends on the name and team count. For example, if getnum gives "5",
    ''' SportJFFS is 3 and SportWD is 8, then teamNum 10 returns 1 and teamNum 8 returns 2, because
    ''' the test is strictly greater. When Level is not above SportJFFS the result is 0.
    ''' </summary>
    Private Function getITTYPE(ByVal Itemname As String, ByVal ITEM_TypeName As String, ByVal teamNum As Integer) As Integer
        If ITEM_TypeName = "僧成" Then
            Dim Level As String
            Level = getnum(Itemname)
            If Int(Level) > Int(SportJFFS) Then
                Select Case teamNum
                    Case Is > SportWD
                        Return 1
                    Case Else
                        Return 2
                End Select
            Else
                Return 0
            End If
        ElseIf ITEM_TypeName = "短跑" Then
            ' A sprint name containing "后" gives 3. Any other sprint gives 4, which is also the
            ' fallback for unrecognised types, so the two cases can't be told apart by the result.
            If InStr(Itemname, "后") > 0 Then
                Return 3
            Else
                Return 4
            End If
        ElseIf ITEM_TypeName = "跳远" Then
            Return 5
        ElseIf ITEM_TypeName = "实心球" Then
            Return 7
        ElseIf ITEM_TypeName = "接力" Then
            Return 6
        Else
            Return 4
        End If
    End Function
    ''' <summary>
    ''' Returns ITEM_JHDM from the first row matching both name and type. When no row matches, it
    ''' returns 3.
    ''' </summary>
    Private Function getitemLQMC(ByVal Tname As String, ByVal Tgroup As String) As Integer
        Dim conn As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & OpenFileName)
        Dim ds As DataSet = New DataSet()
        conn.Open()
        Dim da As OleDbDataAdapter = New OleDbDataAdapter("SELECT ITEM_JHDM FROM ITEM_INFO WHERE ITEM_NAME=?" & _
                     " and item_type=?", conn)
        ' OleDb binds "?" placeholders by position, so the name must be added before the type.
        ' If() replaces Nothing with an empty string so the parameter always has a value.
        da.SelectCommand.Parameters.AddWithValue("?", If(Tname, ""))
        da.SelectCommand.Parameters.AddWithValue("?", If(Tgroup, ""))
        da.Fill(ds, "ITI")
        Dim RowsCount As Integer
        Dim ItemId As Integer
        RowsCount = ds.Tables("ITI").Rows.Count
        If RowsCount > 0 Then
            ItemId = ds.Tables("ITI").Rows(0)(0)
        Else
            ItemId = 3
        End If
        conn.Close()
        Return ItemId
    End Function
    ''' <summary>
    ''' Returns item_fml for the item. When there is no direct match and the name contains a space,
    ''' it retries in a second database under StartupPath, using the two halves of the name. Every
    ''' other miss returns 3.
    ''' </summary>
    Function getItemTime(ByVal Tname As String, ByVal Tgroup As String) As Integer
        Dim conn As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & OpenFileName)
        Dim ds As DataSet = New DataSet()
        conn.Open()
        Dim da As OleDbDataAdapter = New OleDbDataAdapter("SELECT itmng_info.item_fml from itmng_info where itmng_info.itmng_name=?" & _
                     " and item_type=?", conn)
        da.SelectCommand.Parameters.AddWithValue("?", If(Tname, ""))
        da.SelectCommand.Parameters.AddWithValue("?", If(Tgroup, ""))
        da.Fill(ds, "ITI")
        Dim RowsCount As Integer
        Dim Formul As Integer
        RowsCount = ds.Tables("ITI").Rows.Count
        If RowsCount > 0 Then
            Formul = ds.Tables("ITI").Rows(0)(0)
        Else
            If InStr(Tname, " ") > 0 Then

                Dim sPath As String = System.Windows.Forms.Application.StartupPath & "\¾ÛÆ½ÌÆ.mdb"
                Dim conn2 As OleDbConnection = _
                New OleDbConnection( _
                "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & sPath)
                Dim newstr As String = ""
                Dim newstr2 As String = ""
                ' The name is split at the first space only. For "A B C", InStr gives 2, so newstr
                ' is "A" and newstr2 is Right(name, 5 - 2) = "B C".
                newstr = Strings.Left(Tname, InStr(Tname, " ") - 1)
                newstr2 = Strings.Right(Tname, Len(Tname) - InStr(Tname, " "))
                ds.Clear()
                ' A fresh DataSet is used so the retry fills a new "ITI" table and does not mix
                ' with the empty result of the first query.
                ds = New DataSet()
                ' conn2 is never opened explicitly; DataAdapter.Fill opens a closed connection and
                ' closes it again afterwards.
                Dim da2 As OleDbDataAdapter = New OleDbDataAdapter("SELECT itmng_info.item_fml from itmng_info where itmng_info.itmng_name=?" & " AND tgnm=?", conn2)
                ' The text after the space binds to itmng_name and the text before it to tgnm,
                ' matching the placeholder order.
                da2.SelectCommand.Parameters.AddWithValue("?", newstr2)
                da2.SelectCommand.Parameters.AddWithValue("?", newstr)
                da2.Fill(ds, "ITI")
                RowsCount = ds.Tables("ITI").Rows.Count
                If RowsCount > 0 Then
                    Formul = ds.Tables("ITI").Rows(0)(0)
                Else
                    Formul = 3
                End If
            Else
                Formul = 3
            End If

        End If
        conn.Close()
        Return Formul
    End Function
    ''' <summary>
    ''' The user picks the target file, and an existing file is deleted first. The sub then writes
    ''' one header row and one data row per SPORT_REC match for each usable grid row, and saves the
    ''' workbook in a format chosen from the extension.
    ''' </summary>
    Private Sub to_excel()
        Dim Savename As String
        Dim Savemsg As DialogResult
        Dim sfile As New SaveFileDialog
        sfile.Title = "±£´æExcel°æ±¾Ê×¾öÆõ±í"
        sfile.InitialDirectory = FileDBPath
        sfile.FileName = Sportifo & ".xls"
        sfile.Filter = "EXCEL(*.xls)|*.xls"
        Savemsg = sfile.ShowDialog(Me)
        Savename = sfile.FileName
        If sfile.FileName <> "" And Savemsg = Windows.Forms.DialogResult.OK Then
            Dim outfile As String
            outfile = sfile.FileName
            If System.IO.File.Exists(outfile) = True Then
                Try
                    ' If the existing file can't be deleted, for example because it is open, a
                    ' message is shown and the sub exits before any export work begins.
                    Kill(outfile)
                Catch excpt As Exception
                    MsgBox("ÎÄ¼þÕýÔÚ±»Ê¹ÓÃ£¬ÇëÏÈ¹Ø±Õ£¡", MsgBoxStyle.Critical, "ÌáÊ¾")
                    Exit Sub
                End Try
            End If
            Panel2.Visible = True

            Dim book As New Workbook
            Dim sheet As Worksheet
            sheet = book.Worksheets(0)
            sheet.Name = "Sportifo"
            ' Row 0 holds the headers for columns 0 to 12. The widths set here last only for
            ' columns that no data row later overrides, since each data row sets smaller widths.
            Dim xlCell As Cell = sheet.Cells(0, 0)
            xlCell.PutValue("³¡´Î´úÂë")
            sheet.Cells.SetColumnWidth(0, 100)
            xlCell = sheet.Cells(0, 1)
            xlCell.PutValue("ÏîÄ¿´úÂë")
            sheet.Cells.SetColumnWidth(1, 100)
            xlCell = sheet.Cells(0, 2)
            xlCell.PutValue("ÐÔ±ð")
            sheet.Cells.SetColumnWidth(2, 80)
            xlCell = sheet.Cells(0, 3)
            xlCell.PutValue("ÏîÄ¿ÃèÊö")
            sheet.Cells.SetColumnWidth(3, 140)
            xlCell = sheet.Cells(0, 4)
            xlCell.PutValue("ÐÕÃû")
            sheet.Cells.SetColumnWidth(4, 80)
            xlCell = sheet.Cells(0, 5)
            xlCell.PutValue("×÷·Ï±ê¼Ç")
            sheet.Cells.SetColumnWidth(5, 120)
            xlCell = sheet.Cells(0, 6)
            xlCell.PutValue("ÅÜµÀ/Ë³Ðò")
            sheet.Cells.SetColumnWidth(6, 100)
            xlCell = sheet.Cells(0, 7)
            xlCell.PutValue("×é±ð")
            sheet.Cells.SetColumnWidth(7, 80)
            xlCell = sheet.Cells(0, 8)
            xlCell.PutValue("ÏîÄ¿ºÅÂë")
            sheet.Cells.SetColumnWidth(8, 80)
            xlCell = sheet.Cells(0, 9)
            xlCell.PutValue("µ¥Î»")
            sheet.Cells.SetColumnWidth(9, 80)
            xlCell = sheet.Cells(0, 10)
            xlCell.PutValue("×ªÀ­³ÌÐòºÅ")
            sheet.Cells.SetColumnWidth(10, 80)
            xlCell = sheet.Cells(0, 11)
            xlCell.PutValue("ÐÕÃû/ÀÖÅÓ/Ë¢±ÈÁÁ")
            sheet.Cells.SetColumnWidth(11, 100)
            xlCell = sheet.Cells(0, 12)
            xlCell.PutValue("ÅÐ¶¨×éºÅ")
            sheet.Cells.SetColumnWidth(12, 80)
            Dim conn As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & OpenFileName)
            Dim ds As DataSet = New DataSet()
            ' rct is the next free sheet row. It starts below the header and advances once per
            ' database row, not once per grid row.
            Dim rct As Integer = 1
            Dim reci As Integer = 0
            Dim Idcard As String = ""
            Dim Tgroup As String = ""
            Dim Itemname3 As String = ""
            Dim fbstr As String = ""
            Dim Itemname4 As String = ""
            Dim teamcount As Integer = 0
            conn.Open()
            Try
            ' The grid loop starts at index 1, so a maximum of Rows - 1 keeps Value = i within
            ' range.
            ProgressBar1.Maximum = Grid3.Rows - 1
            ProgressBar1.Value = 0
            For i As Integer = 1 To Grid3.Rows - 1

                Dim str1 As String
                Dim str2 As String
                Dim str3 As String
                Dim strcmd As String
                str1 = Grid3.Cell(i, 4).Text
                str2 = Grid3.Cell(i, 5).Text
                str3 = Grid3.Cell(i, 6).Text

                ' teamcount goes up whenever column 1 or column 2 differs from the previous grid
                ' row. Rows (A,x), (A,x), (B,x) get 1, 1, 2. The check runs before the empty-cell
                ' test, so skipped rows still move the count.
                If Grid3.Cell(i, 1).Text <> Itemname3 Or Grid3.Cell(i, 2).Text <> fbstr Then
                    teamcount = teamcount + 1
                End If
                ProgressBar1.Value = i

                Itemname3 = Grid3.Cell(i, 1).Text
                fbstr = Grid3.Cell(i, 2).Text
                Itemname4 = Grid3.Cell(i, 3).Text
                ' A query runs only when all three key cells are filled.
                If str1 <> "" And str2 <> "" And str3 <> "" Then
                    strcmd = "SELECT * FROM SPORT_REC WHERE SPORT_ITEMID=? and sport_nom=? and id_no=?"
                    ' Clearing empties the existing "SPT" table; without it, each Fill would
                    ' append to the previous grid row's results.
                    ds.Clear()
                    Dim da As OleDbDataAdapter = New OleDbDataAdapter(strcmd, conn)
                    da.SelectCommand.Parameters.AddWithValue("?", str1)
                    ' sport_nom is bound as a number, so a non-numeric cell makes CDbl throw. The
                    ' Finally block still closes the connection.
                    da.SelectCommand.Parameters.AddWithValue("?", CDbl(str2))
                    da.SelectCommand.Parameters.AddWithValue("?", str3)
                    da.Fill(ds, "SPT")
                    Dim RowsCount As Integer
                    RowsCount = ds.Tables("SPT").Rows.Count
                    If RowsCount > 0 Then
                        For reci = 0 To RowsCount - 1
                            xlCell = sheet.Cells(rct, 0)
                            xlCell.PutValue(SportCD)
                            sheet.Cells.SetColumnWidth(0, 8)
                            xlCell = sheet.Cells(rct, 1)
                            xlCell.PutValue(str1)
                            sheet.Cells.SetColumnWidth(1, 8)
                            xlCell = sheet.Cells(rct, 2)
                            xlCell.PutValue(getsex(str1))
                            sheet.Cells.SetColumnWidth(2, 6)
                            ' Columns 3 and 4 are derived from ID_NO through IdToCard and
                            ' IdToName, and stay blank when ID_NO is null.
                            If Not IsDBNull(ds.Tables("SPT").Rows(reci)("ID_NO")) Then
                                Idcard = ds.Tables("SPT").Rows(reci)("ID_NO")
                                xlCell = sheet.Cells(rct, 3)
                                xlCell.PutValue(IdToCard(Idcard))
                                sheet.Cells.SetColumnWidth(3, 15)
                                xlCell = sheet.Cells(rct, 4)
                                xlCell.PutValue(IdToName(Idcard))
                                sheet.Cells.SetColumnWidth(4, 6)
                            End If


                            If Not IsDBNull(ds.Tables("SPT").Rows(reci)("SPORT_REL")) Then
                                xlCell = sheet.Cells(rct, 5)
                                xlCell.PutValue(ds.Tables("SPT").Rows(reci)("SPORT_REL"))
                                sheet.Cells.SetColumnWidth(5, 15)
                            End If

                            xlCell = sheet.Cells(rct, 6)
                            xlCell.PutValue(str2)
                            sheet.Cells.SetColumnWidth(6, 8)
                            xlCell = sheet.Cells(rct, 7)
                            xlCell.PutValue(str3)
                            sheet.Cells.SetColumnWidth(7, 6)
                            xlCell = sheet.Cells(rct, 8)
                            xlCell.PutValue(teamcount)
                            sheet.Cells.SetColumnWidth(8, 8)
                            If Not IsDBNull(ds.Tables("SPT").Rows(reci)("COEFFICIENT")) Then
                                Tgroup = ds.Tables("SPT").Rows(reci)("COEFFICIENT")
                                xlCell = sheet.Cells(rct, 9)
                                ' When COEFFICIENT contains an underscore, only the second segment
                                ' is written: "X_Y_Z" gives "Y".
                                If InStr(Tgroup, "_") > 0 Then
                                    Dim wordArr() As String
                                    wordArr = Tgroup.Split("_"c)
                                    xlCell.PutValue(wordArr(1))
                                Else
                                    xlCell.PutValue(Tgroup)
                                End If
                                sheet.Cells.SetColumnWidth(9, 6)
                            End If

                            If Not IsDBNull(ds.Tables("SPT").Rows(reci)("SPORT_LAP")) Then
                                xlCell = sheet.Cells(rct, 10)
                                xlCell.PutValue(ds.Tables("SPT").Rows(reci)("SPORT_LAP"))
                                sheet.Cells.SetColumnWidth(10, 6)
                            End If
                            xlCell = sheet.Cells(rct, 11)
                            ' Column 11 combines grid columns 1 and 3 with a slash.
                            xlCell.PutValue(Itemname3 & "/" & Itemname4)
                            sheet.Cells.SetColumnWidth(11, 8)
                            If Not IsDBNull(ds.Tables("SPT").Rows(reci)("SPORT_GROUP")) Then
                                xlCell = sheet.Cells(rct, 12)
                                xlCell.PutValue(ds.Tables("SPT").Rows(reci)("SPORT_GROUP"))
                                sheet.Cells.SetColumnWidth(12, 8)
                            End If
                            rct = rct + 1
                        Next
                    End If


                End If

            Next
            Finally
            ' Closing in Finally releases the connection even when a query or conversion inside
            ' the loop throws.
            conn.Close()
            End Try
            Panel2.Visible = False
            Dim str_ty As String
            ' The extension check is case-sensitive. "a.xls" is saved in the 97-2003 format, while
            ' "a.XLS" or any other ending is saved as xlsx content.
            str_ty = Strings.Right(outfile, 4)
            If str_ty = ".xls" Then
                book.Save(outfile, SaveFormat.Excel97To2003)
            Else
                book.Save(outfile, SaveFormat.Excel2007Xlsx)
            End If

            MsgBox("ÄúµÄÊý¾ÝÒÑ¾­¼Ç¼µ½" & outfile, MsgBoxStyle.Information, "ÌáÊ¾")

        End If

    End Sub
End Class
End Namespace
