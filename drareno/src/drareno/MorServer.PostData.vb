Imports Microsoft.VisualBasic
Imports System.Math
Imports System.Data
Imports System.Data.SqlClient
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Management

Namespace drareno
Partial Public Class MorServer
    Inherits System.Windows.Forms.Form

    Public Shared Function PostData(ByVal url As String, ByVal data As String) As String
        Dim returnString As String = ""
        ' Process-wide: suppresses the "Expect: 100-continue" header, so the body goes out without
        ' awaiting a server go-ahead.
        System.Net.ServicePointManager.Expect100Continue = False

        Dim httpRequest As HttpWebRequest = DirectCast(WebRequest.Create(url), HttpWebRequest)
        httpRequest.Method = "POST"
        httpRequest.ContentType = "application/x-www-form-urlencoded"
        Dim encoding As New UTF8Encoding()
        Dim bytes As Byte() = encoding.GetBytes(data)
        ' Byte count, not character count: "é" is two UTF-8 bytes.
        httpRequest.ContentLength = bytes.Length
        Dim newStream As Stream = httpRequest.GetRequestStream()
        newStream.Write(bytes, 0, bytes.Length)
        newStream.Close()
        ' Only reading the reply is caught; connect or send errors reach the caller.
        Try
            Using response As WebResponse = httpRequest.GetResponse()
                Using sr As New StreamReader(response.GetResponseStream())
                    returnString = sr.ReadToEnd()
                End Using
            End Using

        Catch exception As Exception

            MsgBox(exception.Message, MsgBoxStyle.Critical, "Error")
            returnString = ""
        End Try
        Return returnString
    End Function
End Class
End Namespace
