Imports System.IO
Imports System.Data.OleDb

Namespace drareno
Partial Public Class Itemprocess
    Inherits System.Windows.Forms.Form

    Private Sub CjSave(ByVal i_r As Integer)
        Dim strSQL As String = ""
        Dim strSQL1 As String = ""
        Dim objCon As System.Data.OleDb.OleDbConnection
        objCon = New System.Data.OleDb.OleDbConnection(EncodedText.StringTable.GetText(1444) & OpenFileName)
        Dim num As String = ""
        Dim tx As String = ""
        Dim d As String = ""
        Dim s As String = ""
        ToolStripProgressBar1.Value = 0
        ToolStripProgressBar1.Maximum = Grid1.Rows - 1
        If ItemType = EncodedText.StringTable.GetText(36372) Or ItemType = EncodedText.StringTable.GetText(36364) Or ItemType = EncodedText.StringTable.GetText(36530) Then
            If Trim(Grid1.Cell(i_r, 4).Text) <> "" And Trim(Grid1.Cell(i_r, 5).Text) <> EncodedText.StringTable.GetText(135710) Then
                num = Trim(Grid1.Cell(i_r, 1).Text)
                If Trim(Grid1.Cell(i_r, 5).Text) = "" Then
                    strSQL1 = EncodedText.StringTable.GetText(173156) & num & EncodedText.StringTable.GetText(51944) & ItemName & EncodedText.StringTable.GetText(5922) & GroupName & EncodedText.StringTable.GetText(5960) & ItemSequence & EncodedText.StringTable.GetText(700)
                Else
                    s = get_cj_num(Trim(Grid1.Cell(i_r, 5).Text))
                    If Not Can_test Then
                        strSQL1 = EncodedText.StringTable.GetText(151604) & s & EncodedText.StringTable.GetText(173446) & num & EncodedText.StringTable.GetText(51944) & ItemName & EncodedText.StringTable.GetText(5922) & GroupName & EncodedText.StringTable.GetText(5960) & ItemSequence & EncodedText.StringTable.GetText(700)
                    Else
                        If CJ_test(num) Then
                            strSQL1 = EncodedText.StringTable.GetText(151604) & s & EncodedText.StringTable.GetText(173616) & num & EncodedText.StringTable.GetText(51944) & ItemName & EncodedText.StringTable.GetText(5922) & GroupName & EncodedText.StringTable.GetText(5960) & ItemSequence & EncodedText.StringTable.GetText(700)
                        Else
                            strSQL1 = EncodedText.StringTable.GetText(151604) & s & EncodedText.StringTable.GetText(173446) & num & EncodedText.StringTable.GetText(51944) & ItemName & EncodedText.StringTable.GetText(5922) & GroupName & EncodedText.StringTable.GetText(5960) & ItemSequence & EncodedText.StringTable.GetText(700)
                        End If
                    End If
                End If
            End If
        ElseIf ItemType = EncodedText.StringTable.GetText(6494) Then
            If Trim(Grid1.Cell(i_r, 4).Text) <> "" And Trim(Grid1.Cell(i_r, 5).Text) <> EncodedText.StringTable.GetText(135710) Then
                tx = Trim(Grid1.Cell(i_r, 2).Text)
                If Trim(Grid1.Cell(i_r, 5).Text) = "" Then
                    strSQL1 = EncodedText.StringTable.GetText(173786) & tx & EncodedText.StringTable.GetText(51944) & ItemName & EncodedText.StringTable.GetText(5922) & GroupName & EncodedText.StringTable.GetText(5960) & ItemSequence & EncodedText.StringTable.GetText(700)
                Else
                    s = get_cj_num(Trim(Grid1.Cell(i_r, 5).Text))
                    strSQL1 = EncodedText.StringTable.GetText(174030) & s & EncodedText.StringTable.GetText(174100) & tx & EncodedText.StringTable.GetText(51944) & ItemName & EncodedText.StringTable.GetText(5922) & GroupName & EncodedText.StringTable.GetText(5960) & ItemSequence & EncodedText.StringTable.GetText(700)
                End If
            End If
        ElseIf ItemType = EncodedText.StringTable.GetText(6506) Or ItemType = EncodedText.StringTable.GetText(6518) Then
            If Trim(Grid1.Cell(i_r, 2).Text) <> "" And Trim(Grid1.Cell(i_r, 5).Text) <> EncodedText.StringTable.GetText(135710) Then
                tx = Trim(Grid1.Cell(i_r, 2).Text)
                If Trim(Grid1.Cell(i_r, 5).Text) = "" Then
                    strSQL1 = EncodedText.StringTable.GetText(174224) & tx & EncodedText.StringTable.GetText(51944) & ItemName & EncodedText.StringTable.GetText(5922) & GroupName & EncodedText.StringTable.GetText(5960) & ItemSequence & EncodedText.StringTable.GetText(700)
                Else
                    s = get_cj_num(Trim(Grid1.Cell(i_r, 5).Text))
                    strSQL1 = EncodedText.StringTable.GetText(174030) & s & EncodedText.StringTable.GetText(160196) & tx & EncodedText.StringTable.GetText(51944) & ItemName & EncodedText.StringTable.GetText(5922) & GroupName & EncodedText.StringTable.GetText(5960) & ItemSequence & EncodedText.StringTable.GetText(700)
                End If
            End If
        End If
        ' Each branch above builds at most one statement, which is run here.
        If strSQL1 <> "" Then
            objCon.Open()
            Try
                Dim cmd1 As OleDb.OleDbCommand = New OleDb.OleDbCommand(strSQL1, objCon)
                cmd1.ExecuteNonQuery()
                cmd1 = Nothing
            Finally
                objCon.Close()
            End Try
        End If
    End Sub

    Private Sub Grid1_LeaveCell(ByVal Sender As System.Object, ByVal e As FlexCell.Grid.LeaveCellEventArgs) Handles Grid1.LeaveCell
        If e.Col = 5 And Grid1.Cell(e.Row, e.Col).Text <> EncodedText.StringTable.GetText(135710) Then
            Grid1.Cell(e.Row, e.Col).Text = StrConv(Grid1.Cell(e.Row, e.Col).Text, VbStrConv.Narrow)
            Grid1.Cell(e.Row, e.Col).Text = keyGridpress(Grid1.Cell(e.Row, e.Col).Text, ItemSJGS, True)
            CjSave(e.Row)
        ElseIf e.Col = 6 And Grid1.Cell(e.Row, e.Col).Text <> EncodedText.StringTable.GetText(135722) Then
            If Grid1.Cell(e.Row, e.Col).Text <> "" Then
                If IsNumeric(Grid1.Cell(e.Row, e.Col).Text) Then
                    writeJY(Grid1.Cell(e.Row, 2).Text, Grid1.Cell(e.Row, 1).Text, Grid1.Cell(e.Row, 3).Text, CInt(Grid1.Cell(e.Row, 6).Text))
                Else
                    MsgBox(EncodedText.StringTable.GetText(166812), MsgBoxStyle.Information, EncodedText.StringTable.GetText(376))
                End If
            End If
        End If
    End Sub

    Private Sub writeJY(ByVal Aname As String, ByVal Anumber As String, ByVal Aunit As String, ByVal Afs As Integer)
        Dim zhi As Integer
        Dim zhi1 As Integer
        Dim strTable As String
        Dim strTable1 As String
        Dim ItemName1 As String = ItemName
        Dim objCon As System.Data.OleDb.OleDbConnection
        Dim objMyCommand As System.Data.OleDb.OleDbDataAdapter
        objCon = New System.Data.OleDb.OleDbConnection(EncodedText.StringTable.GetText(1444) & OpenFileName)
        objCon.Open()
        Aname = NameToID(Aname, Aunit, Anumber)
        Dim objDataSet1 As DataSet = New DataSet()
        Dim je2 As Boolean
        je2 = False
        If ItemType = EncodedText.StringTable.GetText(6506) Or ItemType = EncodedText.StringTable.GetText(6494) Or ItemType = EncodedText.StringTable.GetText(6518) Then
            strTable = EncodedText.StringTable.GetText(174338) & Aunit & EncodedText.StringTable.GetText(94884) & ItemName1 & EncodedText.StringTable.GetText(5922) & GroupName & EncodedText.StringTable.GetText(48818) & Aunit & EncodedText.StringTable.GetText(5960) & ItemSequence & EncodedText.StringTable.GetText(700)
            objDataSet1 = New DataSet()
            objMyCommand = New System.Data.OleDb.OleDbDataAdapter(strTable, objCon)
            objMyCommand.Fill(objDataSet1, EncodedText.StringTable.GetText(28726))
            If objDataSet1.Tables(EncodedText.StringTable.GetText(28726)).Rows.Count > 0 Then
                If Not IsDBNull(objDataSet1.Tables(EncodedText.StringTable.GetText(28726)).Rows(0).Item(0)) Then
                    zhi = objDataSet1.Tables(EncodedText.StringTable.GetText(28726)).Rows(0).Item(0)
                Else
                    zhi = -1
                End If
                If Not IsDBNull(objDataSet1.Tables(EncodedText.StringTable.GetText(28726)).Rows(0).Item(1)) Then
                    zhi1 = objDataSet1.Tables(EncodedText.StringTable.GetText(28726)).Rows(0).Item(1)
                Else
                    zhi1 = -1
                End If
                If zhi <> Afs Or zhi1 <> -1 Then
                    strTable1 = EncodedText.StringTable.GetText(174466) & CStr(Afs) & EncodedText.StringTable.GetText(160196) & Aunit & EncodedText.StringTable.GetText(94884) & ItemName1 & EncodedText.StringTable.GetText(5922) & GroupName & EncodedText.StringTable.GetText(48818) & Aunit & EncodedText.StringTable.GetText(5960) & ItemSequence & EncodedText.StringTable.GetText(700)
                    Dim myCommand1 As System.Data.OleDb.OleDbCommand = New System.Data.OleDb.OleDbCommand(strTable1, objCon)
                    myCommand1.ExecuteNonQuery()
                    myCommand1.Dispose()
                End If
            End If
        Else
            strTable = EncodedText.StringTable.GetText(174538) & Aname & EncodedText.StringTable.GetText(94884) & ItemName1 & EncodedText.StringTable.GetText(5922) & GroupName & EncodedText.StringTable.GetText(48818) & Aunit & EncodedText.StringTable.GetText(5960) & ItemSequence & EncodedText.StringTable.GetText(700)
            objDataSet1 = New DataSet()
            objMyCommand = New System.Data.OleDb.OleDbDataAdapter(strTable, objCon)
            objMyCommand.Fill(objDataSet1, EncodedText.StringTable.GetText(28726))
            If objDataSet1.Tables(EncodedText.StringTable.GetText(28726)).Rows.Count > 0 Then
                If Not IsDBNull(objDataSet1.Tables(EncodedText.StringTable.GetText(28726)).Rows(0).Item(0)) Then
                    zhi = objDataSet1.Tables(EncodedText.StringTable.GetText(28726)).Rows(0).Item(0)
                Else
                    zhi = -1
                End If
                If Not IsDBNull(objDataSet1.Tables(EncodedText.StringTable.GetText(28726)).Rows(0).Item(1)) Then
                    zhi1 = objDataSet1.Tables(EncodedText.StringTable.GetText(28726)).Rows(0).Item(1)
                Else
                    zhi1 = -1
                End If
                If zhi <> Afs Or zhi1 <> -1 Then
                    strTable1 = EncodedText.StringTable.GetText(174466) & CStr(Afs) & EncodedText.StringTable.GetText(78514) & Aname & EncodedText.StringTable.GetText(94884) & ItemName1 & EncodedText.StringTable.GetText(5922) & GroupName & EncodedText.StringTable.GetText(48818) & Aunit & EncodedText.StringTable.GetText(5960) & ItemSequence & EncodedText.StringTable.GetText(700)
                    Dim myCommand1 As System.Data.OleDb.OleDbCommand = New System.Data.OleDb.OleDbCommand(strTable1, objCon)
                    myCommand1.ExecuteNonQuery()
                    myCommand1.Dispose()
                End If
            End If
        End If
        objDataSet1.Dispose()
        objMyCommand.Dispose()
        objCon.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If isAllItem Then
            MsgBox(EncodedText.StringTable.GetText(174668), MsgBoxStyle.Information, EncodedText.StringTable.GetText(174730))
            Exit Sub
        End If
        autocourse = False
        ItemClass.ShowDialog()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ItemProMCJY.isAll = False
        ItemProMCJY.ShowDialog()
        If (ItemProMCJY.DialogResult = Windows.Forms.DialogResult.OK) Then
            Button5_Click(sender, e)
        End If
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        ItemProPrint.isAll = False
        ItemProPrint.ShowDialog()
    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        Dim aFile As String
        Dim b As String
        Dim c As String
        Dim d As String
        Dim SaveFileDialog1 As New SaveFileDialog()
        Grid1.Column(0).Width = 0

        b = Trim(ComboBoxGroup.Text)
        c = Trim(ComboBoxItem.Text)
        d = Trim(ComboBoxItemType.Text)

        SaveFileDialog1.InitialDirectory = System.IO.Directory.GetCurrentDirectory()
        SaveFileDialog1.Filter = EncodedText.StringTable.GetText(174746)
        SaveFileDialog1.FileName = b & c & d

        If SaveFileDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            aFile = SaveFileDialog1.FileName
        Else
            aFile = ""
        End If

        If aFile <> "" Then
            Dim FileName As String = aFile
            Grid1.AutoRedraw = False
            Grid1.ExportToExcel(FileName, True, True)
            Grid1.AutoRedraw = True
        End If
        Grid1.Column(0).Width = 20
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        ItemProPrint.ShowDialog()
    End Sub

End Class
End Namespace
