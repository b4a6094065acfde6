' Saves the rows of Grid1 as entries of the ItemMC table for the current item, group and sequence,
' then carries rows forward into the configuration item that follows in ItemSC. CjSaveMC first
' inserts one ItemMC row for each qualifying grid row and drops entries left with an empty bz. It
' then finds the sequence after ItemSequence and asks the user for a row count. It may clear that
' target's rows in peldafenitemtem, copies matching peldafenitemmc rows there, and hands the count
' to PeldaFenTemSet. Every statement is built by NewOleDbCommand, which binds values to the
' positional ? placeholders in order, and the caller opens and closes the shared connection around
' execution.
Imports Aspose.BarCode
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports FlexCell
Imports System.Drawing.Text
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing
Imports System.Drawing.Font
Imports System.IO.File

Namespace drareno
    Partial Public Class Itemprocess
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Reads form state shared with the rest of the class (Grid1, ItemType, ItemName,
        ''' GroupName, ItemSequence, ItemSC, the Promotion settings) and does nothing beyond the
        ''' save step when ItemSequence is the last entry of ItemSC or is not in it.
        ''' </summary>
        Private Sub CjSaveMC()
            Dim j As Integer
            Dim DataRowCount As Long
            Dim i As Integer
            Dim vs, vx, vr As String
            Dim m_date As String
            Dim tem_IDX As Integer

            Dim AdpTem As OleDb.OleDbDataAdapter
            Dim CmdTem As OleDb.OleDbCommand
            Dim OleDbConnection1 As OleDb.OleDbConnection
            Dim myDataSet As DataSet
            Dim dataArray() As String
            Dim sqlstr2 As String
            Dim sSQLCmd As String
            Dim sqlValues() As Object

            sSQLCmd = ""
            sqlstr2 = ""
            ' One connection object is reused for every statement; each step opens it just before
            ' its command and closes it right after.
            OleDbConnection1 = New OleDb.OleDbConnection(ConnStr1 & OpenFileName)
            myDataSet = New DataSet
            vs = ""
            vx = ""
            m_date = ""
            vr = ""

            ToolStripProgressBar1.Visible = True
            ToolStripProgressBar1.Value = 0
            ' Value takes j from 0 to Rows - 1, so it stays within this maximum on every pass.
            ToolStripProgressBar1.Maximum = Grid1.Rows - 1

            For j = 0 To Grid1.Rows - 1
                ToolStripProgressBar1.Value = j
                ' MCode variants take orgcode from column 1 and Addr variants from column 2; both
                ' store column 6 as bz, ItemName as scbz, GroupName as zblx and ItemSequence as
                ' lqmc.
                If ItemType = "MCode" Or ItemType = "MCode1" Or ItemType = "MCode2" Then
                    ' A row qualifies when column 5 is non-blank, not "0" and rejected by is_sign;
                    ' MCode rows also need a non-blank column 6, while Addr rows may carry a blank
                    ' one, which the cleanup delete below removes.
                    If Trim(Grid1.Cell(j, 5).Text) <> "" And Trim(Grid1.Cell(j, 5).Text) <> "0" And is_sign(Trim(Grid1.Cell(j, 5).Text)) = False And Trim(Grid1.Cell(j, 6).Text) <> "" Then

                        vs = Trim(Grid1.Cell(j, 1).Text)
                        vr = Trim(Grid1.Cell(j, 6).Text)
                        ' When Check_Num_strs is set and column 7 holds text, that text is stored
                        ' as bzs as well; otherwise bzs is left out of the insert.
                        If Check_Num_strs = "" Then
                            sSQLCmd = "insert into ItemMC(bz,orgcode,scbz,zblx,lqmc) values(?,?,?,?,?)"
                            sqlValues = New Object() {vr, vs, ItemName, GroupName, ItemSequence}
                        Else
                            If Grid1.Cell(j, 7).Text = "" Then
                                sSQLCmd = "insert into ItemMC(bz,orgcode,scbz,zblx,lqmc) values(?,?,?,?,?)"
                                sqlValues = New Object() {vr, vs, ItemName, GroupName, ItemSequence}
                            Else
                                sSQLCmd = "insert into ItemMC(bz,bzs,orgcode,scbz,zblx,lqmc) values(?,?,?,?,?,?)"
                                sqlValues = New Object() {vr, Grid1.Cell(j, 7).Text, vs, ItemName, GroupName, ItemSequence}
                            End If
                        End If
                        ' The connection is opened and closed around every single insert, so 100
                        ' qualifying rows open it 100 times.
                        OleDbConnection1.Open()
                        ' sqlValues is an Object() array, so VB hands it to the ParamArray as it
                        ' is and its elements bind to the ? placeholders in order.
                        CmdTem = NewOleDbCommand(sSQLCmd, OleDbConnection1, sqlValues)
                        CmdTem.ExecuteNonQuery()
                        CmdTem = Nothing
                        OleDbConnection1.Close()
                    End If
                ElseIf ItemType = "Addr" Or ItemType = "Addr1" Or ItemType = "Addr2" Then
                    If Trim(Grid1.Cell(j, 5).Text) <> "" And Trim(Grid1.Cell(j, 5).Text) <> "0" And is_sign(Trim(Grid1.Cell(j, 5).Text)) = False Then

                        vx = Trim(Grid1.Cell(j, 2).Text)
                        vr = Trim(Grid1.Cell(j, 6).Text)
                        sSQLCmd = "insert into ItemMC(bz,orgcode,scbz,zblx,lqmc) values(?,?,?,?,?)"
                        OleDbConnection1.Open()
                        CmdTem = NewOleDbCommand(sSQLCmd, OleDbConnection1, vr, vx, ItemName, GroupName, ItemSequence)
                        CmdTem.ExecuteNonQuery()
                        CmdTem = Nothing
                        OleDbConnection1.Close()
                    End If
                End If
            Next j

            ' Removes entries of this item, group and sequence whose bz was stored empty, such as
            ' Addr rows with a blank column 6 or Nothing values turned into empty strings by
            ' NewOleDbCommand.
            sSQLCmd = "delete from ItemMC where bz='' and scbz=? and zblx=? and lqmc=?"
            OleDbConnection1.Open()
            CmdTem = NewOleDbCommand(sSQLCmd, OleDbConnection1, ItemName, GroupName, ItemSequence)
            CmdTem.ExecuteNonQuery()
            CmdTem = Nothing
            OleDbConnection1.Close()

            ToolStripProgressBar1.Visible = False

            Dim TempVal As String
            Dim InputText, InputCaption As String
            Dim txtlen As Integer
            Dim itemlqmc_num As Integer
            Dim _ItemLQMC As Integer
            Dim m_itemlqmc As Integer
            Dim numflag As Integer
            Dim delrowflag As Boolean
            TempVal = ""
            ' ItemSC lists sequence names separated by #; the entry after ItemSequence becomes
            ' TempVal, the target of the copy. For ItemSC "A#B#C" and ItemSequence "B", TempVal is
            ' "C"; for "C" nothing follows and TempVal stays empty.
            dataArray = ItemSC.Split(Chr(35))
            For i = 0 To dataArray.Length - 1
                Debug.Write(CStr(i) & "-" & dataArray(i) & "/")
                If dataArray(i) <> "" Then
                    ' The i < Length - 1 check keeps i + 1 inside the array when the match is the
                    ' last entry; if the name occurs more than once, the last match that has a
                    ' successor wins.
                    If ItemSequence = dataArray(i) And i < dataArray.Length - 1 Then
                        TempVal = dataArray(i + 1)  '取得配置项中的下一个配置项
                    End If
                End If
            Next

            If TempVal <> "" Then
                MsgBox("自动提取配置项[" & CStr(ItemRSNumber + 1) & ":" & ItemName & ItemSequence & "]的数据" & "到配置项[" & ItemSequence, MsgBoxStyle.Information, "请注意！")
                ' The default row count offered to the user is the larger of getItemLQMC and
                ' getItemLQMC times getItemNums for TempVal.
                _ItemLQMC = getItemLQMC(ItemName, GroupName)
                itemlqmc_num = getItemNums(ItemName, GroupName, TempVal)
                m_itemlqmc = getItemLQMC(ItemName, GroupName)

                ' Prompt and caption depend on whether ItemSequence has an active promotion
                ' setting, one not set to 不提取; the three promotion cases quote Promotion_num and
                ' the next row number, the rest ask plainly for the total row count.
                If ItemSequence = "MCode" And Promotion1 <> "不提取" Then
                    InputText = "您是否要从[配置项 " + TempVal + "]的第 0 行到第 "
                    InputCaption = "第 " & CStr(Promotion_num1) & " 行到 " & CStr(Promotion_num1 + 1) & " 行的1-2位码"
                    txtlen = 200

                ElseIf ItemSequence = "Addr" And Promotion2 <> "不提取" Then
                    InputText = "您是否要从[配置项 " + TempVal + "]的第 0 行到第 "
                    InputCaption = "第 " & CStr(Promotion_num2) & " 行到 " & CStr(Promotion_num2 + 1) & " 行的地址字母"
                    txtlen = 200

                ElseIf ItemSequence = "BX1P" And Promotion3 <> "不提取" Then
                    InputText = "您是否要从[配置项 " + TempVal + "]的第 0 行到第 "
                    InputCaption = "第 " & CStr(Promotion_num3) & " 行到 " & CStr(Promotion_num3 + 1) & " 行的标箱1-2位码"
                    txtlen = 200
                Else
                    InputText = "您是否要从[配置项 " + TempVal + "]的第 0 行到第 "
                    InputCaption = "请输入提取总行数："
                    txtlen = 175
                End If
                ' CInt converts the entered text; text that is not numeric raises an exception
                ' here, before any target rows are touched.
                tem_IDX = CInt(InputForm(InputText, CStr(IIf(m_itemlqmc > (_ItemLQMC * itemlqmc_num), m_itemlqmc, _ItemLQMC * itemlqmc_num)), InputCaption, txtlen))

                ' Loads the rows already stored for the target sequence TempVal to decide whether
                ' they must be cleared first.
                sqlstr2 = "select bz, lymc1, lymc2, lymc3, orgcode, lqmc, scbz, zblx, bzs from peldafenitemtem where itemname=? and zblx=? and lqmc=?"

                OleDbConnection1.Open()
                myDataSet.Clear()
                AdpTem = New OleDb.OleDbDataAdapter(NewOleDbCommand(sqlstr2, OleDbConnection1, ItemName, GroupName, TempVal))
                AdpTem.Fill(myDataSet, "itemtem")
                OleDbConnection1.Close()

                DataRowCount = myDataSet.Tables("itemtem").Rows.Count - 1

                If DataRowCount > 0 Then

                    ' Answering No leaves the target rows untouched and skips the whole copy; Yes
                    ' removes them before new rows are written.
                    If MsgBox(TempVal & "项已经有数据，您要删除他们吗？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "请您确认！") = MsgBoxResult.Yes Then
                        OleDbConnection1.Open()
                        CmdTem = NewOleDbCommand("delete from peldafenitemtem where itemname=? and zblx=? and lqmc=?", OleDbConnection1, ItemName, GroupName, TempVal)
                        CmdTem.ExecuteNonQuery()
                        OleDbConnection1.Close()
                        delrowflag = True
                    Else
                        delrowflag = False
                    End If
                Else
                    delrowflag = True
                End If

                ' The Try/Finally closes the connection even when a query or insert fails partway,
                ' so rows inserted before the failure stay in the target.
                If delrowflag = True Then
                    OleDbConnection1.Open()
                    Try

                    ' For promotion cases rows are chosen by a bz pattern: when ItemPXFS is
                    ' "MCode" bz must start with Promotion_num, otherwise end with it; a
                    ' Promotion_num1 of 12 gives "12%" or "%12".
                    If ItemSequence = "MCode" And Promotion1 <> "不提取" Then
                        If ItemPXFS = "MCode" Then
                            sqlstr2 = "select * from peldafenitemmc where itemname=? and zblx=? and scbz=? and bz like ?"
                            sqlValues = New Object() {ItemName, GroupName, ItemSequence, Promotion_num1 & "%"}
                        Else
                            sqlstr2 = "select * from peldafenitemmc where itemname=? and zblx=? and scbz=? and bz like ?"
                            sqlValues = New Object() {ItemName, GroupName, ItemSequence, "%" & Promotion_num1}
                        End If

                    ElseIf ItemSequence = "Addr" And Promotion2 <> "不提取" Then
                        If ItemPXFS = "MCode" Then
                            sqlstr2 = "select * from peldafenitemmc where itemname=? and zblx=? and scbz=? and bz like ?"
                            sqlValues = New Object() {ItemName, GroupName, ItemSequence, Promotion_num2 & "%"}
                        Else
                            sqlstr2 = "select * from peldafenitemmc where itemname=? and zblx=? and scbz=? and bz like ?"
                            sqlValues = New Object() {ItemName, GroupName, ItemSequence, "%" & Promotion_num2}
                        End If

                    ElseIf ItemSequence = "BX1P" And Promotion3 <> "不提取" Then
                        If ItemPXFS = "MCode" Then
                            sqlstr2 = "select * from peldafenitemmc where itemname=? and zblx=? and scbz=? and bz like ?"
                            sqlValues = New Object() {ItemName, GroupName, ItemSequence, Promotion_num3 & "%"}
                        Else
                            sqlstr2 = "select * from peldafenitemmc where itemname=? and zblx=? and scbz=? and bz like ?"
                            sqlValues = New Object() {ItemName, GroupName, ItemSequence, "%" & Promotion_num3}
                        End If
                    Else

                        ' Without an active promotion, rows are limited by id below the entered
                        ' count, so a tem_IDX of 50 takes rows whose id is under 50.
                        sqlstr2 = "select * from peldafenitemmc where itemname=? and zblx=? and scbz=? and id< " & CStr(tem_IDX)
                        sqlValues = New Object() {ItemName, GroupName, ItemSequence}

                    End If
                    ' Clearing drops the rows loaded from peldafenitemtem above, so the counts
                    ' below reflect only the source rows.
                    myDataSet.Clear()
                    AdpTem = New OleDb.OleDbDataAdapter(NewOleDbCommand(sqlstr2, OleDbConnection1, sqlValues))
                    AdpTem.Fill(myDataSet, "itemtem")
                    DataRowCount = myDataSet.Tables("itemtem").Rows.Count
                    ' When fewer rows match than requested, the first numflag matching rows are
                    ' fetched again and Fill adds them after the rows already in the table; 3
                    ' matches with tem_IDX 5 give numflag 2 and 5 rows, the first two repeated. If
                    ' nothing matched at first, the second query adds nothing either.
                    If DataRowCount < tem_IDX Then
                        numflag = CInt(tem_IDX - DataRowCount)

                        If ItemSequence = "MCode" And Promotion1 <> "不提取" Then
                            If ItemPXFS = "MCode" Then
                                sqlstr2 = "select top " & numflag & " * from peldafenitemmc where itemname=? and zblx=? and scbz=? and bz like ?"
                                sqlValues = New Object() {ItemName, GroupName, ItemSequence, Promotion_num1 & "%"}
                            Else
                                sqlstr2 = "select top " & numflag & " * from peldafenitemmc where itemname=? and zblx=? and scbz=? and bz like ?"
                                sqlValues = New Object() {ItemName, GroupName, ItemSequence, "%" & Promotion_num1}
                            End If

                        ElseIf ItemSequence = "Addr" And Promotion2 <> "不提取" Then
                            If ItemPXFS = "MCode" Then
                                sqlstr2 = "select top " & numflag & " * from peldafenitemmc where itemname=? and zblx=? and scbz=? and bz like ?"
                                sqlValues = New Object() {ItemName, GroupName, ItemSequence, Promotion_num2 & "%"}
                            Else
                                sqlstr2 = "select top " & numflag & " * from peldafenitemmc where itemname=? and zblx=? and scbz=? and bz like ?"
                                sqlValues = New Object() {ItemName, GroupName, ItemSequence, "%" & Promotion_num2}
                            End If

                        ElseIf ItemSequence = "BX1P" And Promotion3 <> "不提取" Then
                            If ItemPXFS = "MCode" Then
                                sqlstr2 = "select top " & numflag & " * from peldafenitemmc where itemname=? and zblx=? and scbz=? and bz like ?"
                                sqlValues = New Object() {ItemName, GroupName, ItemSequence, Promotion_num3 & "%"}
                            Else
                                sqlstr2 = "select top " & numflag & " * from peldafenitemmc where itemname=? and zblx=? and scbz=? and bz like ?"
                                sqlValues = New Object() {ItemName, GroupName, ItemSequence, "%" & Promotion_num3}
                            End If
                        Else
                            ' The id-based case gets no padding, so DataRowCount stays at the
                            ' number of rows found.
                            sqlstr2 = ""
                        End If

                        If sqlstr2 <> "" Then
                            AdpTem = New OleDb.OleDbDataAdapter(NewOleDbCommand(sqlstr2, OleDbConnection1, sqlValues))

                            AdpTem.Fill(myDataSet, "itemtem")
                            DataRowCount = myDataSet.Tables("itemtem").Rows.Count
                        End If
                    End If

                    ' Copies each source row into the target sequence TempVal by position: 0 as
                    ' bz, 1 and 2 as lymc1 and lymc2, 3 as lymc3 and 4 as orgcode. A null bz or
                    ' lymc3 is left out of the column list rather than bound. With no rows the
                    ' loop body does not run.
                    For j = 0 To CInt(DataRowCount - 1)
                        If IsDBNull(myDataSet.Tables("itemtem").Rows(j)(0)) Then
                            If IsDBNull(myDataSet.Tables("itemtem").Rows(j)(3)) Then
                                sqlstr2 = "insert into peldafenitemtem(lymc1, lymc2, orgcode, zblx, itemname, lqmc) values(?,?,?,?,?,?)"
                                sqlValues = New Object() {myDataSet.Tables("itemtem").Rows(j)(1), myDataSet.Tables("itemtem").Rows(j)(2), myDataSet.Tables("itemtem").Rows(j)(4), GroupName, ItemName, TempVal}
                            Else
                                sqlstr2 = "insert into peldafenitemtem(lymc1, lymc2, lymc3,orgcode, zblx, itemname, lqmc) values(?,?,?,?,?,?,?)"
                                sqlValues = New Object() {myDataSet.Tables("itemtem").Rows(j)(1), myDataSet.Tables("itemtem").Rows(j)(2), myDataSet.Tables("itemtem").Rows(j)(3), myDataSet.Tables("itemtem").Rows(j)(4), GroupName, ItemName, TempVal}
                            End If
                        Else
                            If IsDBNull(myDataSet.Tables("itemtem").Rows(j)(3)) Then
                                sqlstr2 = "insert into peldafenitemtem(bz,lymc1, lymc2, orgcode, zblx, itemname, lqmc) values(?,?,?,?,?,?,?)"
                                sqlValues = New Object() {myDataSet.Tables("itemtem").Rows(j)(0), myDataSet.Tables("itemtem").Rows(j)(1), myDataSet.Tables("itemtem").Rows(j)(2), myDataSet.Tables("itemtem").Rows(j)(4), GroupName, ItemName, TempVal}
                            Else
                                sqlstr2 = "insert into peldafenitemtem(bz, lymc1, lymc2, lymc3,orgcode, zblx, itemname, lqmc) values(?,?,?,?,?,?,?,?)"
                                sqlValues = New Object() {myDataSet.Tables("itemtem").Rows(j)(0), myDataSet.Tables("itemtem").Rows(j)(1), myDataSet.Tables("itemtem").Rows(j)(2), myDataSet.Tables("itemtem").Rows(j)(3), myDataSet.Tables("itemtem").Rows(j)(4), GroupName, ItemName, TempVal}
                            End If
                        End If

                        ' The connection opened before the Try stays open for all these inserts,
                        ' unlike the per-row opening in the save loop.
                        CmdTem = NewOleDbCommand(sqlstr2, OleDbConnection1, sqlValues)
                        CmdTem.ExecuteNonQuery()

                    Next j
                    Finally
                    OleDbConnection1.Close()
                    End Try
                    ' Runs after the connection is closed and passes the copied row count plus
                    ' one, so 5 copied rows give 6.
                    PeldaFenTemSet(ItemSequence, TempVal, CInt(DataRowCount + 1))
                End If

                ' Reached whether or not the copy ran; Button1 is enabled only for STau or QRCO
                ' when not processing all items, and left as it is otherwise.
                If Not isAllItem And (ItemSequence = "STau" Or ItemSequence = "QRCO") Then
                    Button1.Enabled = True
                Else
                End If
            End If
        End Sub

        ''' <summary>
        ''' OLE DB binds ? placeholders by position, so every parameter is named "?" and the values
        ''' must come in placeholder order. A Nothing value is bound as an empty string. The command
        ''' is returned unexecuted; the caller opens the connection before running it.
        ''' </summary>
        Private Shared Function NewOleDbCommand(ByVal sql As String, ByVal conn As OleDb.OleDbConnection, ByVal ParamArray values() As Object) As OleDb.OleDbCommand
            Dim cmd As New OleDb.OleDbCommand(sql, conn)
            For Each value As Object In values
                cmd.Parameters.AddWithValue("?", If(value Is Nothing, CObj(String.Empty), value))
            Next
            Return cmd
        End Function
    End Class
End Namespace
