' A dialog for editing six numeric grade values for one group, stored as a single '#'-joined
' string in the TeamScore column of a table named by TGroupName, in the Jet database at
' OpenFileName. On load it first makes sure a TeamCatchScores table exists, creating it if needed.
' It then fills the six boxes from the first row of the group table, falling back to defaults. On
' OK it writes the six boxes back, inserting a row when the table is empty and otherwise updating
' it.
Imports System.Data.OleDb
Namespace drareno
Public Class Teamgrade
    ''' <summary>
    ''' Used as a bracketed table name in every query and as the label prefix. It must be set before
    ''' the form loads for stored values to be read.
    ''' </summary>
    Public TGroupName = ""

    ''' <summary>
    ''' Joins the six boxes in order with '#'. For example, boxes 30, blank, 20, 15, 10, 5 give
    ''' "30#0#20#15#10#5". The existing row count then picks INSERT or UPDATE.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim IsRooms As Integer
        Dim TmpStrFields As String = ""
        ' The Using block closes the connection even if a command throws.
        Using cn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & OpenFileName)
        Dim ds As New DataSet
        Dim sqlScoresRecorder = "SELECT * FROM [" & TGroupName & "]"
        cn.Open()
        Dim adapter As New OleDbDataAdapter(sqlScoresRecorder, cn)
        adapter.Fill(ds, "Names")
        ' Only the row count is used here: zero means no row exists yet to update.
        IsRooms = ds.Tables("Names").Rows.Count
        TmpStrFields = ""
        ' Any non-numeric box becomes "0", so the string always has six fields separated by five
        ' '#' characters.
        If IsNumeric(MaskedTextBox1.Text) Then
            TmpStrFields = MaskedTextBox1.Text
        Else
            TmpStrFields = "0"
        End If
        If IsNumeric(MaskedTextBox2.Text) Then
            TmpStrFields = TmpStrFields & "#" & MaskedTextBox2.Text
        Else
            TmpStrFields = TmpStrFields & "#0"
        End If
        If IsNumeric(MaskedTextBox3.Text) Then
            TmpStrFields = TmpStrFields & "#" & MaskedTextBox3.Text
        Else
            TmpStrFields = TmpStrFields & "#0"
        End If
        If IsNumeric(MaskedTextBox4.Text) Then
            TmpStrFields = TmpStrFields & "#" & MaskedTextBox4.Text
        Else
            TmpStrFields = TmpStrFields & "#0"
        End If
        If IsNumeric(MaskedTextBox5.Text) Then
            TmpStrFields = TmpStrFields & "#" & MaskedTextBox5.Text
        Else
            TmpStrFields = TmpStrFields & "#0"
        End If
        If IsNumeric(MaskedTextBox6.Text) Then
            TmpStrFields = TmpStrFields & "#" & MaskedTextBox6.Text
        Else
            TmpStrFields = TmpStrFields & "#0"
        End If

        ' The VALUES list is positional, so it depends on the group table having exactly three
        ' columns in this order: an ID (set to 0), the score string, and an empty text value.
        If (IsRooms < 1) Then
            Dim sqlInst1 = "INSERT INTO [" & TGroupName & "] VALUES ( 0, " & "'" & TmpStrFields & "', " & "'')"
            Dim ocmdInertJ As New OleDbCommand(sqlInst1, cn)
            ocmdInertJ.ExecuteNonQuery()
        Else
            '更新数据
            Dim sqlInst1 = "UPDATE [" & TGroupName & "] SET TeamScore='" & TmpStrFields & "'"
            ' With no WHERE clause, this writes the same string into TeamScore on every row of the
            ' table.
            Dim ocmdInertJ As New OleDbCommand(sqlInst1, cn)
            ocmdInertJ.ExecuteNonQuery()
        End If
        End Using
        ' Setting DialogResult lets the caller tell a save from a cancel.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closes without touching the database.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Teamgrade_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Label1.Text = TGroupName & "单位一般项目满分: 20分"
        Dim schemaTable As DataTable
        Dim cn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & OpenFileName)
        cn.Open()
        ' The "TABLE" restriction limits the schema rows to user tables, excluding views and
        ' system tables.
        schemaTable = cn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})
        Dim tableExists = 0
        For Each row As DataRow In schemaTable.Rows
            If row("TABLE_NAME") = "TeamCatchScores" Then
                tableExists = 1
                Exit For
            End If
        Next
        cn.Close()
        ' When TeamCatchScores has just been created, the boxes get defaults and the group table
        ' is not read at all.
        If tableExists = 0 Then
            Dim ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & OpenFileName
            Dim CreatCmd = "CREATE TABLE [TeamCatchScores] (ID Long, SportsGroupName text(30), DataName text(30),TeamScore numeric(20,1), PRIMARY KEY (ID))"
            cn.Open()
            Dim sqlcmd As New Data.OleDb.OleDbCommand(CreatCmd, cn)
            sqlcmd.ExecuteNonQuery()
            sqlcmd = Nothing
            cn.Close()
            installGread()
        Else
            ' With an empty group name, nothing is read and the boxes keep their designer values.
            If TGroupName <> "" Then
                Dim ds = New DataSet
                Dim sqlComm = "SELECT * FROM [" & TGroupName & "]"
                cn.Open()
                Dim adapter As New OleDbDataAdapter(sqlComm, cn)
                adapter.Fill(ds, "Names")
                Dim IsRooms = ds.Tables("Names").Rows.Count
                If IsRooms > 0 Then
                    ' Only the first row is read. A null value, an empty string or fewer than six
                    ' fields each reset all six boxes to defaults.
                    If (IsDBNull(ds.Tables("Names").Rows(0).Item("TeamScore"))) Then
                        installGread()
                    Else
                        Dim TeamStr As String = ds.Tables("Names").Rows(0).Item("TeamScore")
                        If TeamStr = "" Then
                            installGread()
                        Else
                            ' For example, "30#0#20#15#10#5" splits into six parts. Any parts
                            ' after the sixth are ignored.
                            Dim infos() = TeamStr.Split("#")
                            If infos.Length < 6 Then
                                installGread()
                            Else
                                ' A non-numeric field is replaced by its own default, so one bad
                                ' field does not reset the others.
                                If (IsNumeric(infos(0))) Then
                                    MaskedTextBox1.Text = infos(0)
                                Else
                                    MaskedTextBox1.Text = "30"
                                End If
                                If (IsNumeric(infos(1))) Then
                                    MaskedTextBox2.Text = infos(1)
                                Else
                                    MaskedTextBox2.Text = "25"
                                End If
                                If (IsNumeric(infos(2))) Then
                                    MaskedTextBox3.Text = infos(2)
                                Else
                                    MaskedTextBox3.Text = "20"
                                End If
                                If (IsNumeric(infos(3))) Then
                                    MaskedTextBox4.Text = infos(3)
                                Else
                                    MaskedTextBox4.Text = "15"
                                End If
                                If (IsNumeric(infos(4))) Then
                                    MaskedTextBox5.Text = infos(4)
                                Else
                                    MaskedTextBox5.Text = "10"
                                End If
                                If (IsNumeric(infos(5))) Then
                                    MaskedTextBox6.Text = infos(5)
                                Else
                                    MaskedTextBox6.Text = "5"
                                End If
                            End If
                        End If
                    End If
                Else
                    installGread()
                End If
                cn.Close()
            End If

        End If
    End Sub
    ''' <summary>
    ''' The defaults descend by 5, from 30 for the first box down to 5 for the sixth, matching the
    ''' per-field fallbacks used in Load.
    ''' </summary>
    Private Sub installGread()
        MaskedTextBox1.Text = "30"
        MaskedTextBox2.Text = "25"
        MaskedTextBox3.Text = "20"
        MaskedTextBox4.Text = "15"
        MaskedTextBox5.Text = "10"
        MaskedTextBox6.Text = "5"
    End Sub
End Class
End Namespace
