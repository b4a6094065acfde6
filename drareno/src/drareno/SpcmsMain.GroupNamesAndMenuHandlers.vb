' Builds group-name lists from the bgdic table of the opened database file, and handles menu,
' button, grid and layout events on the main form. Both group-name functions open a new OLE DB
' connection from DycnshOleDb plus OpenFileName and fill a DataSet. They keep only rows where at
' least one of columns 1–3 is true, and join column 0 with a separator. Some handlers keep state
' between calls: opentiem spaces out downloads, pasteRowNum holds the line count of pasted
' clipboard text, and a checkable menu item is written to an INI file.
Imports System.Data.OleDb
Imports FlexCell
Imports System.Diagnostics
Namespace drareno
Partial Public Class SpcmsMain
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Connection string prefix; OpenFileName is appended to it each time a connection is opened.
    ''' </summary>
    Private Const DycnshOleDb As String = ConnStr1

    '---------
    ' allbiggroupnames 得到大组组名列表
    '----------
    Private Function allbiggroupnames() As String
        ' Returns column 0 of bgdic, one name per line joined with vbCrLf, for each row where any
        ' of columns 1, 2 or 3 is true. Returns "" when no row qualifies.
        Dim conn As System.Data.OleDb.OleDbConnection
        Dim dcmd As System.Data.OleDb.OleDbDataAdapter
        Dim dset As DataSet
        conn = New OleDbConnection(DycnshOleDb & OpenFileName)
        dset = New DataSet
        conn.Open()
        dcmd = New OleDbDataAdapter("select * from bgdic", conn)
        dcmd.Fill(dset, "groupnames")
        Dim rowcount As Integer, i As Integer, str As String, gr As String = "", bgs As Boolean, mgs As Boolean, sbgs As Boolean
        ' For an empty table this gives -1, so the loop body never runs and the result is "".
        rowcount = dset.Tables("groupnames").Rows.Count - 1
        For i = 0 To rowcount
            'Bgrade Mgrade sBgrade 
            bgs = dset.Tables("groupnames").Rows(i).Item(1)
            ' These columns are read straight into Boolean variables, so each must hold a value
            ' convertible to Boolean.
            mgs = dset.Tables("groupnames").Rows(i).Item(2)
            sbgs = dset.Tables("groupnames").Rows(i).Item(3)
            If (bgs Or mgs Or sbgs) Then
                str = dset.Tables("groupnames").Rows(i).Item(0)
            Else
                str = ""
            End If
            If str <> "" Then
                gr = gr & str & vbCrLf
            End If
        Next
        If gr = "" Then
            allbiggroupnames = ""
        Else
            ' Appending "Orders" and then replacing vbCrLf & "Orders" removes the line break after
            ' the last name, e.g. "A" & vbCrLf & "B" & vbCrLf becomes "A" & vbCrLf & "B".
            allbiggroupnames = gr & "Orders"
            allbiggroupnames = allbiggroupnames.Replace(vbCrLf & "Orders", "")
        End If
        conn.Close()
        conn = Nothing
    End Function

    '---------
    ' allgroupnames 得到组名列表
    '----------
    Private Function all_groupnames() As String
        ' Same query and row filter as allbiggroupnames, but each name is tagged with the flags
        ' that are set and entries are joined with "|". For example, a row named B with columns 2
        ' and 3 true gives "B<mgsbg>".
        Dim conn As System.Data.OleDb.OleDbConnection
        Dim dcmd As System.Data.OleDb.OleDbDataAdapter
        Dim dset As DataSet
        conn = New OleDbConnection(DycnshOleDb & OpenFileName)
        dset = New DataSet
        conn.Open()
        dcmd = New OleDbDataAdapter("select * from bgdic", conn)
        dcmd.Fill(dset, "groupnames")
        Dim rowcount As Integer, i As Integer, str As String, gr As String = "", bgs As Boolean, mgs As Boolean, sbgs As Boolean
        rowcount = dset.Tables("groupnames").Rows.Count - 1
        For i = 0 To rowcount
            'Bgrade Mgrade sBgrade 
            bgs = dset.Tables("groupnames").Rows(i).Item(1)
            mgs = dset.Tables("groupnames").Rows(i).Item(2)
            sbgs = dset.Tables("groupnames").Rows(i).Item(3)
            If (bgs Or mgs Or sbgs) Then
                str = dset.Tables("groupnames").Rows(i).Item(0)
                str = str & "<"
                If bgs Then
                    str = str & "bg"
                End If
                If mgs Then
                    str = str & "mg"
                End If
                If sbgs Then
                    str = str & "sbg"
                End If
                str = str & ">"
                str = str.Replace("<>", ">")
            Else
                str = ""
            End If
            If str <> "" Then
                gr = gr & str & "|"
            End If
        Next
        If gr = "" Then
            ' With no qualifying row, a fixed prompt text is returned rather than an empty string.
            all_groupnames = "选择代表队"
        Else
            ' Here the final "|" is dropped together with the "Orders" suffix. For example,
            ' "A<bg>|B<mgsbg>|" becomes "A<bg>|B<mgsbg>".
            all_groupnames = gr & "Orders"
            all_groupnames = all_groupnames.Replace("|Orders", "")
        End If
        conn.Close()
        conn = Nothing
    End Function

    Private Sub ButtonPart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPart.Click
        ' The Unit_pastern dialog opens only when setPart is true; otherwise only an information
        ' box appears.
        If setPart Then
            Unit_pastern.ShowDialog()
        Else
            MsgBox("您没有参加选择参赛单位的权限，如果您有需要请与本赛事的主办方联系，电话：010-5550-0100", MsgBoxStyle.Information + _
                MsgBoxStyle.OkOnly, "提示")
        End If
    End Sub

    Private Sub ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TeachToolStripMenuItem.Click
        ' Opens the web page in the default browser through the shell; LinkLabel19 opens the same
        ' page.
        Process.Start("http://weibo.com/meet_center_example")
    End Sub

    Private Sub bmto51ydh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bmto51ydh.Click
        ' Passes an empty argument; the admin menu item calls the same routine with a fixed key
        ' string instead.
        goto51ydh("")
    End Sub

    Private Sub loginto51ydh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles loginto51ydh.Click
        Dim log51ydh As New Login51YDH
        log51ydh.ShowDialog()
    End Sub

    Private Sub cjto51ydh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cjto51ydh.Click
        Dim ini_file As String
        ini_file = Application.StartupPath & "\after_warning.ini"
        ' The menu item's check state is flipped first and then saved: "no" when it was checked,
        ' "yes" when it was not. The value goes under section "check" in after_warning.ini in the
        ' startup folder.
        If cjto51ydh.Checked = True Then
            cjto51ydh.Checked = False
            WriteINI("check", "wan_zhong_xing", "no", ini_file)
        Else
            cjto51ydh.Checked = True
            WriteINI("check", "wan_zhong_xing", "yes", ini_file)
        End If
    End Sub

    Private Sub downfrom51ydh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles downfrom51ydh.Click
        Dim ints As Integer = Now.Millisecond, diff As Integer, ddd As file_download
        ' Whole seconds since the last download dialog closed. Only a gap above 60 opens the
        ' dialog again.
        diff = DateDiff(DateInterval.Second, opentiem, Now())
        If diff > 60 Then
            ddd = New file_download
            ddd.ShowDialog()
            ' An empty Downfilename, for example after the dialog is closed without downloading,
            ' skips opening any file.
            If ddd.Downfilename <> "" Then
                Openfile(ddd.Downfilename, False)
            End If
            ddd.Dispose()
            ' The timer restarts when the dialog closes, not when it opens, so time spent in the
            ' dialog does not count toward the wait.
            opentiem = Now()
        Else
            ' The remaining wait is shown as 61 minus the elapsed seconds; after 45 seconds the
            ' message reports 16.
            MsgBox("对不起，每60秒只能下载一次，下载太频繁会影响下载速度，骂娘，骂你妹。你还得等" & CInt(61 - DateDiff(DateInterval.Second, opentiem, Now())) & "秒才行。", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "提示")
        End If
    End Sub

    Private Sub Grid1_KeyDown(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Grid1.KeyDown
        ' Reset on every key press, so only a Ctrl+V press leaves a non-zero paste count.
        pasteRowNum = 0
        If (e.KeyData = (Keys.F Or Keys.Control)) Then '查询
            FindAser()
        ElseIf (e.KeyData = (Keys.V Or Keys.Control)) Then
            ' Lines are counted by splitting on LF, so text ending with a newline counts one extra
            ' piece: "a" & vbLf & "b" & vbLf gives 3.
            pasteRowNum = Clipboard.GetText().Split(vbLf).Length
        End If
    End Sub

    Private Sub SplitContainer_Panel1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles SplitContainer.Paint
        ' Runs on each repaint of SplitContainer and stretches the five buttons to the width of
        ' Panel1.
        Button01.Width = SplitContainer.Panel1.Width
        Button02.Width = SplitContainer.Panel1.Width
        Button03.Width = SplitContainer.Panel1.Width
        Button04.Width = SplitContainer.Panel1.Width
        Button05.Width = SplitContainer.Panel1.Width

        ' Each of buttons 2–5 whose Top is past its stacked slot (slot number × 24) is pinned to
        ' the bottom, 24 pixels apart. With Height 400, Button02 goes to 303 and Button05 to 375.
        If Button02.Top > (1 * 24) Then Button02.Top = SplitContainer.Height - (4 * 24) - 1
        If Button03.Top > (2 * 24) Then Button03.Top = SplitContainer.Height - (3 * 24) - 1
        If Button04.Top > (3 * 24) Then Button04.Top = SplitContainer.Height - (2 * 24) - 1
        If Button05.Top > (4 * 24) Then Button05.Top = SplitContainer.Height - (1 * 24) - 1

    End Sub

    Private Sub Button2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim ttt As New Teamgrade
        ' The current group combo text is handed to Teamgrade before the dialog is shown.
        ttt.TGroupName = ComboBoxGroup.Text
        ttt.ShowDialog()
    End Sub

    Private Sub LinkLabel19_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel19.LinkClicked
        Process.Start("http://weibo.com/meet_center_example")
    End Sub

    Private Sub ToolStripMenuItem_FontBig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_FontBig.Click
        ToolStripMenuItem_FontBig.Checked = True
        ToolStripMenuItem_FontSmall.Checked = False
        ' Scales the four containers by 1.5. The small-font item uses 1 and a splitter distance of
        ' 215 instead of 322, and both items then reset the buttons to height 25.
        setControls(1.5, 1.5, ToolStripContainer.TopToolStripPanel)
        setControls(1.5, 1.5, SplitContainer.Panel1)
        setControls(1.5, 1.5, MyMxd)
        setControls(1.5, 1.5, SplitContainer2.Panel2)
        SplitContainer.SplitterDistance = 322

        Button01.Height = 25
        Button02.Height = 25
        Button03.Height = 25
        Button04.Height = 25
        Button05.Height = 25
        showlabel(1)
    End Sub

    Private Sub ToolStripMenuItem_FontSmall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_FontSmall.Click
        ToolStripMenuItem_FontBig.Checked = False
        ToolStripMenuItem_FontSmall.Checked = True

        setControls(1, 1, ToolStripContainer.TopToolStripPanel)
        setControls(1, 1, SplitContainer.Panel1)
        setControls(1, 1, MyMxd)
        setControls(1, 1, SplitContainer2.Panel2)
        SplitContainer.SplitterDistance = 215
        Button01.Height = 25
        Button02.Height = 25
        Button03.Height = 25
        Button04.Height = 25
        Button05.Height = 25
        showlabel(1)
    End Sub

    Private Sub adminToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles adminToolStripMenuItem.Click
        goto51ydh("YOUR_ADMIN_KEY")
    End Sub
End Class
End Namespace
