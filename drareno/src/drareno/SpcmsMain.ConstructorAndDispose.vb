' Builds the main form by running the designer setup in its constructor and frees the designer
' component container on disposal.
Imports System.ComponentModel
Imports System
Imports Microsoft.Win32
Imports drareno.srvsoft
Imports System.Web
Imports System.Xml.Serialization
Imports System.Data.Odbc
Imports System.Drawing.Drawing2D
Imports System.string
Namespace drareno
Partial Public Class SpcmsMain
    Inherits System.Windows.Forms.Form
    Private x As Single = 0, y As Single = 0
    Public changeed As Boolean = False
    Private Grid_sort_col As Integer = 0
    Private Grid_sort_type As Integer = 1
    Private ischeckall As Boolean = False
    ''' <summary>
    ''' Now.Date drops the time of day, so this holds midnight of the day the form was created.
    ''' </summary>
    Private opentiem As Date = Now.Date
#Region " Windows Form Designer generated code "

    Public Sub New()
        ' VB runs the field initializers above right after this base call.
        MyBase.New()
        '初始化代码
        InitializeComponent()
    End Sub

    'Form 重写 Dispose 以清理组件列表。

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Only explicit disposal frees the managed components.
        If disposing Then
            ' The container stays Nothing when the designer created no components.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的


#End Region

End Class
End Namespace
