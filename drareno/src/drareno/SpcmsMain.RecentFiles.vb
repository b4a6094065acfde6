' Keeps a recent-files list in application settings as a ring of MaxRFiles slots, with a stored
' pointer to the newest slot, and mirrors that list into the MenuStrip1 drop-down. FilesTomenu
' looks the name up and then either writes it into a new slot or hands its found index to
' UpdateRecentFiles. WriteRecentFiles moves the pointer back one slot, overwrites that slot and
' rebuilds the menu through ReadRecentFiles.
Namespace drareno
Partial Public Class SpcmsMain
    Inherits System.Windows.Forms.Form

    Public Sub FilesTomenu(ByVal filename As String)
        Dim intNumber As Integer

        intNumber = InRecentFiles(filename)
        ' A result above MaxRFiles means the name was not found, so it gets a new slot; otherwise
        ' its existing index is passed on.
        If intNumber > MaxRFiles Then
            WriteRecentFiles(filename)
        Else
            UpdateRecentFiles(intNumber)
        End If
    End Sub

    Private Sub WriteRecentFiles(ByVal FileName As String)
        Dim intNdx As Integer

        ' Blank or whitespace-only names are ignored, so no empty slot is ever written here.
        If Len(Trim(FileName)) = 0 Then Exit Sub
        intNdx = Val(GetSetting(A_Name, S_Name, vJiGl01UUJfXfNWas3.DyyVDbaRvM1YfIq9il.KX0HrYNeb(20738), vJiGl01UUJfXfNWas3.DyyVDbaRvM1YfIq9il.KX0HrYNeb(538)))
        ' Step the pointer back one slot, wrapping from 0 to MaxRFiles - 1; with MaxRFiles 5,
        ' pointer 0 becomes 4, so once the ring is full the oldest entry is overwritten.
        intNdx = IIf(intNdx - 1 >= 0, intNdx - 1, MaxRFiles - 1)
        SaveSetting(A_Name, S_Name, vJiGl01UUJfXfNWas3.DyyVDbaRvM1YfIq9il.KX0HrYNeb(20738), intNdx & vJiGl01UUJfXfNWas3.DyyVDbaRvM1YfIq9il.KX0HrYNeb(20767))
        SaveSetting(A_Name, S_Name, vJiGl01UUJfXfNWas3.DyyVDbaRvM1YfIq9il.KX0HrYNeb(20760) & intNdx, FileName)
        ReadRecentFiles()
    End Sub

    Private Sub ReadRecentFiles()
        Dim nNew As Integer
        Dim strMenu As String
        Dim nCount As Integer

        nNew = Val(GetSetting(A_Name, S_Name, vJiGl01UUJfXfNWas3.DyyVDbaRvM1YfIq9il.KX0HrYNeb(20738), vJiGl01UUJfXfNWas3.DyyVDbaRvM1YfIq9il.KX0HrYNeb(538)))
        strMenu = GetSetting(A_Name, S_Name, vJiGl01UUJfXfNWas3.DyyVDbaRvM1YfIq9il.KX0HrYNeb(20760) & nNew)
        nCount = 0
        ' Clearing first stops repeated rebuilds from stacking duplicate items.
        MenuStrip1.DropDownItems.Clear()
        ' Walk forward from the newest slot, wrapping, until an empty slot or MaxRFiles items;
        ' with MaxRFiles 4 and pointer 3 the order is 3, 0, 1, 2.
        While Len(strMenu) And nCount < MaxRFiles
            MenuStrip1.DropDownItems.Add(strMenu)
            nNew = IIf(nNew + 1 < MaxRFiles, nNew + 1, 0)
            strMenu = GetSetting(A_Name, S_Name, vJiGl01UUJfXfNWas3.DyyVDbaRvM1YfIq9il.KX0HrYNeb(20760) & nNew)
            nCount += 1
        End While

        ' With no stored names, a single placeholder item is added so the menu always shows
        ' something.
        If nCount = 0 Then
            MenuStrip1.DropDownItems.Add(vJiGl01UUJfXfNWas3.DyyVDbaRvM1YfIq9il.KX0HrYNeb(20772))
            nCount = 1
        End If
    End Sub

    Public Function InRegFiles(ByVal strFile As String) As Integer
        Dim intThisNdx As Integer
        Dim nNew As Integer
        Dim strMenu As String
        Dim nCount As Integer

        nNew = Val(GetSetting(A_Name, S_Name, vJiGl01UUJfXfNWas3.DyyVDbaRvM1YfIq9il.KX0HrYNeb(20738), vJiGl01UUJfXfNWas3.DyyVDbaRvM1YfIq9il.KX0HrYNeb(538)))
        strMenu = GetSetting(A_Name, S_Name, vJiGl01UUJfXfNWas3.DyyVDbaRvM1YfIq9il.KX0HrYNeb(20760) & nNew)
        nCount = 0
        intThisNdx = MaxRFiles + 1
        While nCount < MaxRFiles
            ' The index advances before each read, so with MaxRFiles 4 and pointer 2 the slots
            ' checked are 3, 0, 1, 2, and the newest slot comes last.
            nNew = IIf(nNew + 1 < MaxRFiles, nNew + 1, 0)
            strMenu = GetSetting(A_Name, S_Name, vJiGl01UUJfXfNWas3.DyyVDbaRvM1YfIq9il.KX0HrYNeb(20760) & nNew)
            ' There is no early exit, so when several slots hold the same name the last one
            ' checked wins. The result stays above MaxRFiles when nothing matches.
            If strMenu = strFile Then
                intThisNdx = nNew
            End If
            nCount += 1
        End While
        Return intThisNdx
    End Function

End Class
End Namespace
