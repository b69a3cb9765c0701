Imports System.IO
Imports System.Reflection
Imports Registration
Imports Program = Registration.My.MyProject

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The Registration program's jobs through its forms' own handlers. The licence stand-in refuses every
''' key and the stand-in web server serves none, so each job ends on its "no key" path.
''' </summary>
Public Class RegistrationJobsTests
    Implements IDisposable

    ''' <summary>
    ''' All the program's files are kept under the common application data folder.
    ''' </summary>
    Private Shared ReadOnly Common As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
    Private Shared ReadOnly Data As String = Common & "/CalsaTo.com/ITESetup/200-125(CCNA)"
    ''' <summary>
    ''' When this file exists, the main window opens on Demo with activation turned off. Most tests
    ''' therefore expect it absent.
    ''' </summary>
    Private Shared ReadOnly PassFile As String = Data & "/ExamSim/user/PassFile.enc"
    ''' <summary>
    ''' Written by both print-to-file paths. It is deleted before those writes, so the assertions
    ''' read fresh content.
    ''' </summary>
    Private Shared ReadOnly ProductCode As String = Data & "/User/ProductCode.txt"

    ' Closes the windows a job left open (the default instances too); removes the files tests made.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' ToList takes a copy, because disposing a form removes it from OpenForms during the loop.
        ' Default instances are disposed too, so My.Forms builds new ones for the next test.
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            f.Dispose()
        Next
        ' File.Delete does not fail when the file is absent, so tests that made neither file still
        ' pass through here.
        File.Delete(PassFile)
        File.Delete(ProductCode)
    End Sub

    <Fact>
    Public Sub Open_SelectsDemo_ActivationOffWhenThePassFileExists()
        Dim frm As New frmReg
        frm.Show()
        Assert.True(frm.optDemo.Checked)
        Assert.True(frm.cmdActivate.Enabled AndAlso frm.optPurchase.Enabled)
        File.WriteAllText(PassFile, "")
        ' A new window is needed, because the pass file is read only when the form opens.
        frm = New frmReg
        frm.Show()
        Assert.True(frm.optDemo.Checked)
        Assert.False(frm.cmdActivate.Enabled OrElse frm.optPurchase.Enabled OrElse frm.TextBox1.Enabled)
    End Sub

    <Fact>
    Public Sub Demo_StartsTheExamProgramFromExamSim_AndComesBackWhenItEnds()
        ' The exam program writes its errors here; at its licence check it ends without one.
        Dim log As String = Common & "/MiveMexs.com/ITESetup/ITELogFile.log"
        ' Only the text appended from this length onward is checked, so errors left by earlier
        ' runs do not count.
        Dim before As Integer = If(File.Exists(log), File.ReadAllText(log).Length, 0)
        Dim frm As New frmReg
        frm.Show()
        ' The Using disposes the timer once the click returns, so the watchdog only covers the
        ' exam program's run.
        Using Watchdog()
            ' With no answer named, the box is answered OK, and the click returns only after the
            ' exam program ends.
            Assert.Equal({"Launching the demo version"}, Answering(AddressOf frm.cmdNext.PerformClick))
        End Using
        Assert.True(frm.Visible)
        Assert.Equal("", If(File.Exists(log), File.ReadAllText(log).Substring(before), ""))
    End Sub

    <Fact>
    Public Sub Full_WithPassFile_TheLicenceRefuses_KeyFileError()
        File.WriteAllText(PassFile, "")
        Dim frm As New frmReg
        frm.Show()
        ' With a pass file present the licence check refuses the key, and the window falls back to
        ' Demo.
        Assert.Equal({"Key file error.Please contact support for assistance"}, Answering(Sub() frm.optFull.Checked = True))
        Assert.True(frm.optDemo.Checked)
    End Sub

    <Fact>
    Public Sub ActivationKey_ShowsTheProductId_MovesOnAfter8_RefusesEmptyBoxAndTypedKey()
        Dim frm As New frmReg
        frm.Show()
        ' Choosing Full without a pass file asks for the key and fills the product ID.
        Assert.Equal({"please enter the activation key"}, Answering(Sub() frm.optFull.Checked = True))
        ' Product code, drive serial, last four characters of the disk serial.
        Assert.Matches("^CCNA125-0001[0-9]+\S{4}$", frm.txtProduct.Text)
        Assert.Equal("Submit", frm.cmdNext.Text)
        ' Eight characters in a box move the focus to the next box.
        frm.TextBox1.Text = "ABCD1234"
        Assert.True(frm.TextBox2.Focused)
        frm.TextBox2.Text = "EFGH5678"
        frm.TextBox3.Text = "IJKL9012"
        ' The fourth box is still empty, so the key counts as not entered.
        Assert.Equal({"Please enter the Activation Key"}, Answering(AddressOf frm.cmdNext.PerformClick))
        frm.TextBox4.Text = "MNOP3456"
        Assert.True(frm.cmdNext.Focused)
        Assert.Equal({"Please check the Activation Key"}, Answering(AddressOf frm.cmdNext.PerformClick))
        Assert.False(File.Exists(PassFile))
    End Sub

    <Fact>
    Public Sub RequestOnline_NoKeyServed_ShowsTheFilledForm_ContinueSaysNoKey()
        Dim email As frmEmail = RequestOnline()
        ' The main window hides while the request form is shown.
        Assert.False(Program.Forms.frmReg.Visible)
        ' The page's productid field is prefilled with the same ID the main window computes.
        Assert.Equal(Program.Forms.frmReg.GetProdID(), email.WebBrowser1.Document.GetElementById("productid").GetAttribute("value"))
        Assert.Equal({"Please request for the activation key first using above form"}, Answering(AddressOf email.cmdActFullVer.PerformClick))
        Assert.False(File.Exists(PassFile))
    End Sub

    <Fact>
    Public Sub RequestOnline_SubmitPostsTheForm_AndShowsTheReply_ThenPrintToFileAsksForTheForm()
        Dim email As frmEmail = RequestOnline()
        ' The page's boxes are in this order: product ID, order reference, e-mail, as the posted
        ' fields confirm.
        Dim page As List(Of TextBox) = email.WebBrowser1.pnlFields.Controls.OfType(Of TextBox)().ToList()
        Dim pid As String = page(0).Text
        page(1).Text = "ORD-1234"
        page(2).Text = "user@example.com"
        ' The folder where the local web server records each request it receives, relative to the
        ' test output folder.
        Dim posts As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../../stubs/webserver/posts")
        Dim before As String() = Directory.GetFiles(posts)
        email.WebBrowser1.pnlFields.Controls.OfType(Of Button)().Single().PerformClick()
        ' Exactly one new file must appear, the single POST made by the page's button.
        Dim post As String = File.ReadAllText(Directory.GetFiles(posts).Except(before).Single())
        Assert.Contains("Method: POST" & vbLf & "URL: http://www.dalnofen.com/submit3.php", post)
        Assert.Contains("  productid: " & pid & vbLf & "  Orderid: ORD-1234" & vbLf & "  email: user@example.com" & vbLf, post)
        Assert.StartsWith("Activation key request received.", email.WebBrowser1.txtPage.Text)
        ' After submitting, the page holds the server's reply, not the form, so print-to-file asks
        ' for the form.
        Assert.Equal({"Please go to Online activation form and then use this option"}, Answering(AddressOf email.cmdPrintToFile.PerformClick))
    End Sub

    <Fact>
    Public Sub PrintToFile_FromThePage_ChecksTheValues_WritesProductCode_OpensIt()
        Dim email As frmEmail = RequestOnline()
        Dim page As List(Of TextBox) = email.WebBrowser1.pnlFields.Controls.OfType(Of TextBox)().ToList()
        ' Four identical characters fail the order reference check before the e-mail is looked at.
        page(1).Text = "aaaa"
        Assert.Equal({"All characters in Order Reference Number cannot be same"}, Answering(AddressOf email.cmdPrintToFile.PerformClick))
        page(1).Text = "ORD-1234"
        page(2).Text = "user@examplecom"
        Assert.Equal({"Please check the email id"}, Answering(AddressOf email.cmdPrintToFile.PerformClick))
        page(2).Text = "user@example.com"
        File.Delete(ProductCode)
        Dim notepad As String = FakeProgram("notepad")
        Assert.StartsWith("Details written to file", Answering(AddressOf email.cmdPrintToFile.PerformClick, "Yes").Single())
        Dim text As String = File.ReadAllText(ProductCode)
        Assert.Contains("E-mail ID:user@example.com" & vbCrLf & "Order Reference Number:ORD-1234" & vbCrLf & "Product ID:" & page(0).Text & vbCrLf, text)
        ' Country and language come from kernel32 (its stand-in answers from this machine's locale).
        Assert.Matches("Country: \S.*\r\nLocale Language: \S", text)
        Assert.Equal(ProductCode, ArgsOf(notepad).Replace("\", "/"))
    End Sub

    <Fact>
    Public Sub PrintToFile_FromManualActivation_ChecksInTurn_WritesProductCode()
        ' The default instance, so Dispose closes it at the end.
        Dim print As frmPrint = Program.Forms.frmPrint
        print.lblPid.Text = Program.Forms.frmReg.GetProdID()
        print.Show()
        For Each c As String() In New String()() {New String() {"", "", "Please enter the Order reference Number"},
                                   New String() {New String("1"c, 31), "", "Order Reference Number cannot be greater than 30 digits"},
                                   New String() {print.lblPid.Text, "", "Product id and Order Reference Number cannot be same"},
                                   New String() {"ORD 77", "", "Please check the Order Reference Number"},
                                   New String() {"7777", "", "All characters in Order Reference Number cannot be same"},
                                   New String() {"ORD-77", "", "Please enter the E-mail id"},
                                   New String() {"ORD-77", "a@b.cd", "E-mail id cannot be less than 8 characters"},
                                   New String() {"ORD-77", New String("a"c, 50) & "@example.com", "E-mail id cannot be greater than 60 characters"},
                                   New String() {"ORD-77", "user@@example.com", "Please check the E-mail id"}}
            print.TextBox1.Text = c(0)
            print.TextBox2.Text = c(1)
            Assert.Equal({c(2)}, Answering(AddressOf print.cmdPrintFile.PerformClick))
        Next
        print.TextBox2.Text = "buyer@example.org"
        File.Delete(ProductCode)
        ' Answered No; the file is written all the same.
        Assert.StartsWith("Details written to file", Answering(AddressOf print.cmdPrintFile.PerformClick, "No").Single())
        Assert.Contains("E-mail ID:buyer@example.org" & vbCrLf & "Order Reference Number:ORD-77" & vbCrLf & "Product ID:" & print.lblPid.Text & vbCrLf, File.ReadAllText(ProductCode))
    End Sub

    <Fact>
    Public Sub Buy_ExplorerOpensTheShopPage_NoGoesBackToDemo()
        Dim frm As New frmReg
        frm.Show()
        Dim explorer As String = FakeProgram("explorer.exe")
        ' "Yes" hands the shop page to explorer.exe.
        Assert.StartsWith("You will be now directed", Answering(Sub() frm.optPurchase.Checked = True, "Yes").Single())
        Assert.Equal("http://www.calsato.com/cisco/ccna/exam-details.htm", ArgsOf(explorer))
        frm.optDemo.Checked = True
        Answering(Sub() frm.optPurchase.Checked = True, "No")
        Assert.True(frm.optDemo.Checked)
    End Sub

    <Fact>
    Public Sub Exit_FromTheRequestAndManualForms_BackToTheMainWindow()
        Dim email As frmEmail = RequestOnline()
        email.cmdExit.PerformClick()
        Assert.True(email.IsDisposed AndAlso Program.Forms.frmReg.Visible)
        Dim print As frmPrint = Program.Forms.frmPrint
        print.Show()
        ' The main window is hidden first, so the assertion proves that Exit shows it again.
        Program.Forms.frmReg.Hide()
        print.cmdExit.PerformClick()
        Assert.True(print.IsDisposed AndAlso Program.Forms.frmReg.Visible)
    End Sub

    <Fact>
    Public Sub ValidationRules_Email_OrderCharacters_CountChars()
        Dim f As New frmEmail
        Assert.True(f.IsValidEmail("user@example.com"))
        Assert.True(f.IsValidEmail("first.last-1@mail.example.org"))
        For Each bad As String In {"userexample.com", "user@example", "a@b@example.com", "user@.example.com", "user.@example.com",
                                   "user@example..com", "user@example.com.", "us er@example.com", "user@exa#mple.com"}
            Assert.False(f.IsValidEmail(bad), bad)
        Next
        Assert.True(f.ValidateString("ORD-12_ab"))
        Assert.False(f.ValidateString("ORD 12"))
        Assert.False(f.ValidateString("ORD#12"))
        ' The count is case-sensitive: "aAa" holds two lowercase a's, and "ORD-1001" holds two
        ' zeros.
        Assert.Equal(2, f.CountChars("ORD-1001", "0"))
        Assert.Equal(2, f.CountChars("aAa", "a"))
        Assert.Equal(0, f.CountChars("", "a"))
        f.Dispose()
    End Sub

    ' Opens the online request form the way the main window's button does (the key download is refused).
    Private Shared Function RequestOnline() As frmEmail
        Program.Forms.frmReg.Show()
        ' No box at all is expected: the refused download opens the request form silently.
        Assert.Empty(Answering(AddressOf Program.Forms.frmReg.cmdActivate.PerformClick))
        Assert.True(Program.Forms.frmEmail.Visible)
        Return Program.Forms.frmEmail
    End Function

    ' Puts a program of this name first on PATH; it writes its arguments to the file whose path is
    ' returned (the notepad and explorer.exe stand-ins would open windows).
    Private Shared Function FakeProgram(ByVal name As String) As String
        ' One folder per test process, so parallel runs do not share argument files.
        Dim dir As String = Path.Combine(Path.GetTempPath(), "regtests-" & Process.GetCurrentProcess().Id)
        Directory.CreateDirectory(dir)
        Dim args As String = Path.Combine(dir, name & ".args")
        ' A stale file from an earlier call is removed, so ArgsOf waits for this run's arguments.
        File.Delete(args)
        ' The shell script writes its arguments, joined by spaces, into the .args file.
        File.WriteAllText(Path.Combine(dir, name), "#!/bin/sh" & vbLf & "printf '%s' ""$*"" > '" & args & "'" & vbLf)
        Process.Start("chmod", "+x " & Path.Combine(dir, name)).WaitForExit()
        ' The folder is put first on PATH only once, however many programs are faked.
        If Not Environment.GetEnvironmentVariable("PATH").StartsWith(dir) Then
            Environment.SetEnvironmentVariable("PATH", dir & ":" & Environment.GetEnvironmentVariable("PATH"))
        End If
        Return args
    End Function

    ' The arguments the fake program got (Shell does not wait for it).
    Private Shared Function ArgsOf(ByVal args As String) As String
        ' Polls up to 50 × 100 ms, 5 s in all, for a non-empty file. If it never appears, the read
        ' throws and the test fails.
        For i As Integer = 1 To 50
            If File.Exists(args) AndAlso New FileInfo(args).Length > 0 Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Return File.ReadAllText(args)
    End Function

    ' Ends this process's children from ExamSim still running after a minute (an exam program stopped
    ' on a box of its own), so the test fails instead of waiting.
    Private Shared Function Watchdog() As Threading.Timer
        Dim self As String = CStr(Process.GetCurrentProcess().Id)
        ' Due after 60000 ms with an infinite period, so it fires once.
        Return New Threading.Timer(Sub(s)
                                       For Each d As String In Directory.GetDirectories("/proc")
                                           Try
                                               ' Field 3 of /proc/<pid>/stat, counting from 0, is
                                               ' the parent process ID. Processes that end during
                                               ' the scan throw and are skipped by the empty Catch.
                                               If File.ReadAllText(d & "/stat").Split(" "c)(3) = self AndAlso File.ReadAllText(d & "/cmdline").Contains("ExamSim") Then
                                                   Process.GetProcessById(CInt(Path.GetFileName(d))).Kill()
                                               End If
                                           Catch
                                           End Try
                                       Next
                                   End Sub, Nothing, 60000, Threading.Timeout.Infinite)
    End Function
End Class
