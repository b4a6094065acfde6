' Declares the state of a partial class: font and layout settings, item flags, an output path,
' Aspose Words and Cells objects, a worker thread field and a set of progress messages.
Imports System.Security
Imports System.Security.Cryptography
Imports Aspose.Words
Imports Aspose.Words.Tables
Imports Aspose.Words.Fields
Imports Aspose.Words.Reporting
Imports Aspose.Cells
Imports Aspose.Words.Drawing
Imports System.Web
Imports Aspose.BarCode

Namespace drareno
Partial Public Class ItemProgamList
    ''' <summary>
    ''' Font sizes and names are kept separately for the head, title and body text.
    ''' </summary>
    Dim HeadFontSize As Integer
    Dim BodyFontSize As Integer
    Dim TitleFontsize As Integer
    Dim mnutitle As Boolean
    Dim HeadFont As String
    Dim TitleFont As String
    Dim BodyFont As String
    Dim isbold As Boolean
    Dim NumRNumber As Integer
    Dim ListRNumber As Integer
    Dim ItemANum As Boolean
    Dim ItemAname As Boolean
    Dim ItemAnum_nam As Boolean
    Dim ItemAUnit As Boolean
    Dim OutPut_Files As String
    Private oDoc As Aspose.Words.Document
    ''' <summary>
    ''' A DocumentBuilder writes content into an Aspose Words document.
    ''' </summary>
    Private oWordApplic As Aspose.Words.DocumentBuilder
    Private workbook As Aspose.Cells.Workbook
    Private Now_line As Integer
    ''' <summary>
    ''' Eleven Japanese progress-message strings, held in a fixed order.
    ''' </summary>
    Private track As String() = {
        "マーク打ち込み中....",
        "[運営補助員]テータエキスポート中....",
        "[選手]テータエキスポート中....",
        "[種目]テータ準備中....",
        "[種目-選手]テータ準備中....",
        "[役員]テータエキスポート中....(会長>>秘書)",
        "[選手団]テータエキスポート中....",
        "[出場順列]テータエキスポート中....",
        "[持ちタイム]テータエキスポート中....",
        "ワード打ち込み中....少々お待ちください。",
        "結束中....(結束時間により処理中長くなる)"
    }
    Private t As Threading.Thread

    ''' <summary>
    ''' InitializeComponent runs first, before any other setup in the constructor.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
End Namespace
