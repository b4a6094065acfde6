' Lets the user edit the four sub-title parts of each counter record for the item, type and group
' chosen in ItemCheck's combo boxes. On load, and only for items named with a "B-" prefix, the
' matching rows of the 计数器 table in the Access file at OpenFileName are read into Grid1, one grid
' row per record. Field 1 of each record is kept in hidden, locked column 7. OK writes each row's
' four title cells back to 分标题, joined with "@", matching records by that hidden value, then
' closes with DialogResult OK; Cancel closes without writing. Both handlers re-read the same three
' combo values, so OK targets the loaded records only while those combos are unchanged.
Imports System.Data.OleDb
Namespace drareno
Public Class DialogJLBS

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim groupname As String = Trim(ItemCheck.ComboBoxGroup.Text)
        Dim i As Integer
        Dim Itemname As String = Trim(ItemCheck.ComboBoxItem.Text)
        Dim ItemTypename As String = Trim(ItemCheck.ComboBoxItemType.Text)
        Dim cmd As OleDbCommand

        Dim conn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + OpenFileName)
        conn.Open()
        Dim str1 As String
        Dim str2 As String
        Try
        ' Row 0 is the header, so data rows start at 1.
        For i = 1 To Grid1.Rows - 1
            str1 = Grid1.Cell(i, 3).Text + "@" + Grid1.Cell(i, 4).Text + "@" + Grid1.Cell(i, 5).Text + "@" + Grid1.Cell(i, 6).Text
            If str1 = "" Then
                str2 = "UPDATE 计数器 set 项目=? where 组别=? and 类型=? and 小分组=? and 项目=?"
            Else
                str2 = "UPDATE 计数器 set 分标题=?,项目=? where 组别=? and 类型=? and 小分组=? and 项目=?"
            End If

            ' OleDb with the Jet provider binds ? placeholders by position, not by name, so the
            ' AddWithValue calls must follow the order in str2: 分标题, 项目, 组别, 类型, 小分组, 项目.
            cmd = New OleDbCommand(str2, conn)
            If str1 <> "" Then
                cmd.Parameters.AddWithValue("@分标题", str1)
            End If
            cmd.Parameters.AddWithValue("@项目", Grid1.Cell(i, 7).Text)
            cmd.Parameters.AddWithValue("@组别", Itemname)
            cmd.Parameters.AddWithValue("@类型", ItemTypename)
            cmd.Parameters.AddWithValue("@小分组", groupname)
            ' Column 7 supplies both the new and the matched 项目 value, so 项目 itself is left
            ' unchanged.
            cmd.Parameters.AddWithValue("@项目2", Grid1.Cell(i, 7).Text)
            cmd.ExecuteNonQuery()
        Next
        cmd = Nothing
        Finally
        conn.Close()
        End Try

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub DialogJLBS_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim getitemstr As String
        Dim itemstr As String
        Dim filenumrow As Integer
        Dim tmepstr() As String
        Dim filestr2 As String
        Dim colcount As Integer
        Dim i As Integer
        Dim groupname As String = Trim(ItemCheck.ComboBoxGroup.Text)

        Dim Itemname As String = Trim(ItemCheck.ComboBoxItem.Text)
        Dim ItemTypename As String = Trim(ItemCheck.ComboBoxItemType.Text)

        Me.Label1.Text = Itemname + "计数器绑定"
        Dim title As String = ""
        Dim filestr As String = ""
        filenumrow = 0
        Dim tempstring() As String
        Dim titlestr2 As String
        ' Only items whose name begins with "B-" are loaded; any other item gets a message and the
        ' dialog closes.
        If Strings.Left(Itemname, 2) = "B-" Then
            Dim conn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + OpenFileName)
            Dim ds As New DataSet()

            Try
            conn.Open()
            filestr = "select * from  计数器 where 组别=? and 小分组=? and 类型=?"
            Dim gnd As New OleDbDataAdapter(filestr, conn)
            gnd.SelectCommand.Parameters.AddWithValue("@组别", Itemname)
            gnd.SelectCommand.Parameters.AddWithValue("@小分组", groupname)
            gnd.SelectCommand.Parameters.AddWithValue("@类型", ItemTypename)
            gnd.Fill(ds, "telAdd")

            Finally
            conn.Close()
            End Try
            ' Count minus one is the last row index; with no records it is -1 and the loop below
            ' adds no rows.
            filenumrow = ds.Tables("telAdd").Rows.Count - 1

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
                ' Width 0 hides column 7, which carries the key that OK matches against 项目 in its
                ' WHERE clause.
                .Column(7).Width = 0
                .Cell(0, 0).Text = "序号"
                .Cell(0, 1).Text = "子项目"
                .Cell(0, 2).Text = "类型"
                .Cell(0, 3).Text = "标题1"
                .Cell(0, 4).Text = "标题2"
                .Cell(0, 5).Text = "标题3"
                .Cell(0, 6).Text = "标题4"
                .Cell(0, 7).Text = "项目"
                .Column(1).Locked = True
                .Column(2).Locked = True
                .Column(7).Locked = True

            End With
            For i = 0 To filenumrow
                getitemstr = ds.Tables("telAdd").Rows(i).Item(1)
                titlestr2 = ds.Tables("telAdd").Rows(i).Item(2)
                ' A null first field leaves all four title cells empty.
                If IsDBNull(ds.Tables("telAdd").Rows(i).Item(0)) Then
                    filestr2 = ""
                Else
                    filestr2 = ds.Tables("telAdd").Rows(i).Item(0)
                End If
                tmepstr = {"", "", "", ""}
                If filestr2 <> "" Then
                    tmepstr = Split(filestr2, "@")
                    ' Pads to four parts: "a@b" splits into 2, so the loop appends two "@" to give
                    ' "a@b@@", which resplits into 4; four or more parts add nothing, so the IIf
                    ' guards below always hold.
                    For colcount = 1 To 4 - tmepstr.Length
                        filestr2 = filestr2 + "@"
                    Next
                    tmepstr = Split(filestr2, "@")
                End If

                Try
                    ' Field 3 must contain the separator shown; the text after its first
                    ' occurrence becomes the type cell. Without a separator, index 1 is out of
                    ' range, the catch warns and leaves the cell empty.
                    itemstr = ds.Tables("telAdd").Rows(i).Item(3)
                    tempstring = Split(itemstr, "ΦΨ*&")
                    itemstr = tempstring(1)
                Catch ex As Exception
                    MsgBox("注意：计数器数据项长度必须大于2 ，否则会发生不可预知的错误，请重新安排！", vbCritical + vbOKOnly, "注意")
                    itemstr = ""
                End Try


                With Grid1
                    .AddItem(IdToName(getitemstr) + "|" + itemstr + "|" & IIf(tmepstr.Length >= 1, tmepstr(0), "") & vbTab & IIf(tmepstr.Length >= 2, tmepstr(1), "") & vbTab & IIf(tmepstr.Length >= 3, tmepstr(2), "") & vbTab & IIf(tmepstr.Length >= 4, tmepstr(3) + "|" + getitemstr, ""), True)
                    ' Grid row i+1 matches record i because row 0 is the header; column 0 gets the
                    ' 1-based serial number.
                    .Cell(i + 1, 0).Text = i + 1
                End With

            Next
        Else
            MsgBox("计数器剩余内容输入，仅适用B类计数器，请重新确定！", vbInformation + vbOKOnly, "注意")
            Me.Close()
        End If
    End Sub

End Class
End Namespace
