' Stands in for Aspose.Cells.Workbook, WorksheetCollection and SaveFormat: keeps the sheets in memory and reads/writes them with NPOI (HSSF .xls, XSSF .xlsx).
Imports System.IO
Imports NPOI.SS.UserModel
Imports NPOI.SS.Util
Imports NPOI.HSSF.UserModel
Imports NPOI.XSSF.UserModel

Namespace Aspose.Cells

    Public Enum SaveFormat
        Excel97To2003
        Xlsx
        Excel2007Xlsx
    End Enum

    Public Class Workbook
        Public ReadOnly Property Worksheets As New WorksheetCollection()

        Public Sub New()
            Worksheets.Add()
        End Sub

        ''' <summary>Reads every sheet's values from an .xls or .xlsx file.</summary>
        Public Sub New(fileName As String)
            Dim wb As IWorkbook
            Using fs As New FileStream(fileName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                wb = WorkbookFactory.Create(fs)
            End Using
            For s = 0 To wb.NumberOfSheets - 1
                Dim src = wb.GetSheetAt(s)
                Dim ws = Worksheets(Worksheets.Add())
                ws.Name = src.SheetName
                For Each row As IRow In src
                    For Each c As ICell In row.Cells
                        Dim v = ReadValue(c, c.CellType)
                        If v IsNot Nothing Then ws.Cells(row.RowNum, c.ColumnIndex).PutValue(v)
                    Next
                Next
            Next
        End Sub

        Private Shared Function ReadValue(c As ICell, t As CellType) As Object
            Select Case t
                Case CellType.String : Return c.StringCellValue
                Case CellType.Numeric
                    If DateUtil.IsCellDateFormatted(c) Then Return c.DateCellValue
                    Return c.NumericCellValue
                Case CellType.Boolean : Return c.BooleanCellValue
                Case CellType.Formula : Return ReadValue(c, c.CachedFormulaResultType)
                Case Else : Return Nothing
            End Select
        End Function

        ''' <summary>Saves as .xlsx when the name ends in .xlsx, otherwise as .xls.</summary>
        Public Sub Save(fileName As String)
            Save(fileName, If(fileName.EndsWith(".xlsx", StringComparison.OrdinalIgnoreCase), SaveFormat.Xlsx, SaveFormat.Excel97To2003))
        End Sub

        Public Sub Save(fileName As String, format As SaveFormat)
            Dim wb As IWorkbook = If(format = SaveFormat.Excel97To2003, CType(New HSSFWorkbook(), IWorkbook), New XSSFWorkbook())
            Dim styles As New Dictionary(Of String, ICellStyle)
            For Each ws In Worksheets
                Dim sh = wb.CreateSheet(ws.Name)
                For Each kv In ws.Cells.ColumnWidths
                    sh.SetColumnWidth(kv.Key, CInt(Math.Min(255, kv.Value) * 256))
                Next
                For Each kv In ws.Cells.RowHeights
                    GetRow(sh, kv.Key).HeightInPoints = CSng(kv.Value)
                Next
                For Each kv In ws.Cells.Items
                    Dim c = GetRow(sh, kv.Key.Key).CreateCell(kv.Key.Value)
                    Dim v = kv.Value.Value
                    If TypeOf v Is String Then
                        c.SetCellValue(CStr(v))
                    ElseIf TypeOf v Is Boolean Then
                        c.SetCellValue(CBool(v))
                    ElseIf TypeOf v Is Date Then
                        c.SetCellValue(CDate(v).ToString("yyyy-MM-dd HH:mm:ss"))
                    ElseIf v IsNot Nothing AndAlso IsNumeric(v) AndAlso Not TypeOf v Is Char Then
                        c.SetCellValue(CDbl(v))
                    ElseIf v IsNot Nothing Then
                        c.SetCellValue(v.ToString())
                    End If
                    Dim st = kv.Value.Style
                    If st IsNot Nothing Then
                        Dim key = st.Key()
                        If Not styles.ContainsKey(key) Then styles(key) = st.ToNpoi(wb)
                        c.CellStyle = styles(key)
                    End If
                Next
                For Each m In ws.Cells.MergedAreas
                    If m(2) > 1 OrElse m(3) > 1 Then sh.AddMergedRegion(New CellRangeAddress(m(0), m(0) + m(2) - 1, m(1), m(1) + m(3) - 1))
                Next
            Next
            Using fs As New FileStream(fileName, FileMode.Create, FileAccess.Write)
                wb.Write(fs)
            End Using
        End Sub

        Private Shared Function GetRow(sh As ISheet, r As Integer) As IRow
            Return If(sh.GetRow(r), sh.CreateRow(r))
        End Function
    End Class

    Public Class WorksheetCollection
        Inherits List(Of Worksheet)

        ''' <summary>Adds a sheet named SheetN and returns its index.</summary>
        Public Overloads Function Add() As Integer
            MyBase.Add(New Worksheet() With {.Name = "Sheet" & (Count + 1)})
            Return Count - 1
        End Function
    End Class

    Public Class Worksheet
        Private sheetName As String

        ''' <summary>An empty name leaves the sheet its own name.</summary>
        Public Property Name As String
            Get
                Return sheetName
            End Get
            Set(value As String)
                If value <> "" Then sheetName = value
            End Set
        End Property
        Public ReadOnly Property Cells As New Cells()
    End Class

End Namespace
