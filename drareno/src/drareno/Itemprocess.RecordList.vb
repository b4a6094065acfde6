' Fills the ComboBoxJL checklist and the GridJL grid for the current item by reading the [m组名$]
' sheet of the file at OpenFileName through Jet OLE DB. GetGL runs two queries. The first gathers
' the distinct Lz values for the item, offers them as choices and pre-checks those named in the
' basic record string. The second reads rows for only the checked Lz values. Every value taken
' from form state goes through SqlQuote before it is placed in the SQL text. Each result row
' becomes a grid line and is also appended to four ⌒-terminated strings whose entries line up with
' the grid rows in order.
Imports System.Threading

Namespace drareno
Partial Public Class Itemprocess
    Inherits System.Windows.Forms.Form

    Private Shared Function SqlQuote(ByVal value As String) As String
        ' Doubles each single quote so the value can sit inside a '...' SQL literal, for example
        ' O'Neil becomes O''Neil; all other characters pass through unchanged.
        Return Replace(value, "'", "''")
    End Function

    ''' <summary>
    ''' Rebuilds the checklist, the grid and the record strings on every call. Any exception inside
    ''' the Try only shows a warning box, so these may be left partly rebuilt.
    ''' </summary>
    Private Sub GetGL()
        '**********************获取系统记录类型-----成绩管理或积分管理
        Dim RecordTypestr As String
        RecordTypestr = getsextem(GroupName)

        '*********************获取基本记录
        Dim RecordTypestrJL As String
        RecordTypestrJL = getJLRecord(GroupName)

        '***********处理复选框 ComboBoxJL
        ComboBoxJL.Items.Clear()
        Dim LZ As String
        ' LZ becomes the first checklist entry and, together with RecordTypestr, forms the Lz
        ' filter of the first query.
        If ModuleMain.RecordWay = "记录创立者" Then
            LZ = RecordTypestr
        Else
            LZ = ModuleMain.GroupName
        End If

        '*************判断在组中创建的记录或是在系统中创建的记录
        Try
            ComboBoxJL.Items.Add(LZ)
            Dim select1 As String  '************选择项目
            select1 = "所属类型='所有类型'"
            Dim i As Integer


            '****************以下处理所属类型的情况
            If RecordType = "" Or RecordType = "计分" Then
                RecordType = "所有类型"
            End If

            ' Selects Sport_Type and every type listed after it. For example, "计分,A,B,C" with
            ' Sport_Type B gives 所属类型 in ('B','C'), and with C, the last entry, it gives 所属类型='C'.
            ' If no entry matches, select1 keeps its default.
            If InStr(RecordType, "计分") > 0 Then
                Dim s() As String = RecordType.Split(",")
                For i = 0 To UBound(s)
                    If s(i) = Sport_Type Then
                        If i >= s.Length - 1 Then
                            select1 = "所属类型='" + SqlQuote(s(i)) + "'"
                        Else
                            select1 = "所属类型 in ("
                            For j = i To UBound(s)
                                If j < s.Length - 1 Then
                                    select1 = select1 + "'" + SqlQuote(s(j)) + "',"
                                Else
                                    select1 = select1 + "'" + SqlQuote(s(j)) + "'"
                                End If
                            Next
                            select1 = select1 + ")"
                        End If
                        Exit For
                    End If
                Next
            Else
                select1 = "所属类型='" + SqlQuote(RecordType) + "'"
            End If

            '******************以下处理全部记录号的事项
            Dim ItemName4 As String
            If isAllItem Then
                ' Keeps the text after the first "^", so "x^跳远" gives "跳远". With no "^", InStr
                ' returns 0 and the whole name is kept.
                ItemName4 = Microsoft.VisualBasic.Right(ItemName, Len(ItemName) - InStr(ItemName, "^"))
            Else
                ItemName4 = ItemName
            End If

            '************形成完整的选择语句
            Dim select2 As String
            select2 = "select 记录名,所属类型,成绩高优,Lz from [m组名$] where 记录名='" & SqlQuote(ItemName4) & "' and Lz in ('" & SqlQuote(RecordTypestr) & "','" & SqlQuote(LZ) & "') and " & select1

            '*************建立连接
            Dim oCnn = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;" & "data source=" & OpenFileName)
            Dim oAda As OleDb.OleDbDataAdapter
            Dim ds = New DataSet
            oCnn.Open()
            oAda = New OleDb.OleDbDataAdapter(select2, oCnn)
            oCnn.Close()
            ' Fill opens and closes the connection itself when it is closed, so the Close just
            ' above does not stop the query.
            oAda.Fill(ds, "TABLE")
            Dim count As Integer = ds.Tables("TABLE").Rows.Count
            Dim i1 = 0
            Dim ItemNameall As String
            ItemNameall = "「"

            '******************处理每一个类型限制的情况
            For i1 = 0 To count - 1
                '****************以下是判断项目是在“全部记录”项中还是在其它集合中
                If InStr(ItemNameall, "「" & ds.Tables("TABLE").Rows(i1)(3) & "「") < 1 Then
                    ComboBoxJL.Items.Add(ds.Tables("TABLE").Rows(i1)(3), False)
                    ItemNameall = ItemNameall & ds.Tables("TABLE").Rows(i1)(3) & "「"
                End If
            Next
            '*******************设置默认的选择

            For i1 = 0 To ComboBoxJL.Items.Count - 1
                ' An entry starts checked only when RecordTypestrJL contains its text framed by 「
                ' on both sides.
                If InStr(RecordTypestrJL, "「" + Me.ComboBoxJL.GetItemText(ComboBoxJL.Items(i1) & "「")) > 0 Then
                    ComboBoxJL.SetItemChecked(i1, True)
                Else
                    ComboBoxJL.SetItemChecked(i1, False)
                End If
            Next

            '*****************级别记录
            Dim Recount As String
            Recount = "所有类型"
            For i1 = 0 To ComboBoxJL.Items.Count - 1
                If ComboBoxJL.GetItemChecked(i1) = True Then
                    Recount = Recount + ",'" + SqlQuote(ComboBoxJL.GetItemText(ComboBoxJL.Items(i1))) + "'"
                End If
            Next
            ' Strips the seed once anything is checked. With A and B checked, "所有类型,'A','B'"
            ' becomes "'A','B'". With nothing checked, the value stays "所有类型".
            Recount = Recount.Replace("所有类型,", "")
            '*******************如果计分的条件选用信息为空，则将第一个输入项作为选择条件
            If (Recount = "" Or Recount = "所有类型") And ComboBoxJL.Items.Count >= 1 Then
                Recount = "'" + SqlQuote(ComboBoxJL.GetItemText(ComboBoxJL.Items(0))) + "'"
            End If


            '*****************JBselect 为级别排序的语句
            Dim JBselect As String
            ds = New DataSet

            '****************建立级别排序的语句
            JBselect = "Select 记录名,所属类型,成绩高优,Lz from [m组名$] where 记录名='" & SqlQuote(ItemName4) & "' and Lz in (" + Recount + ") and " + select1
            '**************获取排序记录
            oAda = New OleDb.OleDbDataAdapter(JBselect, oCnn)
            oAda.Fill(ds, "rdf")
            count = ds.Tables("rdf").Rows.Count
            oCnn.Close()
            ' Clearing the grid to one row and emptying the four strings keeps the string entries
            ' aligned with the data rows added below.
            GridJL.Rows = 1
            ItemRecord = ""
            ItemRecordJB = ""
            ItemRecordFS = ""
            ItemRecordZB = ""

            '****************把选择项目排列进去
            Dim UpDown As String
            Dim UpDown2 As String
            UpDown2 = ""
            UpDown = ""
            For i1 = 0 To count - 1
                LZ = ds.Tables("rdf").Rows(i1)(3)
                If NowRecord Then
                    ' When NowRecord is set, a value found by findNowRecord takes priority and is
                    ' tagged NHA_Initialize. Otherwise the row's stored column 0 value is used and
                    ' tagged NHA_SHOW.
                    UpDown = findNowRecord(ItemName4, ItemSequence, LZ, ds.Tables("rdf").Rows(i1)(1))
                    If UpDown <> "" Then
                        '**************获取分配号
                        Dim cj As String
                        cj = get_cj_num(UpDown)
                        UpDown = dec_cj_num(ItemSJGS, CDbl(cj), True)
                        UpDown2 = keyGridpress(UpDown, ItemSJGS, True)
                        UpDown = "NHA_Initialize"
                    Else

                        Dim cj As String
                        cj = ds.Tables("rdf").Rows(i1)(0)
                        ' Values containing + or - are passed through get_cj_num and then
                        ' dec_cj_num with ItemSJGS before keyGridpress formats them for the grid.
                        If InStr(cj, "+") > 0 Or InStr(cj, "-") > 0 Then
                            Dim fhh As String = get_cj_num(cj)
                            cj = dec_cj_num(ItemSJGS, CDbl(fhh), True)
                        End If

                        UpDown2 = keyGridpress(cj, ItemSJGS, True)
                        UpDown = "NHA_SHOW"
                    End If
                Else

                    Dim cj As String = ds.Tables("rdf").Rows(i1)(0)
                    If InStr(cj, "+") > 0 Or InStr(cj, "-") > 0 Then
                        Dim fhh As String = get_cj_num(cj)
                        cj = dec_cj_num(ItemSJGS, CDbl(fhh), True)
                    End If

                    UpDown2 = keyGridpress(cj, ItemSJGS, True)
                    UpDown = "NHA_SHOW"
                End If

                ' The grid columns are type, formatted value, 成绩高优 and Lz, separated by tabs. The
                ' NHA tag is stored as the comment on column 2 of the new row.
                GridJL.AddItem(ds.Tables("rdf").Rows(i1)(1) + Chr(9) + UpDown2 + Chr(9) + CStr(ds.Tables("rdf").Rows(i1)(2)) + Chr(9) + CStr(ds.Tables("rdf").Rows(i1)(3)), True)
                GridJL.Cell(GridJL.Rows - 1, 2).Comment = UpDown
                ' Each string gets one ⌒-terminated entry per grid row, so the nth entry of each
                ' string matches the nth data row.
                ItemRecordJB = ItemRecordJB + ds.Tables("rdf").Rows(i1)(1) + "⌒"

                '******************ItemRecord 用于记载原有积分或者成绩记录
                ItemRecord = ItemRecord + UpDown2 + "⌒"

                '*************ItemRecordFS 用于记录成绩的高优信息
                ItemRecordFS = ItemRecordFS + CStr(ds.Tables("rdf").Rows(i1)(2)) + "⌒"
                ItemRecordZB = ItemRecordZB + CStr(ds.Tables("rdf").Rows(i1)(3)) + "⌒"
            Next
            ds.Dispose()
            oAda.Dispose()
        Catch ex As Exception
            MsgBox("打开记录表中的数据出现错误！" & vbCrLf & "可能的解决方法是：1、检查一下您输入的文字中是否有符号（如破折号、省略号）等，如果有，请改为半角表示。2、检查是否已安装EXCEL软件。", MsgBoxStyle.Critical, "警告！")
        End Try

    End Sub

End Class
End Namespace
