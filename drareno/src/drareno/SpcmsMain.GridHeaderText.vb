' Builds tab-separated header rows for a grid: two functions take the first Cols names from one
' 24-entry list of booking and fee columns, and the third gives an equally wide row with blank
' names.
Imports Microsoft.Win32
Imports System.Data.OleDb
Imports System.Security.Cryptography
Imports morfungnet.UserInfo
Imports Aspose.Words
Imports Aspose.Words.Tables
Imports Aspose.Words.Drawing
Imports System.Math
Imports Aspose.Cells
Imports Aspose.Words.Fields
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports System.Windows.Forms

Namespace drareno
Partial Public Class SpcmsMain
    Inherits System.Windows.Forms.Form

    '标题
    Private Function BiaoTou(ByVal Cols As Integer) As String
        ' A Cols above 24 overruns this array and throws, while zero or less returns only the 序号
        ' cell.
        Dim ziduan() As String = {"周次", "年", "月", "日", "星期", "时间从", "时间到", "时段", _
                                    "场地号码", "场地名称", "用途", "需求类型", "对象", "节目内容", _
                                   "场地费", "工勤费", "服务费", "其他费用", "收费合计", _
                                   "领导", "主办单位", "主管单位", "经办人", "电话"}

        Dim BT As String = "序号"
        For i As Integer = 0 To Cols - 1
            ' Each name is wrapped in tabs, so a blank cell follows it: Cols = 2 gives 序号, 周次,
            ' blank, 年, blank, which is 1 + 2 × Cols cells.
            BT = BT & vbTab & ziduan(i) & vbTab
        Next
        Return BT
    End Function
    '标题I
    Private Function BiaoTouI(ByVal Cols As Integer) As String
        Dim ziduan() As String = {"周次", "年", "月", "日", "星期", "时间从", "时间到", "时段", _
                                    "场地号码", "场地名称", "用途", "需求类型", "对象", "节目内容", _
                                   "场地费", "工勤费", "服务费", "其他费用", "收费合计", _
                                   "领导", "主办单位", "主管单位", "经办人", "电话"}

        ' Same list and layout as BiaoTou, so both return identical text for the same Cols.
        Dim BT As String = "序号"
        For i As Integer = 0 To Cols - 1
            BT = BT & vbTab & ziduan(i) & vbTab
        Next
        Return BT
    End Function
    '标题2
    Private Function BiaoTou2(ByVal Cols As Integer) As String
        Dim Bt As String = "序号"
        For i As Integer = 0 To Cols - 1

            ' Two tabs per column give the same cell count as BiaoTou, with every cell after 序号
            ' empty.
            Bt &= vbTab & vbTab
        Next
        Return Bt
    End Function

End Class
End Namespace
