' Each ToolNN_Click handler puts the Text of its own button into the active cell of one of three
' grids, chosen by TabControl1.SelectedIndex: 1 picks Grid2, 2 picks Grid3, 3 picks Grid4, and any
' other index changes nothing. When the grid's editor is hidden, the button text replaces the
' whole cell text. When the editor is shown, insertstr splices the button text into the cell text
' over the current selection, and the caret is then placed just past the inserted characters. The
' handlers share insertstr and differ only in which button's Text they read.
Namespace drareno
Partial Public Class ItemCheck
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handler for Tool02. Only one of the three branches runs per click, so only one of the grids
    ''' is touched.
    ''' </summary>
    Private Sub Tool02_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles Tool02.Click
        ' Each of i, J and K is used in just one branch and holds the selection start read before
        ' the cell text is replaced.
        Dim i, J, K As Integer
        ' Tab index 1 maps to Grid2. Index 0 and any index above 3 fall through every branch and
        ' do nothing.
        If Me.TabControl1.SelectedIndex = 1 Then
            ' With the in-cell editor hidden there is no caret or selection to respect, so the
            ' whole cell text becomes the button text.
            If Grid2.EditorVisible = False Then
                Grid2.ActiveCell.Text = Tool02.Text
            Else
                ' The start is read before ActiveCell.Text is assigned, so the caret position
                ' computed below refers to the text as it was before the splice.
                i = Grid2.SelectionStart
                ' Example: cell "ABCDE", selection start 2, length 1, button text "X" gives "AB" &
                ' "X" & "DE" = "ABXDE", so the selected "C" is overwritten.
                Grid2.ActiveCell.Text = insertstr(Grid2.ActiveCell.Text, Tool02.Text, Grid2.SelectionStart, Grid2.SelectionLength)
                ' Moves the caret to just after the inserted text. In the example, start 2 plus
                ' Len("X") = 1 puts the caret at 3, between "X" and "D". Len returns 0 for
                ' Nothing, so an empty button text leaves the caret where it was.
                Grid2.SelectionStart = i + Len(Tool02.Text)
            End If
        ElseIf Me.TabControl1.SelectedIndex = 2 Then

            ' Same rule as for Grid2: a hidden editor means the button text replaces the cell text
            ' outright.
            If Grid3.EditorVisible = False Then
                Grid3.ActiveCell.Text = Tool02.Text
            Else
                ' J is saved before the assignment so the caret can be restored relative to the
                ' original start.
                J = Grid3.SelectionStart
                Grid3.ActiveCell.Text = insertstr(Grid3.ActiveCell.Text, Tool02.Text, Grid3.SelectionStart, Grid3.SelectionLength)
                ' The caret lands after the inserted characters, so repeated clicks append the
                ' button text one after another at the same point.
                Grid3.SelectionStart = J + Len(Tool02.Text)
            End If
        ElseIf Me.TabControl1.SelectedIndex = 3 Then
            ' Tab index 3 drives Grid4 with the same replace-or-splice rule.
            If Grid4.EditorVisible = False Then
                Grid4.ActiveCell.Text = Tool02.Text
            Else
                ' K carries Grid4's selection start across the text assignment.
                K = Grid4.SelectionStart
                Grid4.ActiveCell.Text = insertstr(Grid4.ActiveCell.Text, Tool02.Text, Grid4.SelectionStart, Grid4.SelectionLength)
                ' Caret goes to K plus the length of Tool02's text.
                Grid4.SelectionStart = K + Len(Tool02.Text)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Handler for Tool03, identical in flow to Tool02_Click but inserting Tool03.Text.
    ''' </summary>
    Private Sub Tool03_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles Tool03.Click
        Dim i, J, K As Integer
        If Me.TabControl1.SelectedIndex = 1 Then
            If Grid2.EditorVisible = False Then
                Grid2.ActiveCell.Text = Tool03.Text
            Else
                i = Grid2.SelectionStart
                ' The selection is passed as start and length in characters. insertstr drops that
                ' many characters after the start and puts the button text in their place.
                Grid2.ActiveCell.Text = insertstr(Grid2.ActiveCell.Text, Tool03.Text, Grid2.SelectionStart, Grid2.SelectionLength)
                Grid2.SelectionStart = i + Len(Tool03.Text)
            End If
        ElseIf Me.TabControl1.SelectedIndex = 2 Then

            If Grid3.EditorVisible = False Then
                Grid3.ActiveCell.Text = Tool03.Text
            Else
                J = Grid3.SelectionStart
                ' Grid3 gets the same splice. The caret is then set from J, the start captured
                ' before the text changed.
                Grid3.ActiveCell.Text = insertstr(Grid3.ActiveCell.Text, Tool03.Text, Grid3.SelectionStart, Grid3.SelectionLength)
                Grid3.SelectionStart = J + Len(Tool03.Text)
            End If
        ElseIf Me.TabControl1.SelectedIndex = 3 Then
            If Grid4.EditorVisible = False Then
                Grid4.ActiveCell.Text = Tool03.Text
            Else
                K = Grid4.SelectionStart
                ' Grid4 branch of Tool03. A zero-length selection makes this a pure insert at the
                ' caret.
                Grid4.ActiveCell.Text = insertstr(Grid4.ActiveCell.Text, Tool03.Text, Grid4.SelectionStart, Grid4.SelectionLength)
                Grid4.SelectionStart = K + Len(Tool03.Text)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Handler for Tool04, same tab-to-grid mapping and replace-or-splice logic with Tool04.Text.
    ''' </summary>
    Private Sub Tool04_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles Tool04.Click
        Dim i, J, K As Integer
        If Me.TabControl1.SelectedIndex = 1 Then
            If Grid2.EditorVisible = False Then
                Grid2.ActiveCell.Text = Tool04.Text
            Else
                i = Grid2.SelectionStart
                ' Example: cell "12", caret at 2 with nothing selected, button text "A" gives
                ' "12A", and the caret moves to 3.
                Grid2.ActiveCell.Text = insertstr(Grid2.ActiveCell.Text, Tool04.Text, Grid2.SelectionStart, Grid2.SelectionLength)
                Grid2.SelectionStart = i + Len(Tool04.Text)
            End If
        ElseIf Me.TabControl1.SelectedIndex = 2 Then

            If Grid3.EditorVisible = False Then
                Grid3.ActiveCell.Text = Tool04.Text
            Else
                J = Grid3.SelectionStart
                ' Grid3 splice for Tool04. Text outside the selection is kept in order on both
                ' sides.
                Grid3.ActiveCell.Text = insertstr(Grid3.ActiveCell.Text, Tool04.Text, Grid3.SelectionStart, Grid3.SelectionLength)
                Grid3.SelectionStart = J + Len(Tool04.Text)
            End If
        ElseIf Me.TabControl1.SelectedIndex = 3 Then
            If Grid4.EditorVisible = False Then
                Grid4.ActiveCell.Text = Tool04.Text
            Else
                K = Grid4.SelectionStart
                ' Grid4 splice for Tool04, followed by the caret move past the inserted text.
                Grid4.ActiveCell.Text = insertstr(Grid4.ActiveCell.Text, Tool04.Text, Grid4.SelectionStart, Grid4.SelectionLength)
                Grid4.SelectionStart = K + Len(Tool04.Text)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Handler for Tool05, following the same three-way branch on the selected tab.
    ''' </summary>
    Private Sub Tool05_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles Tool05.Click
        Dim i, J, K As Integer
        If Me.TabControl1.SelectedIndex = 1 Then
            If Grid2.EditorVisible = False Then
                Grid2.ActiveCell.Text = Tool05.Text
            Else
                i = Grid2.SelectionStart
                ' Selection start 0 with a non-empty selection takes insertstr's prefix-replace
                ' branch.
                Grid2.ActiveCell.Text = insertstr(Grid2.ActiveCell.Text, Tool05.Text, Grid2.SelectionStart, Grid2.SelectionLength)
                Grid2.SelectionStart = i + Len(Tool05.Text)
            End If
        ElseIf Me.TabControl1.SelectedIndex = 2 Then

            If Grid3.EditorVisible = False Then
                Grid3.ActiveCell.Text = Tool05.Text
            Else
                J = Grid3.SelectionStart
                ' Grid3 splice for Tool05.
                Grid3.ActiveCell.Text = insertstr(Grid3.ActiveCell.Text, Tool05.Text, Grid3.SelectionStart, Grid3.SelectionLength)
                Grid3.SelectionStart = J + Len(Tool05.Text)
            End If
        ElseIf Me.TabControl1.SelectedIndex = 3 Then
            If Grid4.EditorVisible = False Then
                Grid4.ActiveCell.Text = Tool05.Text
            Else
                K = Grid4.SelectionStart
                ' Grid4 splice for Tool05.
                Grid4.ActiveCell.Text = insertstr(Grid4.ActiveCell.Text, Tool05.Text, Grid4.SelectionStart, Grid4.SelectionLength)
                Grid4.SelectionStart = K + Len(Tool05.Text)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Handler for Tool06, following the same pattern as the other button handlers.
    ''' </summary>
    Private Sub Tool06_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles Tool06.Click
        Dim i, J, K As Integer
        If Me.TabControl1.SelectedIndex = 1 Then
            If Grid2.EditorVisible = False Then
                Grid2.ActiveCell.Text = Tool06.Text
            Else
                i = Grid2.SelectionStart
                ' Grid2 splice for Tool06. The new cell text is the part before the selection,
                ' then the button text, then the part after the selection.
                Grid2.ActiveCell.Text = insertstr(Grid2.ActiveCell.Text, Tool06.Text, Grid2.SelectionStart, Grid2.SelectionLength)
                Grid2.SelectionStart = i + Len(Tool06.Text)
            End If
        ElseIf Me.TabControl1.SelectedIndex = 2 Then

            If Grid3.EditorVisible = False Then
                Grid3.ActiveCell.Text = Tool06.Text
            Else
                J = Grid3.SelectionStart
                ' Grid3 splice for Tool06.
                Grid3.ActiveCell.Text = insertstr(Grid3.ActiveCell.Text, Tool06.Text, Grid3.SelectionStart, Grid3.SelectionLength)
                Grid3.SelectionStart = J + Len(Tool06.Text)
            End If
        ElseIf Me.TabControl1.SelectedIndex = 3 Then
            If Grid4.EditorVisible = False Then
                Grid4.ActiveCell.Text = Tool06.Text
            Else
                K = Grid4.SelectionStart
                ' Grid4 splice for Tool06.
                Grid4.ActiveCell.Text = insertstr(Grid4.ActiveCell.Text, Tool06.Text, Grid4.SelectionStart, Grid4.SelectionLength)
                Grid4.SelectionStart = K + Len(Tool06.Text)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Handler for Tool07, inserting Tool07.Text with the same caret handling.
    ''' </summary>
    Private Sub Tool07_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles Tool07.Click
        Dim i, J, K As Integer
        If Me.TabControl1.SelectedIndex = 1 Then
            If Grid2.EditorVisible = False Then
                Grid2.ActiveCell.Text = Tool07.Text
            Else
                i = Grid2.SelectionStart
                ' Grid2 splice for Tool07.
                Grid2.ActiveCell.Text = insertstr(Grid2.ActiveCell.Text, Tool07.Text, Grid2.SelectionStart, Grid2.SelectionLength)
                Grid2.SelectionStart = i + Len(Tool07.Text)
            End If
        ElseIf Me.TabControl1.SelectedIndex = 2 Then

            If Grid3.EditorVisible = False Then
                Grid3.ActiveCell.Text = Tool07.Text
            Else
                J = Grid3.SelectionStart
                ' Grid3 splice for Tool07.
                Grid3.ActiveCell.Text = insertstr(Grid3.ActiveCell.Text, Tool07.Text, Grid3.SelectionStart, Grid3.SelectionLength)
                Grid3.SelectionStart = J + Len(Tool07.Text)
            End If
        ElseIf Me.TabControl1.SelectedIndex = 3 Then
            If Grid4.EditorVisible = False Then
                Grid4.ActiveCell.Text = Tool07.Text
            Else
                K = Grid4.SelectionStart
                ' Grid4 splice for Tool07.
                Grid4.ActiveCell.Text = insertstr(Grid4.ActiveCell.Text, Tool07.Text, Grid4.SelectionStart, Grid4.SelectionLength)
                Grid4.SelectionStart = K + Len(Tool07.Text)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Handler for Tool08, same three-branch logic.
    ''' </summary>
    Private Sub Tool08_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles Tool08.Click
        Dim i, J, K As Integer
        If Me.TabControl1.SelectedIndex = 1 Then
            If Grid2.EditorVisible = False Then
                Grid2.ActiveCell.Text = Tool08.Text
            Else
                i = Grid2.SelectionStart
                ' Grid2 splice for Tool08.
                Grid2.ActiveCell.Text = insertstr(Grid2.ActiveCell.Text, Tool08.Text, Grid2.SelectionStart, Grid2.SelectionLength)
                Grid2.SelectionStart = i + Len(Tool08.Text)
            End If
        ElseIf Me.TabControl1.SelectedIndex = 2 Then

            If Grid3.EditorVisible = False Then
                Grid3.ActiveCell.Text = Tool08.Text
            Else
                J = Grid3.SelectionStart
                ' Grid3 splice for Tool08.
                Grid3.ActiveCell.Text = insertstr(Grid3.ActiveCell.Text, Tool08.Text, Grid3.SelectionStart, Grid3.SelectionLength)
                Grid3.SelectionStart = J + Len(Tool08.Text)
            End If
        ElseIf Me.TabControl1.SelectedIndex = 3 Then
            If Grid4.EditorVisible = False Then
                Grid4.ActiveCell.Text = Tool08.Text
            Else
                K = Grid4.SelectionStart
                ' Grid4 splice for Tool08.
                Grid4.ActiveCell.Text = insertstr(Grid4.ActiveCell.Text, Tool08.Text, Grid4.SelectionStart, Grid4.SelectionLength)
                Grid4.SelectionStart = K + Len(Tool08.Text)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Handler for Tool09, same three-branch logic.
    ''' </summary>
    Private Sub Tool09_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles Tool09.Click
        Dim i, J, K As Integer
        If Me.TabControl1.SelectedIndex = 1 Then
            If Grid2.EditorVisible = False Then
                Grid2.ActiveCell.Text = Tool09.Text
            Else
                i = Grid2.SelectionStart
                ' Grid2 splice for Tool09.
                Grid2.ActiveCell.Text = insertstr(Grid2.ActiveCell.Text, Tool09.Text, Grid2.SelectionStart, Grid2.SelectionLength)
                Grid2.SelectionStart = i + Len(Tool09.Text)
            End If
        ElseIf Me.TabControl1.SelectedIndex = 2 Then

            If Grid3.EditorVisible = False Then
                Grid3.ActiveCell.Text = Tool09.Text
            Else
                J = Grid3.SelectionStart
                ' Grid3 splice for Tool09.
                Grid3.ActiveCell.Text = insertstr(Grid3.ActiveCell.Text, Tool09.Text, Grid3.SelectionStart, Grid3.SelectionLength)
                Grid3.SelectionStart = J + Len(Tool09.Text)
            End If
        ElseIf Me.TabControl1.SelectedIndex = 3 Then
            If Grid4.EditorVisible = False Then
                Grid4.ActiveCell.Text = Tool09.Text
            Else
                K = Grid4.SelectionStart
                ' Grid4 splice for Tool09.
                Grid4.ActiveCell.Text = insertstr(Grid4.ActiveCell.Text, Tool09.Text, Grid4.SelectionStart, Grid4.SelectionLength)
                Grid4.SelectionStart = K + Len(Tool09.Text)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Handler for Tool10, same three-branch logic.
    ''' </summary>
    Private Sub Tool10_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles Tool10.Click
        Dim i, J, K As Integer
        If Me.TabControl1.SelectedIndex = 1 Then
            If Grid2.EditorVisible = False Then
                Grid2.ActiveCell.Text = Tool10.Text
            Else
                i = Grid2.SelectionStart
                ' Grid2 splice for Tool10.
                Grid2.ActiveCell.Text = insertstr(Grid2.ActiveCell.Text, Tool10.Text, Grid2.SelectionStart, Grid2.SelectionLength)
                Grid2.SelectionStart = i + Len(Tool10.Text)
            End If
        ElseIf Me.TabControl1.SelectedIndex = 2 Then

            If Grid3.EditorVisible = False Then
                Grid3.ActiveCell.Text = Tool10.Text
            Else
                J = Grid3.SelectionStart
                ' Grid3 splice for Tool10.
                Grid3.ActiveCell.Text = insertstr(Grid3.ActiveCell.Text, Tool10.Text, Grid3.SelectionStart, Grid3.SelectionLength)
                Grid3.SelectionStart = J + Len(Tool10.Text)
            End If
        ElseIf Me.TabControl1.SelectedIndex = 3 Then
            If Grid4.EditorVisible = False Then
                Grid4.ActiveCell.Text = Tool10.Text
            Else
                K = Grid4.SelectionStart
                ' Grid4 splice for Tool10.
                Grid4.ActiveCell.Text = insertstr(Grid4.ActiveCell.Text, Tool10.Text, Grid4.SelectionStart, Grid4.SelectionLength)
                Grid4.SelectionStart = K + Len(Tool10.Text)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Handler for Tool12, same three-branch logic.
    ''' </summary>
    Private Sub Tool12_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles Tool12.Click
        Dim i, J, K As Integer
        If Me.TabControl1.SelectedIndex = 1 Then
            If Grid2.EditorVisible = False Then
                Grid2.ActiveCell.Text = Tool12.Text
            Else
                i = Grid2.SelectionStart
                ' Grid2 splice for Tool12.
                Grid2.ActiveCell.Text = insertstr(Grid2.ActiveCell.Text, Tool12.Text, Grid2.SelectionStart, Grid2.SelectionLength)
                Grid2.SelectionStart = i + Len(Tool12.Text)
            End If
        ElseIf Me.TabControl1.SelectedIndex = 2 Then

            If Grid3.EditorVisible = False Then
                Grid3.ActiveCell.Text = Tool12.Text
            Else
                J = Grid3.SelectionStart
                ' Grid3 splice for Tool12.
                Grid3.ActiveCell.Text = insertstr(Grid3.ActiveCell.Text, Tool12.Text, Grid3.SelectionStart, Grid3.SelectionLength)
                Grid3.SelectionStart = J + Len(Tool12.Text)
            End If
        ElseIf Me.TabControl1.SelectedIndex = 3 Then
            If Grid4.EditorVisible = False Then
                Grid4.ActiveCell.Text = Tool12.Text
            Else
                K = Grid4.SelectionStart
                ' Grid4 splice for Tool12.
                Grid4.ActiveCell.Text = insertstr(Grid4.ActiveCell.Text, Tool12.Text, Grid4.SelectionStart, Grid4.SelectionLength)
                Grid4.SelectionStart = K + Len(Tool12.Text)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Handler for Tool13, same three-branch logic.
    ''' </summary>
    Private Sub Tool13_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles Tool13.Click
        Dim i, J, K As Integer
        If Me.TabControl1.SelectedIndex = 1 Then
            If Grid2.EditorVisible = False Then
                Grid2.ActiveCell.Text = Tool13.Text
            Else
                i = Grid2.SelectionStart
                ' Grid2 splice for Tool13.
                Grid2.ActiveCell.Text = insertstr(Grid2.ActiveCell.Text, Tool13.Text, Grid2.SelectionStart, Grid2.SelectionLength)
                Grid2.SelectionStart = i + Len(Tool13.Text)
            End If
        ElseIf Me.TabControl1.SelectedIndex = 2 Then

            If Grid3.EditorVisible = False Then
                Grid3.ActiveCell.Text = Tool13.Text
            Else
                J = Grid3.SelectionStart
                ' Grid3 splice for Tool13.
                Grid3.ActiveCell.Text = insertstr(Grid3.ActiveCell.Text, Tool13.Text, Grid3.SelectionStart, Grid3.SelectionLength)
                Grid3.SelectionStart = J + Len(Tool13.Text)
            End If
        ElseIf Me.TabControl1.SelectedIndex = 3 Then
            If Grid4.EditorVisible = False Then
                Grid4.ActiveCell.Text = Tool13.Text
            Else
                K = Grid4.SelectionStart
                ' Grid4 splice for Tool13.
                Grid4.ActiveCell.Text = insertstr(Grid4.ActiveCell.Text, Tool13.Text, Grid4.SelectionStart, Grid4.SelectionLength)
                Grid4.SelectionStart = K + Len(Tool13.Text)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Handler for Tool14, same three-branch logic.
    ''' </summary>
    Private Sub Tool14_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles Tool14.Click
        Dim i, J, K As Integer
        If Me.TabControl1.SelectedIndex = 1 Then
            If Grid2.EditorVisible = False Then
                Grid2.ActiveCell.Text = Tool14.Text
            Else
                i = Grid2.SelectionStart
                ' Grid2 splice for Tool14.
                Grid2.ActiveCell.Text = insertstr(Grid2.ActiveCell.Text, Tool14.Text, Grid2.SelectionStart, Grid2.SelectionLength)
                Grid2.SelectionStart = i + Len(Tool14.Text)
            End If
        ElseIf Me.TabControl1.SelectedIndex = 2 Then

            If Grid3.EditorVisible = False Then
                Grid3.ActiveCell.Text = Tool14.Text
            Else
                J = Grid3.SelectionStart
                ' Grid3 splice for Tool14.
                Grid3.ActiveCell.Text = insertstr(Grid3.ActiveCell.Text, Tool14.Text, Grid3.SelectionStart, Grid3.SelectionLength)
                Grid3.SelectionStart = J + Len(Tool14.Text)
            End If
        ElseIf Me.TabControl1.SelectedIndex = 3 Then
            If Grid4.EditorVisible = False Then
                Grid4.ActiveCell.Text = Tool14.Text
            Else
                K = Grid4.SelectionStart
                ' Grid4 splice for Tool14, with the caret moved past the inserted text on the next
                ' line.
                Grid4.ActiveCell.Text = insertstr(Grid4.ActiveCell.Text, Tool14.Text, Grid4.SelectionStart, Grid4.SelectionLength)
                Grid4.SelectionStart = K + Len(Tool14.Text)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns allstr with the SelectionLen characters starting at zero-based SelectionStart
    ''' replaced by insstr. The result is assigned to the function name in each branch. The
    ''' selection must lie inside allstr: if SelectionStart + SelectionLen exceeds Len(allstr), the
    ''' length passed to Strings.Right goes negative and Right raises an ArgumentException.
    ''' </summary>
    Private Function insertstr(ByVal allstr As String, ByVal insstr As String, ByVal SelectionStart As Integer, ByVal SelectionLen As Integer)
        ' An empty original returns insstr no matter what selection values were passed, so
        ' out-of-range positions cannot reach Right here.
        If allstr = "" Then '如果原字符串是空
            insertstr = insstr
        ElseIf SelectionStart = 0 And SelectionLen = 0 Then '当选中部分为起始点
            insertstr = insstr & allstr
        ElseIf SelectionStart = 0 And SelectionLen > 0 Then  '当选中部分为起始点并且选中长度大于0
            insertstr = insstr & Microsoft.VisualBasic.Strings.Right(allstr, Len(allstr) - SelectionLen)
        ElseIf SelectionStart > 0 And SelectionLen = 0 Then '当选中部分为中间点
            insertstr = Microsoft.VisualBasic.Strings.Left(allstr, SelectionStart) & insstr & Microsoft.VisualBasic.Strings.Right(allstr, Len(allstr) - SelectionStart)
        Else
            insertstr = Microsoft.VisualBasic.Strings.Left(allstr, SelectionStart) & insstr & _
            Microsoft.VisualBasic.Strings.Right(allstr, Len(allstr) - SelectionStart - SelectionLen)
        End If
    End Function

End Class
End Namespace
