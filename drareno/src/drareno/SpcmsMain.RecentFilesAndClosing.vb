' Keeps a recent-file list in the registry with GetSetting and SaveSetting, and handles the main
' form's closing. The list is a ring of MaxRFiles slot keys plus a top key. DelSetting and
' UpdateRecentFiles rewrite slots by walking indices that wrap at MaxRFiles. UpdateRecentFiles
' then calls ReadRecentFiles to rebuild the menu. On closing, the form may ask about a running
' server window and then saves its window state to Config\dock.ini; disposing the form ends the
' process.
#Region "Imports"
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports System.IO
#End Region

Namespace drareno
Partial Public Class SpcmsMain
    Inherits Form

#Region "API Declarations"
#End Region

#Region "Declarations"
#End Region

#Region "Delete from registry"
    ''' <summary>
    ''' Removes an entry from the recent-file ring, kept under the same keys as WriteRecentFiles:
    ''' slots 0 to MaxRFiles-1 and a top key (FileTop below) that marks the newest slot. Later
    ''' entries are copied down one slot to close the gap.
    ''' </summary>
    Private Sub DelSetting(ByVal strFiles As String)
        Dim CurrTop, I As Integer
        Dim Temp As Integer = 0
        Dim J, TempNo As Integer
        Dim Address As String
        Dim RecentTop As Integer

        ' Any slot above MaxRFiles is treated as not found and leaves the registry untouched.
        CurrTop = InRegFiles(strFiles)
        If CurrTop > MaxRFiles Then Exit Sub
        ' Val turns a missing or non-numeric top key into 0.
        RecentTop = Val(GetSetting(A_Name, S_Name, vJiGl01UUJfXfNWas3.DyyVDbaRvM1YfIq9il.KX0HrYNeb(20738), "0"))
        TempNo = 0
        ' Deleting the top slot only advances the top key one slot (wrapping to 0) and clears that
        ' slot; no entries move.
        If CurrTop = RecentTop Then
            I = IIf(RecentTop + 1 < MaxRFiles, RecentTop + 1, 0)
            SaveSetting(A_Name, S_Name, vJiGl01UUJfXfNWas3.DyyVDbaRvM1YfIq9il.KX0HrYNeb(20738), (I & ""))
            SaveSetting(A_Name, S_Name, vJiGl01UUJfXfNWas3.DyyVDbaRvM1YfIq9il.KX0HrYNeb(20760) & CurrTop, "")
        Else
            I = IIf(CurrTop + 1 < MaxRFiles, CurrTop + 1, 0)
            If I = RecentTop Then 'if all files where deleted then move up
                SaveSetting(A_Name, S_Name, vJiGl01UUJfXfNWas3.DyyVDbaRvM1YfIq9il.KX0HrYNeb(20760) & CurrTop, "")
            Else
                Address = GetSetting(A_Name, S_Name, vJiGl01UUJfXfNWas3.DyyVDbaRvM1YfIq9il.KX0HrYNeb(20760) & I, "")
                ' An empty next slot likewise means there is nothing to shift down.
                If Address = "" Then
                    SaveSetting(A_Name, S_Name, vJiGl01UUJfXfNWas3.DyyVDbaRvM1YfIq9il.KX0HrYNeb(20760) & CurrTop, "")
                Else
                    J = CurrTop
                    Do While Temp < MaxRFiles
                        SaveSetting(A_Name, S_Name, vJiGl01UUJfXfNWas3.DyyVDbaRvM1YfIq9il.KX0HrYNeb(20760) & J, Address)
                        TempNo = IIf(I + 1 < MaxRFiles, I + 1, 0)
                        If TempNo = RecentTop Then
                            SaveSetting(A_Name, S_Name, vJiGl01UUJfXfNWas3.DyyVDbaRvM1YfIq9il.KX0HrYNeb(20760) & I, "")
                            Exit Sub
                        Else
                            Address = GetSetting(A_Name, S_Name, vJiGl01UUJfXfNWas3.DyyVDbaRvM1YfIq9il.KX0HrYNeb(20760) & TempNo, "")
                            If Address = "" Then
                                SaveSetting(A_Name, S_Name, vJiGl01UUJfXfNWas3.DyyVDbaRvM1YfIq9il.KX0HrYNeb(20760) & I, "")
                                Exit Sub
                            Else
                                I = IIf(I + 1 < MaxRFiles, I + 1, 0)
                                J = IIf(J + 1 < MaxRFiles, J + 1, 0)
                            End If
                        End If
                        Temp += 1
                    Loop
                End If
            End If
        End If
    End Sub
#End Region

#Region "Recent Files"

#Region "In Recent Files"
    ''' <summary>
    ''' Compares against the drop-down item texts and returns the first matching index, or MaxRFiles
    ''' + 1 as a not-found marker.
    ''' </summary>
    Private Function InRecentFiles(ByVal strFile As String) As Integer
        Dim I As Integer = 0
        Dim J As Integer
        For J = I To MenuStrip1.DropDownItems.Count - 1
            If strFile = MenuStrip1.DropDownItems(J).Text Then
                Return J
            End If
        Next
        Return MaxRFiles + 1
    End Function
#End Region


#Region "Update Recent File List"
    ''' <summary>
    ''' Moves the entry at menu position fIndex to the top. Position k maps to slot top + k, wrapped
    ''' modulo MaxRFiles.
    ''' </summary>
    Public Sub UpdateRecentFiles(ByVal fIndex As Integer)
        Dim Address, Address1 As String
        Dim RecentTop As Integer
        Dim tempNum As Integer
        Dim curIndex As Integer

        ' Position 0 is already the top entry.
        If fIndex = 0 Then Exit Sub
        RecentTop = Val(GetSetting(A_Name, S_Name, vJiGl01UUJfXfNWas3.DyyVDbaRvM1YfIq9il.KX0HrYNeb(20738), "0"))

        ' For the last position, stepping the top key back one slot (wrapping to MaxRFiles - 1)
        ' makes that slot the top without copying any entries.
        If fIndex = MaxRFiles - 1 Then
            RecentTop = IIf(RecentTop - 1 >= 0, RecentTop - 1, MaxRFiles - 1)
            SaveSetting(A_Name, S_Name, vJiGl01UUJfXfNWas3.DyyVDbaRvM1YfIq9il.KX0HrYNeb(20738), CStr(RecentTop))
            ReadRecentFiles()
        Else
            tempNum = fIndex + RecentTop
            If tempNum >= MaxRFiles Then tempNum -= MaxRFiles
            Address = GetSetting(A_Name, S_Name, vJiGl01UUJfXfNWas3.DyyVDbaRvM1YfIq9il.KX0HrYNeb(20760) & tempNum, "")
            curIndex = IIf(tempNum - 1 >= 0, tempNum - 1, MaxRFiles - 1)
            Address1 = GetSetting(A_Name, S_Name, vJiGl01UUJfXfNWas3.DyyVDbaRvM1YfIq9il.KX0HrYNeb(20760) & curIndex, "")

            ' Copies each predecessor one slot forward, from tempNum back towards the top,
            ' stopping at the top or at an empty predecessor; then the saved entry goes into the
            ' top slot. Example with MaxRFiles 5, top 2, fIndex 2: slot 4 is saved, slot 3 copies
            ' to 4, slot 2 copies to 3, and the saved entry is written to slot 2.
            Do While RecentTop <> tempNum And Len(Address1) > 0
                SaveSetting(A_Name, S_Name, vJiGl01UUJfXfNWas3.DyyVDbaRvM1YfIq9il.KX0HrYNeb(20760) & tempNum, Address1)
                tempNum = curIndex
                curIndex = IIf(tempNum - 1 >= 0, tempNum - 1, MaxRFiles - 1)
                Address1 = GetSetting(A_Name, S_Name, vJiGl01UUJfXfNWas3.DyyVDbaRvM1YfIq9il.KX0HrYNeb(20760) & curIndex, "")
            Loop
            SaveSetting(A_Name, S_Name, vJiGl01UUJfXfNWas3.DyyVDbaRvM1YfIq9il.KX0HrYNeb(20760) & RecentTop, Address)
            ReadRecentFiles()
        End If
    End Sub
#End Region

#End Region

#Region "Disposing Form"
    Private Sub SpcmsMain_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        ' Terminates the whole process with the current exit code as soon as the form is disposed.
        Environment.Exit(Environment.ExitCode)
    End Sub

    Private Sub SpcmsMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim hwnd As IntPtr
        Dim str As String = "morserverwindowsxp"
        ' Looks for a top-level window with this title. If one exists, the user is asked a yes/no
        ' question, and answering No cancels the close.
        hwnd = FindWindow(vbNullString, str)
        If Not hwnd.Equals(IntPtr.Zero) Then
            Dim ans As Integer = MsgBox("客户端?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, Me.Text)
            If ans = vbYes Then
                Dim state As Boolean = IsIconic(hwnd)
                ' When that window is not minimized, the server form's tray icon is hidden and
                ' disposed before the form itself.
                If Not state Then
                    'the servermain窗口隐藏，则关闭其支持窗体并在客户端信息区去掉图标
                    MorServer.NotifyIcon1.Visible = False
                    MorServer.NotifyIcon1.Dispose()
                    MorServer.Dispose()
                Else
                    MorServer.Dispose()
                End If
            Else
                e.Cancel = True
            End If
        End If

        ' The window state is written under DOCKING_LAYOUTS/TYPE even if the close was cancelled
        ' above. A write failure only shows a message and does not cancel the close.
        Try
            Dim fname As String = Application.StartupPath & "\Config\dock.ini"
            If WindowState = FormWindowState.Maximized Then
                WriteINI("DOCKING_LAYOUTS", "TYPE", "MAXIMIZED", fname)
            ElseIf WindowState = FormWindowState.Minimized Then
                WriteINI("DOCKING_LAYOUTS", "TYPE", "MINIMIZED", fname)
            ElseIf WindowState = FormWindowState.Normal Then
                WriteINI("DOCKING_LAYOUTS", "TYPE", "NORMAL", fname)
            End If
        Catch ex1 As Exception
            MsgBox("Could not save docking layout to file." _
                       , MsgBoxStyle.Information, Me.Text)
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Returns the result of File.Exists unchanged.
    ''' </summary>
    Private Function IsFileExists(ByVal fName As String) As Boolean
        If Not IO.File.Exists(fName) Then
            Return False
        End If
        Return True
    End Function

#End Region

    'toolstrip问题
    Private Sub SpcmsMain_Invalidated(ByVal sender As Object, ByVal e As System.Windows.Forms.InvalidateEventArgs) Handles Me.Invalidated
        ' On every invalidation, pins the menu strip at the top and the tool strip 25 pixels below
        ' it.
        MenuStrip.Top = 0
        ToolStrip.Top = 25
    End Sub

End Class

End Namespace
