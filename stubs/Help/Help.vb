' Stand-in for System.Windows.Forms.Help (ShowHelp). In Mono 6.8 the ShowHelp overloads that take a HelpNavigator
' do nothing (marked "Stub, does nothing"); only ShowHelp(parent, url) starts a help viewer. This stand-in starts
' the viewer that MONO_HELP_VIEWER names (chmsee when it is not set, as in Mono) for every overload the program calls:
' - with the help file, its "\" turned into "/" as Mono does;
' - for HelpNavigator.Topic, with the topic in xchm's form file:<help file>#xchm:/<topic> (xchm, the viewer named
'   by run.sh, does not read the <help file>::/<topic> form Mono hands on).
' The viewer runs on its own; the program does not wait for it.

Imports System.Diagnostics

Namespace Global.System.Windows.Forms

    Public Class Help
        Private Sub New()
        End Sub

        Public Shared Sub ShowHelp(ByVal parent As Control, ByVal url As String)
            ShowHelp(parent, url, HelpNavigator.TableOfContents, Nothing)
        End Sub

        Public Shared Sub ShowHelp(ByVal parent As Control, ByVal url As String, ByVal navigator As HelpNavigator)
            ShowHelp(parent, url, navigator, Nothing)
        End Sub

        Public Shared Sub ShowHelp(ByVal parent As Control, ByVal url As String, ByVal command As HelpNavigator, ByVal parameter As Object)
            Dim viewer As String = If(Environment.GetEnvironmentVariable("MONO_HELP_VIEWER"), "chmsee")
            Dim target As String = url.Replace("\"c, "/"c)
            If command = HelpNavigator.Topic AndAlso parameter IsNot Nothing Then
                target = "file:" & target & "#xchm:/" & CStr(parameter).TrimStart("/"c)
            End If
            Try
                Using p As Process = Process.Start(New ProcessStartInfo(viewer, """" & target & """") With {.UseShellExecute = False})
                End Using
            Catch ex As Exception
                MessageBox.Show("The help viewer " & viewer & " could not start (set MONO_HELP_VIEWER): " & ex.Message)
            End Try
        End Sub
    End Class

End Namespace
