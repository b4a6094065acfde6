Imports System.IO

Public Class mornet

    Private Const mornetotc As String = "%b6a2ec572ffa7da2%3413ece9d4ec407c%91aa7875dc5e11c%6cd48648bd1e912d%adb9f4722a42bd9%32746a9640a270%30b927dee5d7a360%34e7909e15f59558%8391985b674f12d1%94877cefb7c21f16%ccff44609772b2e5%ea99186f71b02161%c2f0b694d3b3654%9ac6acbcbce6bbd%768de75a13e3dea%3d48f4342eb42c%805b49653513aaa7%2927d523d28779d8%53f7a3dcc1acd47%4f465376ce36e1dc%9f17a96f3addf32%5c2471d46ca8bad5%affcefad3c7134ef%a726a8f356d4a7c8%55da0e655e9ad3b%cfca56302dd4df6%e44ea4b7aaf95dfd%af12229266149cb%b34e449d3361f18%8599efdc7183fac5%fe93fec5112e011%e2b1d42f154a2bd7%76e213acea414db2%683f5a41892566d%3459fd74d8d36b52%8440ab9262113a14%aa510f6d9f7368e%4295bda693e8848%95bbae831b79fda%8286d7f3dfe35ba6%d8434286b65ece86%2d175f6c42fd7a6%72f3d7eae3dd765%25a09db8c82d224c%9bb8aa5da40d39%7f986bbbf9321e0%4f76876c05131df%a6f24fdd4395ff98%ab84f7e57a2fffb%fac4c3e3489e4b8f%ebe4a236bbf25b8e%bc9536eee0225ac%f44c351cde2270df%8a6f4170751fe5d4%6c502a24335878fc%f010eb9863fe1a24%13c165ed1660a1ca%f9d95cc1c22ef0%9dce90da9533e0e2%1022398292d4e280%5956c2b749f71318%d21180f1d540edb1%2ad0b6fbd7c62774%fb50455abe3ce2c%"
    Public Function netok(ByVal ipstr As String, ByVal dbpath As String) As Boolean
        Dim objconn As New OleDb.OleDbConnection("provider=microsoft.jet.oledb.4.0;data source=" & dbpath)
        Dim objds As New DataSet
        Dim objas As OleDb.OleDbDataAdapter
        Dim sqlstr As String = "select Code from CodeTable where Code=?"

        objds.Clear()
        objas = New OleDb.OleDbDataAdapter(sqlstr, objconn)
        ' OleDb binds parameters by position to the ?; a Nothing code is sent as an empty string.
        objas.SelectCommand.Parameters.AddWithValue("@Code", If(ipstr, ""))

        ' Fill opens and closes the connection itself.
        objas.Fill(objds, "Item")
        If objds.Tables("Item").Rows.Count > 0 Then
            Return True
        Else
            Return False
        End If
    End Function
    Public Function notok(ByVal ipstr As String) As Boolean
        Dim codestr As String
        ' The % delimiters make only a whole entry of the list match, not part of one.
        codestr = "%" & ipstr & "%"
        If InStr(mornetotc, codestr) > 0 Then
            Return True
        Else
            Return False
        End If

    End Function
    Public Function netmordb(ByVal ipstr As String) As Boolean
        If Dir(ipstr) = "" Then
            Return False
        Else
            Try
                Dim abc As FileStream
                Dim pd, pm As Byte
                abc = New FileStream(ipstr, FileMode.Open)
                Dim br As BinaryReader
                br = New BinaryReader(abc)
                ' A file shorter than 28 bytes makes ReadByte throw, so the result is False.
                br.BaseStream.Position = 9
                pd = br.ReadByte()
                br.BaseStream.Position = 27
                pm = br.ReadByte()
                br.Close()
                abc.Close()
                ' Both sums are checked before the file is reopened, so an overflow (e.g. 240 + 20
                ' = 260) makes CByte throw, returns False and writes nothing.
                pd = CByte(pd + 20)
                pm = CByte(pm + 30)
                ' Writing only at offsets 9 and 27 keeps every other byte and the file length.
                abc = New FileStream(ipstr, FileMode.OpenOrCreate)
                Dim bw As New BinaryWriter(abc)
                bw.BaseStream.Position = 9
                bw.Write(pd)
                bw.BaseStream.Position = 27
                bw.Write(pm)
                bw.Close()
                abc.Close()
                Return True
            Catch ex As Exception
                Return False
            End Try
        End If

    End Function
End Class
