Imports System.Data.OleDb
Imports System.EventArgs
Namespace daldevia
Partial Public Class ItemCheck
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Puts this button's text into the active cell of the grid on the selected tab. Tab indexes 1,
    ''' 2 and 3 map to Grid2, Grid3 and Grid4. On tab 0 or any other index the click does nothing.
    ''' </summary>
    Private Sub Tool02_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The target grid is picked from TabControl1.SelectedIndex alone, not from which grid
        ' holds the focus. The text goes to the grid on the tab being shown, and the other grids
        ' stay unchanged even if one of them is in edit mode.
        If TabControl1.SelectedIndex = 1 Then
            ' Outside edit mode the symbol replaces the whole cell text rather than being added to
            ' it.
            If Not Grid2.EditorVisible Then
                ' Nothing else changes here: the caret is not moved and insertstr is not called. A
                ' cell reading 12.5 becomes X after a click on a button whose text is X.
                Grid2.ActiveCell.Text = Tool02.Text
            Else
                ' The caret position is saved before the cell text is replaced, so the new caret
                ' position can be worked out from where the insertion happened.
                Dim i As Integer = Grid2.SelectionStart
                ' In edit mode the symbol goes in at the caret and overwrites whatever text is
                ' selected in the editor.
                Grid2.ActiveCell.Text = insertstr(Grid2.ActiveCell.Text, Tool02.Text, Grid2.SelectionStart, Grid2.SelectionLength)
                ' Moves the caret to just after the inserted symbol, so the next click or
                ' keystroke carries on from there. With the caret at 3 and a one-character symbol,
                ' it moves to 4.
                Grid2.SelectionStart = i + Len(Tool02.Text)
            End If
        ElseIf TabControl1.SelectedIndex = 2 Then
            ' Same steps as on tab 1, applied to Grid3.
            If Not Grid3.EditorVisible Then
                ' Outside edit mode, any earlier content of the active cell is lost, so a second
                ' click leaves the cell holding a single copy of the button text, not two.
                Grid3.ActiveCell.Text = Tool02.Text
            Else
                ' Worked case for the edit branch: cell text ABCDE, caret 1 and a selection of 2
                ' characters (BC), button text X.
                Dim i As Integer = Grid3.SelectionStart
                ' With those values insertstr takes its general branch and returns A, then X, then
                ' the last 2 characters DE, giving AXDE; the selected BC is gone.
                Grid3.ActiveCell.Text = insertstr(Grid3.ActiveCell.Text, Tool02.Text, Grid3.SelectionStart, Grid3.SelectionLength)
                ' Continuing the example, the caret goes to 1 + 1 = 2, the spot between X and D.
                ' With a three-character button text it would go to 4, since Len counts every
                ' character of the text.
                Grid3.SelectionStart = i + Len(Tool02.Text)
            End If
        ElseIf TabControl1.SelectedIndex = 3 Then
            ' Same steps as on tab 1, applied to Grid4.
            If Not Grid4.EditorVisible Then
                ' Grid4 is reached only when tab index 3 is selected; indexes above 3 match no
                ' branch and leave every grid untouched.
                Grid4.ActiveCell.Text = Tool02.Text
            Else
                ' The saved caret is the start of the selection, not its end, so after a selection
                ' is replaced the caret lands after the new text rather than where the old
                ' selection ended.
                Dim i As Integer = Grid4.SelectionStart
                ' With caret 0 and no selection on a cell reading AB, the call returns XAB for
                ' button text X.
                Grid4.ActiveCell.Text = insertstr(Grid4.ActiveCell.Text, Tool02.Text, Grid4.SelectionStart, Grid4.SelectionLength)
                ' Continuing that case, the caret moves from 0 to 1, just after X and before A.
                Grid4.SelectionStart = i + Len(Tool02.Text)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same behaviour as Tool02_Click, with Tool03's text as the symbol.
    ''' </summary>
    Private Sub Tool03_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Each of these handlers repeats the tab-to-grid mapping inline, so a change to which tab
        ' shows which grid has to be made in every handler from Tool02_Click through Tool14_Click.
        If TabControl1.SelectedIndex = 1 Then
            If Not Grid2.EditorVisible Then
                ' The button text is read at click time, so changing Tool03.Text while the form
                ' runs changes what this handler writes.
                Grid2.ActiveCell.Text = Tool03.Text
            Else
                Dim i As Integer = Grid2.SelectionStart
                ' Caret at the end with no selection: for cell ABC, caret 3 and length 0,
                ' insertstr keeps the left 3 characters ABC and the right 0 characters, returning
                ' ABCX for button text X.
                Grid2.ActiveCell.Text = insertstr(Grid2.ActiveCell.Text, Tool03.Text, Grid2.SelectionStart, Grid2.SelectionLength)
                ' In that case the caret goes to 3 + 1 = 4, which is still the end of the new
                ' text.
                Grid2.SelectionStart = i + Len(Tool03.Text)
            End If
        ElseIf TabControl1.SelectedIndex = 2 Then
            If Not Grid3.EditorVisible Then
                Grid3.ActiveCell.Text = Tool03.Text
            Else
                Dim i As Integer = Grid3.SelectionStart
                Grid3.ActiveCell.Text = insertstr(Grid3.ActiveCell.Text, Tool03.Text, Grid3.SelectionStart, Grid3.SelectionLength)
                ' In edit mode the caret always ends right after the inserted text, so repeated
                ' clicks on the same button put the copies side by side in click order.
                Grid3.SelectionStart = i + Len(Tool03.Text)
            End If
        ElseIf TabControl1.SelectedIndex = 3 Then
            If Not Grid4.EditorVisible Then
                Grid4.ActiveCell.Text = Tool03.Text
            Else
                Dim i As Integer = Grid4.SelectionStart
                Grid4.ActiveCell.Text = insertstr(Grid4.ActiveCell.Text, Tool03.Text, Grid4.SelectionStart, Grid4.SelectionLength)
                Grid4.SelectionStart = i + Len(Tool03.Text)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same behaviour as Tool02_Click, with Tool04's text as the symbol.
    ''' </summary>
    Private Sub Tool04_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If TabControl1.SelectedIndex = 1 Then
            If Not Grid2.EditorVisible Then
                Grid2.ActiveCell.Text = Tool04.Text
            Else
                Dim i As Integer = Grid2.SelectionStart
                ' Selection from the very start: cell ABCD, caret 0 and selection length 2 take
                ' insertstr's branch for a selection at position 0, and with button text X the
                ' result is XCD.
                Grid2.ActiveCell.Text = insertstr(Grid2.ActiveCell.Text, Tool04.Text, Grid2.SelectionStart, Grid2.SelectionLength)
                ' The caret becomes 0 + 1 = 1, after X and before C.
                Grid2.SelectionStart = i + Len(Tool04.Text)
            End If
        ElseIf TabControl1.SelectedIndex = 2 Then
            If Not Grid3.EditorVisible Then
                Grid3.ActiveCell.Text = Tool04.Text
            Else
                Dim i As Integer = Grid3.SelectionStart
                Grid3.ActiveCell.Text = insertstr(Grid3.ActiveCell.Text, Tool04.Text, Grid3.SelectionStart, Grid3.SelectionLength)
                Grid3.SelectionStart = i + Len(Tool04.Text)
            End If
        ElseIf TabControl1.SelectedIndex = 3 Then
            If Not Grid4.EditorVisible Then
                Grid4.ActiveCell.Text = Tool04.Text
            Else
                Dim i As Integer = Grid4.SelectionStart
                Grid4.ActiveCell.Text = insertstr(Grid4.ActiveCell.Text, Tool04.Text, Grid4.SelectionStart, Grid4.SelectionLength)
                Grid4.SelectionStart = i + Len(Tool04.Text)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same behaviour as Tool02_Click, with Tool05's text as the symbol.
    ''' </summary>
    Private Sub Tool05_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If TabControl1.SelectedIndex = 1 Then
            If Not Grid2.EditorVisible Then
                Grid2.ActiveCell.Text = Tool05.Text
            Else
                Dim i As Integer = Grid2.SelectionStart
                ' Whole text selected: cell ABC with caret 0 and length 3 gives Right(ABC, 0), an
                ' empty string, so the result is just X, the same as the non-edit branch.
                Grid2.ActiveCell.Text = insertstr(Grid2.ActiveCell.Text, Tool05.Text, Grid2.SelectionStart, Grid2.SelectionLength)
                ' The caret ends at 1, the end of the one-character result.
                Grid2.SelectionStart = i + Len(Tool05.Text)
            End If
        ElseIf TabControl1.SelectedIndex = 2 Then
            If Not Grid3.EditorVisible Then
                Grid3.ActiveCell.Text = Tool05.Text
            Else
                Dim i As Integer = Grid3.SelectionStart
                ' Grid3 gets the same selection handling as Grid2; only the grid object differs
                ' between the tab branches.
                Grid3.ActiveCell.Text = insertstr(Grid3.ActiveCell.Text, Tool05.Text, Grid3.SelectionStart, Grid3.SelectionLength)
                Grid3.SelectionStart = i + Len(Tool05.Text)
            End If
        ElseIf TabControl1.SelectedIndex = 3 Then
            If Not Grid4.EditorVisible Then
                Grid4.ActiveCell.Text = Tool05.Text
            Else
                Dim i As Integer = Grid4.SelectionStart
                Grid4.ActiveCell.Text = insertstr(Grid4.ActiveCell.Text, Tool05.Text, Grid4.SelectionStart, Grid4.SelectionLength)
                Grid4.SelectionStart = i + Len(Tool05.Text)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same behaviour as Tool02_Click, with Tool06's text as the symbol.
    ''' </summary>
    Private Sub Tool06_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If TabControl1.SelectedIndex = 1 Then
            If Not Grid2.EditorVisible Then
                Grid2.ActiveCell.Text = Tool06.Text
            Else
                Dim i As Integer = Grid2.SelectionStart
                ' An empty cell in edit mode goes to insertstr's first branch, which returns the
                ' button text alone whatever the caret and selection values are.
                Grid2.ActiveCell.Text = insertstr(Grid2.ActiveCell.Text, Tool06.Text, Grid2.SelectionStart, Grid2.SelectionLength)
                ' For an empty cell with caret 0 and button text XY, the caret moves to 2, the end
                ' of the new text.
                Grid2.SelectionStart = i + Len(Tool06.Text)
            End If
        ElseIf TabControl1.SelectedIndex = 2 Then
            If Not Grid3.EditorVisible Then
                Grid3.ActiveCell.Text = Tool06.Text
            Else
                Dim i As Integer = Grid3.SelectionStart
                Grid3.ActiveCell.Text = insertstr(Grid3.ActiveCell.Text, Tool06.Text, Grid3.SelectionStart, Grid3.SelectionLength)
                Grid3.SelectionStart = i + Len(Tool06.Text)
            End If
        ElseIf TabControl1.SelectedIndex = 3 Then
            If Not Grid4.EditorVisible Then
                Grid4.ActiveCell.Text = Tool06.Text
            Else
                Dim i As Integer = Grid4.SelectionStart
                Grid4.ActiveCell.Text = insertstr(Grid4.ActiveCell.Text, Tool06.Text, Grid4.SelectionStart, Grid4.SelectionLength)
                Grid4.SelectionStart = i + Len(Tool06.Text)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same behaviour as Tool02_Click, with Tool07's text as the symbol.
    ''' </summary>
    Private Sub Tool07_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If TabControl1.SelectedIndex = 1 Then
            If Not Grid2.EditorVisible Then
                Grid2.ActiveCell.Text = Tool07.Text
            Else
                ' Nothing runs between this save and the insertstr call, so i and the
                ' SelectionStart passed to insertstr hold the same value; only the start is kept
                ' because the length is not needed after the call.
                Dim i As Integer = Grid2.SelectionStart
                Grid2.ActiveCell.Text = insertstr(Grid2.ActiveCell.Text, Tool07.Text, Grid2.SelectionStart, Grid2.SelectionLength)
                Grid2.SelectionStart = i + Len(Tool07.Text)
            End If
        ElseIf TabControl1.SelectedIndex = 2 Then
            If Not Grid3.EditorVisible Then
                Grid3.ActiveCell.Text = Tool07.Text
            Else
                Dim i As Integer = Grid3.SelectionStart
                Grid3.ActiveCell.Text = insertstr(Grid3.ActiveCell.Text, Tool07.Text, Grid3.SelectionStart, Grid3.SelectionLength)
                Grid3.SelectionStart = i + Len(Tool07.Text)
            End If
        ElseIf TabControl1.SelectedIndex = 3 Then
            If Not Grid4.EditorVisible Then
                Grid4.ActiveCell.Text = Tool07.Text
            Else
                Dim i As Integer = Grid4.SelectionStart
                Grid4.ActiveCell.Text = insertstr(Grid4.ActiveCell.Text, Tool07.Text, Grid4.SelectionStart, Grid4.SelectionLength)
                Grid4.SelectionStart = i + Len(Tool07.Text)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same behaviour as Tool02_Click, with Tool08's text as the symbol.
    ''' </summary>
    Private Sub Tool08_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If TabControl1.SelectedIndex = 1 Then
            If Not Grid2.EditorVisible Then
                Grid2.ActiveCell.Text = Tool08.Text
            Else
                Dim i As Integer = Grid2.SelectionStart
                ' Caret in the middle with no selection: cell ABCD, caret 2 and length 0 give the
                ' left 2 characters AB, then X, then the right 2 characters CD, so ABXCD.
                Grid2.ActiveCell.Text = insertstr(Grid2.ActiveCell.Text, Tool08.Text, Grid2.SelectionStart, Grid2.SelectionLength)
                ' The caret becomes 2 + 1 = 3, between X and C.
                Grid2.SelectionStart = i + Len(Tool08.Text)
            End If
        ElseIf TabControl1.SelectedIndex = 2 Then
            If Not Grid3.EditorVisible Then
                Grid3.ActiveCell.Text = Tool08.Text
            Else
                Dim i As Integer = Grid3.SelectionStart
                Grid3.ActiveCell.Text = insertstr(Grid3.ActiveCell.Text, Tool08.Text, Grid3.SelectionStart, Grid3.SelectionLength)
                Grid3.SelectionStart = i + Len(Tool08.Text)
            End If
        ElseIf TabControl1.SelectedIndex = 3 Then
            If Not Grid4.EditorVisible Then
                Grid4.ActiveCell.Text = Tool08.Text
            Else
                Dim i As Integer = Grid4.SelectionStart
                Grid4.ActiveCell.Text = insertstr(Grid4.ActiveCell.Text, Tool08.Text, Grid4.SelectionStart, Grid4.SelectionLength)
                Grid4.SelectionStart = i + Len(Tool08.Text)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same behaviour as Tool02_Click, with Tool09's text as the symbol.
    ''' </summary>
    Private Sub Tool09_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If TabControl1.SelectedIndex = 1 Then
            If Not Grid2.EditorVisible Then
                Grid2.ActiveCell.Text = Tool09.Text
            Else
                Dim i As Integer = Grid2.SelectionStart
                ' If the button text is empty, insertstr still drops the selected characters and
                ' puts nothing in their place, so the click acts as a delete of the selection.
                Grid2.ActiveCell.Text = insertstr(Grid2.ActiveCell.Text, Tool09.Text, Grid2.SelectionStart, Grid2.SelectionLength)
                ' With an empty button text Len returns 0, and the caret stays at the start of the
                ' removed selection.
                Grid2.SelectionStart = i + Len(Tool09.Text)
            End If
        ElseIf TabControl1.SelectedIndex = 2 Then
            If Not Grid3.EditorVisible Then
                Grid3.ActiveCell.Text = Tool09.Text
            Else
                Dim i As Integer = Grid3.SelectionStart
                Grid3.ActiveCell.Text = insertstr(Grid3.ActiveCell.Text, Tool09.Text, Grid3.SelectionStart, Grid3.SelectionLength)
                Grid3.SelectionStart = i + Len(Tool09.Text)
            End If
        ElseIf TabControl1.SelectedIndex = 3 Then
            If Not Grid4.EditorVisible Then
                Grid4.ActiveCell.Text = Tool09.Text
            Else
                Dim i As Integer = Grid4.SelectionStart
                Grid4.ActiveCell.Text = insertstr(Grid4.ActiveCell.Text, Tool09.Text, Grid4.SelectionStart, Grid4.SelectionLength)
                Grid4.SelectionStart = i + Len(Tool09.Text)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same behaviour as Tool02_Click, with Tool10's text as the symbol.
    ''' </summary>
    Private Sub Tool10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If TabControl1.SelectedIndex = 1 Then
            If Not Grid2.EditorVisible Then
                Grid2.ActiveCell.Text = Tool10.Text
            Else
                Dim i As Integer = Grid2.SelectionStart
                ' The editor's SelectionStart and SelectionLength are passed through as they are,
                ' with no clamping, so insertstr relies on the selection lying inside the cell
                ' text.
                Grid2.ActiveCell.Text = insertstr(Grid2.ActiveCell.Text, Tool10.Text, Grid2.SelectionStart, Grid2.SelectionLength)
                Grid2.SelectionStart = i + Len(Tool10.Text)
            End If
        ElseIf TabControl1.SelectedIndex = 2 Then
            If Not Grid3.EditorVisible Then
                Grid3.ActiveCell.Text = Tool10.Text
            Else
                Dim i As Integer = Grid3.SelectionStart
                Grid3.ActiveCell.Text = insertstr(Grid3.ActiveCell.Text, Tool10.Text, Grid3.SelectionStart, Grid3.SelectionLength)
                Grid3.SelectionStart = i + Len(Tool10.Text)
            End If
        ElseIf TabControl1.SelectedIndex = 3 Then
            If Not Grid4.EditorVisible Then
                Grid4.ActiveCell.Text = Tool10.Text
            Else
                Dim i As Integer = Grid4.SelectionStart
                Grid4.ActiveCell.Text = insertstr(Grid4.ActiveCell.Text, Tool10.Text, Grid4.SelectionStart, Grid4.SelectionLength)
                Grid4.SelectionStart = i + Len(Tool10.Text)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same behaviour as Tool02_Click, with Tool12's text as the symbol.
    ''' </summary>
    Private Sub Tool12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If TabControl1.SelectedIndex = 1 Then
            If Not Grid2.EditorVisible Then
                Grid2.ActiveCell.Text = Tool12.Text
            Else
                Dim i As Integer = Grid2.SelectionStart
                ' Selection of one character in the middle: cell ABCD, caret 1 and length 1 give
                ' A, X, then Right(ABCD, 4 - 1 - 1) = CD, so AXCD.
                Grid2.ActiveCell.Text = insertstr(Grid2.ActiveCell.Text, Tool12.Text, Grid2.SelectionStart, Grid2.SelectionLength)
                Grid2.SelectionStart = i + Len(Tool12.Text)
            End If
        ElseIf TabControl1.SelectedIndex = 2 Then
            If Not Grid3.EditorVisible Then
                Grid3.ActiveCell.Text = Tool12.Text
            Else
                Dim i As Integer = Grid3.SelectionStart
                Grid3.ActiveCell.Text = insertstr(Grid3.ActiveCell.Text, Tool12.Text, Grid3.SelectionStart, Grid3.SelectionLength)
                Grid3.SelectionStart = i + Len(Tool12.Text)
            End If
        ElseIf TabControl1.SelectedIndex = 3 Then
            If Not Grid4.EditorVisible Then
                Grid4.ActiveCell.Text = Tool12.Text
            Else
                Dim i As Integer = Grid4.SelectionStart
                Grid4.ActiveCell.Text = insertstr(Grid4.ActiveCell.Text, Tool12.Text, Grid4.SelectionStart, Grid4.SelectionLength)
                Grid4.SelectionStart = i + Len(Tool12.Text)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same behaviour as Tool02_Click, with Tool13's text as the symbol.
    ''' </summary>
    Private Sub Tool13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If TabControl1.SelectedIndex = 1 Then
            If Not Grid2.EditorVisible Then
                Grid2.ActiveCell.Text = Tool13.Text
            Else
                Dim i As Integer = Grid2.SelectionStart
                ' A multi-character button text goes in whole: text XY at caret 1 of cell AB gives
                ' AXYB.
                Grid2.ActiveCell.Text = insertstr(Grid2.ActiveCell.Text, Tool13.Text, Grid2.SelectionStart, Grid2.SelectionLength)
                ' The caret then moves 2 places, from 1 to 3, just after Y.
                Grid2.SelectionStart = i + Len(Tool13.Text)
            End If
        ElseIf TabControl1.SelectedIndex = 2 Then
            If Not Grid3.EditorVisible Then
                Grid3.ActiveCell.Text = Tool13.Text
            Else
                Dim i As Integer = Grid3.SelectionStart
                Grid3.ActiveCell.Text = insertstr(Grid3.ActiveCell.Text, Tool13.Text, Grid3.SelectionStart, Grid3.SelectionLength)
                Grid3.SelectionStart = i + Len(Tool13.Text)
            End If
        ElseIf TabControl1.SelectedIndex = 3 Then
            If Not Grid4.EditorVisible Then
                Grid4.ActiveCell.Text = Tool13.Text
            Else
                Dim i As Integer = Grid4.SelectionStart
                Grid4.ActiveCell.Text = insertstr(Grid4.ActiveCell.Text, Tool13.Text, Grid4.SelectionStart, Grid4.SelectionLength)
                Grid4.SelectionStart = i + Len(Tool13.Text)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same behaviour as Tool02_Click, with Tool14's text as the symbol.
    ''' </summary>
    Private Sub Tool14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If TabControl1.SelectedIndex = 1 Then
            If Not Grid2.EditorVisible Then
                Grid2.ActiveCell.Text = Tool14.Text
            Else
                Dim i As Integer = Grid2.SelectionStart
                ' The new text is built as one string and assigned to ActiveCell.Text in a single
                ' step, rather than being typed into the editor one character at a time.
                Grid2.ActiveCell.Text = insertstr(Grid2.ActiveCell.Text, Tool14.Text, Grid2.SelectionStart, Grid2.SelectionLength)
                Grid2.SelectionStart = i + Len(Tool14.Text)
            End If
        ElseIf TabControl1.SelectedIndex = 2 Then
            If Not Grid3.EditorVisible Then
                Grid3.ActiveCell.Text = Tool14.Text
            Else
                Dim i As Integer = Grid3.SelectionStart
                Grid3.ActiveCell.Text = insertstr(Grid3.ActiveCell.Text, Tool14.Text, Grid3.SelectionStart, Grid3.SelectionLength)
                Grid3.SelectionStart = i + Len(Tool14.Text)
            End If
        ElseIf TabControl1.SelectedIndex = 3 Then
            If Not Grid4.EditorVisible Then
                Grid4.ActiveCell.Text = Tool14.Text
            Else
                Dim i As Integer = Grid4.SelectionStart
                Grid4.ActiveCell.Text = insertstr(Grid4.ActiveCell.Text, Tool14.Text, Grid4.SelectionStart, Grid4.SelectionLength)
                ' Grid4 gets the same caret handling as the other grids: the new caret is the old
                ' selection start plus the length of Tool14's text.
                Grid4.SelectionStart = i + Len(Tool14.Text)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Replaces SelectionLen characters of allstr, counted from the zero-based position
    ''' SelectionStart, with insstr, as a text box does when typing over a selection. The span must
    ''' lie inside allstr. If SelectionStart + SelectionLen is more than its length, the count
    ''' passed to Strings.Right becomes negative and Strings.Right throws an ArgumentException.
    ''' </summary>
    Private Function insertstr(ByVal allstr As String, ByVal insstr As String, ByVal SelectionStart As Integer, ByVal SelectionLen As Integer)
        ' In Visual Basic a Nothing string also compares equal to "", so an empty or unset cell
        ' becomes just the symbol, whatever selection values are passed.
        If allstr = "" Then
            Return insstr
        ElseIf SelectionStart = 0 And SelectionLen = 0 Then
            ' Caret at the start with no selection puts the symbol in front: AB with X gives XAB.
            Return insstr & allstr
        ElseIf SelectionStart = 0 And SelectionLen > 0 Then
            ' Right keeps the characters after the selection. For ABCD with length 2 it keeps Len
            ' 4 - 2 = 2 characters, CD, giving XCD. A length equal to the whole text keeps 0
            ' characters and returns only the symbol.
            Return insstr & Strings.Right(allstr, Len(allstr) - SelectionLen)
        ElseIf SelectionStart > 0 And SelectionLen = 0 Then
            ' The text is split at the caret: Left takes the first SelectionStart characters and
            ' Right the rest. For ABCD at 1 that is A and BCD, giving AXBCD; at 4 it is ABCD and
            ' an empty tail, giving ABCDX.
            Return Strings.Left(allstr, SelectionStart) & insstr & Strings.Right(allstr, Len(allstr) - SelectionStart)
        Else
            ' General case: for ABCDE at 1 with length 2, Right takes 5 - 1 - 2 = 2 characters,
            ' DE, so the result is AXDE. A negative SelectionStart also lands here, and
            ' Strings.Left throws an ArgumentException for a negative length.
            Return Strings.Left(allstr, SelectionStart) & insstr & Strings.Right(allstr, Len(allstr) - SelectionStart - SelectionLen)
        End If
    End Function

End Class
End Namespace
