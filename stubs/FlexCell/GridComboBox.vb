' Stands in for the FlexCell grid control: the drop-down list that a ComboBox column edits with (Grid.ComboBox).
Namespace FlexCell

    Public Class GridComboBox
        Inherits System.Windows.Forms.ComboBox

        ''' <summary>Completes typed text from the items.</summary>
        Public Property AutoComplete As Boolean
            Get
                Return AutoCompleteMode <> AutoCompleteMode.None
            End Get
            Set(value As Boolean)
                AutoCompleteMode = If(value, AutoCompleteMode.SuggestAppend, AutoCompleteMode.None)
                AutoCompleteSource = If(value, AutoCompleteSource.ListItems, AutoCompleteSource.None)
            End Set
        End Property

        ''' <summary>When set, only an item of the list can be chosen.</summary>
        Public Property Locked As Boolean
            Get
                Return DropDownStyle = ComboBoxStyle.DropDownList
            End Get
            Set(value As Boolean)
                DropDownStyle = If(value, ComboBoxStyle.DropDownList, ComboBoxStyle.DropDown)
            End Set
        End Property
    End Class

    ''' <summary>Images that cells show by key (Cell.SetImage).</summary>
    Public Class ImageCollection
        Private ReadOnly items As New Dictionary(Of String, Image)(StringComparer.OrdinalIgnoreCase)

        Public Sub Add(image As Image, key As String)
            items(key) = New Bitmap(image)
        End Sub

        Friend Function Find(key As String) As Image
            Dim img As Image = Nothing
            If key IsNot Nothing Then items.TryGetValue(key, img)
            Return img
        End Function
    End Class

End Namespace
