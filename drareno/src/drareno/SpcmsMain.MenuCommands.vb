' Click handlers for the main form's menu and toolbar items. Most handlers call Rwin and then a
' routine that does the work, or open another form, either modally or after hiding this one. Two
' features run only when the stored RegUserCode matches a code from MD5 built from RegUnit and
' RegUsername. The other handlers back up the open file with a time stamp, open a find dialog with
' its scope preset from Grid1's selection, and add template rows to the DataTable bound to Grid1.
' They share form-level state: myDataSet and NowTable, OpenFileName and FileBackPath, and the
' registration values.
Imports System.IO
Namespace drareno
Partial Public Class SpcmsMain
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Sname is the caption of every message box these handlers show.
    ''' </summary>
    Private Const Sname As String = "提示"
    ''' <summary>
    ''' AckReg is shown when the registration check in the PJL and InputLSJL handlers fails.
    ''' </summary>
    Private Const AckReg As String = "您还没有注册本软件，只有注册用户才能使用此功能。"
    ''' <summary>
    ''' GetReg is the command that Shell runs right after the AckReg message.
    ''' </summary>
    Private Const GetReg As String = "control userpasswords2"

#Region "项目管理"
    '项目资料
    Private Sub fzxmglToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fzxmglToolStripMenuItem.Click
        ' Rwin runs before checkTimecost and the project routine, the same Rwin-first order the
        ' other report and management handlers use.
        Call Rwin()
        Call checkTimecost()
        Call SUBFZXMGL()
    End Sub
    Private Sub dwglToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dwglToolStripMenuItem.Click
        Call Rwin()
        Call SUBDWGL()
    End Sub
    Private Sub toexcelToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toexcelToolStripMenuItem.Click
        ' ItemToexcel is opened as a default form instance, so each click reuses the same form and
        ' waits until the dialog closes.
        ItemToexcel.ShowDialog()
    End Sub
    Private Sub inexcelToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles inexcelToolStripMenuItem.Click
        ExcelToItem.ShowDialog()
    End Sub

    Private Sub setxdToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles setxdToolStripMenuItem.Click
        Call Rwin()
        Call SubSCHM()
    End Sub
#End Region

    Private Sub zxcToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles zxcToolStripMenuItem.Click
        ' Hides MyMsz, shows MyMxd and enables the five panels.
        MyMsz.Visible = False
        MyMxd.Visible = True
        MyMxd.Visible = True
        Panel1.Enabled = True
        Panel2.Enabled = True
        Panel3.Enabled = True
        Panel4.Enabled = True
        Panel5.Enabled = True
    End Sub

    Private Sub XMQDToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XMQDToolStripMenuItem.Click
        ItemList()
    End Sub

    Private Sub JLToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JLToolStripMenuItem.Click
        ' The main form is hidden before ItemCheck is shown without a modal loop, so control
        ' returns here at once and ItemList runs while ItemCheck is open.
        Me.Hide()
        ItemCheck.Show()
        ItemList()
    End Sub


    Private Sub CJLRToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CJLRToolStripMenuItem.Click
        ' Uses the same hide, show, then ItemList order as the JL handler, with Itemprocess.
        Me.Hide()
        Itemprocess.Show()
        ItemList()
    End Sub

    Private Sub FZCJToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FZCJToolStripMenuItem.Click
        Call Rwin()
        Call ItemREport1()
    End Sub

    Private Sub DWJFToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DWJFToolStripMenuItem.Click
        Call Rwin()
        Call ItemREport2()
    End Sub

    Private Sub PJLToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PJLToolStripMenuItem.Click
        If NT888 = True Then
        End If

        ' Access is granted when RegUserCode equals GetCode with NT888 set, or equals GetCode32
        ' whatever NT888 holds. VB's And and Or don't short-circuit, so both codes are computed on
        ' every click.
        If (NT888 And RegUserCode = MD5.GetCode(RegUnit, RegUsername)) Or RegUserCode = MD5.GetCode32(RegUnit, RegUsername) Then

            Call Rwin()
            Call ItemREport3()
        Else
            MsgBox(AckReg, MsgBoxStyle.Information, Sname)
            ' Shell returns at once because Wait is False, and the message box has already been
            ' dismissed when the command starts.
            Shell(GetReg, AppWinStyle.MinimizedFocus, False)
        End If

    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        AboutSport.Show(Me)
    End Sub

    Private Sub JLGLToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles jlglToolStripMenuItem.Click
        Call SUBJLGL()
    End Sub

    Private Sub SaveAsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveAsToolStripMenuItem.Click
        Dim InPath As String
        Dim Tmpath As String
        Dim filename2 As String
        ' An empty FileBackPath falls back to the per-user local application data folder.
        If FileBackPath = "" Then
            InPath = Application.LocalUserAppDataPath
        Else
            InPath = FileBackPath
        End If
        ' With no open file nothing is copied and no folder is opened.
        If OpenFileName <> "" Then
            ' Keeps only the part after the last "\" or "/"; InStrRev returns 0 when there is none,
            ' so the whole name is kept.
            filename2 = Mid(OpenFileName, Math.Max(InStrRev(OpenFileName, "\"), InStrRev(OpenFileName, "/")) + 1)
            ' The backup name is the file name with month, day, hour, minute and second appended,
            ' without zero padding. For example "proj.spc" on 3/5 at 14:07:09 becomes
            ' "proj.spc3-5-14-7-9.sbf".
            Tmpath = InPath & "\" & filename2 & Now.Month & "-" & Now.Day & "-" & Now.Hour & "-" & Now.Minute & "-" & Now.Second & ".sbf"
            ' File.Copy without the overwrite flag throws when the target exists, so a backup made
            ' in the same second is deleted first.
            If File.Exists(Tmpath) Then Kill(Tmpath)
            System.IO.File.Copy(OpenFileName, Tmpath)
            MsgBox("本地备份文件[" & OpenFileName & "]已经完成备份~在" & Tmpath, MsgBoxStyle.Information, Sname)
            ' Starting a folder path opens it in the shell so the new backup can be seen.
            System.Diagnostics.Process.Start(InPath)
        End If
    End Sub

    Private Sub InputLSJLToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InputLSJLToolStripMenuItem.Click
        If NT888 = True Then
        End If

        If (NT888 And RegUserCode = MD5.GetCode(RegUnit, RegUsername)) Or RegUserCode = MD5.GetCode32(RegUnit, RegUsername) Then

            ProRecordIn.ShowDialog()
        Else
            MsgBox(AckReg, MsgBoxStyle.Information, Sname)
            Shell(GetReg, AppWinStyle.MinimizedFocus, False)
        End If

    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        Call FindAser()
    End Sub
    ''' <summary>
    ''' Presets the FindAS scope from Grid1's selection, then shows the dialog modally and disposes
    ''' it.
    ''' </summary>
    Private Sub FindAser()
        Dim GR_F_FindAS As New FindAS
        ' A selection lying wholly at row 0, column 0 selects RadioAll.
        If (Grid1.Selection.FirstRow = 0) And (Grid1.Selection.LastRow = 0) And (Grid1.Selection.FirstCol = 0) And (Grid1.Selection.LastCol = 0) Then
            GR_F_FindAS.RadioAll.Checked = True
        ElseIf (Grid1.Selection.FirstCol = Grid1.Selection.LastCol) Then
            GR_F_FindAS.RadioCol.Checked = True
        ElseIf (Grid1.Selection.FirstRow = Grid1.Selection.LastRow) Then
            GR_F_FindAS.RadioRow.Checked = True
        ElseIf (Grid1.Selection.FirstRow <> Grid1.Selection.LastRow) And (Grid1.Selection.FirstCol <> Grid1.Selection.LastCol) Then
            GR_F_FindAS.RadioSel.Checked = True
        End If
        GR_F_FindAS.ShowDialog()
        GR_F_FindAS.Dispose()
    End Sub
    Private Sub findToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles findToolStripMenuItem.Click
        Call FindAser()
    End Sub

    Private Sub sysitemToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SysItemToolStripMenuItem.Click
        SetSYSItem.ShowDialog()
    End Sub

    Private Sub ACANITEMToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ACANITEMToolStripMenuItem.Click
        AllItemForm.ShowDialog()
    End Sub

    Private Sub ToolStripButtonQN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonQN.Click
        Dim TemCount As Integer
        Dim i As Integer
        Dim TemPas() As String
        Dim TemPasStr As String
        Dim k As Integer

        ' The result is read from the default AllitemADD instance's DialogResult after the modal
        ' call returns.
        Call AllitemADD.ShowDialog()
        If AllitemADD.DialogResult = DialogResult.OK Then
            TemCount = 0
            ' Row 0 is skipped, and only rows with text in column 1 count. The fill loop below
            ' uses the same test, so both loops see the same TemCount rows.
            For i = 1 To AllitemADD.Grid1.Rows - 1
                If AllitemADD.Grid1.Cell(i, 1).Text <> "" Then
                    ' Blank rows are appended to the DataTable itself, so after the rebinding
                    ' below they are the last data rows of Grid1.
                    myDataSet.Tables(NowTable).Rows.Add()
                    TemCount = TemCount + 1
                End If
            Next
            If TemCount > 0 Then
                Grid1.AllowUserSort = True
                Grid1.DisplayFocusRect = True
                Grid1.ExtendLastCol = True
                Grid1.DisplayRowArrow = True
                Grid1.BoldFixedCell = False
                ' Layout, headers and combo lists are applied after SetDataBinding, on the grid as
                ' bound to NowTable.
                Grid1.SetDataBinding(myDataSet, NowTable)
                ' A width of 0 hides column 1.
                Grid1.Column(1).Width = 0
                Grid1.Column(0).Width = 12
                Grid1.Column(1).Alignment = FlexCell.AlignmentEnum.LeftCenter
                Grid1.Cell(0, 2).Text = "索引"
                Grid1.Cell(0, 3).Text = "序号"
                Grid1.Cell(0, 4).Text = "分项"
                Grid1.Cell(0, 5).Text = "编号"
                Grid1.Cell(0, 6).Text = "类型"
                Grid1.Cell(0, 7).Text = "规格"
                Grid1.Cell(0, 8).Text = "材料"
                Grid1.Cell(0, 9).Text = "颜色"
                Grid1.Cell(0, 10).Text = "工艺"
                Grid1.Cell(0, 11).Text = "备注"
                Grid1.Cell(0, 12).Text = "结果"
                Grid1.Cell(0, 13).Text = "附件"
                Grid1.Cell(0, 14).Text = "カサ"

                Grid1.Column(5).CellType = FlexCell.CellTypeEnum.ComboBox
                Grid1.ComboBox(5).Locked = True
                Grid1.ComboBox(5).AutoComplete = True
                Grid1.ComboBox(5).Items.Clear()
                With Grid1.ComboBox(5).Items
                    .Add("设计")
                    .Add("生产")
                    .Add("采购")
                    .Add("物流")
                    .Add("制令")
                End With
                Grid1.Column(6).CellType = FlexCell.CellTypeEnum.ComboBox
                Grid1.ComboBox(6).AutoComplete = True
                Grid1.ComboBox(6).Locked = True
                Grid1.ComboBox(6).Items.Clear()
                With Grid1.ComboBox(6).Items
                    .Add("通用")
                    .Add("独有")
                End With
                Grid1.Column(9).CellType = FlexCell.CellTypeEnum.ComboBox
                Grid1.ComboBox(9).AutoComplete = True
                Grid1.ComboBox(9).Locked = True
                Grid1.ComboBox(9).Items.Clear()
                With Grid1.ComboBox(9).Items
                    .Add("高精工艺")
                    .Add("电镀工艺")
                    .Add("注塑工艺")
                    .Add("塔带工艺")
                End With
                Grid1.Column(10).CellType = FlexCell.CellTypeEnum.ComboBox
                Grid1.ComboBox(10).AutoComplete = True
                Grid1.ComboBox(10).Locked = True
                Grid1.ComboBox(10).Items.Clear()

                With Grid1.ComboBox(10).Items
                    .Clear()
                    ' All_CJGS is split on "|" and empty pieces are dropped, so "a||b|" yields
                    ' just a and b.
                    TemPas = All_CJGS.Split("|"c)
                    For k = 0 To UBound(TemPas)
                        If TemPas(k) <> "" Then .Add(TemPas(k))
                    Next
                End With

                Grid1.Column(12).CellType = FlexCell.CellTypeEnum.ComboBox
                Grid1.ComboBox(12).AutoComplete = True
                Grid1.ComboBox(12).Locked = True
                Grid1.ComboBox(12).Items.Clear()
                TemPasStr = load_fengzhi()

                Dim str() As String, i1 As Integer

                ' The load_fengzhi result is "#"-separated, and empty pieces are skipped.
                str = Split(TemPasStr, "#")
                i1 = 0
                With Grid1.ComboBox(12).Items
                    For i1 = 0 To UBound(str)
                        If str(i1) <> "" Then .Add(str(i1))
                    Next
                End With
                Grid1.AutoRedraw = True
                ' k runs from 1 to TemCount, once for each non-empty source row, in source order.
                k = 1
                For i = 1 To AllitemADD.Grid1.Rows - 1
                    If AllitemADD.Grid1.Cell(i, 1).Text <> "" Then
                        ' The k-th new row is at Rows - 2 - TemCount + k. For example, with Rows =
                        ' 10 and TemCount = 3 the new rows are 6, 7 and 8, so the last one sits
                        ' one row before the grid's last row.
                        Grid1.Cell(Grid1.Rows - 2 - TemCount + k, 2).Text = True
                        ' When the row above is the header row 0, numbering starts at 1. Otherwise
                        ' column 3 is the previous row's value plus 1, and CDbl throws if that
                        ' text isn't numeric.
                        If Grid1.Rows - 3 - TemCount + k = 0 Then
                            Grid1.Cell(Grid1.Rows - 2 - TemCount + k, 3).Text = 1
                        Else
                            Grid1.Cell(Grid1.Rows - 2 - TemCount + k, 3).Text = CDbl(Grid1.Cell(Grid1.Rows - 3 - TemCount + k, 3).Text) + 1
                        End If


                        ' Column 4 takes the source row's column 2 text, and the other columns get
                        ' fixed defaults.
                        Grid1.Cell(Grid1.Rows - 2 - TemCount + k, 4).Text = AllitemADD.Grid1.Cell(i, 2).Text
                        Grid1.Cell(Grid1.Rows - 2 - TemCount + k, 5).Text = "制令"
                        Grid1.Cell(Grid1.Rows - 2 - TemCount + k, 6).Text = "独有"
                        Grid1.Cell(Grid1.Rows - 2 - TemCount + k, 7).Text = ""
                        Grid1.Cell(Grid1.Rows - 2 - TemCount + k, 8).Text = "P.C"
                        Grid1.Cell(Grid1.Rows - 2 - TemCount + k, 9).Text = "P.C"
                        Grid1.Cell(Grid1.Rows - 2 - TemCount + k, 10).Text = "高精工艺"
                        ' The remark column takes the text currently in ComboBoxGroup.
                        Grid1.Cell(Grid1.Rows - 2 - TemCount + k, 11).Text = ComboBoxGroup.Text
                        Grid1.Cell(Grid1.Rows - 2 - TemCount + k, 12).Text = ""
                        k = k + 1
                    End If
                Next

                Grid1.NullText = ""
                Grid1.Refresh()
                ' The count reported is TemCount, the number of rows appended.
                MsgBox("本次新增模板共[" & TemCount & "]条信息", MsgBoxStyle.Information, Sname)
            End If
        End If
    End Sub

    Private Sub FileWordMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileWordMenuItem.Click
        Dim FileStr As String
        ' The path is built from StartupPath, so the document must sit in the word folder beside
        ' the executable. Process.Start opens it with its associated program and throws if the
        ' file can't be started.
        FileStr = Application.StartupPath & "\word\模板.doc"
        System.Diagnostics.Process.Start(FileStr)
    End Sub
End Class
End Namespace
