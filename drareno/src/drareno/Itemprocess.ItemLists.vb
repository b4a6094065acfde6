' Fills two linked dropdowns from Access databases over OLE DB: picking a group loads its item
' names, and picking an item loads that item's types. Item names come from the Item table of the
' file in OpenFileName, except that a row named "_Select" is replaced by item_type combinations
' read from data.mdb in the startup folder. Each list tries to reselect the earlier choice held in
' Old_itemname or Old_itemType and otherwise takes its first entry. Loading the types also
' rebuilds ItemSC, a semicolon-joined list of the item's types.
Option Strict Off
Option Explicit On
Imports System.Data.OleDb
Namespace drareno
Partial Public Class Itemprocess
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' The prefix is joined directly to a file path to form each connection string, so it must end
	''' where the data source value begins.
	''' </summary>
	Private Const PROVIDER As String = ConnStr1

	Private Sub LoadListItem()
		Dim i As Integer
		
		Dim qShopAccess As OleDbConnection
		Dim rs_shopAcessAdapt As OleDbDataAdapter
		Dim ds_ShopAcess As DataSet
        Dim ContainItem As Boolean
		Dim shopAccessPath As String
        ' This second database is opened only when a "_Select" row is met.
        shopAccessPath = Application.StartupPath & "\data.mdb"
		qShopAccess = New OleDbConnection(PROVIDER & OpenFileName)
        ds_ShopAcess = New DataSet
        ContainItem = False
		qShopAccess.Open()
        rs_shopAcessAdapt = New OleDbDataAdapter("SELECT Itemname FROM Item WHERE Itemgroup=?", qShopAccess)
        ' OLE DB parameters are matched by position, not by the "?" name, so each value must be
        ' added in the order of its placeholder.
        rs_shopAcessAdapt.SelectCommand.Parameters.AddWithValue("?", Trim(ComboBoxGroup.Text))
        rs_shopAcessAdapt.Fill(ds_ShopAcess, "Item")
		ComboBoxItem.Items.Clear()
        For i = 0 To ds_ShopAcess.Tables("Item").Rows.Count - 1
            ' With Option Strict Off this comparison is late-bound, and only rows named exactly
            ' "_Select" take the expansion branch.
            If ds_ShopAcess.Tables("Item").Rows(i).Item(0) <> "_Select" Then
                ComboBoxItem.Items.Add(ds_ShopAcess.Tables("Item").Rows(i).Item(0))
                If IsDBNull(ds_ShopAcess.Tables("Item").Rows(i).Item(0)) Then
                    MsgBox("Chưa thiết lập Item cho nhóm:" & Trim(ComboBoxGroup.Text) & "!", MsgBoxStyle.Critical, "Error")
                    Exit For
                End If
                If ds_ShopAcess.Tables("Item").Rows(i).Item(0) = Old_itemname Then ContainItem = True
            Else
                ' When data.mdb is absent, the row adds nothing and the loop goes on to the next
                ' row.
                If Not System.IO.File.Exists(shopAccessPath) Then
                    MsgBox("Chưa thiết lập Shop:" & vbCrLf & "Hãy thiết lập Shop ở phần cấu hình!", MsgBoxStyle.Critical, "Error")
                Else
                    Dim qShopAccess1 As OleDbConnection
                    Dim rs_shopAcessAdapt1 As OleDbDataAdapter
                    Dim ds_ShopAcess1 As DataSet
                    ' A separate connection is opened and closed for each "_Select" row.
                    qShopAccess1 = New OleDbConnection(PROVIDER & shopAccessPath)
                    ds_ShopAcess1 = New DataSet
                    qShopAccess1.Open()
                    rs_shopAcessAdapt1 = New OleDbDataAdapter("SELECT ItemType From ItemType WHERE Itemname=?", qShopAccess1)
                    rs_shopAcessAdapt1.SelectCommand.Parameters.AddWithValue("?", ds_ShopAcess.Tables("Item").Rows(i).Item(0))
                    rs_shopAcessAdapt1.Fill(ds_ShopAcess1, "ItemType")
                    qShopAccess1.Close()
                    Dim j As Integer
                    For j = 0 To ds_ShopAcess1.Tables("ItemType").Rows.Count - 1
                        ' Each type yields one entry, so item "Ve" with types "A" and "B" adds
                        ' "Ve_A" and "Ve_B".
                        ComboBoxItem.Items.Add(ds_ShopAcess.Tables("Item").Rows(i).Item(0) + "_" + ds_ShopAcess1.Tables("ItemType").Rows(j).Item(0))
                        If ds_ShopAcess.Tables("Item").Rows(i).Item(0) + "_" + ds_ShopAcess1.Tables("ItemType").Rows(j).Item(0) = Old_itemname Then ContainItem = True
                    Next j
                    ds_ShopAcess1.Dispose()
                    rs_shopAcessAdapt1.Dispose()
                End If
            End If
        Next i
		qShopAccess.Close()
		qShopAccess=Nothing
        If ComboBoxItem.Items.Count > 0 Then
            ' The earlier item is restored only if it matched an entry added above; otherwise the
            ' first entry is shown.
            If ContainItem = True And Old_itemname <> "" Then ComboBoxItem.Text = Old_itemname Else ComboBoxItem.Text = ComboBoxItem.Items.Item(0)
        End If
    End Sub

    Private Sub LoadListItemtype()
        Try
            Dim qShopAccess As OleDbConnection
            Dim rs_shopAcessAdapt As OleDbDataAdapter
            Dim ds_ShopAcess As DataSet
            Dim i As Integer
            Dim ContainItem As Boolean
            qShopAccess = New OleDbConnection(PROVIDER & OpenFileName)
            ds_ShopAcess = New DataSet
            ContainItem = False
            qShopAccess.Open()
            rs_shopAcessAdapt = New OleDbDataAdapter("SELECT Itemtype FROM [ItemType] WHERE Itemname=? and itemgroup = ? ORDER BY Itemtype", qShopAccess)
            ' Parameter order follows the query: item name first, group second.
            rs_shopAcessAdapt.SelectCommand.Parameters.AddWithValue("?", Me.ComboBoxItem.Text)
            rs_shopAcessAdapt.SelectCommand.Parameters.AddWithValue("?", Trim(ComboBoxGroup.Text))
            rs_shopAcessAdapt.Fill(ds_ShopAcess, "Item")
            ComboBoxItemType.Items.Clear()
            ' Cleared first so that types "A" and "B " give exactly "A;B;" for the current item.
            ItemSC = ""
            For i = 0 To ds_ShopAcess.Tables("Item").Rows.Count - 1
                ComboBoxItemType.Items.Add(ds_ShopAcess.Tables("Item").Rows(i).Item(0))
                If ds_ShopAcess.Tables("Item").Rows(i).Item(0) = Old_itemType Then ContainItem = True
                ItemSC = ItemSC & Trim(ds_ShopAcess.Tables("Item").Rows(i).Item(0)) & ";"
            Next i
            qShopAccess.Close()
            qShopAccess = Nothing
            If ComboBoxItemType.Items.Count > 0 Then
                If ContainItem = True And Old_itemType <> "" Then ComboBoxItemType.Text = Old_itemType Else ComboBoxItemType.Text = ComboBoxItemType.Items.Item(0)
                ' Checked after the selection is settled, so it looks at whichever type ended up
                ' shown.
                If InStr(ComboBoxItemType.Text, "_1Luot") > 0 Then MsgBox("Chương trình tự nhận tên _1luot chữ luot phải viết thường", MsgBoxStyle.Critical, "Error")
            Else
                MsgBox("Chưa thiết lập Item: " & Trim(ComboBoxGroup.Text) & " với Items: " & ComboBoxItem.Text & "!", MsgBoxStyle.Critical, "Error")
            End If
        Catch ex As Exception
            ' Any failure while connecting or filling reports this single message, and the type
            ' list keeps whatever was added before the failure.
            MsgBox("Không thể thiết lập Item!", MsgBoxStyle.Critical, "Lỗi")
        End Try
    End Sub
	
    Private Sub ComboBoxGroup_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxGroup.SelectedIndexChanged
        Call LoadListItem()
    End Sub
	
    Private Sub ComboBoxItem_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxItem.SelectedIndexChanged
		' Types are loaded before Old_itemname is updated, so the item just chosen is remembered
		' for the next reload of the item list.
		Call LoadListItemtype()
		Old_itemname = Trim(ComboBoxItem.Text)
	End Sub
	
End Class
End Namespace
