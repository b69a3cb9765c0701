' STAND-IN for the outside router-simulator control ClassLibrary1.UserCtrlSim, whose binary is not part of this
' project. The routers are not simulated: this is a plain console (a multiline TextBox with a prompt) that records
' what the user types, in the transcript format frmsimulator.checkforcmdtyped reads back from Simures\Sim_<qid>.txt.
' Only the members the program uses (frmsimulator, frmDragandDropImage) are here.
'
' CONFIGURATION FILE (read by loadconffile and load_expfile alike; the name comes from
' Simulator_Confpath.Exp_Conf or Type1ImagePath.conf_filepath). Plain text, UTF-8:
'   * The name is relative to the program folder (applicationpath); "\" or "/" both work. It must have no dot
'     before its extension (frmsimulator takes the text after the first dot as the type: "con" or "exp").
'   * "@exhibit <path>"           the picture load_exhibit (the Exhibit button) shows; path relative to the
'                                  program folder, "\" or "/".
'   * "@device <DevName> <CmdPmt>" a device and the prompt mode it starts in, e.g. "@device R1 >". The console
'                                  prompt is DevName & CmdPmt ("R1>"). The first device is the current one; with two
'                                  or more, a row of device buttons above the console switches between them.
'                                  Without any, the device is "Router" in mode ">".
'   * lines starting with ";"     comments.
'   * every other line            shown in the console as it is, before the first prompt (e.g. a banner).
'
' TRANSCRIPT (copytofile returns it; DispSimufcont shows one again): the console text, lines separated by CR LF.
' Each command the user entered is one line "<DevName><CmdPmt><command as typed>", e.g. "R1(config)#int fa0/0";
' the last line is the current prompt (and any unfinished input). checkforcmdtyped splits a line at
' DevName & CmdPmt of an expected command and compares the words after it.
' The prompt follows the usual router modes, so DevName & CmdPmt can match the Simulator_commands rows:
'   >  --enable-->  #  --configure terminal-->  (config)#  --interface X--> (config-if)#  (X with a dot:
'   (config-subif)#), --router X--> (config-router)#, --line X--> (config-line)#, --vlan N--> (config-vlan)#;
'   "exit" goes one level up, "end" back to #, "disable" back to >, "hostname X" renames the current device.
'   Words may be shortened as on a router ("en", "conf t", "int fa0/0").
'
' ANSWER TEXT (Dispshans) is shown as it is and read-only; meanwhile copytofile still returns the typed transcript.
' cleartextcontent starts the console again from the configuration's text and first prompt.
Option Strict On

Imports System.Collections.Generic
Imports System.Drawing
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Windows.Forms

