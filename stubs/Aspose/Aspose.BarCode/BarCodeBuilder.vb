' Stands in for Aspose.BarCode.BarCodeBuilder and its enums: makes the barcode image with ZXing.Net and saves it as a System.Drawing image.
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO
Imports ZXing
Imports ZXing.QrCode
Imports ZXing.QrCode.Internal

Namespace Aspose.BarCode

    Public Enum Symbology
        QR
    End Enum

    Public Enum QRErrorLevel
        LevelL
        LevelM
        LevelQ
        LevelH
    End Enum

    Public Enum CodeLocation
        Below
        None
    End Enum

    Public Enum BarCodeImageFormat
        Bmp
        Jpeg
        Png
    End Enum

    Public Class BarCodeBuilder
        Public Property SymbologyType As Symbology
        Public Property QRErrorLevel As QRErrorLevel
        Public Property CodeText As String = ""
        ''' <summary>Where the code text is printed; a QR symbol carries no printed text either way.</summary>
        Public Property CodeLocation As CodeLocation

        Public Sub Save(stream As Stream, format As BarCodeImageFormat)
            Dim levels = {ErrorCorrectionLevel.L, ErrorCorrectionLevel.M, ErrorCorrectionLevel.Q, ErrorCorrectionLevel.H}
            Dim writer As New BarcodeWriter() With {
                .Format = BarcodeFormat.QR_CODE,
                .Options = New QrCodeEncodingOptions() With {
                    .ErrorCorrection = levels(QRErrorLevel), .CharacterSet = "UTF-8", .Width = 200, .Height = 200, .Margin = 1,
                    .PureBarcode = CodeLocation = CodeLocation.None}}
            Using bmp As Bitmap = writer.Write(CodeText)
                bmp.Save(stream, If(format = BarCodeImageFormat.Png, ImageFormat.Png, If(format = BarCodeImageFormat.Bmp, ImageFormat.Bmp, ImageFormat.Jpeg)))
            End Using
        End Sub
    End Class

End Namespace
