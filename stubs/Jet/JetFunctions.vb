' Stands in for the Jet expression functions that the program's SQL calls (cint, clng, int, val, len, left, format; iif and round are SQLite's own), as SQLite user functions.
Imports System.Globalization
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Friend Module JetFunctions

        Private _registered As Boolean

        Friend Sub Register()
            If _registered Then Return
            For Each t In {GetType(JetCInt), GetType(JetCLng), GetType(JetInt), GetType(JetVal), GetType(JetLen),
                           GetType(JetLeft), GetType(JetFormat)}
                SqliteFunction.RegisterFunction(t)
            Next
            _registered = True
        End Sub

        ' A number from SQLite's value, as Jet converts text to a number.
        Friend Function Num(v As Object) As Double
            If TypeOf v Is String Then Return Double.Parse(CStr(v), NumberStyles.Float, CultureInfo.InvariantCulture)
            Return Convert.ToDouble(v, CultureInfo.InvariantCulture)
        End Function

    End Module

    ' A Jet function gives Null for Null, and Null where Jet would stop with a conversion error
    ' (an exception must not cross SQLite's native callback).
    Friend MustInherit Class JetFunction
        Inherits SqliteFunction
        Protected MustOverride Function Calc(args As Object()) As Object
        Public NotOverridable Overrides Function Invoke(args As Object()) As Object
            If TypeOf args(0) Is DBNull Then Return DBNull.Value
            Try
                Return Calc(args)
            Catch ex As Exception When TypeOf ex Is FormatException OrElse TypeOf ex Is InvalidCastException OrElse TypeOf ex Is OverflowException
                Return DBNull.Value
            End Try
        End Function
    End Class

    <SqliteFunction(Name:="cint", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class JetCInt
        Inherits JetFunction
        Protected Overrides Function Calc(args As Object()) As Object
            Return CLng(CShort(Math.Round(Num(args(0)), MidpointRounding.ToEven)))
        End Function
    End Class

    <SqliteFunction(Name:="clng", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class JetCLng
        Inherits JetFunction
        Protected Overrides Function Calc(args As Object()) As Object
            Return CLng(CInt(Math.Round(Num(args(0)), MidpointRounding.ToEven)))
        End Function
    End Class

    <SqliteFunction(Name:="int", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class JetInt
        Inherits JetFunction
        Protected Overrides Function Calc(args As Object()) As Object
            Return Math.Floor(Num(args(0)))
        End Function
    End Class

    <SqliteFunction(Name:="val", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class JetVal
        Inherits JetFunction
        Protected Overrides Function Calc(args As Object()) As Object
            Return Conversion.Val(Convert.ToString(args(0), CultureInfo.InvariantCulture))
        End Function
    End Class

    <SqliteFunction(Name:="len", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class JetLen
        Inherits JetFunction
        Protected Overrides Function Calc(args As Object()) As Object
            Return CLng(Convert.ToString(args(0), CultureInfo.InvariantCulture).Length)
        End Function
    End Class

    <SqliteFunction(Name:="jetleft", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend Class JetLeft
        Inherits JetFunction
        Protected Overrides Function Calc(args As Object()) As Object
            Return Strings.Left(Convert.ToString(args(0), CultureInfo.InvariantCulture), CInt(Num(args(1))))
        End Function
    End Class

    ' format(value, pattern): dates are stored as text, so a value that reads as a date is formatted as one.
    <SqliteFunction(Name:="format", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend Class JetFormat
        Inherits JetFunction
        Protected Overrides Function Calc(args As Object()) As Object
            Dim pattern = Convert.ToString(args(1), CultureInfo.InvariantCulture)
            ' Jet's h is the 24-hour clock unless the pattern has AM/PM.
            If pattern.IndexOf("AM/PM", StringComparison.OrdinalIgnoreCase) < 0 Then pattern = pattern.Replace("h"c, "H"c)
            Dim d As Date
            If TypeOf args(0) Is String AndAlso Date.TryParse(CStr(args(0)), CultureInfo.InvariantCulture, DateTimeStyles.None, d) Then
                Return Strings.Format(d, pattern)
            End If
            If TypeOf args(0) Is String Then Return Strings.Format(args(0), pattern)
            Return Strings.Format(Num(args(0)), pattern)
        End Function
    End Class

End Namespace