Namespace Global.ClassLibrary1

    Public Class UserCtrlSim
        Inherits UserControl

        ''' <summary>The program folder: configuration and exhibit names are relative to it. Also reachable as
        ''' get_applicationpath (the two names of the two versions of this control).</summary>
        Public applicationpath As String

        Public Property get_applicationpath As String
            Get
                Return applicationpath
            End Get
            Set(ByVal value As String)
                applicationpath = value
            End Set
        End Property

        Private WithEvents txtConsole As TextBox
        Private ReadOnly barDevices As FlowLayoutPanel

        Private mBanner As String = ""                 ' configuration text shown before the first prompt
        Private mExhibit As String = ""                ' @exhibit of the last configuration
        Private mStartDevices As New List(Of String)   ' device names in file order
        Private mStartModes As New Dictionary(Of String, String)
        Private mModes As New Dictionary(Of String, String) ' current mode of each device
        Private mDevice As String = "Router"
        Private mInputStart As Integer                 ' where the input after the last prompt begins
        Private mShowingAnswer As Boolean
        Private mTranscript As String = ""             ' kept while the answer text is shown

        Public Sub New()
            txtConsole = New TextBox
            txtConsole.Multiline = True
            txtConsole.AcceptsReturn = True
            txtConsole.AcceptsTab = False
            txtConsole.WordWrap = True
            txtConsole.ScrollBars = ScrollBars.Vertical
            txtConsole.Font = New Font(FontFamily.GenericMonospace, 9.75!)
            txtConsole.BackColor = Color.Black
            txtConsole.ForeColor = Color.Gainsboro
            txtConsole.Dock = DockStyle.Fill
            barDevices = New FlowLayoutPanel
            barDevices.Dock = DockStyle.Top
            barDevices.AutoSize = True
            barDevices.Visible = False
            Controls.Add(txtConsole)
            Controls.Add(barDevices)
            initialize_controls_variables()
        End Sub

        ''' <summary>Back to a single "Router>" console with no configuration and no exhibit.</summary>
        Public Sub initialize_controls_variables()
            mBanner = ""
            mExhibit = ""
            mStartDevices = New List(Of String)
            mStartDevices.Add("Router")
            mStartModes = New Dictionary(Of String, String)(StringComparer.Ordinal)
            mStartModes("Router") = ">"
            ShowDeviceButtons()
            cleartextcontent()
        End Sub

        Public Sub load_expfile(ByVal fname As String)
            LoadConfiguration(fname)
        End Sub

        Public Sub loadconffile(ByVal fname As String)
            LoadConfiguration(fname)
        End Sub

        Private Sub LoadConfiguration(ByVal fname As String)
            Dim path As String = FullPath(fname)
            initialize_controls_variables()
            If path = "" OrElse Not File.Exists(path) Then
                mBanner = "(simulator configuration not found: " & fname & ")"
                cleartextcontent()
                Return
            End If
            Dim banner As New List(Of String)
            Dim devices As New List(Of String)
            Dim modes As New Dictionary(Of String, String)(StringComparer.Ordinal)
            For Each line As String In File.ReadAllLines(path)
                Dim t As String = line.Trim()
                If t.StartsWith(";") Then Continue For
                If t.StartsWith("@exhibit ", StringComparison.OrdinalIgnoreCase) Then
                    mExhibit = t.Substring(9).Trim()
                ElseIf t.StartsWith("@device ", StringComparison.OrdinalIgnoreCase) Then
                    Dim parts() As String = t.Substring(8).Trim().Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                    If parts.Length >= 1 AndAlso Not modes.ContainsKey(parts(0)) Then
                        devices.Add(parts(0))
                        modes(parts(0)) = If(parts.Length >= 2, parts(1), ">")
                    End If
                Else
                    banner.Add(line.TrimEnd())
                End If
            Next
            If devices.Count > 0 Then
                mStartDevices = devices
                mStartModes = modes
            End If
            mBanner = String.Join(vbCrLf, banner.ToArray()).Trim(New Char() {ChrW(13), ChrW(10)})
            ShowDeviceButtons()
            cleartextcontent()
        End Sub

        ''' <summary>The program folder joined with a relative name; "\" and "/" are both separators.</summary>
        Private Function FullPath(ByVal fname As String) As String
            If fname Is Nothing OrElse fname.Trim() = "" Then Return ""
            Dim f As String = fname.Trim().Replace("\"c, System.IO.Path.DirectorySeparatorChar).Replace("/"c, System.IO.Path.DirectorySeparatorChar)
            If System.IO.Path.IsPathRooted(f) OrElse applicationpath Is Nothing Then Return f
            Dim root As String = applicationpath.Replace("\"c, System.IO.Path.DirectorySeparatorChar)
            Return System.IO.Path.Combine(root, f)
        End Function

        ''' <summary>The typed transcript (the console text; not the answer text while that is shown).</summary>
        Public Function copytofile() As String
            If mShowingAnswer Then Return mTranscript
            Return txtConsole.Text
        End Function

        ''' <summary>Shows a saved transcript (lines may start with CR LF) and goes on at its last prompt.</summary>
        Public Sub DispSimufcont(ByVal text As String)
            mShowingAnswer = False
            txtConsole.ReadOnly = False
            Dim t As String = If(text, "").Trim(New Char() {ChrW(13), ChrW(10)})
            txtConsole.Text = t
            Dim lastLine As String = t.Substring(t.LastIndexOf(ChrW(10)) + 1).TrimEnd(ChrW(13))
            Dim m As Match = Regex.Match(lastLine, "^([^\s#>()]+)((\([^)]*\))?[#>])(.*)$")
            If t <> "" AndAlso m.Success Then
                mDevice = m.Groups(1).Value
                mModes(mDevice) = m.Groups(2).Value
                txtConsole.SelectionStart = txtConsole.TextLength
                mInputStart = txtConsole.TextLength - m.Groups(4).Value.Length
            Else
                NewPrompt()
            End If
        End Sub

        ''' <summary>Shows the answer text, read-only, until cleartextcontent or DispSimufcont.</summary>
        Public Sub Dispshans(ByVal text As String)
            If Not mShowingAnswer Then mTranscript = txtConsole.Text
            mShowingAnswer = True
            txtConsole.ReadOnly = True
            txtConsole.Text = If(text, "").Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf)
        End Sub

        ''' <summary>Starts the console again: configuration text, then the first device's first prompt.</summary>
        Public Sub cleartextcontent()
            mShowingAnswer = False
            mTranscript = ""
            txtConsole.ReadOnly = False
            mModes = New Dictionary(Of String, String)(mStartModes, StringComparer.Ordinal)
            mDevice = mStartDevices(0)
            txtConsole.Text = mBanner
            NewPrompt()
        End Sub

        ''' <summary>Shows the picture named by @exhibit in the last configuration.</summary>
        Public Sub load_exhibit()
            If mExhibit = "" Then
                MessageBox.Show("There is no exhibit for this question.", "Exhibit")
                Return
            End If
            Dim path As String = FullPath(mExhibit)
            If Not File.Exists(path) Then
                MessageBox.Show("Exhibit not found: " & path, "Exhibit")
                Return
            End If
            Using img As Image = Image.FromFile(path), frm As New Form
                Dim pic As New PictureBox
                pic.SizeMode = PictureBoxSizeMode.AutoSize
                pic.Image = img
                Dim pnl As New Panel
                pnl.Dock = DockStyle.Fill
                pnl.AutoScroll = True
                pnl.Controls.Add(pic)
                frm.Controls.Add(pnl)
                frm.Text = "Exhibit"
                frm.StartPosition = FormStartPosition.CenterParent
                frm.ClientSize = New Size(Math.Min(img.Width + 20, 900), Math.Min(img.Height + 20, 700))
                frm.ShowDialog(FindForm())
            End Using
        End Sub

        ' ---- console ----

        ' Focus() on the control goes on to the console.
        Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
            MyBase.OnGotFocus(e)
            txtConsole.Focus()
        End Sub

        Private Function Prompt() As String
            Return mDevice & mModes(mDevice)
        End Function

        Private Sub NewPrompt()
            If txtConsole.TextLength > 0 Then txtConsole.AppendText(vbCrLf)
            txtConsole.AppendText(Prompt())
            mInputStart = txtConsole.TextLength
            txtConsole.SelectionStart = mInputStart
        End Sub

        Private Sub txtConsole_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtConsole.KeyDown
            If txtConsole.ReadOnly Then Return
            If mInputStart > txtConsole.TextLength Then mInputStart = txtConsole.TextLength
            Select Case e.KeyCode
                Case Keys.Enter
                    e.SuppressKeyPress = True
                    e.Handled = True
                    Dim typed As String = txtConsole.Text.Substring(mInputStart)
                    txtConsole.SelectionStart = txtConsole.TextLength
                    RunCommand(typed)
                    NewPrompt()
                Case Keys.Back
                    If txtConsole.SelectionStart < mInputStart OrElse
                       (txtConsole.SelectionStart = mInputStart AndAlso txtConsole.SelectionLength = 0) Then
                        e.SuppressKeyPress = True
                        e.Handled = True
                    End If
                Case Keys.Delete
                    If txtConsole.SelectionStart < mInputStart Then
                        e.SuppressKeyPress = True
                        e.Handled = True
                    End If
            End Select
        End Sub

        Private Sub txtConsole_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtConsole.KeyPress
            ' Typing is only taken after the last prompt.
            If e.KeyChar = ChrW(13) OrElse e.KeyChar = ChrW(10) Then
                e.Handled = True
            ElseIf Not txtConsole.ReadOnly AndAlso txtConsole.SelectionStart < mInputStart Then
                txtConsole.SelectionLength = 0
                txtConsole.SelectionStart = txtConsole.TextLength
            End If
        End Sub

        ''' <summary>Only the prompt changes: the router modes and hostname. No command is answered.</summary>
        Private Sub RunCommand(ByVal typed As String)
            Dim w() As String = typed.Trim().Split(New Char() {" "c, ChrW(9)}, StringSplitOptions.RemoveEmptyEntries)
            If w.Length = 0 Then Return
            Dim mode As String = mModes(mDevice)
            Dim inConfig As Boolean = mode.StartsWith("(config")
            If mode = ">" Then
                If w.Length = 1 AndAlso Abbrev(w(0), "enable", 2) Then mModes(mDevice) = "#"
            ElseIf mode = "#" Then
                If w.Length = 1 AndAlso Abbrev(w(0), "disable", 4) Then
                    mModes(mDevice) = ">"
                ElseIf w.Length = 2 AndAlso Abbrev(w(0), "configure", 4) AndAlso Abbrev(w(1), "terminal", 1) Then
                    mModes(mDevice) = "(config)#"
                End If
            ElseIf inConfig Then
                If w.Length = 1 AndAlso Abbrev(w(0), "exit", 2) Then
                    mModes(mDevice) = If(mode = "(config)#", "#", "(config)#")
                ElseIf w.Length = 1 AndAlso Abbrev(w(0), "end", 2) Then
                    mModes(mDevice) = "#"
                ElseIf w.Length >= 2 AndAlso Abbrev(w(0), "interface", 3) Then
                    mModes(mDevice) = If(String.Join("", w, 1, w.Length - 1).Contains("."), "(config-subif)#", "(config-if)#")
                ElseIf w.Length >= 2 AndAlso Abbrev(w(0), "router", 3) Then
                    mModes(mDevice) = "(config-router)#"
                ElseIf w.Length >= 2 AndAlso Abbrev(w(0), "line", 2) Then
                    mModes(mDevice) = "(config-line)#"
                ElseIf w.Length = 2 AndAlso Abbrev(w(0), "vlan", 2) AndAlso IsNumeric(w(1)) Then
                    mModes(mDevice) = "(config-vlan)#"
                ElseIf w.Length = 2 AndAlso Abbrev(w(0), "hostname", 4) Then
                    Dim m As String = mModes(mDevice)
                    mModes.Remove(mDevice)
                    mDevice = w(1)
                    mModes(mDevice) = m
                End If
            End If
        End Sub

        ''' <summary>True when typed is the start of keyword, at least minLength letters, ignoring case.</summary>
        Private Shared Function Abbrev(ByVal typed As String, ByVal keyword As String, ByVal minLength As Integer) As Boolean
            Return typed.Length >= minLength AndAlso keyword.StartsWith(typed, StringComparison.OrdinalIgnoreCase)
        End Function

        ' ---- device buttons ----

        Private Sub ShowDeviceButtons()
            barDevices.Controls.Clear()
            For Each d As String In mStartDevices
                Dim b As New Button
                b.Text = d
                b.AutoSize = True
                AddHandler b.Click, AddressOf Device_Click
                barDevices.Controls.Add(b)
            Next
            barDevices.Visible = mStartDevices.Count > 1
        End Sub

        Private Sub Device_Click(ByVal sender As Object, ByVal e As EventArgs)
            Dim d As String = DirectCast(sender, Button).Text
            If txtConsole.ReadOnly OrElse d = mDevice Then Return
            If Not mModes.ContainsKey(d) Then mModes(d) = If(mStartModes.ContainsKey(d), mStartModes(d), ">")
            mDevice = d
            NewPrompt()
            txtConsole.Focus()
        End Sub

    End Class

End Namespace
