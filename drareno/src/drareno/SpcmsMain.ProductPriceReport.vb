' Fills the shared Grid1 with read-only reports: a product price listing built row by row from the
' spda table, and a customer category list produced by LoadList3 and then ReportDBlist2. Before
' loading, both report methods hide the save button, disable the save and delete controls, enable
' Excel export and clear the changeed flag. Each database read builds an OLE DB connection from
' DBC_for plus OpenFileName, fills a DataSet and closes the connection in a Finally block, so it
' is released even when the query fails. Get_part looks up a partid by partial text match, but
' only when havepart is set.
Imports System.Management
Imports System.Net.Mail
Imports System.Management.ManagementBaseObject
Imports System.Security
Imports System.Security.Cryptography
Imports Microsoft.VisualBasic


Namespace drareno
Partial Public Class SpcmsMain
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Connection string prefix; each query here appends OpenFileName to it to form the full
    ''' connection string.
    ''' </summary>
    Private Const DBC_for As String = ConnStr1

    Private Sub ItemREport4()
        Try
            MyMsz.Visible = True
            MyMxd.Visible = False
            Grid1.DataSource = Nothing
            Grid1.Locked = False
            ToolStripButtonsave.Visible = False
            changeed = False
            Grid1.AllowUserSort = False
            Grid1.ExtendLastCol = False
            SaveToolStripMenuItem.Enabled = False
            ButtonSave.Enabled = False
            ToolStripButtonDel.Enabled = False
            ToolStripButtonToExcel.Enabled = True
            LabelDQWZ.Text = "商品价格档案"
            StatusStrip.Items(0).Text = "商品价格档案"
            Grid1.DataSource = Nothing
            ' With Rows = 1 only row 0 exists, so the first AddItem below becomes row 1 (the
            ' title) and the second becomes row 2 (the headings), and data starts at row 3; the
            ' headings use columns 1 to 7 of the eight.
            Grid1.Cols = 8
            Grid1.Rows = 1

            Dim n1 As String
            Dim n2 As String
            Dim n3 As String
            Dim n4 As String
            Dim n5 As String
            Dim n6 As String
            Dim price_cj As String
            Dim tmp_price_cj As String

            Dim conn1 As OleDb.OleDbConnection = New OleDb.OleDbConnection(DBC_for & OpenFileName)
            Dim thedst As DataSet = New DataSet
            conn1.Open()
            Try
                Dim win_command As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter("select * from spda order by ids", conn1)
                win_command.Fill(thedst, "myin")
            Finally
                conn1.Close()
            End Try
            conn1 = Nothing

            Grid1.AddItem(Sportifo & "商品价格档案", True)
            Grid1.Cell(1, 1).Alignment = FlexCell.AlignmentEnum.LeftCenter
            ' Merges the title across columns 1 to Cols - 1, which is 1 to 7 with eight columns.
            Grid1.Range(1, 1, 1, Grid1.Cols - 1).Merge()

            Grid1.Cell(1, 1).FontBold = True
            Grid1.Cell(1, 1).FontSize = 12
            Grid1.Row(1).Height = 120

            Grid1.AddItem("", True)
            Grid1.Cell(2, 1).Text = "编号"
            Grid1.Cell(2, 2).Text = "名称"
            Grid1.Cell(2, 3).Text = "规格型号"
            Grid1.Cell(2, 4).Text = "计量"
            Grid1.Cell(2, 5).Text = "零售价"
            Grid1.Cell(2, 6).Text = "会员价"
            Grid1.Cell(2, 7).Text = "批发价"

            ' Columns are read by position, and a DBNull becomes an empty string, so the
            ' tab-joined row below always has seven fields.
            For chl_num As Integer = 0 To thedst.Tables("myin").Rows.Count - 1
                If IsDBNull(thedst.Tables("myin").Rows(chl_num).Item(0)) Then
                    n1 = ""
                Else
                    n1 = thedst.Tables("myin").Rows(chl_num).Item(0)
                End If

                If IsDBNull(thedst.Tables("myin").Rows(chl_num).Item(1)) Then
                    n2 = ""
                Else
                    n2 = thedst.Tables("myin").Rows(chl_num).Item(1)
                End If

                ' The first two fields go to Get_ItemCJGS, and its result is then passed with
                ' column 5 to dec_cj_num to produce the sixth displayed field.
                price_cj = Get_ItemCJGS(n1, n2)

                If IsDBNull(thedst.Tables("myin").Rows(chl_num).Item(2)) Then
                    n3 = ""
                Else
                    n3 = thedst.Tables("myin").Rows(chl_num).Item(2)
                End If

                If IsDBNull(thedst.Tables("myin").Rows(chl_num).Item(3)) Then
                    n4 = ""
                Else
                    ' Column 3 is shown through IdToName rather than as stored.
                    n4 = IdToName(thedst.Tables("myin").Rows(chl_num).Item(3))
                End If

                If IsDBNull(thedst.Tables("myin").Rows(chl_num).Item(4)) Then
                    n5 = ""
                Else
                    n5 = thedst.Tables("myin").Rows(chl_num).Item(4)
                End If

                If IsDBNull(thedst.Tables("myin").Rows(chl_num).Item(5)) Then
                    n6 = ""
                Else
                    n6 = dec_cj_num(price_cj, thedst.Tables("myin").Rows(chl_num).Item(5), True)
                End If

                If IsDBNull(thedst.Tables("myin").Rows(chl_num).Item(6)) Then
                    tmp_price_cj = ""
                Else
                    tmp_price_cj = thedst.Tables("myin").Rows(chl_num).Item(6)
                End If

                ' The seven tab-separated fields fill the new row in the same order as the
                ' headings in row 2.
                Grid1.AddItem(n1 & vbTab & n2 & vbTab & n3 & vbTab & n4 & vbTab & n5 & vbTab & n6 & vbTab + tmp_price_cj, True)
            Next

            helpme("SpcmsSpmgb", "", "")

        Catch ex As Exception
            ' Only the error number is shown; any rows added before the failure stay in the grid.
            MsgBox("错误编号" & Err.Number & ": ", MsgBoxStyle.Critical, "系统提示")
        End Try
    End Sub

    Private Sub ItemREport2()

        MyMsz.Visible = True
        MyMxd.Visible = False
        PanelClass.Visible = True
        Grid1.DataSource = Nothing
        Grid1.AllowUserSort = False
        Grid1.ExtendLastCol = False
        ToolStripButtonsave.Visible = False
        ' Clearing changeed marks the grid as unmodified, in step with the disabled save controls.
        changeed = False

        SaveToolStripMenuItem.Enabled = False
        ButtonSave.Enabled = False
        ToolStripButtonDel.Enabled = False

        ToolStripButtonToExcel.Enabled = True
        LabelDQWZ.Text = "往来客户分类列表"
        StatusStrip.Items(0).Text = "往来客户分类列表"
        Call LoadList3()
        Call ReportDBlist2()

        helpme("SpcmsKHFL", "", "")

    End Sub


    ''' <summary>
    ''' Returns the partid of the first carlible row whose textencode contains unitname. It returns
    ''' an empty string when havepart is False, when nothing matches, or when that partid is DBNull.
    ''' Example: unitname "ab" becomes "%ab%", which also matches "xaby"; an empty unitname gives
    ''' "%%", which matches any non-null textencode. The query has no ORDER BY, so when several rows
    ''' match, which one comes first is up to the provider.
    ''' </summary>
    Private Function Get_part(ByVal unitname As String, ByVal havepart As Boolean) As String
        If havepart Then
            Dim conn1 As OleDb.OleDbConnection = New OleDb.OleDbConnection(DBC_for & OpenFileName)
            conn1.Open()
            Dim tempstr As String
            Dim number_list As Integer
            tempstr = "select partid from carlible where textencode LIKE ?"
            Dim win_command As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(tempstr, conn1)
            ' The pattern is bound as a positional OLE DB parameter, so any % or _ inside unitname
            ' still acts as a LIKE wildcard.
            win_command.SelectCommand.Parameters.AddWithValue("?", "%" & unitname & "%")
            Dim thedst As DataSet = New DataSet
            Try
                win_command.Fill(thedst, "myin")
            Finally
                ' Closing in Finally releases the connection even if Fill throws, and the
                ' exception still reaches the caller.
                conn1.Close()
            End Try
            number_list = thedst.Tables("myin").Rows.Count
            If number_list > 0 Then
                If Not (IsDBNull(thedst.Tables("myin").Rows(0).Item(0))) Then
                    Get_part = thedst.Tables("myin").Rows(0).Item(0)
                Else
                    Get_part = ""
                End If
            Else
                Get_part = ""

            End If
            win_command.Dispose()
            thedst.Dispose()
        Else
            Get_part = ""
        End If
    End Function

End Class
End Namespace
