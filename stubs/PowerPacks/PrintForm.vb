' STAND-IN for the PrintForm component of the Visual Basic Power Packs (Microsoft.VisualBasic.PowerPacks.Printing,
' a Windows-only library that is not part of this project and has no Mono version). Only the members the
' program uses (frmexam, frmgrade) are here.
' Print captures the form (client area or whole window) with Control.DrawToBitmap (under Mono, which draws no
' frame and no child controls there, the client area control by control) and prints that picture with a
' System.Drawing.Printing.PrintDocument, using PrinterSettings (and its DefaultPageSettings: paper, landscape,
' margins) and PrintAction: PrintToPrinter prints to PrinterSettings.PrinterName (under Mono through CUPS),
' PrintToFile writes PrintFileName (under Mono a PostScript file), PrintToPreview opens a print preview.
' The picture is scaled down, never up, to fit the page margins. Note: PrinterSettings.DefaultPageSettings gives a
' new PageSettings on every read (.NET and Mono alike), so paper, landscape and margins set through it by a caller
' do not stay; the page is the printer's default page.
Option Strict On

Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Windows.Forms

Namespace Global.Microsoft.VisualBasic.PowerPacks.Printing

    Public Class PrintForm
        Inherits Component

        Public Enum PrintOption
            FullWindow
            ClientAreaOnly
            CompatibleModeFullWindow
            CompatibleModeClientAreaOnly
            Scrollable
        End Enum

        Public Property DocumentName As String = "document"
        Public Property Form As Form
        Public Property PrintAction As PrintAction = PrintAction.PrintToPrinter
        Public Property PrintFileName As String

        Private mSettings As PrinterSettings
        Private mImage As Bitmap

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal container As IContainer)
            MyClass.New()
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        ''' <summary>Never Nothing: a default PrinterSettings (the default printer) is made when none, or
        ''' Nothing, was set. The designer assigns it from a form resource that may be absent.</summary>
        Public Property PrinterSettings As PrinterSettings
            Get
                If mSettings Is Nothing Then mSettings = New PrinterSettings
                Return mSettings
            End Get
            Set(ByVal value As PrinterSettings)
                mSettings = value
            End Set
        End Property

        ''' <summary>Prints the Form property's form, whole window.</summary>
        Public Sub Print()
            Print(Form, PrintOption.FullWindow)
        End Sub

        ''' <summary>Prints the form: ClientAreaOnly (and CompatibleModeClientAreaOnly, Scrollable) the client
        ''' area only, FullWindow (and CompatibleModeFullWindow) the window as DrawToBitmap draws it.</summary>
        Public Sub Print(ByVal form As Form, ByVal printOption As PrintOption)
            If form Is Nothing Then Throw New ArgumentNullException("form")
            Dim clientOnly As Boolean = (printOption = PrintOption.ClientAreaOnly OrElse
                                         printOption = PrintOption.CompatibleModeClientAreaOnly OrElse
                                         printOption = PrintOption.Scrollable)
            mImage = Capture(form, clientOnly)
            Try
                Using doc As New PrintDocument
                    Dim ps As PrinterSettings = Me.PrinterSettings
                    doc.DocumentName = If(DocumentName, "document")
                    If PrintAction = PrintAction.PrintToFile Then
                        ps.PrintToFile = True
                        ps.PrintFileName = PrintFileName
                    Else
                        ps.PrintToFile = False
                    End If
                    doc.PrinterSettings = ps
                    doc.DefaultPageSettings = ps.DefaultPageSettings
                    AddHandler doc.PrintPage, AddressOf PrintPage
                    If PrintAction = PrintAction.PrintToPreview Then
                        Using dlg As New PrintPreviewDialog
                            dlg.Document = doc
                            dlg.ShowDialog(form)
                        End Using
                    Else
                        doc.PrintController = New StandardPrintController
                        doc.Print()
                    End If
                End Using
            Finally
                mImage.Dispose()
                mImage = Nothing
            End Try
        End Sub

        Private Shared Function Capture(ByVal form As Form, ByVal clientOnly As Boolean) As Bitmap
            ' Mono draws no window frame, so there both options give the client area.
            If Type.GetType("Mono.Runtime") IsNot Nothing Then Return Render(form, form.ClientSize)
            Dim whole As New Bitmap(Math.Max(1, form.Width), Math.Max(1, form.Height))
            form.DrawToBitmap(whole, New Rectangle(0, 0, whole.Width, whole.Height))
            If Not clientOnly Then Return whole
            ' Where the client area starts inside the window.
            Dim origin As Point = form.PointToScreen(Point.Empty)
            Dim off As New Point(origin.X - form.Left, origin.Y - form.Top)
            If off.X < 0 OrElse off.Y < 0 OrElse off.X + form.ClientSize.Width > whole.Width OrElse
               off.Y + form.ClientSize.Height > whole.Height Then off = Point.Empty
            Dim w As Integer = Math.Max(1, Math.Min(form.ClientSize.Width, whole.Width - off.X))
            Dim h As Integer = Math.Max(1, Math.Min(form.ClientSize.Height, whole.Height - off.Y))
            Dim client As Bitmap = whole.Clone(New Rectangle(off.X, off.Y, w, h), whole.PixelFormat)
            whole.Dispose()
            Return client
        End Function

        ' Mono's DrawToBitmap paints one control without its children, so the children are painted here one by
        ' one, back to front, each clipped to its parent.
        Private Shared Function Render(ByVal ctl As Control, ByVal size As Size) As Bitmap
            Dim bmp As New Bitmap(Math.Max(1, size.Width), Math.Max(1, size.Height))
            ctl.DrawToBitmap(bmp, New Rectangle(0, 0, bmp.Width, bmp.Height))
            Using g As Graphics = Graphics.FromImage(bmp)
                For i As Integer = ctl.Controls.Count - 1 To 0 Step -1
                    Dim c As Control = ctl.Controls(i)
                    If c.Visible AndAlso c.Width > 0 AndAlso c.Height > 0 Then
                        Using cb As Bitmap = Render(c, c.Size)
                            g.DrawImageUnscaled(cb, c.Left, c.Top)
                        End Using
                    End If
                Next
            End Using
            Return bmp
        End Function

        Private Sub PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs)
            Dim area As Rectangle = e.MarginBounds
            ' Picture pixels at 96 per inch; page units are hundredths of an inch.
            Dim w As Double = mImage.Width * 100.0 / 96.0
            Dim h As Double = mImage.Height * 100.0 / 96.0
            Dim scale As Double = Math.Min(1.0, Math.Min(area.Width / w, area.Height / h))
            e.Graphics.DrawImage(mImage, New Rectangle(area.Left, area.Top, CInt(w * scale), CInt(h * scale)))
            e.HasMorePages = False
        End Sub

    End Class

End Namespace
