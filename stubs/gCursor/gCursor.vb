' STAND-IN for the outside drag-cursor library "gCursorLib" (component gCursor and class TextShadower), whose
' binary is not part of this project. It is not the original library: it has only the members the program
' uses (frmexam.Designer.vb, frmexam.SaveAnswersAndDragging.vb, frmexam.ReviewAnswersAndButtons.vb) and draws a plain text label cursor.
' MakeCursor draws gText in gFont with gTextColor on a gTextBoxColor box with a gTextBorderColor frame (and a
' gTextShadowColor shadow when gTextShadow is True) into a bitmap, and gCursor returns that bitmap as a Cursor.
' Under Mono on X11 the cursor is made in full colour with libXcursor (Mono's own Cursor(Stream) path makes
' black-and-white cursors only, and New Cursor(Bitmap.GetHicon()) hands X11 a GDI+ pointer, not a cursor).
' Elsewhere, or when that fails, it is loaded from an in-memory 32-bit .cur stream.
' The image box, effects, fading, scrolling and typewriter settings are only stored.
Option Strict On

Imports System.ComponentModel
Imports System.Drawing
Imports System.IO
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System.Windows.Forms

Namespace Global.gCursorLib

    Public Class gCursor
        Inherits Component

        Public Enum eEffect
            None
            Copy
            No
        End Enum

        Public Enum eType
            None
            Typewriter
        End Enum

        Public Enum eTextFade
            Off
            None
        End Enum

        Public Enum eTextAutoFit
            Off
            SizeToFit
        End Enum

        Public Enum eScrolling
            Off
        End Enum

        ' Only stored.
        Public Property gBlackBitBack As Boolean
        Public Property gCursorImage As Bitmap
        Public Property gEffect As eEffect = eEffect.None
        Public Property gIBTransp As Integer
        Public Property gImage As Bitmap
        Public Property gImageBorderColor As Color = Color.Black
        Public Property gImageBox As Size = New Size(75, 56)
        Public Property gImageBoxColor As Color = Color.White
        Public Property gITransp As Integer
        Public Property gScrolling As eScrolling = eScrolling.Off
        Public Property gShowImageBox As Boolean
        Public Property gTextAutoFit As eTextAutoFit = eTextAutoFit.Off
        Public Property gTextBox As Size = New Size(100, 30)
        Public Property gTextFade As eTextFade = eTextFade.Off
        Public Property gType As eType = eType.None

        ' Used by MakeCursor.
        Public Property gText As String = ""
        Public Property gFont As Font = New Font("Arial", 10.0!, FontStyle.Bold)
        Public Property gHotSpot As ContentAlignment = ContentAlignment.MiddleCenter
        Public Property gTextAlignment As ContentAlignment = ContentAlignment.MiddleCenter
        Public Property gTextColor As Color = Color.Black
        Public Property gTextBoxColor As Color = Color.LightGray
        Public Property gTextBorderColor As Color = Color.Black
        Public Property gTextShadowColor As Color = Color.Black
        Public Property gShowTextBox As Boolean = True
        Public Property gBoxShadow As Boolean
        Public Property gTextShadow As Boolean
        Public Property gTextMultiline As Boolean
        Public Property gTTransp As Integer          ' text transparency, percent
        Public Property gTBTransp As Integer         ' text box transparency, percent
        Public Property gTextShadower As TextShadower = New TextShadower

        Private mCursor As Cursor
        Private mXCursor As IntPtr = IntPtr.Zero

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal container As IContainer)
            MyClass.New()
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        ''' <summary>The cursor made by the last MakeCursor (the default arrow before that).</summary>
        Public ReadOnly Property gCursor As Cursor
            Get
                If mCursor Is Nothing Then Return Cursors.Default
                Return mCursor
            End Get
        End Property

        ''' <summary>Draws the label bitmap and turns it into the cursor returned by gCursor. The argument is
        ''' accepted for the callers; the cursor is always drawn anew.</summary>
        Public Sub MakeCursor(Optional ByVal redraw As Boolean = True)
            Using bmp As Bitmap = DrawLabel()
                Dim hot As Point = HotSpotOf(bmp.Size)
                Dim made As Cursor = Nothing
                Dim xc As IntPtr = MakeXCursor(bmp, hot)
                If xc <> IntPtr.Zero Then
                    made = New Cursor(xc)
                Else
                    Using ms As MemoryStream = CurStream(bmp, hot)
                        made = New Cursor(ms)
                    End Using
                End If
                ReleaseCursor()
                mCursor = made
                mXCursor = xc
            End Using
        End Sub

        Private Function DrawLabel() As Bitmap
            Dim fnt As Font = If(gFont, Control.DefaultFont)
            Dim txt As String = If(gText, "")
            If txt = "" Then txt = " "
            Dim fmt As New StringFormat
            fmt.Alignment = HAlign(gTextAlignment)
            fmt.LineAlignment = VAlign(gTextAlignment)
            ' libgdiplus draws a line a few pixels wider than it measures it: no clipping, and 3 pixels to spare.
            fmt.FormatFlags = StringFormatFlags.NoClip
            If Not gTextMultiline Then fmt.FormatFlags = fmt.FormatFlags Or StringFormatFlags.NoWrap
            Dim sz As SizeF
            Using probe As New Bitmap(1, 1), g As Graphics = Graphics.FromImage(probe)
                sz = g.MeasureString(txt, fnt, If(gTextMultiline, 240, 2000), fmt)
            End Using
            Dim pad As Integer = 4
            Dim shadow As Integer = If(gBoxShadow, 3, 0)
            Dim w As Integer = Math.Min(400, CInt(Math.Ceiling(sz.Width)) + 2 * pad + 3)
            Dim h As Integer = Math.Min(240, CInt(Math.Ceiling(sz.Height)) + 2 * pad)
            Dim bmp As New Bitmap(w + shadow, h + shadow, System.Drawing.Imaging.PixelFormat.Format32bppArgb)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.Clear(Color.Transparent)
                g.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAliasGridFit
                Dim box As New Rectangle(0, 0, w - 1, h - 1)
                If gBoxShadow Then
                    Using b As New SolidBrush(Color.FromArgb(90, Color.Black))
                        g.FillRectangle(b, New Rectangle(shadow, shadow, w, h))
                    End Using
                End If
                If gShowTextBox Then
                    Using b As New SolidBrush(Color.FromArgb(Alpha(gTBTransp), gTextBoxColor))
                        g.FillRectangle(b, box)
                    End Using
                    Using p As New Pen(gTextBorderColor)
                        g.DrawRectangle(p, box)
                    End Using
                End If
                Dim area As New RectangleF(pad, pad, w - 2 * pad, h - 2 * pad)
                If gTextShadow Then
                    Dim sh As TextShadower = If(gTextShadower, New TextShadower)
                    Dim off As Single = Math.Max(1.0!, sh.Offset.X)
                    Dim a As Integer = Math.Max(0, Math.Min(255, 255 - sh.ShadowTransp))
                    Using b As New SolidBrush(Color.FromArgb(a, gTextShadowColor))
                        g.DrawString(txt, fnt, b, New RectangleF(area.X + off, area.Y + off, area.Width, area.Height), fmt)
                    End Using
                End If
                Using b As New SolidBrush(Color.FromArgb(Alpha(gTTransp), gTextColor))
                    g.DrawString(txt, fnt, b, area, fmt)
                End Using
            End Using
            Return bmp
        End Function

        Private Shared Function Alpha(ByVal transpPercent As Integer) As Integer
            Return CInt(255 * (100 - Math.Max(0, Math.Min(100, transpPercent))) / 100)
        End Function

        Private Shared Function HAlign(ByVal a As ContentAlignment) As StringAlignment
            Select Case a
                Case ContentAlignment.TopLeft, ContentAlignment.MiddleLeft, ContentAlignment.BottomLeft
                    Return StringAlignment.Near
                Case ContentAlignment.TopRight, ContentAlignment.MiddleRight, ContentAlignment.BottomRight
                    Return StringAlignment.Far
                Case Else
                    Return StringAlignment.Center
            End Select
        End Function

        Private Shared Function VAlign(ByVal a As ContentAlignment) As StringAlignment
            Select Case a
                Case ContentAlignment.TopLeft, ContentAlignment.TopCenter, ContentAlignment.TopRight
                    Return StringAlignment.Near
                Case ContentAlignment.BottomLeft, ContentAlignment.BottomCenter, ContentAlignment.BottomRight
                    Return StringAlignment.Far
                Case Else
                    Return StringAlignment.Center
            End Select
        End Function

        Private Function HotSpotOf(ByVal sz As Size) As Point
            Dim x As Integer = Select0(HAlign(gHotSpot), sz.Width)
            Dim y As Integer = Select0(VAlign(gHotSpot), sz.Height)
            Return New Point(x, y)
        End Function

        Private Shared Function Select0(ByVal a As StringAlignment, ByVal length As Integer) As Integer
            If a = StringAlignment.Near Then Return 0
            If a = StringAlignment.Far Then Return length - 1
            Return length \ 2
        End Function

        ' ---- Mono on X11: a full-colour cursor through libXcursor ----

        Private Declare Function XcursorImageCreate Lib "libXcursor.so.1" (ByVal width As Integer, ByVal height As Integer) As IntPtr
        Private Declare Function XcursorImageLoadCursor Lib "libXcursor.so.1" (ByVal display As IntPtr, ByVal image As IntPtr) As IntPtr
        Private Declare Sub XcursorImageDestroy Lib "libXcursor.so.1" (ByVal image As IntPtr)
        Private Declare Function XFreeCursor Lib "libX11.so.6" (ByVal display As IntPtr, ByVal cursor As IntPtr) As Integer

        ' Mono's X11 driver keeps the X display in the internal static field XplatUIX11.DisplayHandle.
        Private Shared Function XDisplay() As IntPtr
            If Type.GetType("Mono.Runtime") Is Nothing Then Return IntPtr.Zero
            Dim t As Type = GetType(Control).Assembly.GetType("System.Windows.Forms.XplatUIX11")
            If t Is Nothing Then Return IntPtr.Zero
            Dim f As FieldInfo = t.GetField("DisplayHandle", BindingFlags.NonPublic Or BindingFlags.Static)
            If f Is Nothing Then Return IntPtr.Zero
            Return DirectCast(f.GetValue(Nothing), IntPtr)
        End Function

        Private Shared Function MakeXCursor(ByVal bmp As Bitmap, ByVal hot As Point) As IntPtr
            Try
                Dim dpy As IntPtr = XDisplay()
                If dpy = IntPtr.Zero Then Return IntPtr.Zero
                Dim img As IntPtr = XcursorImageCreate(bmp.Width, bmp.Height)
                If img = IntPtr.Zero Then Return IntPtr.Zero
                ' XcursorImage: version, size, width, height, xhot, yhot, delay (32-bit each), then the pixel pointer.
                Marshal.WriteInt32(img, 16, hot.X)
                Marshal.WriteInt32(img, 20, hot.Y)
                Dim pixels As IntPtr = Marshal.ReadIntPtr(img, If(IntPtr.Size = 8, 32, 28))
                Marshal.Copy(PremultipliedArgb(bmp), 0, pixels, bmp.Width * bmp.Height)
                Dim xc As IntPtr = XcursorImageLoadCursor(dpy, img)
                XcursorImageDestroy(img)
                Return xc
            Catch ex As Exception
                Return IntPtr.Zero
            End Try
        End Function

        ' Rows top to bottom, one ARGB value per pixel, colour premultiplied by alpha (as Xcursor wants).
        Private Shared Function PremultipliedArgb(ByVal bmp As Bitmap) As Integer()
            Dim px(bmp.Width * bmp.Height - 1) As Integer
            For y As Integer = 0 To bmp.Height - 1
                For x As Integer = 0 To bmp.Width - 1
                    Dim c As Color = bmp.GetPixel(x, y)
                    Dim a As Integer = c.A
                    px(y * bmp.Width + x) = (a << 24) Or ((c.R * a \ 255) << 16) Or ((c.G * a \ 255) << 8) Or (c.B * a \ 255)
                Next
            Next
            Return px
        End Function

        ' ---- Elsewhere: a 32-bit .cur file in memory ----
        ' The picture is put on a square canvas whose side is a multiple of 8 (Mono's X11 driver needs that and
        ' then shows it in black and white only).

        Private Shared Function CurStream(ByVal bmp As Bitmap, ByVal hot As Point) As MemoryStream
            Dim side As Integer = Math.Min(248, ((Math.Max(bmp.Width, bmp.Height) + 7) \ 8) * 8)
            Dim andStride As Integer = ((side + 31) \ 32) * 4
            Dim xorBytes As Integer = side * side * 4
            Dim andBytes As Integer = andStride * side
            Dim ms As New MemoryStream
            Dim bw As New BinaryWriter(ms)
            bw.Write(CUShort(0)) : bw.Write(CUShort(2)) : bw.Write(CUShort(1))
            bw.Write(CByte(side)) : bw.Write(CByte(side)) : bw.Write(CByte(0)) : bw.Write(CByte(0))
            bw.Write(CUShort(Math.Min(hot.X, side - 1))) : bw.Write(CUShort(Math.Min(hot.Y, side - 1)))
            bw.Write(CUInt(40 + xorBytes + andBytes)) : bw.Write(CUInt(22))
            bw.Write(CUInt(40)) : bw.Write(side) : bw.Write(side * 2) : bw.Write(CUShort(1)) : bw.Write(CUShort(32))
            bw.Write(CUInt(0)) : bw.Write(CUInt(xorBytes + andBytes)) : bw.Write(0) : bw.Write(0)
            bw.Write(CUInt(0)) : bw.Write(CUInt(0))
            Dim andMask(andBytes - 1) As Byte
            For y As Integer = side - 1 To 0 Step -1          ' bottom-up rows
                For x As Integer = 0 To side - 1
                    Dim c As Color = Color.Transparent
                    If x < bmp.Width AndAlso y < bmp.Height Then c = bmp.GetPixel(x, y)
                    bw.Write(c.B) : bw.Write(c.G) : bw.Write(c.R) : bw.Write(c.A)
                    If c.A < 128 Then
                        Dim i As Integer = (side - 1 - y) * andStride + x \ 8
                        andMask(i) = andMask(i) Or CByte(&H80 >> (x Mod 8))
                    End If
                Next
            Next
            bw.Write(andMask)
            bw.Flush()
            ms.Position = 0
            Return ms
        End Function

        Private Sub ReleaseCursor()
            Dim old As IntPtr = mXCursor
            mXCursor = IntPtr.Zero
            ' An X cursor still shown as Cursor.Current is kept (Mono would hand the freed id to X again).
            If old <> IntPtr.Zero AndAlso Cursor.Current IsNot Nothing AndAlso Cursor.Current.Handle <> old Then
                Try
                    XFreeCursor(XDisplay(), old)
                Catch ex As Exception
                End Try
            End If
            mCursor = Nothing
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then ReleaseCursor()
            MyBase.Dispose(disposing)
        End Sub

    End Class

    ''' <summary>Shadow settings kept with the cursor; MakeCursor uses Offset and ShadowTransp.</summary>
    Public Class TextShadower
        Public Property Alignment As ContentAlignment = ContentAlignment.MiddleCenter
        Public Property Blur As Single = 2.0!
        Public Property Font As Font = New Font("Arial", 10.0!, FontStyle.Bold)
        Public Property Offset As PointF = New PointF(1.0!, 1.0!)
        Public Property Padding As Padding = New Padding(0)
        Public Property ShadowColor As Color = Color.Black
        Public Property ShadowTransp As Integer = 128
        Public Property Text As String = ""
        Public Property TextColor As Color = Color.Black

        ''' <summary>Sets the same shadow offset for X and Y.</summary>
        Public Sub OffsetXY(ByVal xy As Single)
            Offset = New PointF(xy, xy)
        End Sub
    End Class

End Namespace
