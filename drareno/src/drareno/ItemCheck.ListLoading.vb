Imports System.Data
Imports FlexCell
Imports System.Drawing.Printing.PaperKind
Imports System.Drawing.Printing.PrinterSettings
Imports System.Drawing.Printing
Imports System.IO
Imports System.Security.Cryptography
Imports System.Windows.Forms.FormWindowState

Namespace drareno
Partial Public Class ItemCheck
    Inherits System.Windows.Forms.Form

    ' 组别/项目/类型列表的查询（本场比赛库 item 表，sports.mdb 的 item 表）
    Private Const strcn As String = ConnStr1
    Private Const tb As String = "item"
    Private Const tb1 As String = "item"
    Private Const strsql As String = "select Itemname, itemtype from item where itemgroup in ('"
    Private Const stritemid As String = "select * from item where Name='"
    Private Const strID As String = "'"
    Private Const stritemsex As String = "select itemtype from item where Itemname='"
    Private Const strgroupex As String = "' and itemgroup in ('"
    ' 窗口状态存入 reportset.ini（ItemCheck_Load 读同一键：1 最大化，2 最小化）
    Private Const strINIFile As String = "\reportset.ini"
    Private Const strScreen As String = "窗口设置"
    Private Const strSizeTypeItemcheck As String = "窗口状态"
    Private Const strSizeMaxim As String = "1"
    Private Const strSizeMini As String = "2"
    Private Const strSizeNormal As String = "0"
    Private Const errTitle As String = "提示"
    Private Const errNotExist As String = "sports.mdb 不存在!"
    Private Const errScreenPosition As String = "保存窗口状态时出错."
    Private Const rec1Seeds As String = "项目类型有误!"
    Private Const recnotExist1 As String = "组别 "
    Private Const recnotExist2 As String = " 的项目 "
    Private Const recnotExist3 As String = " 没有类型!"

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Sub LoadListGroup()
        Dim allGroup() As String
        Dim i As Integer
        ComboBoxGroup.Items.Clear()
        allGroup = Split(ModuleMain.allgroupnames, "#")
        For i = 0 To UBound(allGroup)
            If allGroup(i) <> "" Then ComboBoxGroup.Items.Add(allGroup(i))
        Next
        If ComboBoxGroup.Items.Count > 0 Then ComboBoxGroup.Text = ComboBoxGroup.Items(0)
    End Sub
    Private Sub LoadListItem()
        Dim ij, i As Integer
        Dim da As OleDb.OleDbDataAdapter
        Dim cn As OleDb.OleDbConnection
        Dim ds As DataSet
        Dim path_mf As String
        path_mf = Application.StartupPath & "/sports.mdb"
        cn = New OleDb.OleDbConnection(strcn & ModuleMain.OpenFileName)
        ds = New DataSet()
        cn.Open()
        Try
        da = New OleDb.OleDbDataAdapter(strsql & Trim(ComboBoxGroup.Text) & "')", cn)
        da.Fill(ds, tb)

        ComboBoxItem.Items.Clear()
        For ij = 0 To ds.Tables(tb).Rows.Count - 1
            If ds.Tables(tb).Rows(ij).Item(1) <> Chr(34) & Chr(34) Then
                ComboBoxItem.Items.Add(ds.Tables(tb).Rows(ij).Item(0))
            Else
                Dim cn1 As OleDb.OleDbConnection
                Dim da1 As OleDb.OleDbDataAdapter
                Dim ds1 As DataSet
                If Not System.IO.File.Exists(path_mf) Then
                    MsgBox(errNotExist, MsgBoxStyle.Critical, errTitle)

                Else
                    cn1 = New OleDb.OleDbConnection(strcn & path_mf)
                    ds1 = New DataSet()
                    cn1.Open()
                    Try
                    da1 = New OleDb.OleDbDataAdapter(stritemid + ds.Tables(tb).Rows(ij).Item(0) + strID, cn1)
                    da1.Fill(ds1, tb1)
                    Finally
                    cn1.Close()
                    End Try
                    For i = 0 To ds1.Tables(tb1).Rows.Count - 1
                        ComboBoxItem.Items.Add(ds.Tables(tb).Rows(ij).Item(0) + ". " + ds1.Tables(tb1).Rows(i).Item(2))
                    Next
                    ds1.Dispose()
                    da1.Dispose()
                End If
            End If
        Next
        Finally
        cn.Close()
        End Try
        cn = Nothing
        If ComboBoxItem.Items.Count > 0 Then ComboBoxItem.Text = ComboBoxItem.Items(0)
    End Sub
    Private Sub LoadListItemtype()
        Dim i As Integer

        Dim dam As OleDb.OleDbDataAdapter
        Dim cnm As OleDb.OleDbConnection = New OleDb.OleDbConnection(strcn & ModuleMain.OpenFileName)
        Dim dsm As DataSet = New DataSet()

        cnm.Open()
        Try
        dam = New OleDb.OleDbDataAdapter(stritemsex & ComboBoxItem.Text & strgroupex & Trim(ComboBoxGroup.Text) & "')", cnm)
        dam.Fill(dsm, tb)
        ComboBoxItemType.Items.Clear()
        For i = 0 To dsm.Tables(tb).Rows.Count - 1

            ComboBoxItemType.Items.Add(dsm.Tables(tb).Rows(i).Item(0))
        Next
        Finally
        cnm.Close()
        End Try
        cnm = Nothing
        If ComboBoxItemType.Items.Count > 0 Then
            ComboBoxItemType.Text = ComboBoxItemType.Items(0)
            If InStr(ComboBoxItemType.Text, Chr(13)) > 0 Then
                MsgBox(rec1Seeds, MsgBoxStyle.Critical, errTitle)
            End If
        Else
            MsgBox(recnotExist1 & Trim(ComboBoxGroup.Text) & recnotExist2 & ComboBoxItem.Text & recnotExist3, MsgBoxStyle.Critical, errTitle)
        End If
    End Sub


    Private Sub ItemCheck_Disposed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Disposed

    End Sub

    Private Sub ItemCheck_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            Dim pathHight As String
            pathHight = Application.StartupPath & strINIFile
            If Me.WindowState = Windows.Forms.FormWindowState.Maximized Then
                WriteINI(strScreen, strSizeTypeItemcheck, strSizeMaxim, pathHight)
            ElseIf Me.WindowState = Windows.Forms.FormWindowState.Minimized Then
                WriteINI(strScreen, strSizeTypeItemcheck, strSizeMini, pathHight)
            ElseIf Me.WindowState = Windows.Forms.FormWindowState.Normal Then
                WriteINI(strScreen, strSizeTypeItemcheck, strSizeNormal, pathHight)
            End If
        Catch ex As Exception
            MsgBox(errScreenPosition, MsgBoxStyle.Information, errTitle)
        End Try
        Try
            If t.IsAlive Then t.Abort()
        Catch ex As Exception
        End Try
        SpcmsMain.Show()


    End Sub
End Class
End Namespace
