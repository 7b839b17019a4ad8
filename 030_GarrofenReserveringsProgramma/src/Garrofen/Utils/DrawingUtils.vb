' Converts images to bytes and scales pixel sizes by the DevExpress DPI factor.
Imports Garrofen.ReserveringsProgramma
Imports System.Drawing
Imports System.IO
Imports DevExpress.Skins

Namespace Global.Garrofen.Utils

    Public Class DrawingUtils
        Public Shared Function ConvertToByteArray(ByVal value As Image) As Byte()
            If (value Is Nothing) Then
                Throw New ArgumentNullException("value")
            End If

            Dim ImageBytes As Byte()
            Using mstream As New MemoryStream()
                ' Saving in the image's RawFormat keeps its original encoding.
                value.Save(mstream, value.RawFormat)
                ImageBytes = mstream.ToArray()
            End Using

            Return ImageBytes
        End Function

        Public Shared Function PixelsToScreen(pixels As Integer) As Integer
            ' The product is rounded to an Integer, so 100 at 1.25 gives 125.
            Return pixels * DpiProvider.Default.DpiScaleFactor
        End Function


        Public Shared Function ScreenToPixels(pixels As Integer) As Integer
            ' Divides by the same factor, so 125 at 1.25 gives 100.
            Return pixels / DpiProvider.Default.DpiScaleFactor
        End Function

    End Class

End Namespace
