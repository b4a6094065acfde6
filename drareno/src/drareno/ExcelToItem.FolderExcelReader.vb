Imports System.IO
Imports System.Data.OleDb
Imports FlexCell
Imports System.Drawing.Printing
Imports Aspose.Cells
Namespace drareno
Partial Public Class ExcelToItem
    Inherits System.Windows.Forms.Form
    ' 打开报名库所用的 Jet 提供程序；拼 insert 语句时各值之间的分隔（值已用单引号括起）。
    Private Const XLSRevision As String = "Microsoft.Jet.OLEDB.4.0"
    Private Const UnitFolder As String = "','"

    Private Sub readallexcel()
        Dim irow As Integer = 0
        Dim ii As Integer = 0
        Dim StrItemNo, StrPriceGroup, StrCategoryName, StrBrandName, StrItemName, strsqlitem As String
        Dim lnGroupCols, xx, yy As Long
        Dim startrowprice As Long

        Dim nColTime As Long

        Dim nColPriceGroup, nColItemName As Long
        Dim nColItemNo As Long
        Dim nRowStart As Long
        Dim bStopUpdateItem As Boolean
        Dim strunit As String
        Dim strcategory, strItemNoName, StrBrand, strsex As String
        Dim teststr = TextBox7.Text
        Dim findbarcode As String
        Dim bMainCategoryMode As Boolean
        bStopUpdateItem = True
        Dim strfile, strFileExt, IsFullAccess, strunitname, strsport As String

        If teststr <> "" Then
            findbarcode = IIf(Mid(teststr, teststr.Length, 1) = "\", teststr, teststr & "\")
            Dim AFolder As New System.IO.DirectoryInfo(findbarcode)
            Dim FInfo As IO.FileInfo() = AFolder.GetFiles()
            Dim flist(FInfo.Length) As String
            Dim i As Integer = 0
            Dim xlDatabase As OleDbConnection, dsImportData As DataSet
            HistoryRichText.Clear()
            xlDatabase = New OleDbConnection("Provider=" & XLSRevision & ";Data Source=" & ModuleMain.OpenFileName)
            dsImportData = New DataSet()
            Dim dsImportDataret = New DataSet()

            strsqlitem = "select ItemName from itemnamedefine"
            Dim strlistitem As String = ""
            Dim dataadaphk As OleDbDataAdapter = New OleDbDataAdapter(strsqlitem, xlDatabase)
            Dim dataadap As OleDbDataAdapter
            dsImportData = New DataSet()

            dataadaphk.Fill(dsImportData, "itemnamedefine")
            Dim ik As Long
            For ik = 0 To dsImportData.Tables("itemnamedefine").Rows.Count - 1
                strlistitem = strlistitem + "," + dsImportData.Tables("itemnamedefine").Rows(ik).Item(1) + "," + dsImportData.Tables("itemnamedefine").Rows(ik).Item(0)
            Next
            dsImportData.Clear()
            xlDatabase.Close()

            For Each FileName As System.IO.FileInfo In FInfo
                Dim isrecord, strheaditemno, strsportname, strunit2name, strunit3name, strgroupname, strgroup, strextraname As String
                Dim strIDunit2, strCateName As String
                StrItemNo = ""
                StrBrandName = ""
                strsport = ""
                strunit2name = ""
                strunit3name = ""
                strsportname = ""
                strheaditemno = ""
                strextraname = ""
                strfile = LCase(Microsoft.VisualBasic.Right(FileName.FullName, 3))
                If strfile = "xls" Then
                    HistoryRichText.AppendText(My.Resources.strrtfimportexcel & FileName.FullName & vbCrLf)
                    HistoryRichText.AppendText(My.Resources.stropenexcel)
                    StrItemName = FileName.FullName
                    Dim workbook As Aspose.Cells.Workbook = New Aspose.Cells.Workbook(StrItemName)
                    Dim worksheet As Aspose.Cells.Worksheet = workbook.Worksheets(0)
                    Dim worksheet2 As Aspose.Cells.Worksheet = workbook.Worksheets(1)
                    Dim intColimport, lastdimport As System.Int32
                    Dim szproimport As Aspose.Cells.Cell
                    Dim nrecordrow As Long
                    nColItemNo = worksheet.Cells.MaxDataColumn
                    nRowStart = worksheet.Cells.MaxDataRow
                    nColTime = worksheet.Cells.MaxDataColumn

                    startrowprice = worksheet.Cells.MaxDataRow
                    If worksheet.Cells(4, 3).Value = "不空" Then
                        strextraname = Strings.Left(Trim(worksheet.Cells(2, 4).Value), 20)
                        strsportname = Strings.Left(Trim(worksheet.Cells(1, 4).Value), 20)
                        strheaditemno = Strings.Left(Trim(worksheet.Cells(0, 4).Value), 20)
                    Else
                        strextraname = Strings.Left(Trim(worksheet.Cells(2, 5).Value), 20)
                        strsportname = Strings.Left(Trim(worksheet.Cells(1, 5).Value), 20)
                        strheaditemno = Strings.Left(Trim(worksheet.Cells(0, 5).Value), 20)
                    End If

                    StrItemNo = Strings.Left(Trim(worksheet.Cells(0, 1).Value), 200)
                    StrBrandName = Trim(worksheet2.Cells(1, 1).Value)
                    strsport = Strings.Left(Trim(worksheet.Cells(1, 1).Value), 20)
                    strunit2name = Strings.Left(Trim(worksheet.Cells(2, 1).Value), 20)
                    strunit3name = Strings.Left(Trim(worksheet.Cells(3, 1).Value), 20)
                    If (StrItemNo <> "") And (StrBrandName <> "") Then
                        xlDatabase.Open()

                        If ModuleMain.ProUnitItem Then
                            dataadaphk = New OleDbDataAdapter("select BrandCode from itemmasterfile where ItemNo like ? and BrandName like ?", xlDatabase)
                            dataadaphk.SelectCommand.Parameters.AddWithValue("@ItemNo", StrItemNo)
                            dataadaphk.SelectCommand.Parameters.AddWithValue("@BrandName", StrBrandName & "%")
                        Else
                            dataadaphk = New OleDbDataAdapter("select BrandCode from itemmasterfile where ItemNo like ?", xlDatabase)
                            dataadaphk.SelectCommand.Parameters.AddWithValue("@ItemNo", StrItemNo & "%")
                        End If
                        dataadaphk.Fill(dsImportData, "sport")
                        Dim nInsertIDrecord = dsImportData.Tables("sport").Rows.Count
                        xlDatabase.Close()

                        If nInsertIDrecord < 1 Then
                            HistoryRichText.AppendText(My.Resources.stritemdontexit & FileName.FullName & My.Resources.strbrand & StrBrandName & My.Resources.stritemnobarcode & StrItemNo & vbCrLf)
                            HistoryRichText.ScrollToCaret()
                        Else

                            xlDatabase.Open()
                            Dim strid_wh As String
                            If ModuleMain.ProUnitItem Then
                                strid_wh = " and brandname like ?"
                            Else
                                strid_wh = ""
                            End If

                            If strunit2name <> "" Then
                                Dim strsql, stridlist

                                strsql = "update itemnamedefine set unit2=? " & "where itemid like ?" & strid_wh
                                stridlist = New OleDbCommand(strsql, xlDatabase)
                                stridlist.Parameters.AddWithValue("@unit2", strunit2name)
                                AddItemFilter(stridlist, StrItemNo, StrBrandName)

                                stridlist.ExecuteNonQuery()
                            End If
                            If strextraname <> "" Then
                                Dim strsql, stridlist

                                strsql = "" & SqlText(strextraname) & "'" & "where itemid like ?" & strid_wh
                                stridlist = New OleDbCommand(strsql, xlDatabase)
                                AddItemFilter(stridlist, StrItemNo, StrBrandName)

                                stridlist.ExecuteNonQuery()
                            End If
                            If strsportname <> "" Then
                                Dim strsql, stridlist

                                strsql = "update itemnamedefine set sports=? " & "where itemid like ?" & strid_wh
                                stridlist = New OleDbCommand(strsql, xlDatabase)
                                stridlist.Parameters.AddWithValue("@sports", strsportname)
                                AddItemFilter(stridlist, StrItemNo, StrBrandName)

                                stridlist.ExecuteNonQuery()
                            End If
                            If strsport <> "" Then
                                Dim strsql, stridlist

                                strsql = "" & SqlText(strsport) & "'" & "where itemid like ?" & strid_wh
                                stridlist = New OleDbCommand(strsql, xlDatabase)
                                AddItemFilter(stridlist, StrItemNo, StrBrandName)

                                stridlist.ExecuteNonQuery()
                            End If
                            If strunit3name <> "" Then
                                Dim strsql, stridlist

                                strsql = "" & SqlText(strunit3name) & "'" & "where itemid like ?" & strid_wh
                                stridlist = New OleDbCommand(strsql, xlDatabase)
                                AddItemFilter(stridlist, StrItemNo, StrBrandName)

                                stridlist.ExecuteNonQuery()
                            End If
                            If strheaditemno <> "" Then
                                Dim strsql, stridlist

                                strsql = "update itemnamedefine set itemno=? " & "where itemid like ?" & strid_wh
                                stridlist = New OleDbCommand(strsql, xlDatabase)
                                stridlist.Parameters.AddWithValue("@itemno", strheaditemno)
                                AddItemFilter(stridlist, StrItemNo, StrBrandName)

                                stridlist.ExecuteNonQuery()
                            End If

                            xlDatabase.Close()
                            xx = 1
                            If worksheet.Cells(4, 1).Value = "只" Then
                                bMainCategoryMode = True
                            Else
                                bMainCategoryMode = False
                            End If

                            If worksheet.Cells(4, 3).Value = "不空" Then
                                bStopUpdateItem = True
                            Else
                                bStopUpdateItem = False
                            End If


                            For xx = 5 To nRowStart
                                If bStopUpdateItem Then
                                    strsex = Trim(worksheet.Cells(xx, 3).Value)
                                Else
                                    strsex = ""
                                End If


                                strItemNoName = Trim(worksheet.Cells(xx, 2).Value)

                                If (strItemNoName <> "") Then
                                    strcategory = ""
                                    If strItemNoName = "分类" Then
                                        strItemNoName = StrItemNo
                                        strunit = My.Resources.reportitem
                                        strCateName = ""
                                    Else
                                        If bMainCategoryMode Then
                                            strCateName = Trim(worksheet.Cells(xx, 1).Value)
                                        Else
                                            strCateName = ""
                                        End If
                                        strunit = My.Resources.strdatamust
                                    End If

                                    strgroupname = Trim(worksheet.Cells(xx, 0).Value)
                                    If strgroupname = "L" Then
                                        strgroupname = "A"
                                    ElseIf strgroupname = "M" Then
                                        strgroupname = "B"
                                    ElseIf strgroupname = "S" Then
                                        strgroupname = "C"
                                    End If
                                    strgroup = strgroupname

                                    isrecord = ModuleMain.getspecialgroup(StrBrandName)
                                    nColPriceGroup = IIf(bStopUpdateItem, 4, 3)

                                    For yy = nColPriceGroup To nColItemNo

                                        If (Trim(worksheet.Cells(xx, yy).Value) <> "") Then
                                            xlDatabase.Open()
                                            Dim fixsex As String = ModuleMain.getsexgroup(strgroupname, StrBrandName)
                                            strIDunit2 = Replace(fixsex, "B", "A", 1, -1, CompareMethod.Binary)
                                            strIDunit2 = Replace(strIDunit2, "C", "A", 1, -1, CompareMethod.Binary)
                                            dataadap = New OleDbDataAdapter("select Sizecode from sportsizename where sizename= ?" & " and sex = " & """" & fixsex & "%'", xlDatabase)
                                            dataadap.SelectCommand.Parameters.AddWithValue("@sizename", Trim(worksheet.Cells(4, yy).Value))

                                            dataadap.Fill(dsImportDataret, "sport")
                                            nInsertIDrecord = dsImportDataret.Tables("sport").Rows.Count
                                            Dim strsizecode As String

                                            strsizecode = "," & strIDunit2 & "," & Trim(worksheet.Cells(4, yy).Value)
                                            If (nInsertIDrecord < 1) And (InStr(strlistitem, strsizecode) <= 0) Then
                                                HistoryRichText.AppendText(My.Resources.strrownum & xx + 1 & My.Resources.straddname & Trim(worksheet.Cells(4, yy).Value) & My.Resources.nameport)
                                                HistoryRichText.ScrollToCaret()
                                            Else
                                                strcategory = strcategory & "," & Trim(worksheet.Cells(4, yy).Value)

                                            End If

                                            dsImportDataret.Clear()
                                            xlDatabase.Close()

                                        End If

                                    Next

                                    strgroupname = Strings.Left(strgroupname, 1)
                                    If (strItemNoName = "") Then
                                        HistoryRichText.AppendText(My.Resources.strrownum & xx + 1 & My.Resources.titlemodifydes)
                                        HistoryRichText.ScrollToCaret()
                                    ElseIf (strcategory = "") Then
                                        If (Trim(worksheet.Cells(xx, 2).Value) = "分类") Then
                                            HistoryRichText.AppendText(My.Resources.strrownum & xx + 1 & My.Resources.ActionFolder)
                                            HistoryRichText.ScrollToCaret()
                                        Else

                                            HistoryRichText.AppendText(My.Resources.strrownum & xx & My.Resources.strnotdefine)
                                            HistoryRichText.ScrollToCaret()
                                        End If
                                    ElseIf (strgroupname = "") Then
                                        HistoryRichText.AppendText(My.Resources.strrownum & xx & "")
                                        HistoryRichText.ScrollToCaret()
                                    Else
                                        xlDatabase.Open()
                                        dataadaphk = New OleDbDataAdapter("select ItemID,ItemName,itemno from itemnamedefine   where itemid like ?", xlDatabase)
                                        dataadaphk.SelectCommand.Parameters.AddWithValue("@itemid", "%" & strItemNoName & "" & strgroupname & "" & StrItemNo & "" & StrBrandName & "%")
                                        dsImportData.Clear()
                                        dataadaphk.Fill(dsImportData, "sport")

                                        nInsertIDrecord = dsImportData.Tables("sport").Rows.Count - 1
                                        If nInsertIDrecord < 0 Then

                                            If (strCateName = "") Then
                                                If strsex <> "" Then
                                                    strsqlitem = My.Resources.strinsertname & SqlText(strItemNoName) & UnitFolder & SqlText(strgroupname) & UnitFolder & SqlText(StrBrandName) & UnitFolder & SqlText(StrItemNo) & UnitFolder & SqlText(strcategory) & UnitFolder & strunit & UnitFolder & SqlText(strsex) & UnitFolder & "X')"
                                                Else
                                                    strsqlitem = My.Resources.strinsertname & SqlText(strItemNoName) & UnitFolder & SqlText(strgroupname) & UnitFolder & SqlText(StrBrandName) & UnitFolder & SqlText(StrItemNo) & UnitFolder & SqlText(strcategory) & UnitFolder & strunit & UnitFolder & "X')"
                                                End If
                                            Else
                                                If strsex <> "" Then
                                                    strsqlitem = My.Resources.strinsertname & SqlText(strItemNoName) & UnitFolder & SqlText(strCateName) & UnitFolder & SqlText(strgroupname) & UnitFolder & SqlText(StrBrandName) & UnitFolder & SqlText(StrItemNo) & UnitFolder & SqlText(strcategory) & UnitFolder & strunit & UnitFolder & SqlText(strsex) & UnitFolder & "X')"
                                                Else
                                                    strsqlitem = My.Resources.strinsertname & SqlText(strItemNoName) & UnitFolder & SqlText(strCateName) & UnitFolder & SqlText(strgroupname) & UnitFolder & SqlText(StrBrandName) & UnitFolder & SqlText(StrItemNo) & UnitFolder & SqlText(strcategory) & UnitFolder & strunit & UnitFolder & "X')"
                                                End If
                                            End If

                                            Dim strsqlitemr = New OleDbCommand(strsqlitem, xlDatabase)
                                            strsqlitemr.ExecuteNonQuery()
                                            HistoryRichText.AppendText(My.Resources.strrownum & xx + 1 & My.Resources.strinsertnameok)
                                        Else

                                            If (strCateName = "") Then
                                                If strsex <> "" Then
                                                    strsqlitem = My.Resources.strupdatename & SqlText(strcategory) & "" & strunit & "" & SqlText(StrBrandName) & "" & SqlText(strsex) & "" & SqlText(strItemNoName) & "" & SqlText(strgroupname) & "" & SqlText(StrItemNo) & "" & SqlText(StrBrandName) & "%'"
                                                Else
                                                    strsqlitem = My.Resources.strupdatename & SqlText(strcategory) & "" & strunit & "" & SqlText(StrBrandName) & "" & SqlText(strItemNoName) & "" & SqlText(strgroupname) & "" & SqlText(StrItemNo) & "" & SqlText(StrBrandName) & "%'"
                                                End If
                                            Else
                                                If strsex <> "" Then
                                                    strsqlitem = My.Resources.strupdatename & SqlText(strcategory) & "" & SqlText(strCateName) & "" & strunit & "" & SqlText(StrBrandName) & "" & SqlText(strsex) & "" & SqlText(strItemNoName) & "" & SqlText(strgroupname) & "" & SqlText(StrItemNo) & "" & SqlText(StrBrandName) & "%'"
                                                Else
                                                    strsqlitem = My.Resources.strupdatename & SqlText(strcategory) & "" & SqlText(strCateName) & "" & strunit & "" & SqlText(StrBrandName) & "" & SqlText(strItemNoName) & "" & SqlText(strgroupname) & "" & SqlText(StrItemNo) & "" & SqlText(StrBrandName) & "%'"
                                                End If
                                            End If
                                            Dim strsqlitemr = New OleDbCommand(strsqlitem, xlDatabase)
                                            strsqlitemr.ExecuteNonQuery()

                                            HistoryRichText.AppendText(My.Resources.strrownum & xx + 1 & My.Resources.strinertitemdefine)
                                            HistoryRichText.ScrollToCaret()
                                        End If
                                        dsImportData.Clear()
                                        xlDatabase.Close()
                                    End If

                                End If
                            Next
                        End If

                    End If

                End If
            Next
            dsImportDataret = Nothing
            dataadap = Nothing
            dsImportData = Nothing
            dataadaphk = Nothing
            MsgBox(My.Resources.completeimportmesssing, MsgBoxStyle.Information, My.Resources.hinttitle)
        Else
            MsgBox("尚未选择条码种类", MsgBoxStyle.Information, My.Resources.hinttitle)
        End If
        t.Abort()
    End Sub

    Private Shared Function SqlText(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function

    Private Shared Sub AddItemFilter(ByVal cmd As OleDbCommand, ByVal itemNo As String, ByVal brandName As String)
        cmd.Parameters.AddWithValue("@itemid", "%" & itemNo & "%")
        If ModuleMain.ProUnitItem Then
            cmd.Parameters.AddWithValue("@brandname", brandName & "%")
        End If
    End Sub

End Class
End Namespace
