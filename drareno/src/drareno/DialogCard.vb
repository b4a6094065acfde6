' Produces a Word document of athlete certificates from the 器材购买 table in the Access file at
' OpenFileName, for one 使用单位 or for all of them. On load the dialog fills ComboBoxGroup with the
' distinct units plus 全部, and OK hides the dialog and runs one of two modes chosen by
' RadioButton1. cardrun mail-merges every selected row into 数码印章.dot in one call. cardphotorun
' fills a fresh copy of 数码印章-图片.dot per row by text replacement, inserts a shrunk photo when one
' is found beside the database, and appends each copy to one document. Both modes run the same
' query, show Form_goon as a progress window, save to StartupPath as <unit>-证书整理.doc and open that
' file.
Imports System.IO
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Web
Namespace drareno
Public Class DialogCard

    Private Sub cardrun()
        Dim error_found As Integer = 0

        Dim main_doc_path As String = Application.StartupPath + "\数码印章.dot"

        If main_doc_path = "" Then
            MsgBox("找不到数码印章文件！", MsgBoxStyle.Information, "提示：")
            Exit Sub
        End If

        If System.IO.File.Exists(main_doc_path) Then
            Dim mail_doc As New Aspose.Words.Document(main_doc_path)
            Dim Connect As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source = " + OpenFileName)
            Dim Ds As New DataSet

            Dim Form_goon As New Form_goon
            Dim sqlstr As String
            ' The group by lists all nine selected columns, so it only collapses rows that match
            ' in every one of them, and order by 证书编号 fixes the certificate order. 全部 is the
            ' no-filter sentinel, so a unit literally named 全部 would also get every row.
            If ComboBoxGroup.Text = "全部" Then
                sqlstr = "select [使用单位],[姓名],[性别],[身份证号],[运动项目],[证书编号],[代表单位],[运动员编号],[号码服组] from 器材购买  group by [使用单位],[姓名],[性别],[身份证号],[运动项目],[证书编号],[代表单位],[运动员编号],[号码服组] order by [证书编号]"
            Else
                sqlstr = "select [使用单位],[姓名],[性别],[身份证号],[运动项目],[证书编号],[代表单位],[运动员编号],[号码服组] from 器材购买 where 使用单位 like ? group by [使用单位],[姓名],[性别],[身份证号],[运动项目],[证书编号],[代表单位],[运动员编号],[号码服组] order by [证书编号]"
            End If


            Dim Da As New OleDb.OleDbDataAdapter(sqlstr, Connect)
            If ComboBoxGroup.Text <> "全部" Then
                ' The unit text is the like pattern itself with no wildcards added, so it matches
                ' the whole unit value unless the text contains wildcard characters.
                Da.SelectCommand.Parameters.AddWithValue("?", ComboBoxGroup.Text)
            End If
            Da.Fill(Ds, "器材购买")
            ' record_no is the last row index, so an empty result gives -1, the loop below runs
            ' zero times and the merge gets an empty table.
            Dim record_no As Integer = Ds.Tables("器材购买").Rows.Count - 1

            Connect.Close()

            ' MailMerge fills template fields by these column names, and rows are added by
            ' position. For example, select column 1 (姓名) goes into XingMing and column 3
            ' (身份证号) into ZhengJianHaoMa, so the two lists must stay aligned.
            Dim dt As New DataTable
            dt.Columns.Add("XingMing")
            dt.Columns.Add("ZhengJianHaoMa")
            dt.Columns.Add("XingBie")
            dt.Columns.Add("YunDongXiangMu")
            dt.Columns.Add("DaiBiaoDanWei")
            dt.Columns.Add("SanJi")
            dt.Columns.Add("YunDongYuanBianHao")
            dt.Columns.Add("BianHao")
            dt.Columns.Add("JinBiaoSaiBianHao")

            Form_goon.Show(SpcmsMain)
            ' With a single row record_no is 0, so Maximum keeps its default and a Value of 0
            ' stays in range.
            If record_no > 0 Then
                Form_goon.ProgressBar1.Maximum = record_no
            End If

            For i As Integer = 0 To record_no
                Form_goon.ProgressBar1.Value = i
                Application.DoEvents()
                ' Column 5 (证书编号) goes into SanJi and column 6 (代表单位) into DaiBiaoDanWei. Columns
                ' 0 and 8 are not copied, and the last two fields take the same Sportifo and
                ' RegUnit values on every row.
                dt.Rows.Add(Ds.Tables("器材购买").Rows(i)(1), _
                        Ds.Tables("器材购买").Rows(i)(3), _
                        Ds.Tables("器材购买").Rows(i)(2), _
                        Ds.Tables("器材购买").Rows(i)(4), _
                        Ds.Tables("器材购买").Rows(i)(6), _
                        Ds.Tables("器材购买").Rows(i)(5), _
                        Ds.Tables("器材购买").Rows(i)(7), _
                        Sportifo, _
                        RegUnit)
            Next
            Form_goon.Text = "正在生成运动员证书..."
            Form_goon.Refresh()
            Application.DoEvents()
            ' Aspose repeats the template once per DataTable row, filling each merge field from
            ' the column of the same name.
            mail_doc.MailMerge.Execute(dt)
            Try
                Form_goon.Refresh()
                Application.DoEvents()
                ' The output name carries the combo text, for example 全部-证书整理.doc for all units. A
                ' save failure, such as the file being open, is shown as a message and the file is
                ' not opened.
                mail_doc.Save(Application.StartupPath + "\" + ComboBoxGroup.Text + "-证书整理.doc")
                Form_goon.Dispose()
                Process.Start(Application.StartupPath + "\" + ComboBoxGroup.Text + "-证书整理.doc")
            Catch ex As Exception
                Form_goon.Dispose()
                MsgBox(ex.Message, MsgBoxStyle.Information, "提示：")
            End Try

        Else
            MsgBox("找不到数码印章文件！", MsgBoxStyle.Information, "提示：")
        End If

        If error_found > 0 Then
            MsgBox("本次生成共" + CStr(error_found) + "个受试者建档不完整！", MsgBoxStyle.Critical, "提示：")
        End If
    End Sub

    '新生成运动员证书图片模式
    Private Sub cardphotorun()
        ' Unlike cardrun, each row loads its own copy of the template, because Range.Replace uses
        ' up the placeholders and a copy can only be filled once.
        MsgBox("生成运动员证书为Word文件格式，分页存放。请耐心等待。", MsgBoxStyle.Information, "提示：")
        Dim browsefile As String = Application.StartupPath + "\数码印章-图片.dot"
        Dim docfacefile As String
        Dim Form_goon As New Form_goon
        If IO.File.Exists(browsefile) Then
            Dim Connect As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source = " + OpenFileName)
            Dim Ds As New DataSet
            Dim sqlstr As String
            If ComboBoxGroup.Text = "全部" Then
                sqlstr = "select [使用单位],[姓名],[性别],[身份证号],[运动项目],[证书编号],[代表单位],[运动员编号],[号码服组] from 器材购买  group by [使用单位],[姓名],[性别],[身份证号],[运动项目],[证书编号],[代表单位],[运动员编号],[号码服组] order by [证书编号]"
            Else
                sqlstr = "select [使用单位],[姓名],[性别],[身份证号],[运动项目],[证书编号],[代表单位],[运动员编号],[号码服组] from 器材购买 where 使用单位 like ? group by [使用单位],[姓名],[性别],[身份证号],[运动项目],[证书编号],[代表单位],[运动员编号],[号码服组] order by [证书编号]"
            End If

            Dim Da As New OleDb.OleDbDataAdapter(sqlstr, Connect)
            If ComboBoxGroup.Text <> "全部" Then
                Da.SelectCommand.Parameters.AddWithValue("?", ComboBoxGroup.Text)
            End If
            Da.Fill(Ds, "器材购买")
            Dim record_no As Integer = Ds.Tables("器材购买").Rows.Count - 1
            Connect.Close()

            Dim dt As New DataTable
            Dim oNewDoc As Aspose.Words.Document = New Aspose.Words.Document
            Dim Doc_face As Aspose.Words.Document

            ' A new Document starts with one empty section. Removing it leaves oNewDoc holding
            ' only the appended row documents, with no blank leading page.
            oNewDoc.RemoveAllChildren()
            Form_goon.Show(SpcmsMain)
            If record_no > 0 Then
                Form_goon.ProgressBar1.Maximum = record_no
            End If
            Dim Cardpic As String
            For i As Integer = 0 To record_no
                Form_goon.ProgressBar1.Value = i
                Application.DoEvents()
                Doc_face = New Aspose.Words.Document(browsefile)
                ' Matching ignores case, except for "Regunit", and does not need whole words. A placeholder that differs
                ' only in case from another, or appears inside another, is used up by whichever
                ' Replace runs first, so keep this order. CStr throws on a DBNull in any column
                ' except 6.
                Doc_face.Range.Replace("xingming", CStr(Ds.Tables("器材购买").Rows(i)(0)), False, False)
                If IsDBNull(Ds.Tables("器材购买").Rows(i)(6)) Then '代表单位 为null 时候
                    Doc_face.Range.Replace("Regunit", "", True, False)
                Else
                    Doc_face.Range.Replace("Regunit", CStr(Ds.Tables("器材购买").Rows(i)(6)), True, False)
                End If
                ' Placeholders take columns by position: xingming gets 0 (使用单位), zhuanyiname 1
                ' (姓名), bianhao 2 (性别), pinzhong 3 (身份证号), MingCheng 4 (运动项目) and SanJi 5 (证书编号).
                Doc_face.Range.Replace("zhuanyiname", CStr(Ds.Tables("器材购买").Rows(i)(1)), False, False)
                Doc_face.Range.Replace("MingCheng", CStr(Ds.Tables("器材购买").Rows(i)(4)), False, False)
                Doc_face.Range.Replace("bianhao", CStr(Ds.Tables("器材购买").Rows(i)(2)), False, False)
                Doc_face.Range.Replace("pinzhong", CStr(Ds.Tables("器材购买").Rows(i)(3)), False, False)
                Doc_face.Range.Replace("sportifo", Sportifo, False, False)
                Doc_face.Range.Replace("regunit", RegUnit, False, False)
                Doc_face.Range.Replace("SanJi", CStr(Ds.Tables("器材购买").Rows(i)(5)), False, False)
                ' The photo path is OpenFileName without its last four characters, then columns 4,
                ' 3 and 2 and then column 0 with - and 。 removed, all joined by hyphens. For
                ' x.mdb, columns 4, 3 and 2 holding P, Q and R, and unit A-B。C, that gives
                ' x-P-Q-R-ABC.jpg.
                Cardpic = CStr(Ds.Tables("器材购买").Rows(i)(0))
                Cardpic = Cardpic.Replace("-", "")
                Cardpic = Cardpic.Replace("。", "")


                docfacefile = Microsoft.VisualBasic.Left(OpenFileName, Len(OpenFileName) - 4)
                docfacefile = docfacefile & "-" & CStr(Ds.Tables("器材购买").Rows(i)(4)) & "-" & CStr(Ds.Tables("器材购买").Rows(i)(3)) & "-" & CStr(Ds.Tables("器材购买").Rows(i)(2)) & "-"
                Dim facepicfile As String = docfacefile + Cardpic + ".jpg"
                ' Without a matching photo the row is still appended, and the zhaopian text stays
                ' on its page.
                If IO.File.Exists(facepicfile) Then
                    ' GetMinPic rewrites the photo file on disk, so the source image is replaced
                    ' by its shrunk copy before it is inserted.
                    GetMinPic(facepicfile)
                    Dim outputoldpdfbuilder As New Aspose.Words.DocumentBuilder(Doc_face)
                    outputoldpdfbuilder.MoveToBookmark("zhaopianpic1")
                    ' Both bookmarks get the same image in a 90 by 130 point box, whatever the
                    ' file's pixel size.
                    outputoldpdfbuilder.InsertImage(facepicfile, 90, 130)

                    outputoldpdfbuilder.MoveToBookmark("zhaopianpic2")
                    outputoldpdfbuilder.InsertImage(facepicfile, 90, 130)

                    Doc_face.Range.Replace("zhaopian", "", False, False)
                End If
                ' UseDestinationStyles makes the appended copy use oNewDoc's styles where style
                ' names clash, and each copy arrives as its own section or sections.
                oNewDoc.AppendDocument(Doc_face, Aspose.Words.ImportFormatMode.UseDestinationStyles)
                ' The per-row copy is written and deleted at once, so no PhototemplateFile<i>.docx
                ' is left in StartupPath.
                Doc_face.Save(Application.StartupPath + "\PhototemplateFile" + CStr(i) + ".docx")
                Kill(Application.StartupPath + "\PhototemplateFile" + CStr(i) + ".docx")
            Next
            Try
                ' The file is saved in the binary Doc format to match the .doc name. If the save
                ' fails, the message is shown and the code still goes on to open the path.
                oNewDoc.Save(Application.StartupPath + "\" + ComboBoxGroup.Text + "-证书整理.doc", Aspose.Words.SaveFormat.Doc)
            Catch ex As Exception
                MsgBox("文件可能已经打开，不能保存证书文件了！请关闭证书文件后，重试。", MsgBoxStyle.Information, "提示：")
            End Try

            Form_goon.Refresh()
            Application.DoEvents()
            Form_goon.Dispose()
            Try
                Process.Start(Application.StartupPath + "\" + ComboBoxGroup.Text + "-证书整理.doc")
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Information, "提示：")
            End Try
        Else
            MsgBox("找不到证书模板文件,无法新生成证书文件图片模式！", MsgBoxStyle.Information, "提示：")
        End If

    End Sub
    ''' <summary>
    ''' Shrinks an image file in place so its longer side becomes 300 pixels and the aspect ratio is
    ''' kept. Images with both sides at 300 or less are left as they are.
    ''' </summary>
    Private Sub GetMinPic(ByVal imgpath As String)

        Dim i As System.Drawing.Image = New Bitmap(imgpath)
        If i.Height > 300 Or i.Width > 300 Then
            ' The names are swapped relative to GetThumbnailImage, which takes width first, so
            ' height here is really the new width. A 600 wide by 900 high photo gives height = 600
            ' / 3 = 200 and width = 300, which is a 200x300 thumbnail. A 900x600 photo gives
            ' 300x200.
            Dim height, width As Integer
            If i.Height > i.Width Then
                height = CInt(i.Width / (i.Height / 300))
                width = 300
            Else
                height = 300
                width = CInt(i.Height / (i.Width / 300))
            End If
            Try
                ' The thumbnail is written under a temporary name because the file stays locked
                ' while the Bitmap is open. The Bitmap is disposed before Kill, and then the new
                ' file takes the old path. Any failure is swallowed.
                i.GetThumbnailImage(height, width, Nothing, Nothing).Save(imgpath + "[new]", System.Drawing.Imaging.ImageFormat.Jpeg)
                i.Dispose()
                Kill(imgpath)
                Dim str1 As String = imgpath
                Dim str2 As String = imgpath + "[new]"
                Rename(str2, str1)
            Catch ex As Exception
            End Try
        Else
            i.Dispose()
        End If

    End Sub
    ''' <summary>
    ''' The dialog is hidden first, so only the progress window shows while generation runs
    ''' synchronously. A checked RadioButton1 selects the photo mode.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.Hide()
        If Not RadioButton1.Checked Then
            cardrun()
        Else '新生成运动员证书图片模式
            cardphotorun()
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fills the unit list from the distinct non-null 使用单位 values and adds 全部 last. The Count check
    ''' always passes once 全部 is added, so the first unit is preselected, or 全部 when the table has
    ''' no units.
    ''' </summary>
    Private Sub DialogCard_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Connect As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source = " + OpenFileName)
        Dim Ds As New DataSet
        Dim Da As OleDb.OleDbDataAdapter
        Connect.Open()
        Da = New OleDb.OleDbDataAdapter("select DISTINCT [使用单位] from 器材购买", Connect)
        Da.Fill(Ds, "器材购买")
        Connect.Close()
        Dim one As String = ""
        For i As Integer = 0 To Ds.Tables("器材购买").Rows.Count - 1
            If Not IsDBNull(Ds.Tables("器材购买").Rows(i)(0)) Then
                Me.ComboBoxGroup.Items.Add(Ds.Tables("器材购买").Rows(i)(0))

            End If
        Next
        Me.ComboBoxGroup.Items.Add("全部")
        If Me.ComboBoxGroup.Items.Count > 0 Then
            Me.ComboBoxGroup.Text = CStr(Me.ComboBoxGroup.Items(0))
        End If
    End Sub
End Class
End Namespace
