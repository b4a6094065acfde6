Namespace daldevia
Public Class Error_Box
    ''' <summary>
    ''' Cancel flag shared by the handlers below: the Cancel button sets it, Button1 clears it
    ''' before each run, and the check loop reads it after every record.
    ''' </summary>
    Dim fortemp As Boolean
    ''' <summary>
    ''' finderr calls DoEvents on each pass, so this click can be handled while the check is
    ''' running; the loop sees the flag and stops before the form closes.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        fortemp = True
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Before any check has run, only the instruction label is shown.
    ''' </summary>
    Private Sub SetSportRC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ProgressBar1.Visible = False
        Label1.Visible = False
        Label2.Visible = True
        Label2.Text = "请点击Start Check按钮执行开始检查程序。"
    End Sub

    Private Sub finderr()
        Try
            Dim txtsql As Object
            Dim evpl As String
            Dim evnm As String
            Dim evcd As String
            Dim rscd As String
            Dim rnnm As Integer
            Dim temp As String
            Dim temp1 As String
            Dim tmp1x As String
            Dim tmp2x As String
            Dim tmp3x As String
            Dim i As Integer
            Dim j As Integer
            Dim k As Integer
            Dim find_err As Integer
            Dim strArr() As String
            Dim recno As Integer
            Dim OleDbadapter0 As OleDb.OleDbConnection
            Dim daadapter0 As OleDb.OleDbDataAdapter

            Label2.Visible = False
            ' One connection to the database file at OpenFileName is shared by every adapter
            ' below; Fill opens and closes it as needed.
            OleDbadapter0 = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & OpenFileName)
            Dim ds As New DataSet, ds1 As New DataSet
            txtsql = "SELECT * from RunNumber"

            Dim str, str1 As String
            str1 = ""

            str = Application.StartupPath & "\Export.txt"

            daadapter0 = New OleDb.OleDbDataAdapter(txtsql, OleDbadapter0)

            ds = New DataSet
            daadapter0.Fill(ds, "v1")

            ' Builds a lookup string of ",col1,col0" pairs from RunNumber, so a later InStr can
            ' test for a pair with one substring search.
            For j = 0 To ds.Tables("v1").Rows.Count - 1
                str1 = str1 + "," + ds.Tables("v1").Rows(j).Item(1) + "," + ds.Tables("v1").Rows(j).Item(0)
            Next

            ' Clears the rows so ds can be filled again with the RunList table.
            ds.Clear()

            txtsql = "SELECT * from RunList "

            daadapter0 = New OleDb.OleDbDataAdapter(txtsql, OleDbadapter0)


            daadapter0.Fill(ds, "v10")


            i = ds.Tables("v10").Rows.Count - 1

            ' With no RunList rows, i is -1; Math.Max keeps Maximum at 0, and the loop below does
            ' not run.
            ProgressBar1.Maximum = Math.Max(i, 0)
            ProgressBar1.Value = 0
            Label1.Text = "正在检查 记录..."
            ProgressBar1.Visible = True
            Label1.Visible = True

            For k = 0 To i
                ProgressBar1.Value = k
                evnm = ds.Tables("v10").Rows(k).Item(0)
                evpl = ds.Tables("v10").Rows(k).Item(1)
                evcd = ds.Tables("v10").Rows(k).Item(2)
                rscd = ds.Tables("v10").Rows(k).Item(3)
                Label1.Text = "正在检查 " & rscd & " 的记录 " & IdToName(evpl) & " 的单项 " & evcd
                Label1.Refresh()


                ' OleDb parameters are matched by position, not by name, so the AddWithValue calls
                ' must stay in the same order as the ? marks.
                txtsql = "SELECT * from AthleteData where Event = ? AND TrackName = ? order by Rank ASC"
                daadapter0 = New OleDb.OleDbDataAdapter(txtsql, OleDbadapter0)
                daadapter0.SelectCommand.Parameters.AddWithValue("@Event", evcd)
                daadapter0.SelectCommand.Parameters.AddWithValue("@TrackName", rscd)

                ' Clears the rows from the previous record so EOne holds only this query's
                ' results.
                ds1.Clear()
                daadapter0.Fill(ds1, "EOne")
                recno = ds1.Tables("EOne").Rows.Count
                ' Strips every space and every "m" from the track name, so "100 m" becomes "100"
                ' before it is matched against the RunNumber pairs.
                temp = Replace(rscd, " ", "")
                temp = Replace(temp, "m", "")
                find_err = 0

                rnnm = -1

                If evcd = "110mHH" And rscd = "90FT" Then
                    MsgBox("Error")

                End If
                If recno < 1 Then
                    tmp1x = "," & temp & "," & Trim(evcd)
                    find_err = 0
                    ' The record is flagged only when no athletes match and its (track, event)
                    ' pair is missing from the lookup string.
                    If InStr(str1, tmp1x) <= 0 Then
                        find_err = 1
                    End If

                    temp1 = evcd
                    ' For a hyphenated event code such as "A-B", a second query searches for
                    ' athletes under the part before the hyphen ("A").
                    If InStr(temp1, "-", CompareMethod.Binary) > 0 Then
                        strArr = temp1.Split("-"c)

                        tmp2x = strArr(0)
                        tmp3x = strArr(1)
                        txtsql = "SELECT * from AthleteData where Event = ? AND TrackName = ? order by Rank ASC"
                        daadapter0 = New OleDb.OleDbDataAdapter(txtsql, OleDbadapter0)
                        daadapter0.SelectCommand.Parameters.AddWithValue("@Event", tmp2x)
                        daadapter0.SelectCommand.Parameters.AddWithValue("@TrackName", rscd)

                        ds1.Clear()
                        daadapter0.Fill(ds1, "EOne")
                        recno = ds1.Tables("EOne").Rows.Count

                        ' rnnm stays -1 when the part before the hyphen has athletes, so no error
                        ' is reported.
                        If recno < 1 Then
                            rnnm = 0

                        End If

                    Else

                        rnnm = 0

                    End If


                End If
                ' Reports the record only when both conditions hold: the pair is missing from the
                ' lookup string and no athletes were found under either event code.
                If find_err > 0 And rnnm = 0 Then
                    TextBox1.Text = TextBox1.Text & "错误: " & "运动代表队:" & "[" & evnm & "正在检查 " & rscd & " 的记录 " & IdToName(evpl) & " 的单项 " & evcd & "] " & vbCrLf
                    TextBox1.Refresh()

                End If

                ' Lets the form repaint and handle a Cancel click before the flag is read.
                My.Application.DoEvents()

                If fortemp = True Then
                    MsgBox("检查程序在操作员要求取消时停止.)", MsgBoxStyle.Information, "提示")
                    Exit For
                End If
            Next

            ProgressBar1.Visible = False
            Label1.Visible = False
            ' If nothing was appended during the run, no errors were found.
            If TextBox1.Text = "" Then
                MsgBox("未发现错误信息.)", MsgBoxStyle.Information, "提示")
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "提示")
        End Try
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Clears the cancel flag and earlier output so each run starts fresh.
        fortemp = False
        TextBox1.Text = ""
        finderr()
    End Sub
End Class
End Namespace
