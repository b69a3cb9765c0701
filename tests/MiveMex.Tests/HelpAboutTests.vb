Imports System.IO
Imports System.Reflection
Imports MiveMex

''' <summary>Help > About, and what Help > Disclaimer and F1 hand to the help viewer.</summary>
Public Class HelpAboutTests
    <Fact>
    Public Sub About_ShowsTheProductNameVersionAndLogo()
        Using f As New frmabout
            f.Show()
            ' My.Application.Info is the program's (MiveMex) when it runs; here it is the assembly that first asked.
            Dim info = MiveMex.My.MyProject.Application.Info
            Assert.Equal(info.ProductName, f.lblproduct.Text)
            Assert.Equal("Version " & info.Version.ToString(), f.lblversion.Text)
            Assert.NotNull(f.piclogo.Image)
        End Using
    End Sub

    <Fact>
    Public Sub Help_HandsTheHelpFileAndTopicToTheViewer()
        ' The viewer is a script that writes down what it is given.
        Dim dir As String = Path.Combine(Path.GetTempPath(), "helpviewer-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Dim viewer As String = Path.Combine(dir, "viewer"), given As String = Path.Combine(dir, "given")
        File.WriteAllText(viewer, "#!/bin/sh" & vbLf & "echo ""$1"" >> " & given & vbLf)
        Process.Start("chmod", "+x " & viewer).WaitForExit()
        Dim old As String = Environment.GetEnvironmentVariable("MONO_HELP_VIEWER")
        Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", viewer)
        Try
            Dim program As String = MiveMex.My.MyProject.Application.Info.DirectoryPath
            Using m As New frmmode
                GetType(frmmode).GetMethod("mnudiscl_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(m, {Nothing, EventArgs.Empty})
            End Using
            Wait(given, 1)
            Using x As New frmexam
                GetType(frmexam).GetMethod("frmexam_KeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(x, {Nothing, New KeyEventArgs(Keys.F1)})
            End Using
            Wait(given, 2)
            Assert.Equal({"file:" & program & "/Examsim.chm#xchm:/software_license_agreement.htm", program & "/Help/Examsim.chm"}, File.ReadAllLines(given))
            ' The placeholder help file is in both places.
            Assert.True(File.Exists(program & "/Examsim.chm") AndAlso File.Exists(program & "/Help/Examsim.chm"))
        Finally
            Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", old)
            Directory.Delete(dir, True)
        End Try
    End Sub

    ''' <summary>Waits (up to 10 s) for the viewer to have written the given number of lines.</summary>
    Private Shared Sub Wait(ByVal file As String, ByVal lines As Integer)
        For i As Integer = 1 To 100
            If IO.File.Exists(file) AndAlso IO.File.ReadAllLines(file).Length >= lines Then Return
            Threading.Thread.Sleep(100)
        Next
    End Sub
End Class
