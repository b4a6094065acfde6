' Builds display strings from the open database file for SpcmsMain: one lists the names in a
' group's item table, and two list the rows of 组表 that have at least one of the flags 有单项, 有集体项 or
' 有兼报集体项 set. Each query opens its own OleDb connection from ModuleMain.provider plus
' ModuleMain.OpenFileName, fills a DataSet ordered by the single column, joins the values with
' spaces and closes the connection. A "无" entry or an empty-result marker is added at the end.
' ButtonPart_Click opens the part-type dialog only when setPart is true.
Imports System
Imports System.Math
Imports System.Drawing.Printing
Imports Microsoft.Win32
Imports System.Data.OleDb
Imports ADODB
Imports ADOX
Imports System.Management
Imports morfungnet
Imports Aspose.Words
Imports Aspose.Words.Rendering
Imports System.Drawing.Imaging
Imports Aspose.Words.Drawing

Namespace daldevia
Partial Public Class SpcmsMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' 返回该组项目表中的所有名称,以空格分隔
    ''' </summary>
    Private Function all_Items(ByVal groupname As String) As String
        Dim itemname As String
        Dim mynameall As String
        Dim OleDbConnection1 As New OleDbConnection(ModuleMain.provider & ModuleMain.OpenFileName)
        Dim DataSet1 As New DataSet
        OleDbConnection1.Open()
        Try
        ' Any "]" in the group name is doubled so it cannot close the bracketed table name
        ' "<groupname>项目表" early.
        Dim OleDbDataAdapter1 As New OleDbDataAdapter("SELECT [姓名] FROM [" & Replace(groupname, "]", "]]") & "项目表] order by single asc", OleDbConnection1)
        OleDbDataAdapter1.Fill(DataSet1, "table0")
        Dim i As Integer
        itemname = ""
        mynameall = ""
        For i = 0 To DataSet1.Tables("table0").Rows.Count - 1
            ' Null names are skipped; every other name is followed by one space.
            If Not IsDBNull(DataSet1.Tables("table0").Rows(i).Item(0)) Then
                itemname = DataSet1.Tables("table0").Rows(i).Item(0) & Chr(32)
                mynameall = mynameall & itemname
            End If
        Next
        ' With no names the result is "未创建". Otherwise "无" is appended, so names A and B give "A B
        ' 无".
        If mynameall = "" Then
            mynameall = "未创建"
        Else
            mynameall = mynameall & "无"
            mynameall = mynameall.Replace("无 ", "无")
        End If
        Finally
        ' The connection is closed in Finally, so a failed query still releases it. It was opened
        ' before the Try.
        OleDbConnection1.Close()
        End Try
        OleDbConnection1 = Nothing
        Return mynameall
    End Function
    ''' <summary>
    ''' Returns the group names with any flag set, separated by single spaces, or "" when there are
    ''' none.
    ''' </summary>
    Private Function allbiggroupnames() As String
        Dim s, ss As String
        Dim n As Integer
        Dim s1, s2, s3 As Boolean
        Dim i As Integer
        Dim OleDbConnection1 As New OleDbConnection(ModuleMain.provider & ModuleMain.OpenFileName)
        Dim DataSet1 As New DataSet
        OleDbConnection1.Open()
        Dim OleDbDataAdapter1 As New OleDbDataAdapter("SELECT [组名],[有单项],[有集体项],[有兼报集体项] FROM 组表 order by single asc", OleDbConnection1)
        OleDbDataAdapter1.Fill(DataSet1, "table0")
        s = ""
        n = DataSet1.Tables("table0").Rows.Count - 1
        Dim m As String
        For i = 0 To n
            s1 = DataSet1.Tables("table0").Rows(i).Item(1)
            s2 = DataSet1.Tables("table0").Rows(i).Item(2)
            s3 = DataSet1.Tables("table0").Rows(i).Item(3)
            ' Rows with all three flags false add nothing to the list.
            If s1 Or s2 Or s3 Then
                m = DataSet1.Tables("table0").Rows(i).Item(0)
            Else
                m = ""
            End If
            If m <> "" Then
                s = s & m & " "
            End If

        Next
        If s = "" Then
            ss = ""
        Else
            ss = s & "无"
            ' The trailing space plus the added "无" become " 无", which is then removed. So "A B "
            ' ends as "A B".
            ss = ss.Replace(" 无", "")
        End If
        OleDbConnection1.Close()
        OleDbConnection1 = Nothing
        Return ss
    End Function

    ''' <summary>
    ''' Like allbiggroupnames, but each name carries its set flags as letters in parentheses.
    ''' </summary>
    Private Function all_groupnames() As String
        Dim SS As String
        Dim n As Integer
        Dim s, itemText, mm As String
        Dim s1, s2, s3 As Boolean
        Dim i As Integer
        Dim OleDbConnection1 As New OleDbConnection(ModuleMain.provider & ModuleMain.OpenFileName)
        Dim DataSet1 As New DataSet
        OleDbConnection1.Open()
        Dim OleDbDataAdapter1 As New OleDbDataAdapter("SELECT [组名],[有单项],[有集体项],[有兼报集体项] FROM 组表 order by single asc", OleDbConnection1)
        OleDbDataAdapter1.Fill(DataSet1, "table0")
        s = ""
        n = DataSet1.Tables("table0").Rows.Count - 1
        For i = 0 To n
            s1 = DataSet1.Tables("table0").Rows(i).Item(1)
            s2 = DataSet1.Tables("table0").Rows(i).Item(2)
            s3 = DataSet1.Tables("table0").Rows(i).Item(3)
            If s1 Or s2 Or s3 Then
                mm = DataSet1.Tables("table0").Rows(i).Item(0)
                mm = mm & "("
                ' The letters follow column order: 单 for 有单项, 集 for 有集体项 and 报 for 有兼报集体项. Flags
                ' true, true, false give "G(单集)".
                If s1 Then
                    mm = mm & "单"
                End If
                If s2 Then
                    mm = mm & "集"
                End If
                If s3 Then
                    mm = mm & "报"
                End If
                mm = mm & ")"
                itemText = mm.Replace("报集)", ")")
            Else
                itemText = ""
            End If
            If itemText <> "" Then
                s = s & itemText & " "
            End If

        Next
        If s = "" Then
            SS = "未创建"
        Else
            SS = s & "无"
            ' "G1(单) G2(集) " becomes "G1(单) G2(集)无". With no flagged groups the result is "未创建".
            SS = SS.Replace(" 无", "无")
        End If
        OleDbConnection1.Close()
        OleDbConnection1 = Nothing
        Return SS
    End Function



    Private Sub ButtonPart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Without the setPart permission, an information box is shown instead of the Unit_pastern
        ' dialog.
        If setPart Then
            Unit_pastern.ShowDialog()
        Else
            MsgBox("没有修改部件类型权限", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "提示")
        End If
    End Sub

End Class
End Namespace
