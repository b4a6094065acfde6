' Splits the athletes of one item table into heats and writes each athlete's heat key and slot
' number into the TEM table. Then it offers to run JLFUNCTION for the same item. PeldaFenTemSet
' reads the table ordered by athlerno and chooses a group count and group size. It takes slot
' numbers from the '#'-separated string that ModuleMain.JSPaoDao returns, and otherwise numbers
' slots in sequence. CJ_test is a separate check on the grade table for one athlete number.
Imports System.Data.OleDb
Imports System.Threading.Thread
Imports Microsoft.VisualBasic.FileIO
Namespace drareno
Partial Public Class Itemprocess
    Inherits System.Windows.Forms.Form

    Private Sub PeldaFenTemSet(ByVal NowItemSc As String, ByVal WhItemSc As String, ByVal allnum As Integer)
        Dim k As Integer
        Dim j As Integer
        Dim p As Integer
        Dim TemDisc As String
        Dim TemString() As String
        Dim Temcount As Integer
        Dim TempRow As Integer
        Dim CheckFlag As Integer
        Dim i As Integer
        Dim n As Integer
        Dim conn As OleDb.OleDbConnection
        Dim ds As DataSet
        Dim da As OleDb.OleDbDataAdapter
        Dim sqlstr As String
        Dim Selectstr As String
        Dim oleDbCommand2 As OleDbCommand

        conn = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source =" +
         ModuleMain.OpenFileName)
        ds = New DataSet()
        i = 0
        n = 0
        p = 0
        j = 0
        conn.Open()
        Try
        Selectstr = "select * from " + ModuleMain.GroupName + "_" + ModuleMain.ItemName + "_" + WhItemSc + " order by athlerno"

        ' Default group size comes from SportPD. Item type "60064" switches to SportWD when the
        ' getnum value exceeds SportJFFS, and type "4046" always uses SportWD.
        Temcount = Int(ModuleMain.SportPD)
        If ModuleMain.ItemType = "60064" Then

            Dim PaiHaoStr As String

            PaiHaoStr = ModuleMain.getnum(ModuleMain.ItemName)
            If Not PaiHaoStr = "" Then
                If Int(PaiHaoStr) > Int(ModuleMain.SportJFFS) Then
                    Temcount = Int(ModuleMain.SportWD)
                End If

            End If
        ElseIf ModuleMain.ItemType = "4046" Then
            Temcount = Int(ModuleMain.SportWD)
        End If
        da = New OleDb.OleDbDataAdapter(Selectstr, conn)
        da.Fill(ds, "Textcopy")
        allnum = ds.Tables("Textcopy").Rows.Count
        ' The count passed to JSPaoDao is Temcount when ItemTemNum or allnum fits within it,
        ' otherwise the smaller of allnum and ItemTemNum.
        If (ItemTemNum <= Temcount) Or (allnum <= Temcount) Then
            TemDisc = ModuleMain.JSPaoDao(Int(Temcount))
        ElseIf (allnum <= ItemTemNum) Then
            TemDisc = ModuleMain.JSPaoDao(Int(allnum))
        Else
            TemDisc = ModuleMain.JSPaoDao(Int((ItemTemNum)))
        End If
        TemString = TemDisc.Split("#")
        If allnum > 0 Then
            ' TempRow is the ceiling of allnum / ItemTemNum, and Temcount is the ceiling of allnum
            ' / TempRow, so groups come out nearly equal. With 11 athletes and ItemTemNum 8, that
            ' gives 2 groups of 6.
            If (Int(allnum / ItemTemNum) < (allnum / ItemTemNum)) Then
                TempRow = Int(allnum / ItemTemNum) + 1
            Else
                TempRow = Int(allnum / ItemTemNum)
            End If
            If Int(allnum / TempRow) < (allnum / TempRow) Then
                Temcount = Int(allnum / TempRow) + 1
            Else
                Temcount = Int(allnum / TempRow)
            End If
        End If
        Selectstr = "select count(*)as Type_Sum from " + ModuleMain.GroupName + "_" + ModuleMain.ItemName + "_" + WhItemSc + ""

        oleDbCommand2 = New OleDbCommand(Selectstr, conn)
        oleDbCommand2.ExecuteNonQuery()

        For p = 1 To TempRow

            ' Every row inserted for group p carries the key "TempRow#p", for example "2#1".
            sqlstr = CStr(TempRow) + "#" + CStr(p)
            For j = 0 To Temcount - 1
                ' Group p takes the rows from index (p-1)*Temcount onward, in athlerno order.
                i = ((p - 1) * Temcount) + j
                ' The JSPaoDao order is used only when it has at least Temcount entries and the
                ' item type is not one of the four listed. Otherwise slots run 1, 2, 3 and so on.
                If (Temcount <= TemString.Length) And (Not ModuleMain.ItemType = "36364") And (Not ModuleMain.ItemType = "6506") And (Not ModuleMain.ItemType = "36530") And (Not ModuleMain.ItemType = "6518") Then
                    CheckFlag = TemString(j)
                Else
                    CheckFlag = j + 1
                End If
                ' The last group can be shorter. In the 11-athlete case group 2 needs index 11,
                ' which does not exist, so the loop stops after 5 inserts.
                If i <= ds.Tables("Textcopy").Rows.Count - 1 Then
                    TemDisc = ds.Tables("Textcopy").Rows(i).Item(0)
                    Selectstr = "INSERT INTO TEM values('" + Trim(sqlstr) + "'," + CStr(CheckFlag) + ",'" + TemDisc + "')"
                    oleDbCommand2 = New OleDbCommand(Selectstr, conn)
                    oleDbCommand2.ExecuteNonQuery()
                Else
                    Exit For
                End If
            Next
        Next p
        ds = Nothing
        Finally
        ' The connection closes even if a query throws. In that case the exception skips the
        ' prompt below.
        conn.Close()
        End Try
        conn = Nothing

        Dim Answer As Integer
        Answer = MsgBox("项目" + ModuleMain.ItemName + WhItemSc + "分组完成，是否要进行上一项目对接", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "提示")
        If Answer = DialogResult.Yes Then
            JLFUNCTION(ModuleMain.GroupName, ModuleMain.ItemName, WhItemSc)
        End If
    End Sub
    ''' <summary>
    ''' Returns False when the grade table has no row for the athlete. Otherwise it returns whether
    ''' the first column of the first matching row equals True.
    ''' </summary>
    Private Function CJ_test(ByVal AthlerNumber As String) As Boolean
        Dim count As Integer
        Dim sqlstr As String

        Dim da As OleDb.OleDbDataAdapter
        Dim conn As OleDb.OleDbConnection
        Dim ds As DataSet
        conn = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source =" +
               ModuleMain.OpenFileName)
        ds = New DataSet()
        conn.Open()
        sqlstr = "select * from grade where athlerno=?"
        da = New OleDb.OleDbDataAdapter(sqlstr, conn)
        ' The athlete number is bound as a positional OleDb parameter rather than joined into the
        ' SQL text.
        da.SelectCommand.Parameters.AddWithValue("?", AthlerNumber)
        da.Fill(ds, "gradecheck")
        conn.Close()
        count = ds.Tables("gradecheck").Rows.Count - 1
        If count < 0 Then

            CJ_test = False
        Else
            If ds.Tables("gradecheck").Rows(0)(0) = True Then
                CJ_test = True
            Else
                CJ_test = False
            End If

        End If

    End Function
End Class
End Namespace
