Imports System.IO
Imports Aspose
Namespace drareno
Module ModuleDB
    ''' <summary>
    ''' Creates sDatabaseFile by copying a template from the startup folder, Sports.mdf or db.mdb
    ''' depending on ModuleMain.ProUnitItemNEW. It shows a message box and returns False when the
    ''' template is missing or the copy fails.
    ''' </summary>
    Function CreateDatabase(ByVal sDatabaseFile As String) As Boolean
        Dim sTempDBFile As String

        '先創建一個新的資料庫file

        If ModuleMain.ProUnitItemNEW Then
            sTempDBFile = Application.StartupPath & "\Sports.mdf"
        Else
            sTempDBFile = Application.StartupPath & "\db.mdb"
        End If

        If Not System.IO.File.Exists(sTempDBFile) Then
            MsgBox("數據庫模板文件不存在，系統異常，需要重新安裝。", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Aglet")
            Return False
        End If

        Try
            ' File.Copy without overwrite throws if the target exists, so an existing file is
            ' deleted first and then replaced.
            If File.Exists(sDatabaseFile) Then

                File.Delete(sDatabaseFile)

            End If
            File.Copy(sTempDBFile, sDatabaseFile)


            Return True


        Catch ex As Exception
            MsgBox("數據庫創建失敗，系統異常", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Aglet")
            Return False

        End Try

    End Function


End Module

End Namespace
