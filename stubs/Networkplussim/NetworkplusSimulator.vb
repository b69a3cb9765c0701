' STAND-IN for the outside control Networkplussim.NetworkplusSimulator (a Flash ".swf" exhibit/simulator player),
' whose binary is not part of this project. No Flash player is rebuilt: call_simulator shows a plain panel that
' names the exhibit it was asked to play. Only the members frmflashsim1 uses are here.
' applicationpath names the exhibit: the full path of the .swf (program folder & "\" & Questions.ExhibitPath);
' "\" and "/" both work. When a picture of the same name (.png, .jpg, .gif or .bmp instead of .swf) lies beside it,
' that picture is shown too. Left Nothing (as the designer leaves it), the panel says that no exhibit was named.
Option Strict On

Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms

Namespace Global.Networkplussim

    Public Class NetworkplusSimulator
        Inherits UserControl

        Public Property applicationpath As String

        Private ReadOnly lblInfo As Label
        Private ReadOnly picExhibit As PictureBox

        Public Sub New()
            lblInfo = New Label
            lblInfo.Dock = DockStyle.Top
            lblInfo.AutoSize = False
            lblInfo.Height = 60
            lblInfo.TextAlign = ContentAlignment.MiddleCenter
            picExhibit = New PictureBox
            picExhibit.Dock = DockStyle.Fill
            picExhibit.SizeMode = PictureBoxSizeMode.Zoom
            Controls.Add(picExhibit)
            Controls.Add(lblInfo)
            BorderStyle = BorderStyle.FixedSingle
        End Sub

        ''' <summary>Shows which exhibit was asked for (and its picture when one lies beside it).</summary>
        Public Sub call_simulator()
            Dim p As String = If(applicationpath, "").Trim().Replace("\"c, Path.DirectorySeparatorChar)
            If picExhibit.Image IsNot Nothing Then
                picExhibit.Image.Dispose()
                picExhibit.Image = Nothing
            End If
            If p = "" OrElse Directory.Exists(p) Then
                lblInfo.Text = "The Flash simulator is not available in this version." & vbCrLf & "No exhibit was named."
                Return
            End If
            lblInfo.Text = "The Flash simulator is not available in this version." & vbCrLf &
                           "Exhibit: " & Path.GetFileName(p) & If(File.Exists(p), "", " (file not found)")
            For Each ext As String In New String() {".png", ".jpg", ".gif", ".bmp"}
                Dim pic As String = Path.ChangeExtension(p, ext)
                If File.Exists(pic) Then
                    ' Loaded from a copy so the file is not kept open.
                    Using img As Image = Image.FromFile(pic)
                        picExhibit.Image = New Bitmap(img)
                    End Using
                    Exit For
                End If
            Next
        End Sub

    End Class

End Namespace
