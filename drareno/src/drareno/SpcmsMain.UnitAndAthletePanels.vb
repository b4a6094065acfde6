Imports System
Imports System.Data
Imports System.Data.OleDb
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text

Namespace drareno
Partial Public Class SpcmsMain
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripButton3_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton3.Click
        NewFile_Click()
    End Sub

    Private Sub OpenToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles OpenToolStripMenuItem.Click
        Openfile_Click()
    End Sub

    Private Sub NewToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles NewToolStripMenuItem.Click
        NewFile_Click()
    End Sub

#Region "运动会信息"
    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles ButtonNum.Click
        If NT888 Then
        End If
        If (NT888 And RegUserCode = MD5.GetCode(RegUnit, RegUsername)) Or RegUserCode = MD5.GetCode32(RegUnit, RegUsername) Then
            UnitNumfw.ShowDialog()
        Else
            MsgBox(DecToStr(45296), MsgBoxStyle.Information, DecToStr(376))
            Shell(DecToStr(45326), AppWinStyle.MinimizedFocus)
            Exit Sub
        End If
    End Sub
#End Region

#Region "参赛单位"
    '改变单位名称同时，进行基础信息年龄组机构设置新的绑定
    Private Sub ComboBoxUnit_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles ComboBoxUnit.SelectedIndexChanged
        StatusStrip.Items(0).Text = DecToStr(29522)
        NowTable = DecToStr(7344)
        Grid1.AutoRedraw = False
        SetDataBinding()
        Grid1.AutoRedraw = True
        Grid1.Refresh()
    End Sub
#End Region

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        ischeckall = True
        checks()
        ischeckall = False
    End Sub

    Private Sub checks()
        Mpross.Show(Me)
        Dim errph As String
        Dim i As Integer
        Dim errbj As Integer = 0
        Mpross.ProgressBar1.Maximum = Grid1.Rows
        errph = DecToStr(2732)
        For i = 1 To Grid1.Rows - 2
            Mpross.ProgressBar1.Value = i
            Mpross.Label1.Text = i & DecToStr(6198) & (Grid1.Rows - 1)
            Mpross.Label1.Refresh()

            Grid1.Cell(i, 7).Text = Replace(Grid1.Cell(i, 7).Text, DecToStr(48318), DecToStr(2732))
            Dim errx As String = checkitem(Grid1.Cell(i, 7).Text, Grid1.Cell(i, 4).Text, Grid1.Cell(i, 5).Text)
            If errx <> "" Then
                MsgBox(errx, MsgBoxStyle.Critical, DecToStr(376))
                Grid1.Cell(i, 7).ForeColor = Color.Red
                Grid1.Cell(i, 7).SetFocus()
                errph = errph & DecToStr(2732) & i
            Else
                Grid1.Cell(i, 7).ForeColor = Color.Black
            End If
            Application.DoEvents()

            If Mpross.Visible = False Then Exit For
        Next

        errph = Replace(errph, DecToStr(2818), "")
        If errph <> "" And errph <> DecToStr(2732) Then
            MsgBox(DecToStr(53674) & errph, MsgBoxStyle.Information, DecToStr(53732))
        End If
        Mpross.Close()
    End Sub

#Region "运动员"
    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        Dim myconn As OleDbConnection = Nothing
        Try
            If ComboBox2.Text = DecToStr(21970) Then

            Else
                myconn = New OleDbConnection(DecToStr(1444) & OpenFileName)
                Dim mydatau As New DataSet
                myconn.Open()
                Dim myda As New OleDbDataAdapter(DecToStr(2826) & Trim(ComboBox2.Text) & DecToStr(53744), myconn)
                myda.Fill(mydatau, DecToStr(1806))
                Dim i As Integer
                Dim uman, uwoman, utwoman As Boolean
                For i = 0 To mydatau.Tables(DecToStr(1806)).Rows.Count - 1
                    uman = mydatau.Tables(DecToStr(1806)).Rows(i)(1)
                    uwoman = mydatau.Tables(DecToStr(1806)).Rows(i)(2)
                    utwoman = mydatau.Tables(DecToStr(1806)).Rows(i)(3)
                    If uman Then CheckBoxMan.Enabled = True Else CheckBoxMan.Enabled = False
                    If uwoman Then CheckBoxWoman.Enabled = True Else CheckBoxWoman.Enabled = False
                    If utwoman Then CheckBoxHw.Enabled = True Else CheckBoxHw.Enabled = False

                Next
                myconn.Close()
                myconn = Nothing
            End If
        Catch ex As Exception
            If myconn IsNot Nothing Then myconn.Close()
            MsgBox(DecToStr(21982) & Err.Number & DecToStr(21994), MsgBoxStyle.Critical, DecToStr(376))
        End Try
    End Sub

    Private Sub ComboBox3_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles ComboBox3.SelectedIndexChanged
        Dim myconn As New OleDbConnection(DecToStr(1444) & OpenFileName)
        Dim mydatau As New DataSet
        Try
        myconn.Open()
        Dim myda As New OleDbDataAdapter(DecToStr(2826) & Trim(ComboBox3.Text) & DecToStr(53744), myconn)
        myda.Fill(mydatau, DecToStr(1806))
        Dim i As Integer
        Dim uman, uwoman, utwoman As Boolean
        For i = 0 To mydatau.Tables(DecToStr(1806)).Rows.Count - 1
            uman = mydatau.Tables(DecToStr(1806)).Rows(i)(1)
            uwoman = mydatau.Tables(DecToStr(1806)).Rows(i)(2)
            utwoman = mydatau.Tables(DecToStr(1806)).Rows(i)(3)
            If uman Then CheckBoxManJ.Enabled = True Else CheckBoxManJ.Enabled = False
            If uwoman Then CheckBoxWomanJ.Enabled = True Else CheckBoxWomanJ.Enabled = False
            If utwoman Then CheckBoxHHJ.Enabled = True Else CheckBoxHHJ.Enabled = False

        Next
        myconn.Close()
        myconn = Nothing
        Catch ex As Exception
            myconn.Close()
            MsgBox(DecToStr(21982) & Err.Number & DecToStr(21994), MsgBoxStyle.Critical, DecToStr(376))
        End Try
    End Sub
#End Region

    Private Sub Button13_Click(sender As System.Object, e As System.EventArgs) Handles Button13.Click
        Dim tua As New unit_item_report
        tua.ShowDialog()
    End Sub

    Private Sub Label40_Click(sender As System.Object, e As System.EventArgs) Handles Label_46.Click
        Dim x As New GoldList
        x.ShowDialog()
    End Sub

    Private Sub Label44_Click(sender As System.Object, e As System.EventArgs) Handles Label_26.Click
        MyMsz.Visible = False
        MyMxd.Visible = True
        Panel1.Enabled = True
        Panel2.Enabled = True
        Panel3.Enabled = True
        Panel4.Enabled = True
        Panel5.Enabled = True
        referee_Dialog.ShowDialog()
    End Sub

    Private Sub helpHToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles helpHToolStripMenuItem.Click, PictureBox1.Click
        System.Diagnostics.Process.Start(DecToStr(53790))
    End Sub

    Private Sub LinkLabelJCGL_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelJCGL.LinkClicked
        Call JCTJ()
    End Sub

    Private Sub Label44_Click_1(sender As System.Object, e As System.EventArgs) Handles Label_07.Click, fzglTool.Click
        DialogFenshu.ShowDialog()
    End Sub

End Class
End Namespace
