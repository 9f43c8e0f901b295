' Renders the first character typed into textBox1 as a black glyph on a white square bitmap shown
' in pictureFontBox, and lets the user save that bitmap as temp.png beside the executable or copy
' it to the clipboard. myFont is the state the handlers share: the load handler sets it, the combo
' box's font dialog replaces it, and displayImage reads it on every text change. GetGlyphShape
' works on its own: it asks GDI for a character's native TrueType outline and walks the contour
' and curve records in that buffer. The sequential structures mirror GDI's layouts so
' PtrToStructure can read them at byte offsets.
Imports System.Data.SQLite

Imports System.IO
Imports System.IO.Compression

Imports System.Runtime.InteropServices
Imports System.Runtime.InteropServices.Marshal
Imports System.Drawing.Font
Imports System.Drawing.Graphics
Imports System.String

Namespace HanNomVietDict
Partial Public Class GetFontImage
    Inherits Form

    ''' <summary>
    ''' Font used for drawing; it is disposed and replaced only when the font dialog returns OK.
    ''' </summary>
    Dim myFont As Font

    <StructLayout(LayoutKind.Sequential)> _
    Public Structure POINT
        Public x As Integer
        Public y As Integer
    End Structure

    ''' <summary>
    ''' A 16.16 fixed-point number: fract holds the low 16 bits and value the integer part, so
    ''' reading value alone gives the whole-unit coordinate.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> _
    Public Structure FIXED
        Public fract As Short
        Public value As Short

    End Structure

    <StructLayout(LayoutKind.Sequential)> _
    Public Structure GLYPHMETRICS

        '/* Structure passed to GetGlyphOutline function to retrieve an outline or bitmap for a TrueType character */

        Public gmBlackBoxX As Integer
        Public gmBlackBoxY As Integer
        <MarshalAs(UnmanagedType.Struct)> _
        Public gmptGlyphOrigin As POINT
        <MarshalAs(UnmanagedType.Struct)> _
        Public gmptGlyphOriginFX As POINTFX
        Public gmCellIncX As Short
        Public gmCellIncY As Short

    End Structure

    <StructLayout(LayoutKind.Sequential)>
    Public Structure POINTFX
        <MarshalAs(UnmanagedType.Struct)> _
        Public x As FIXED
        <MarshalAs(UnmanagedType.Struct)> _
        Public y As FIXED
    End Structure


    ''' <summary>
    ''' cb counts the whole contour, including this header and all its curve records, which is how
    ''' the walk finds where a contour ends.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> _
    Public Structure TTPOLYGONHEADER
        Public cb As Integer ' DWORD /* Total size, in bytes, of this header */
        Public dwType As Integer ' DWORD /* Must be TT_POLYGON_TYPE */
        <MarshalAs(UnmanagedType.Struct)> _
        Public pfxStart As POINTFX ' POINTFX /* Starting point of the curve */
    End Structure

    ''' <summary>
    ''' In the outline buffer, cpfx POINTFX values follow this header directly.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> _
    Public Structure TTPOLYCURVEHEADER
        Public wType As Short '/* curve type */
        Public cpfx As Short '/* number of points for this curve */
    End Structure

    ''' <summary>
    ''' 2x2 transform applied to the outline; GetGlyphShape sets it to identity.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> _
    Public Structure MAT2
        <MarshalAs(UnmanagedType.Struct)> _
        Public eM11 As FIXED
        <MarshalAs(UnmanagedType.Struct)> _
        Public eM12 As FIXED
        <MarshalAs(UnmanagedType.Struct)> _
        Public eM21 As FIXED
        <MarshalAs(UnmanagedType.Struct)> _
        Public eM22 As FIXED

    End Structure

    ''' <summary>
    ''' Called with a zero size and null buffer, it returns the bytes the outline needs; with a
    ''' buffer, it fills it; on failure it returns all bits set.
    ''' </summary>
    <DllImport("gdi32.dll", EntryPoint:="GetGlyphOutline")> _
    Private Shared Function GetGlyphOutline(hdc As IntPtr, uChar As UInteger, uFormat As UInteger, _
     <Out> ByRef lpgm As GLYPHMETRICS, cbBuffer As UInteger, _
     lpvBuffer As IntPtr, ByRef lpmat2 As MAT2) As UInteger
    End Function

    <DllImport("gdi32.dll", EntryPoint:="SelectObject", ExactSpelling:=True, SetLastError:=True)> _
    Private Shared Function SelectObject(hdc As IntPtr, hgdiobj As IntPtr) As IntPtr
    End Function

    <DllImport("gdi32.dll", EntryPoint:="DeleteObject")> _
    Private Shared Function DeleteObject(hObject As IntPtr) As Boolean
    End Function

    ''' <summary>
    ''' Format 2 asks for the font's native outline records instead of a bitmap.
    ''' </summary>
    Private Const conGGO_NATIVE As Integer = 2

    ''' <summary>
    ''' Curve records of this type are polylines; any other type is treated as a quadratic spline.
    ''' </summary>
    Private Const TT_PRIM_LINE As Integer = 1

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' displayImage checks for this font name to choose a larger canvas and different offsets.
    ''' </summary>
    Private Sub GetFontImage_Load(sender As Object, e As EventArgs)
        myFont = New Font("HueKhai", 96, FontStyle.Regular)
        comboBox1.Text = "HueKhai"
    End Sub

    ''' <summary>
    ''' Fetches the native outline of c in the given font and walks each contour's line and spline
    ''' points, computing integer coordinates and midpoints without returning them.
    ''' </summary>
    Public Shared Sub GetGlyphShape(font As Font, c As Char)

        Dim lpgm As New GLYPHMETRICS()
        Dim m As New MAT2()

        ' Ones on the diagonal and zeros elsewhere give the identity matrix, so the outline comes
        ' back unscaled and unrotated.
        m.eM11.value = 1
        m.eM12.value = 0
        m.eM21.value = 0
        m.eM22.value = 1

        ' The 1x1 bitmap exists only to supply a device context; nothing is drawn on it.
        Using bmp As New Bitmap(1, 1)
            Using g As Graphics = Graphics.FromImage(bmp)

                Dim hdc As IntPtr = g.GetHdc()
                ' GetGlyphOutline reads the font currently selected into the device context, so
                ' this must run before both calls. The font handle is released and the old font put
                ' back at the end.
                Dim hFont As IntPtr = font.ToHfont()
                Dim oldFont As IntPtr = SelectObject(hdc, hFont)

                ' First call: size query only.
                Dim glyphSize As Integer =
 CType(GetGlyphOutline(hdc, CUInt(AscW(c)), conGGO_NATIVE, lpgm, 0, IntPtr.Zero, m), Integer)

                Dim alloc As IntPtr = AllocHGlobal(glyphSize)
                Dim rv As UInteger

                Try

                    ' Second call fills the buffer; its size must match the size the first call
                    ' reported.
                    rv = GetGlyphOutline(hdc, CUInt(AscW(c)), conGGO_NATIVE, lpgm, CUInt(glyphSize), alloc, m)
                    If rv = UInteger.MaxValue Then
                        Throw New Exception(("Could not retrieve glyph (GDI Error: 0x" & rv.ToString("X") & ")"))
                    End If
                    ' Offsets advance by these sizes, which are 16, 4 and 8 bytes; a contour with
                    ' cb 44 holds its 16-byte header plus one 4-byte curve header with three
                    ' 8-byte points.
                    Dim polygonHeaderSize As Integer = SizeOf(GetType(TTPOLYGONHEADER))
                    Dim polyCurveHeaderSize As Integer = SizeOf(GetType(TTPOLYCURVEHEADER))
                    Dim pointSize As Integer = SizeOf(GetType(POINTFX))

                    ' Read the loop... 
                    Dim offset As Integer = 0
                    ' Each pass reads one closed contour.
                    While offset < glyphSize


                        Dim polyHeader As TTPOLYGONHEADER =
      CType(PtrToStructure(New IntPtr(alloc.ToInt64() + offset), GetType(TTPOLYGONHEADER)), TTPOLYGONHEADER)
                        '// Starting point is a MOVE defined by fxStart
                        Dim polyEndOffset As Integer = offset + polyHeader.cb
                        offset += polygonHeaderSize

                        While offset < polyEndOffset
                            Dim curveHeader As TTPOLYCURVEHEADER =
         CType(PtrToStructure(New IntPtr(alloc.ToInt64() + offset), GetType(TTPOLYCURVEHEADER)), TTPOLYCURVEHEADER)
                            offset += polyCurveHeaderSize
                            Dim curvePoints(curveHeader.cpfx - 1) As POINTFX
                            For i As Integer = 0 To curveHeader.cpfx - 1
                                curvePoints(i) =
   CType(PtrToStructure(New IntPtr(alloc.ToInt64() + offset), GetType(POINTFX)), POINTFX)
                                offset += pointSize
                            Next
                            ' Each point ends a straight segment that starts at the previous
                            ' point.
                            If curveHeader.wType = TT_PRIM_LINE Then

                                For p As Integer = 0 To curveHeader.cpfx - 1
                                    Dim x As Integer = curvePoints(p).x.value
                                    Dim y As Integer = curvePoints(p).y.value

                                Next p
                            Else
                                ' The loop stops one short so that each point can be paired with
                                ' the next one.
                                For p As Integer = 0 To curveHeader.cpfx - 2
                                    'for a TT_PRIM_QSPLINE the coordinates of the next
                                    'off-curve point are provided by the last point on
                                    'the line, and the coordinates of the next on-curve
                                    'point are given by strPointFx[p+1], as the end point of
                                    'the line.

                                    Dim currentPoint As POINTFX = curvePoints(p)
                                    Dim nextPoint As POINTFX = curvePoints(p + 1)

                                    ' Two consecutive control points imply an on-curve point
                                    ' halfway between them, but the final pair ends at the
                                    ' spline's endpoint. With cpfx 3, only p 0 takes a midpoint,
                                    ' so x 10 and 21 give (10+21)\2 = 15, truncated.
                                    If p < curveHeader.cpfx - 2 Then
                                        Dim x As Integer = (currentPoint.x.value + nextPoint.x.value) \ 2
                                        Dim y As Integer = (currentPoint.y.value + nextPoint.y.value) \ 2
                                    End If
                                Next p
                            End If
                        End While

                    End While

                    ' The old font is selected back in before the handle is deleted, because GDI
                    ' will not delete an object that is still selected into a device context.
                    SelectObject(hdc, oldFont)
                    DeleteObject(hFont)
                    g.ReleaseHdc(hdc)
                Finally
                    ' Runs even when the glyph error is thrown, so the buffer is always released.
                    FreeHGlobal(alloc)
                End Try
            End Using
        End Using
    End Sub
    Private Sub button1_Click(sender As Object, e As EventArgs)
        ' Always the same file, so each save overwrites the previous one.
        Dim fileName As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "temp.png")
        If pictureFontBox.Image IsNot Nothing Then 'Check if empty
            pictureFontBox.Image.Save(fileName, System.Drawing.Imaging.ImageFormat.Png)
            textBox2.Text = ("Đã ghi ra file: " + fileName)
        End If

    End Sub

    Private Sub button2_Click(sender As Object, e As EventArgs)
        Close()
    End Sub
    Private Sub displayImage()
        ' Empty text leaves the previous image on screen.
        If textBox1.Text = "" Then
            Return
        End If
        ' Other fonts get a 96-pixel square at (-10, 3); HueKhai gets a 128-pixel square at (-25,
        ' -3).
        Dim shiftX As Integer = -10
        Dim shiftY As Integer = 3
        Dim sizeFont As Integer = 96
        If myFont.Name = "HueKhai" Then
            shiftX = -25
            shiftY = -3
            sizeFont = 96 + 32
        End If
        Dim pic As New Bitmap(sizeFont, sizeFont)
        Dim gr As Graphics = Graphics.FromImage(pic)
        ' A new bitmap starts transparent, so it is filled white before the glyph is drawn.
        gr.Clear(Color.FromArgb(255, 255, 255)) 'Xoa nen
        ' Only the first character of the text is drawn.
        gr.DrawString(textBox1.Text(0), myFont, Brushes.Black, shiftX, shiftY) 'Shift x ..y
        gr.Dispose()
        pictureFontBox.Image = pic
    End Sub
    Private Sub textBox1_TextChanged(sender As Object, e As EventArgs)
        ' The picture is redrawn on every edit, so it tracks the first character as the user
        ' types.
        displayImage()

    End Sub

    Private Sub button3_Click(sender As Object, e As EventArgs)
        If pictureFontBox.Image Is Nothing Then 'Check if empty
            Return
        End If
        ' The clipboard is emptied first, so it holds only the image.
        Clipboard.Clear()
        Clipboard.SetImage(pictureFontBox.Image)  'Cai nay ma khong set html duoc
        textBox2.Text = "Đã ghi hình chữ vào Clipboard "
    End Sub

    Private Sub comboBox1_Click(sender As Object, e As EventArgs)

        ' The dialog always opens at HueKhai 72, and Cancel keeps the font chosen before.
        fontDialog1.Font = New Font("HueKhai", 72, FontStyle.Regular)
        If fontDialog1.ShowDialog() = DialogResult.OK Then
            myFont.Dispose()
            myFont = fontDialog1.Font
        End If
        ' Runs on OK and on Cancel, so the combo box and picture always reflect myFont.
        comboBox1.Text = myFont.Name
        displayImage()
    End Sub

    Private Sub comboBox1_SelectedIndexChanged(sender As Object, e As EventArgs)

    End Sub
End Class
End Namespace
