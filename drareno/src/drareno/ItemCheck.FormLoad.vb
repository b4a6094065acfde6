Imports System.Data
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Windows.Forms
Namespace drareno
Partial Public Class ItemCheck
    Inherits System.Windows.Forms.Form

    Private Sub ItemCheck_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            all_mpp_itme = head_mpp_sports()
            Dim MCINIPath As String = Application.StartupPath & "\" & "reportset.ini"
            ' An INI value of 1 maximizes the window and 2 minimizes it; any other value gives a
            ' normal window. The current WindowState is the default.
            If GetINI("窗口设置", "窗口状态", WindowState, MCINIPath) = 1 Then
                WindowState = FormWindowState.Maximized
            Else
                ' The INI value is read a second time here rather than reused from the first read.
                If GetINI("窗口设置", "窗口状态", WindowState, MCINIPath) = 2 Then
                    WindowState = FormWindowState.Minimized
                Else
                    WindowState = FormWindowState.Normal
                End If
            End If

            Dim pagename As String = GetINI("纸张设置", "打印纸张名称", "", MCINIPath)
            Dim pageRawKind As Integer = GetINI("纸张设置", "打印纸张大小", 827, MCINIPath)
            Dim pagewidth As Integer = GetINI("纸张设置", "纸张宽度", 1169, MCINIPath)
            Dim pagebottommargin As Single = GetINI("纸张设置", "打印下边距", "3", MCINIPath)
            Dim pagetopmargin As Single = GetINI("纸张设置", "打印上边距", "3", MCINIPath)
            Dim pageleftmargin As Single = GetINI("纸张设置", "打印左边距", "2.5", MCINIPath)
            Dim pagerightmargin As Single = GetINI("纸张设置", "打印右边距", "2.5", MCINIPath)
            Dim centerheader As String = GetINI("纸张设置", "页眉文字设置", "", MCINIPath)
            Dim centerfooter As String = GetINI("纸张设置", "页脚文字设置", "", MCINIPath)
            CheckBox1.Checked = GetINI("打印预览", "预览时水平平铺", "True", MCINIPath)
            If CheckBox1.Checked Then
                ' PaperSize takes (name, width, height), so the defaults give width 827 and height
                ' 1169. A PaperSize built this way has Kind Custom, so only a matching name or
                ' exact size can select a printer paper.
                Dim manualsize As New PaperSize(pagename, pageRawKind, pagewidth)
                For Each ps As PaperSize In PrintDocument1.PrinterSettings.PaperSizes
                    ' The first printer paper that matches wins; if none matches, both paper sizes
                    ' stay unchanged.
                    If (ps.PaperName = manualsize.PaperName) _
                        OrElse ((ps.Kind = manualsize.Kind) AndAlso (manualsize.Kind <> PaperKind.Custom)) _
                        OrElse ((ps.Width = manualsize.Width) AndAlso (ps.Height = manualsize.Height)) Then
                        Grid1.PageSetup.PaperSize = ps
                        PrintDocument1.DefaultPageSettings.PaperSize = ps
                        Exit For
                    End If
                Next
                Grid1.PageSetup.BottomMargin = pagebottommargin
                Grid1.PageSetup.TopMargin = pagetopmargin
                Grid1.PageSetup.LeftMargin = pageleftmargin
                Grid1.PageSetup.RightMargin = pagerightmargin
                If centerheader <> "" Then Grid1.PageSetup.CenterHeader = centerheader
                If centerfooter <> "" Then Grid1.PageSetup.CenterFooter = centerfooter
            End If
            ' Defaults give 1169 - (3 + 3 + 1.5) * 39.36 ≈ 873.8, which CInt rounds to 874. Only
            ' the top and bottom margins are subtracted.
            all_A4_px = CInt(pagewidth - (pagebottommargin + pagetopmargin + 1.5) * 39.3602693602694)

            hz_MCMB = False
            hz_JSMB = False
        Catch ex As Exception
            ' Any failure above shows this single message, and the title and group list are still
            ' loaded afterwards.
            MsgBox("读取分析设置时出错.", vbInformation, " 提示 ")
        End Try
        Text = "质量监督设置 " & OpenFileName
        LoadListGroup()
    End Sub
    Private Sub ComboBoxGroup_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxGroup.SelectedIndexChanged
        LoadListItem()

    End Sub
    Private Sub ComboBoxItem_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxItem.SelectedIndexChanged
        LoadListItemtype()

    End Sub
    Private Function ts_numForm(ByVal str1 As String) As Integer
        Dim s_Path As String = Application.StartupPath & "\db\sports.mdb" '数据文件
        Dim rowcount As Integer '行数
        Dim THEcn As OleDbConnection = Nothing
        Try
            Dim THEda As OleDbDataAdapter
            Dim THEds As DataSet
            THEcn = New OleDbConnection("provider=microsoft.jet.oledb.4.0; data source=" & s_Path)
            THEds = New DataSet
            THEcn.Open()
            THEda = New OleDbDataAdapter("select * from  " & str1 & "", THEcn)
            THEda.Fill(THEds, "dt")
            THEcn.Close()
            If THEds.Tables("dt").Rows.Count > 0 Then
                ' Int truncates the first column of the first row, so a stored 7 yields 8; an
                ' empty table or any error yields 4.
                rowcount = Int(THEds.Tables("dt").Rows(0).Item(0)) + 1
            Else
                rowcount = 4
            End If
            THEds = Nothing
            THEda = Nothing
            THEcn = Nothing
        Catch ex As Exception
            rowcount = 4
        Finally
            ' On success the connection was already closed and set to Nothing, so this disposes it
            ' only when an exception followed its creation.
            If THEcn IsNot Nothing Then THEcn.Dispose()
        End Try
        Return rowcount
    End Function

    Private Sub ButtonFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonFind.Click
        ' Disabling the cross-thread check lets gridshow1 update controls from the worker thread.
        Control.CheckForIllegalCrossThreadCalls = False
        ToolStripProgressBar1.Visible = True
        Try
            ' When t has not been created yet, the resulting exception is swallowed and a new
            ' thread is started anyway.
            If (t.IsAlive) Then
                t.Abort()
            End If
        Catch ex As Exception

        End Try
        t = New System.Threading.Thread(AddressOf gridshow1)
        t.Start()

    End Sub

End Class
End Namespace
