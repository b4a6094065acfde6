' Edits the space-separated values stored in the ЧАСТОК table of the Access file at OpenFileName
' for the group, item and item type currently chosen on ItemCheck. On load, an item whose name
' starts with "БГ" has its matching records read into Grid1, one row each, with the stored value
' split over four cells and the record ID kept in column 7; any other item shows a message and
' closes the dialog. On OK, the four cells of each row are joined back with spaces and written by
' one UPDATE per row, matched by the same three ItemCheck values.
Namespace daldevia
Public Class DialogJLBS
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim GROUPCHECK As String, ITEMCHECKNAME As String, ITEMCHECKTYPE As String
        GROUPCHECK = Trim(ItemCheck.ComboBoxGroup.Text)
        ITEMCHECKNAME = Trim(ItemCheck.ComboBoxItem.Text)
        ITEMCHECKTYPE = Trim(ItemCheck.ComboBoxItemType.Text)

        'Open connection to Access database file
        Dim Connection As OleDb.OleDbConnection = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & OpenFileName)
        Connection.Open()

        'Execute UPDATE Statement s to modify the NewDB database 
        Dim i As Integer, SQLUPDATE As String, SUM5 As String, YCHASTOK As String
        Dim strSqlupdate As OleDb.OleDbCommand
        Try
        ' Row 0 is the header row built in Load, so data rows run from 1 to Rows - 1.
        For i = 1 To Grid1.Rows - 1

            ' Cells 3 to 6 are joined with single spaces, the same layout Load splits apart; for
            ' example "10", "5", "", "" becomes "10 5  ".
            SUM5 = Grid1.Cell(i, 3).Text & " " & Grid1.Cell(i, 4).Text & " " & Grid1.Cell(i, 5).Text & " " & Grid1.Cell(i, 6).Text
            If SUM5 = "" Then
                SQLUPDATE = "UPDATE ЧАСТОК SET ЧАСТОК=? WHERE ЧАСТОК=? and ПОРОДА=? and ВИДСПОРТА=?;"
            Else
                SQLUPDATE = "UPDATE ЧАСТОК SET ЧАСТОК=?" & "," & "ВИД=? WHERE ЧАСТОК=? and ПОРОДА=? and ВИДСПОРТА=?;"
            End If

            strSqlupdate = New OleDb.OleDbCommand(SQLUPDATE, Connection)
            ' OleDb binds "?" placeholders by position, not by name, so the order of these
            ' AddWithValue calls must match the order of "?" in SQLUPDATE. SUM5 is added only for
            ' the statement that has the extra placeholder.
            If SUM5 <> "" Then strSqlupdate.Parameters.AddWithValue("?", SUM5)
            strSqlupdate.Parameters.AddWithValue("?", Grid1.Cell(i, 7).Text)
            strSqlupdate.Parameters.AddWithValue("?", ITEMCHECKNAME)
            strSqlupdate.Parameters.AddWithValue("?", ITEMCHECKTYPE)
            strSqlupdate.Parameters.AddWithValue("?", GROUPCHECK)
            strSqlupdate.ExecuteNonQuery()
        Next
        strSqlupdate = Nothing
        Finally
        ' The connection is closed even when an UPDATE throws. The exception then leaves the
        ' handler before DialogResult is set, so the dialog stays open.
        Connection.Close()
        End Try

        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub DialogJLBS_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim GROUPCHECK As String, ITEMCHECKNAME As String, ITEMCHECKTYPE As String, ITEMCHECK_ID As String
        GROUPCHECK = Trim(ItemCheck.ComboBoxGroup.Text)
        ITEMCHECKNAME = Trim(ItemCheck.ComboBoxItem.Text)
        ITEMCHECKTYPE = Trim(ItemCheck.ComboBoxItemType.Text)
        Label1.Text = ITEMCHECKNAME & " : БАЛЛ СТОИМОСТЬ"


        Dim SQLSELECT_1 As String = "", WHERECHECK As String = ""

        Dim I As Integer = 0, J As Integer, AQ As String, KT() As String, L As String, COUNT As Integer

        ' Only items whose name begins with "БГ" get a table. Any other item falls through to the
        ' message and Close below.
        If Microsoft.VisualBasic.Left(ITEMCHECKNAME, 2) = "БГ" Then
            'Открываем соединение
            Dim Connection As OleDb.OleDbConnection = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & OpenFileName)
            Dim SalesOrdersDS As DataSet = New DataSet()
            Connection.Open()
            Try
            SQLSELECT_1 = "Select * from ЧАСТОК where " & Chr(91) & "ЧАСТОК" & Chr(93) & "=? AND " & Chr(91) & "ВИДСПОРТА" & Chr(93) & "=? AND " & Chr(91) & "ПОРОДА" & Chr(93) & "=?"
            Dim SalesOrdersCMD As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(SQLSELECT_1, Connection)
            SalesOrdersCMD.SelectCommand.Parameters.AddWithValue("?", ITEMCHECKNAME)
            SalesOrdersCMD.SelectCommand.Parameters.AddWithValue("?", GROUPCHECK)
            SalesOrdersCMD.SelectCommand.Parameters.AddWithValue("?", ITEMCHECKTYPE)
            SalesOrdersCMD.Fill(SalesOrdersDS, "ЧАСТОК")
            Finally
            Connection.Close()
            End Try

            I = SalesOrdersDS.Tables("ЧАСТОК").Rows.Count - 1

            With Grid1

                .Cols = 8

                .Rows = 1
                .Row(0).Height = 30
                .Column(0).Width = 40
                .Column(1).Width = 100
                .Column(2).Width = 50
                .Column(3).Width = 60
                .Column(4).Width = 60
                .Column(5).Width = 60
                .Column(6).Width = 60
                ' A zero width hides the record ID column. The OK handler reads it back from cell
                ' 7 of each row.
                .Column(7).Width = 0
                .Cell(0, 0).Text = "№П.П."
                .Cell(0, 1).Text = "ИМЯ"
                .Cell(0, 2).Text = "ЧАСТОК"
                .Cell(0, 3).Text = "СУММА"
                .Cell(0, 4).Text = " 5 "
                .Cell(0, 5).Text = " 4 "
                .Cell(0, 6).Text = " 3 "
                .Cell(0, 7).Text = "Ц НДС"
                .Column(1).Locked = True
                .Column(2).Locked = True
                .Column(7).Locked = True

            End With

            For J = 0 To I
                ITEMCHECK_ID = SalesOrdersDS.Tables("ЧАСТОК").Rows(J).Item(1)
                AQ = SalesOrdersDS.Tables("ЧАСТОК").Rows(J).Item(2)
                If IsDBNull(SalesOrdersDS.Tables("ЧАСТОК").Rows(J).Item(0)) = True Then
                    L = ""
                Else
                    L = SalesOrdersDS.Tables("ЧАСТОК").Rows(J).Item(0)
                End If

                Dim KL() As String = {"", "", "", ""}
                KT = KL
                ' The stored value is padded so that Split yields at least four parts; for example
                ' "5 4" splits into 2, two spaces are appended, and "5 4  " splits into "5", "4",
                ' "", "". With four or more parts the loop does not run, and an empty or null
                ' value keeps four empty strings.
                If L <> "" Then
                    KT = Split(L, " ")
                    For COUNT = 1 To 4 - KT.Length
                        L = L & " "
                    Next
                    KT = Split(L, " ")
                End If
                Dim V() As String, VID As String
                ' The text after the first ":" becomes VID; for example "A:B" gives "B". A value
                ' with no colon makes V(1) throw, and a null field fails the string conversion.
                ' Either way the message is shown and VID is left empty.
                Try
                    Dim VIVID As String = SalesOrdersDS.Tables("ЧАСТОК").Rows(J).Item(3)
                    V = Split(VIVID, ":")
                    VID = V(1)

                Catch ex As Exception
                    MsgBox("Некорректный вид спорта !!! Обратитесь к поставщику.", MsgBoxStyle.Critical, "ВНИМАНИЕ")
                    VID = ""
                End Try
                ' The tab-separated fields fill the row in header order, ending with the record ID
                ' for hidden column 7. The IIf guards make cells 3 to 6 empty when KT has fewer
                ' parts.
                Grid1.AddItem(IdToName(ITEMCHECK_ID) & vbTab & VID & vbTab & IIf(KT.Length >= 1, KT(0), "") & vbTab & IIf(KT.Length >= 2, KT(1), "") & vbTab & IIf(KT.Length >= 3, KT(2), "") & vbTab & IIf(KT.Length >= 4, KT(3), "") & vbTab & ITEMCHECK_ID, True)
                ' Column 0 gets a 1-based running number, matching grid row J + 1.
                Grid1.Cell(J + 1, 0).Text = J + 1
            Next J

        Else
            MsgBox("Базовое отстояние. Формирование таблицы не требуется.", MsgBoxStyle.Information, "ВНИМАНИЕ")
            Close()
        End If
    End Sub

End Class
End Namespace
