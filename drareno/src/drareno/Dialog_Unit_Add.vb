' Adds one or more participants or teams as rows of the unit table in the Access file named by
' OpenFileName. The load handler fills the group list from GROUPS, proposes the next ID from the
' main grid's last data row, and restores the values remembered from the previous add. A checkbox,
' saved under the Config.ini key UnitAdd/Type, picks single or batch mode. On OK, the inputs are
' stored in the shared Last* fields and the name is checked for ' , and ~ and against is_NewTeam,
' then each row is inserted through parameters plus inline numeric values.
Imports System.Data.OleDb
Namespace drareno
Public Class Dialog_Unit_Add
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        Dim cnn As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & OpenFileName)
        Dim UnitIDNum As Integer
        ' The text length of the ID in the grid's last data row sets the zero-padded width for the
        ' batch IDs. For example, a last ID of "0041" gives a width of 4.
        UnitIDNum = SpcmsMain.Grid1.Cell(SpcmsMain.Grid1.Rows - 2, 2).Text.Length
        Dim cmd As System.Data.OleDb.OleDbCommand
        Dim UnitID As String = TextBoxNum.Text
        Dim UnitName As String = TextBoxName.Text
        Dim UnitGroup As String = ComboBoxGroup.Text
        Dim UnitNuit1 As String = NumericUpDown1.Text
        Dim UnitNuit2 As String = NumericUpDown2.Text
        Dim UnitNuit3 As String = NumericUpDown3.Text
        Dim UnitNuit4 As String = NumericUpDown4.Text
        Dim UnitNUitNum As String = AllNuitNum.Text
        ' These shared fields are read back by the load handler, so the next dialog opens with the
        ' same group and numbers.
        LastSelect = UnitGroup
        LastNum1 = UnitNuit1
        LastNum2 = UnitNuit2
        LastNum3 = UnitNuit3
        LastNum4 = UnitNuit4

        ' CheckBox1 unchecked means single mode (Panel1). Checked means batch mode (Panel2).
        If CheckBox1.Checked = False Then
            '单个添加
            If UnitName = "" Then
                TextBoxName.Select()
                Exit Sub
            End If
            If InStr(UnitName, "'", CompareMethod.Binary) > 0 Then
                MsgBox("不允许有非法字符！", MsgBoxStyle.Critical, "警告")
                Exit Sub
            End If
            If InStr(UnitName, ",", CompareMethod.Binary) > 0 Then
                MsgBox("不允许有非法字符！", MsgBoxStyle.Critical, "警告")
                Exit Sub
            End If
            If InStr(UnitName, "~", CompareMethod.Binary) > 0 Then
                MsgBox("不允许有非法字符！", MsgBoxStyle.Critical, "警告")
                Exit Sub
            End If
            ' A True result from is_NewTeam is handled as "already exists", and the insert is
            ' refused.
            If is_NewTeam(UnitName) Then
                MsgBox("已经存在相同的参赛选手/队，不允许重复添加", MsgBoxStyle.Critical, "警告")
                Exit Sub
            End If

            cnn.Open()
            Try
            ' When ProUnitItem is set, the unit table gets an extra group column, so a third
            ' parameter is added. Otherwise, only the ID and name are bound. The four numbers and
            ' the total are written inline, and the row always ends with the constant 903.
            If ProUnitItem = True Then

                cmd = New System.Data.OleDb.OleDbCommand("insert into unit values(?,?,?," & UnitNuit1 & "," & UnitNuit2 & "," & UnitNuit3 & "," & UnitNuit4 & "," & UnitNUitNum & ",903)", cnn)
                cmd.Parameters.AddWithValue("?", UnitID)
                cmd.Parameters.AddWithValue("?", UnitName)
                cmd.Parameters.AddWithValue("?", UnitGroup)
            Else
                cmd = New System.Data.OleDb.OleDbCommand("insert into unit values(?,?," & UnitNuit1 & "," & UnitNuit2 & "," & UnitNuit3 & "," & UnitNuit4 & "," & UnitNUitNum & ",903)", cnn)
                cmd.Parameters.AddWithValue("?", UnitID)
                cmd.Parameters.AddWithValue("?", UnitName)
            End If
            cmd.ExecuteNonQuery()
            Finally
            cnn.Close()
            End Try
            cnn = Nothing
            ' The OK result is what lets the caller know a row was added. It is set only after the
            ' insert has run.
            DialogResult = DialogResult.OK
            Me.Close()
            Exit Sub
        End If

        '批量导入
        Dim StartNo As Integer
        Dim LastNo As Integer
        ' An empty start box fails IsNumeric, but it only gets focus without a message. Non-empty,
        ' non-numeric text also shows a message.
        If Not IsNumeric(TextBoxStart.Text) Then
            If TextBoxStart.Text <> "" Then MsgBox("起止号码只能是数字", MsgBoxStyle.Critical, "警告")
            TextBoxStart.Select()
            Exit Sub
        End If
        StartNo = CInt(TextBoxStart.Text)
        If IsNumeric(TextBoxLast.Text) Then
            LastNo = CInt(TextBoxLast.Text)
        Else
            MsgBox("起止号码只能是数字", MsgBoxStyle.Critical, "警告")
            LastNo = 1
            TextBoxLast.Select()
            Exit Sub
        End If
        If TextBoxStart.Text = "" Then
            TextBoxStart.Select()
            Exit Sub
        End If
        If TextBoxLast.Text = "" Then
            TextBoxLast.Select()
            Exit Sub
        End If
        ' At least one of the three name parts must be filled. Prefix, start number and suffix are
        ' joined with no separator.
        If TextBoxN1.Text & TextBoxN2.Text & TextBoxN3.Text = "" Then
            TextBoxN1.Select()
            Exit Sub
        End If
        '保证起始号不为空且小于终止
        If LastNo < StartNo Then
            TextBoxLast.Select()
            Labelmsg.Text = "终止号码小于起始号码"
            Labelmsg.ForeColor = Color.Red
            Exit Sub
        End If
        Dim i As Integer
        ' The difference is capped at 50, so one batch creates at most 51 rows. For example, 1 to
        ' 51 passes, and 1 to 52 is rejected.
        If LastNo - StartNo > 50 Then
            TextBoxLast.Select()
            Labelmsg.Text = "根据测试，一次最多只能导入50条信息"
            Labelmsg.ForeColor = Color.Red
            Exit Sub
        End If
        ' UnitAdd counts only the rows actually inserted. The name number is based on it rather
        ' than on the loop ID, so the numbering advances only after a successful insert.
        Dim UnitAdd As Integer = 0
        cnn.Open()
        Try
        For i = StartNo To LastNo
            ' The loop counter becomes the ID and is left-padded with zeros to the width taken
            ' from the grid. With a width of 3, i = 7 becomes "007". If the counter already has as
            ' many digits, no padding is added.
            UnitID = i
            Dim UnitIDNum2, IDnum As Integer
            UnitIDNum2 = UnitID.Length
            IDnum = UnitIDNum - UnitIDNum2
            For k = 1 To IDnum
                UnitID = "0" & UnitID
            Next
            Dim NameNo As Integer = 0
            ' An empty middle box counts as 0. So with the parts A, empty and B, the names are
            ' A0B, A1B, and so on.
            If TextBoxN2.Text <> "" Then NameNo = CInt(TextBoxN2.Text)
            UnitName = TextBoxN1.Text & (NameNo + UnitAdd) & TextBoxN3.Text
            '避免特殊字符
            If InStr(UnitName, "'", CompareMethod.Binary) > 0 Then
                MsgBox("不允许有非法字符！", MsgBoxStyle.Critical, "警告")
                ' A forbidden character ends the loop, but rows inserted before it stay in the
                ' table. The dialog still closes with OK.
                Exit For
            End If
            If InStr(UnitName, ",", CompareMethod.Binary) > 0 Then
                MsgBox("不允许有非法字符！", MsgBoxStyle.Critical, "警告")
                Exit For
            End If
            If InStr(UnitName, "~", CompareMethod.Binary) > 0 Then
                MsgBox("不允许有赛组分割符！", MsgBoxStyle.Critical, "警告")
                Exit For
            End If
            '已经有就算了，跳过
            If is_NewTeam(UnitName) Then
                MsgBox("已经存在相同的参赛选手/队，不允许重复添加", MsgBoxStyle.Critical, "警告")
            Else
                UnitAdd = UnitAdd + 1
                If ProUnitItem = True Then

                    cmd = New System.Data.OleDb.OleDbCommand("insert into unit values(?,?,?," & UnitNuit1 & "," & UnitNuit2 & "," & UnitNuit3 & "," & UnitNuit4 & "," & UnitNUitNum & ",903)", cnn)
                    cmd.Parameters.AddWithValue("?", UnitID)
                    cmd.Parameters.AddWithValue("?", UnitName)
                    cmd.Parameters.AddWithValue("?", UnitGroup)
                Else
                    cmd = New System.Data.OleDb.OleDbCommand("insert into unit values(?,?," & UnitNuit1 & "," & UnitNuit2 & "," & UnitNuit3 & "," & UnitNuit4 & "," & UnitNUitNum & ",903)", cnn)
                    cmd.Parameters.AddWithValue("?", UnitID)
                    cmd.Parameters.AddWithValue("?", UnitName)
                End If
                cmd.ExecuteNonQuery()
            End If
        Next
        Finally
        cnn.Close()
        End Try
        cnn = Nothing
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Dialog_Unit_Add_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim UnitIDNum, IDnum As Integer
        ' The group list is read fresh from the database each time the dialog opens.
        Dim cnn2 As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & OpenFileName)
        Dim da2 As System.Data.OleDb.OleDbDataAdapter
        Dim ds2 As DataSet = New DataSet()

        cnn2.Open()
        ' Only distinct group names are listed, in sorted order. The first one becomes the default
        ' selection.
        da2 = New System.Data.OleDb.OleDbDataAdapter("SELECT DISTINCT 分组 FROM GROUPS ORDER BY 分组", cnn2)
        da2.Fill(ds2, "Table1")
        Dim count As Integer
        ComboBoxGroup.Items.Clear()
        For count = 0 To ds2.Tables("Table1").Rows.Count - 1
            ComboBoxGroup.Items.Add(ds2.Tables("Table1").Rows(count).Item(0))

        Next
        cnn2.Close()
        cnn2 = Nothing
        If ComboBoxGroup.Items.Count > 0 Then
            ComboBoxGroup.Text = ComboBoxGroup.Items.Item(0)
        End If
        ' A default name prefix is built from the group label by removing the gender and school
        ' words and widening the grade labels. For example, 男子初中10级 becomes 9-10级, and then the
        ' text 9-10级组 is placed in the name box.
        Dim Zuhao As String = Replace(ComboBoxGroup.Text, "男子", "")
        Zuhao = Replace(Zuhao, "女子", "")
        Zuhao = Replace(Zuhao, "初中", "")
        Zuhao = Replace(Zuhao, "11级", "11-12级")
        Zuhao = Replace(Zuhao, "10级", "9-10级")
        Zuhao = Replace(Zuhao, "9级", "9-10级")
        TextBoxN1.Text = Zuhao & "组"
        TextBoxN3.Text = "队"
        ' A grid with two or fewer rows has no data rows, so numbering starts at 1. Otherwise, a
        ' numeric ID in the last data row is incremented. If that ID is empty or not numeric, the
        ' ID box keeps its current text.
        If SpcmsMain.Grid1.Rows <= 2 Then
            '如果没有行，则从1开始
            TextBoxNum.Text = 1
        ElseIf IsDBNull(SpcmsMain.Grid1.Cell(SpcmsMain.Grid1.Rows - 2, 2).Text) = False Then
            If SpcmsMain.Grid1.Cell(SpcmsMain.Grid1.Rows - 2, 2).Text <> "" Then
                If IsNumeric(SpcmsMain.Grid1.Cell(SpcmsMain.Grid1.Rows - 2, 2).Text) Then
                    TextBoxNum.Text = Int(SpcmsMain.Grid1.Cell(SpcmsMain.Grid1.Rows - 2, 2).Text) + 1
                End If

            End If
        End If
        UnitIDNum = TextBoxNum.Text.Length
        ' The proposed ID is padded to the same width as the last grid ID. For example, "0041"
        ' plus one gives 42, which is padded back to "0042". The batch start box copies the
        ' result.
        IDnum = SpcmsMain.Grid1.Cell(SpcmsMain.Grid1.Rows - 2, 2).Text.Length - UnitIDNum
        For count = 1 To IDnum
            TextBoxNum.Text = "0" & TextBoxNum.Text
        Next
        TextBoxStart.Text = TextBoxNum.Text
        ' A group can only be chosen when ProUnitItem is set. Otherwise, the link that explains
        ' why is shown instead.
        If ProUnitItem Then
            ComboBoxGroup.Enabled = True
            Link_why.Visible = False
        Else
            ComboBoxGroup.Enabled = False
            Link_why.Visible = True
        End If

        ' The remembered values from the previous OK are applied after the defaults, so they take
        ' precedence over the first group and the generated values.
        If LastSelect <> "" Then
            ComboBoxGroup.Text = LastSelect
        End If
        If LastNum1 <> "" Then
            NumericUpDown1.Text = LastNum1
        End If
        If LastNum2 <> "" Then
            NumericUpDown2.Text = LastNum2
        End If
        If LastNum3 <> "" Then
            NumericUpDown3.Text = LastNum3
        End If
        If LastNum4 <> "" Then
            NumericUpDown4.Text = LastNum4
        End If

        Dim StrPath As String
        StrPath = Windows.Forms.Application.StartupPath & "\Config.ini"
        Dim Info As String
        ' A missing key defaults to "1", which means single mode. Setting CheckBox1 here can raise
        ' its CheckedChanged handler, which writes the same value back.
        Info = GetINI("UnitAdd", "Type", "1", StrPath)
        If Info = "1" Then
            CheckBox1.Checked = False
            Panel1.Visible = True
            Panel2.Visible = False
        Else
            CheckBox1.Checked = True
            Panel1.Visible = False
            Panel2.Visible = True
        End If

    End Sub

    Private Sub TextBoxNum_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxNum.TextChanged
        ' StrConv with vbNarrow turns full-width characters, such as digits typed with an East
        ' Asian IME, into half-width ones.
        TextBoxNum.Text = StrConv(TextBoxNum.Text, vbNarrow)
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        ' Each toggle saves the mode to Config.ini, so the dialog reopens in the same mode.
        Dim StrPath As String
        StrPath = Windows.Forms.Application.StartupPath & "\Config.ini"
        If CheckBox1.Checked Then
            WriteINI("UnitAdd", "Type", "0", StrPath)
            Panel1.Visible = False
            Panel2.Visible = True
        Else
            WriteINI("UnitAdd", "Type", "1", StrPath)
            Panel1.Visible = True
            Panel2.Visible = False
        End If
        Labelmsg.Text = ""
    End Sub

    ''' <summary>
    ''' Leaving the end box previews the batch size with the same rules that OK enforces. For
    ''' example, a start of 1 and an end of 20 report 20 rows, in blue.
    ''' </summary>
    Private Sub TextBoxLast_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxLast.Leave
        Dim LastNo As Integer
        Dim StartNo As Integer

        If TextBoxStart.Text = "" Then
            TextBoxStart.Select()
            Labelmsg.Text = "请输入起始序号！"
            Exit Sub
        End If
        If TextBoxLast.Text = "" Then
            TextBoxLast.Select()
            Labelmsg.Text = "请输入终止序号！"
            Exit Sub
        End If
        ' CInt throws on non-numeric text. The Catch turns that into a red message instead of an
        ' error.
        Try
            StartNo = CInt(TextBoxStart.Text)
            LastNo = CInt(TextBoxLast.Text)
            If LastNo < StartNo Then
                Labelmsg.Text = "终止号码小于起始号码"
                TextBoxLast.Select()
                Labelmsg.ForeColor = Color.Red
            ElseIf LastNo - StartNo > 50 Then
                TextBoxLast.Select()
                Labelmsg.Text = "根据测试，一次最多只能导入50条信息"
                Labelmsg.ForeColor = Color.Red
            Else
                Labelmsg.Text = "总共会新建" & LastNo - StartNo + 1 & "条数据"
                Labelmsg.ForeColor = Color.Blue
            End If
        Catch ex As Exception
            Labelmsg.Text = "起止号码只能是数字"
            Labelmsg.ForeColor = Color.Red
        End Try

    End Sub

    ''' <summary>
    ''' This uses the same label-to-prefix rules as the load handler, so a new group choice resets
    ''' the prefix and the suffix.
    ''' </summary>
    Private Sub ComboBoxGroup_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxGroup.SelectedIndexChanged
        '给默认名称赋值
        Dim Zuhao As String = Replace(ComboBoxGroup.Text, "男子", "")
        Zuhao = Replace(Zuhao, "女子", "")
        Zuhao = Replace(Zuhao, "初中", "")
        Zuhao = Replace(Zuhao, "11级", "11-12级")
        Zuhao = Replace(Zuhao, "10级", "9-10级")
        Zuhao = Replace(Zuhao, "9级", "9-10级")
        TextBoxN1.Text = Zuhao & "组"
        TextBoxN3.Text = "队"

    End Sub

    Private Sub TextBoxN3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxN3.TextChanged

    End Sub

    ''' <summary>
    ''' Only the first kind of forbidden character found is removed on each loss of focus. The OK
    ''' handler checks all three again before inserting.
    ''' </summary>
    Private Sub TextBoxName_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxName.LostFocus
        '不能有特殊限制字符
        If InStr(TextBoxName.Text, "'", CompareMethod.Binary) > 0 Then
            MsgBox("不允许有非法字符/赛组分隔符！", MsgBoxStyle.Critical, "警告")
            TextBoxName.Text = TextBoxName.Text.Replace("'", "")
            Exit Sub
        End If
        If InStr(TextBoxName.Text, ",", CompareMethod.Binary) > 0 Then
            MsgBox("不允许有非法字符！", MsgBoxStyle.Critical, "警告")
            TextBoxName.Text = TextBoxName.Text.Replace(",", "")
            Exit Sub
        End If
        If InStr(TextBoxName.Text, "~", CompareMethod.Binary) > 0 Then
            MsgBox("不允许有赛组分割符！", MsgBoxStyle.Critical, "警告")
            TextBoxName.Text = TextBoxName.Text.Replace("~", "")
            Exit Sub
        End If

    End Sub

    Private Sub Link_why_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles Link_why.LinkClicked
        ' The message explains that, when the project is split into items, a participant's group
        ' cannot be changed after import. The participant must be deleted and added again.
        MsgBox("由于项目化分项目时无法做到真正的创建" & vbCrLf & _
               "分项目赛组，所以导入选手后无法修改赛组" & vbCrLf & _
               "必须删除选手/队伍后并在分项目重新选择赛组后重建", MsgBoxStyle.Information, "警告")
    End Sub
End Class
End Namespace
