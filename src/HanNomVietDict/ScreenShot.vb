' Copies a screen area the size of the selection into a new bitmap, then puts a copy of that
' bitmap on the clipboard.
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.Drawing

Namespace HanNomVietDict
Class ScreenShot
    Public Shared Sub CaptureImage(ByVal SourcePoint As System.Drawing.Point, ByVal DestinationPoint As System.Drawing.Point, ByVal SelectionRectangle As Rectangle, ByVal FilePath As String)
        Using bitmap As New Bitmap(SelectionRectangle.Width, SelectionRectangle.Height)
            Using g1 As Graphics = Graphics.FromImage(bitmap)
                ' Pixels starting at SourcePoint on screen are drawn at DestinationPoint inside
                ' the bitmap, so any destination other than 0,0 shifts the picture and leaves part
                ' of the bitmap blank.
                g1.CopyFromScreen(SourcePoint, DestinationPoint, SelectionRectangle.Size)
            End Using

            If bitmap IsNot Nothing Then
                ' Mono's clipboard keeps the image object itself, so it gets a copy that outlives
                ' the Using.
                Clipboard.SetImage(CType(bitmap.Clone(), Image))
            End If

        End Using

    End Sub
End Class
End Namespace
