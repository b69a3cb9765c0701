Imports System.IO
Imports System.Reflection
Imports MiveMex

''' <summary>
''' Start-up, single- and multi-user log-in, the administrator options, user accounts, log-out, the
''' exits with their posts and the crash report, driven through the program's forms as frmmain
''' opens them after a valid licence. Message boxes and dialogs are answered from a timer.
''' The exit posts need the stand-in web server (run.sh test starts it and sets http_proxy).
''' </summary>
Public Class LoginTests
    Implements IDisposable

    ''' <summary>
    ''' Binding flags for reaching the forms' and the application's non-public instance members by
    ''' reflection, such as validate_useract and MyApplication_UnhandledException.
    ''' </summary>
    Private Const Hidden As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
    ''' <summary>
    ''' Texts of the message boxes that the Answer steps pressed, in the order they appeared; tests
    ''' compare the whole list, so each test starts from an empty one.
    ''' </summary>
    Private ReadOnly shown As New List(Of String)

    ''' <summary>
    ''' Each test starts with the program database open and with no form left over from an earlier
    ''' test.
    ''' </summary>
    Public Sub New()
        OpenProgramDb()
        DisposeForms()
    End Sub

    ''' <summary>
    ''' Undoes what the tests add: any account after the two seeded ones (candid 1 and 2), every
    ''' remembered password, and every single-user name after row 1.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        DisposeForms()
        ' candid 1 and 2 are the seeded admin and student accounts that the multi-user tests
        ' expect to find.
        Sql("delete from multiuser_login where candid > 2")
        Sql("update multiuser_login set rempasswd=0")
        Sql("delete from Singuser_login where ID > 1")
        ' The forms leave readers open (frmmode's fetch_admindet), which keep the database locked
        ' for other connections until they are collected.
        GC.Collect()
        ' Finalizers must finish before the next test opens the database, or the readers that are
        ' still open would keep it locked.
        GC.WaitForPendingFinalizers()
    End Sub

    <Fact>
    Public Sub SingleUserLogin_StoresTheNameAndOpensTheModeScreen()
        ' The single-user log-in form is shown as frmmain would show it, and showing it sets the
        ' product ID.
        Dim frm As New frmsingleuser
        frm.Show()
        ' The product ID posted on exit: CodeInfo's code and the drive serial.
        Assert.Matches("^CCNA125-0001\d+$", modcon.StrPid)
        ' A name that is not empty and not a guest name is stored as a new row and becomes the
        ' current single user.
        frm.txtuname.Text = "alice"
        frm.butenter.PerformClick()
        Assert.Equal(1L, Scalar("select count(*) from Singuser_login where User_Name='alice'"))
        Assert.Equal("alice", modcon.gstrsuser)
        ' Pressing Enter disposes the log-in form, and the form is hidden as well.
        Assert.True(frm.IsDisposed)
        ' The log-in window leaves the screen too.
        Assert.False(frm.Visible)
        ' Single() also proves that exactly one mode screen was opened.
        Assert.True(Application.OpenForms.OfType(Of frmmode)().Single().Visible)
    End Sub

    <Fact>
    Public Sub SingleUserLogin_RefusesAnEmptyNameAndNeverStoresGuest()
        ' The row count is taken first, so the test does not depend on the names earlier tests
        ' left behind.
        Dim rows As Object = Scalar("select count(*) from Singuser_login")
        Dim frm As New frmsingleuser
        frm.Show()
        frm.txtuname.Text = ""
        ' Drive presses Enter while the Answer step presses OK on the box that appears and records
        ' its text.
        Drive(Sub() frm.butenter.PerformClick(), Answer("OK", shown))
        Assert.Equal({"User Name cannot be empty,Please enter user name"}, shown)
        ' An empty name stops the log-in, so no mode screen opens.
        Assert.Empty(Application.OpenForms.OfType(Of frmmode)())
        ' The mixed case shows that the guest check ignores case; the guest still reaches the mode
        ' screen but no row is added.
        frm.txtuname.Text = "gUEST"
        frm.butenter.PerformClick()
        Assert.Equal(rows, Scalar("select count(*) from Singuser_login"))
        Assert.Single(Application.OpenForms.OfType(Of frmmode)())
    End Sub

    <Fact>
    Public Sub Profile_PrefillsTheNameFromItsNameLine()
        ' Profile.txt sits in the folder that App_path_profile returns; the Finally block deletes
        ' it so that later tests see the default name again.
        Dim profile As String = Path.Combine(CStr(modcon.App_path_profile()), "Profile.txt")
        Try
            ' With no Profile.txt the name box shows Guest.
            Assert.Equal("Guest", LoadedName())
            ' The key only has to contain "Name"; the last such line wins; Email is not used.
            File.WriteAllText(profile, "Email: a@b.c" & vbCrLf & "Name: Bob" & vbCrLf & "UserName:  Alice  " & vbCrLf)
            ' "UserName:  Alice  " wins over the earlier "Name: Bob" line, and its value is
            ' trimmed of spaces.
            Assert.Equal("Alice", LoadedName())
            File.WriteAllText(profile, "Email: a@b.c" & vbCrLf)
            ' A profile that has no Name line leaves the box empty rather than falling back to
            ' Guest.
            Assert.Equal("", LoadedName())
        Finally
            File.Delete(profile)
        End Try
    End Sub

    <Fact>
    Public Sub AdvancedOptions_AreReadWhenTheDatabaseOpensAndSetTheMultiUserLogin()
        ' The path uses forward slashes so that it matches the form the program builds for
        ' advopt.xml.
        Dim xml As String = (CStr(modcon.App_path()) & "/advopt.xml").Replace("\", "/")
        ' The placeholders fill b (multi-user), c (create), d (edit) and j, the last flag in the
        ' assertion below; a is the exam number, and e to i are fixed at enabled.
        Dim details As String = "<ExamDetails><a>200-125</a><b>{0}</b><c>{1}</c><d>{2}</d><e>enabled</e><f>enabled</f>" &
                                "<g>enabled</g><h>enabled</h><i>enabled</i><j>{3}</j></ExamDetails>"
        Try
            ' Only the last ExamDetails counts. Create and edit store False for "enabled".
            File.WriteAllText(xml, "<A>" & String.Format(details, "no", "x", "x", "x") &
                                   String.Format(details, "yes", "enabled", "disabled", "off") & "</A>")
            ' Opened afresh as at start-up; the earlier connection is closed so that a reader left
            ' open on it cannot keep the database locked.
            modcon.con.Close()
            ' Reopening the database reads advopt.xml again and rewrites advanceopt_det, as at
            ' start-up.
            modcon.procto_accdatabase()
            ' The flags follow the tags b, c, d, e to i, then j. With c=enabled and d=disabled,
            ' create comes out False and edit True; j=off gives False for the review flag.
            Assert.Equal({True, False, True, True, True, True, True, True, False},
                         {gblnmuser, gblncruser, gblnedituser, gblndislmode, gblnenafexam, gblndisexconf, gblndisares, gblnemailrep, gblndisreview})
            ' The options are stored as one row keyed by the exam number, with multiuser set from
            ' b=yes.
            Assert.Equal(1L, Scalar("select count(*) from advanceopt_det where examnum='200-125' and multiuser=1"))
            ' frmmain then opens the multi-user log-in, whose buttons follow the flags.
            Dim frm As New frmmultiuserlogin
            ' The form reads the flags when it is shown, so create is disabled and edit is
            ' enabled.
            frm.Show()
            Assert.False(frm.butcruseract.Enabled)
            Assert.True(frm.butedituseract.Enabled)
            ' Without the file the stored options go and multi-user mode is off.
            File.Delete(xml)
            ' Reopening with the file gone clears advanceopt_det and turns multi-user mode off.
            modcon.con.Close()
            modcon.procto_accdatabase()
            Assert.False(gblnmuser)
            Assert.Equal(0L, Scalar("select count(*) from advanceopt_det"))
        Finally
            File.Delete(xml)
            ' Every flag is reset here except gblnmuser, which the reopen without the file has
            ' already set to False.
            gblncruser = False : gblnedituser = False : gblndislmode = False : gblnenafexam = False
            gblndisexconf = False : gblndisares = False : gblnemailrep = False : gblndisreview = False
        End Try
    End Sub

    <Fact>
    Public Sub MultiUserLogin_RecallsThePasswordAndOpensTheModeScreenWithTheEmail()
        ' Marking the student account as remembered makes the form fill in its password when that
        ' name is chosen.
        Sql("update multiuser_login set rempasswd=1 where candname='student'")
        Dim frm As New frmmultiuserlogin
        frm.Show()
        ' The drop-down lists the seeded accounts in the order admin, then student.
        Assert.Equal({"admin", "student"}, frm.cbousername.Items.Cast(Of Object)().Select(Function(o) CStr(o)))
        ' Choosing a remembered user fills in the stored password and ticks Remember.
        frm.cbousername.SelectedItem = "student"
        Assert.Equal("student1", frm.txtpasswd.Text)
        Assert.True(frm.chkrempass.Checked)
        frm.chkrempass.Checked = False
        frm.butenter.PerformClick()
        Assert.Equal("student", modcon.gstrmuser)
        ' The e-mail of the account is kept for the mode screen.
        Assert.Equal("student@example.com", modcon.gstremailid)
        Assert.False(CBool(Scalar("select rempasswd from multiuser_login where candname='student'")))
        Assert.Single(Application.OpenForms.OfType(Of frmmode)())
        Assert.True(frm.IsDisposed)
        Assert.False(frm.Visible)
    End Sub

    <Fact>
    Public Sub MultiUserLogin_RefusesAWrongPasswordOrNoUser()
        ' The first Enter has no user chosen; the second uses a wrong password for student.
        Dim frm As New frmmultiuserlogin
        frm.Show()
        Drive(Sub() frm.butenter.PerformClick(), Answer("OK", shown))
        frm.cbousername.SelectedItem = "student"
        frm.txtpasswd.Text = "student2"
        Drive(Sub() frm.butenter.PerformClick(), Answer("OK", shown))
        Assert.Equal({"Please select the user name from dropdown list to login", "Enter correct password of a user"}, shown)
        ' A wrong password empties the password box.
        Assert.Equal("", frm.txtpasswd.Text)
        Assert.Empty(Application.OpenForms.OfType(Of frmmode)())
    End Sub

    <Fact>
    Public Sub CreateUser_AsksTheAdministratorPasswordAndAddsTheAccount()
        ' The create button follows gblncruser when the form is shown, so the flag is reset
        ' straight after Show and the button stays enabled.
        gblncruser = True
        Dim frm As New frmmultiuserlogin
        frm.Show()
        gblncruser = False
        ' The steps run in order: the first administrator prompt gets the student's password and
        ' is refused, the second gets the right one, the create form is filled and submitted, and
        ' the closing question is answered No.
        Drive(Sub() frm.butcruseract.PerformClick(),
              Admin("student1"),
              Answer("OK", shown),
              Admin("admin"),
              OnForm(Of frmcreateuseracount)(Sub(c)
                                                 c.txtcandname.Text = "carol" : c.txtemailid.Text = "carol@example.com"
                                                 c.txtpasswd.Text = "carol1" : c.butcreateuseract.PerformClick()
                                             End Sub),
              Answer("No", shown))
        Assert.Equal("Invalid administrator password", shown(0))
        Assert.StartsWith("User account created successfully", shown(1))
        ' carol becomes candid 3, the next number after the two seeded accounts, and the row keeps
        ' the name, e-mail and password as typed.
        Assert.Equal(3L, Scalar("select candid from multiuser_login where candname='carol' and emailid='carol@example.com' and passwd='carol1'"))
        ' "No" returns to the log-in form, which lists the new user once the list gets the focus.
        Assert.True(frm.Visible)
        ' The drop-down is filled again when it gets the focus.
        frm.cbousername.Focus()
        Assert.Contains("carol", frm.cbousername.Items.Cast(Of Object)().Select(Function(o) CStr(o)))
    End Sub

    <Fact>
    Public Sub CreateUser_ChecksNameEmailAndPassword()
        ' Each row holds a name, an e-mail, a password and the one message expected, and each row
        ' breaks a single rule.
        Dim frm As New frmcreateuseracount
        Dim cases(,) As String = {
            {"", "a@b.c", "p", "Candidate name cannot be blank"},
            {"abcdefghijk", "a@b.c", "p", "Candidate name cannot be more than 10 characters"},
            {"bob", "", "p", "email-id cannot be blank"},
            {"bob", "bob.example.com", "p", "@ symbol to be used atleast once"},
            {"bob", "b.o@a.b.c", "p", "for email-id maximumm two dots are allowed"},
            {"bob", "b@a.b.c", "", "Password cannot be blank"},
            {"bob", "b@a.b.c", "123456789", "Password cannot be more than 8 characters"}}
        ' validate_useract is private and returns True only when every field passes.
        Dim validate As MethodInfo = GetType(frmcreateuseracount).GetMethod("validate_useract", Hidden)
        For i As Integer = 0 To cases.GetUpperBound(0)
            frm.txtcandname.Text = cases(i, 0) : frm.txtemailid.Text = cases(i, 1) : frm.txtpasswd.Text = cases(i, 2)
            ' shown is cleared for each case so that exactly one message is matched per row.
            shown.Clear()
            ' ok starts True, so Assert.False can only pass if the call really returned False.
            Dim ok As Boolean = True
            Drive(Sub() ok = CBool(validate.Invoke(frm, Nothing)), Answer("OK", shown))
            Assert.False(ok, cases(i, 3))
            Assert.Equal({cases(i, 3)}, shown)
        Next
        frm.txtcandname.Text = "abcdefghij" : frm.txtemailid.Text = "b@a.b.c" : frm.txtpasswd.Text = "12345678"
        Assert.True(CBool(validate.Invoke(frm, Nothing)))
    End Sub

    <Fact>
    Public Sub EditUsers_SavesChangedRowsAndDeletesTheSelectedOnes()
        ' Two extra accounts, candid 3 and 4, that Dispose removes afterwards.
        Sql("insert into multiuser_login(candid,candname,emailid,passwd) values(3,'dave','dave@example.com','dave1')")
        Sql("insert into multiuser_login(candid,candname,emailid,passwd) values(4,'erin','erin@example.com','erin1')")
        ' As with create, the edit button follows the flag read when the form is shown.
        gblnedituser = True
        Dim frm As New frmmultiuserlogin
        frm.Show()
        gblnedituser = False
        Drive(Sub() frm.butedituseract.PerformClick(),
              Admin("admin"),
              OnForm(Of frmeditremoveuseract)(Sub(ed)
                                                  ' Row 1 of the grid is the student account (candid
                                                  ' 2), and cell 2 holds its e-mail.
                                                  ed.dgeditremuseract.Rows(1).Cells(2).Value = "pupil@example.com"
                                                  ed.butedit.PerformClick()
                                              End Sub),
              Answer("OK", shown),
              OnForm(Of frmeditremoveuseract)(Sub(ed)
                                                  ' The current cell is moved to row 2 before rows 2
                                                  ' and 3 (candid 3 and 4) are selected, so both are
                                                  ' selected when Delete is pressed.
                                                  ed.dgeditremuseract.CurrentCell = ed.dgeditremuseract.Rows(2).Cells(1)
                                                  ed.dgeditremuseract.Rows(2).Selected = True
                                                  ed.dgeditremuseract.Rows(3).Selected = True
                                                  ed.butdelete.PerformClick()
                                              End Sub),
              Answer("Yes", shown),
              OnForm(Of frmeditremoveuseract)(Sub(ed) ed.butclose.PerformClick()))
        ' The delete question is asked once for both selected rows.
        Assert.Equal({"User account updated successfully", "Do you want to delete a row"}, shown)
        Assert.Equal("pupil@example.com", Scalar("select emailid from multiuser_login where candid=2"))
        ' Both adjacent selected rows go.
        Assert.Equal(0L, Scalar("select count(*) from multiuser_login where candid in (3,4)"))
        ' The student's e-mail is put back, since Dispose only removes extra accounts.
        Sql("update multiuser_login set emailid='student@example.com' where candid=2")
    End Sub

    <Fact>
    Public Sub Logout_ReturnsFromTheModeScreenToTheLoginOfTheModeInUse()
        ' With gblnmuser False, logging out goes back to the single-user log-in.
        Dim mode As New frmmode
        mode.Show()
        mode.mnulogout.PerformClick()
        Assert.True(mode.IsDisposed)
        Assert.True(Application.OpenForms.OfType(Of frmsingleuser)().Single().Visible)
        ' With gblnmuser True, logging out goes back to the multi-user log-in, and the Finally
        ' block puts the single-user default back.
        gblnmuser = True
        Try
            mode = New frmmode
            mode.Show()
            mode.mnulogout.PerformClick()
            Assert.True(mode.IsDisposed)
            Assert.True(Application.OpenForms.OfType(Of frmmultiuserlogin)().Single().Visible)
        Finally
            gblnmuser = False
        End Try
    End Sub

    <Fact>
    Public Sub Exits_PostTheProductIdAndHostName()
        Dim frm As New frmsingleuser
        frm.Show()
        ' The post body is expected to carry the product ID and the host name as DNS resolves it;
        ' carriage returns are removed before comparing, so line endings do not matter.
        Dim body As String = "productidvalue: " & modcon.StrPid & vbLf & "  hname: " & Net.Dns.GetHostEntry(Net.Dns.GetHostName()).HostName
        ' Exit on the single-user form posts and then disposes the form.
        Assert.Contains(body, Posted("www.registration.example_myphp.php", Sub() frm.butexit.PerformClick()).Replace(vbCr, ""))
        Assert.True(frm.IsDisposed)
        Dim mode As New frmmode
        mode.Show()
        Assert.Contains(body, Posted("www.registration.example_myphp.php", Sub() mode.mnuext.PerformClick()).Replace(vbCr, ""))
        ' The multi-user log-in asks first and posts nothing. It sets the product ID that the mode screen's exit posts.
        modcon.StrPid = ""
        Dim muser As New frmmultiuserlogin
        muser.Show()
        ' "No" keeps the multi-user log-in open; "Yes" disposes it; neither answer posts anything.
        Assert.Null(Posted("", Sub() Drive(Sub() muser.butexit.PerformClick(), Answer("No", shown))))
        Assert.False(muser.IsDisposed)
        Assert.Null(Posted("", Sub() Drive(Sub() muser.butexit.PerformClick(), Answer("Yes", shown))))
        Assert.True(muser.IsDisposed)
        mode = New frmmode
        mode.Show()
        ' The mode screen posts the same body even though StrPid was emptied, so the multi-user
        ' log-in has set it again.
        Assert.Contains(body, Posted("www.registration.example_myphp.php", Sub() mode.mnuext.PerformClick()).Replace(vbCr, ""))
    End Sub

    <Fact>
    Public Sub CrashReport_IsLoggedAndSentOnYes()
        ' The crash handler writes its report to this log file under the common application data
        ' folder.
        Dim log As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "MiveMexs.com/ITESetup/ITELogFile.log")
        ' My.Application is reached through the program's own MyProject, not through the test
        ' assembly's.
        Dim app As Object = Global.MiveMex.My.MyProject.Application
        Dim handler As MethodInfo = app.GetType().GetMethod("MyApplication_UnhandledException", Hidden)
        ' The handler is given an exception with a known title so that it can be found in the log
        ' and in the post.
        Dim args As New Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs(True, New InvalidOperationException("crash test i4"))
        ' Yes sends the report, then OK closes the "Report Sent." box.
        Dim post As String = Posted("www.errorreports.example_SendLogFile.php",
                                    Sub() Drive(Sub() handler.Invoke(app, {app, args}), Answer("Yes", shown), Answer("OK", shown)))
        Assert.Equal({"An unexcpected error occured. Application will be terminated. Do you want to send report?", "Report Sent."}, shown)
        ' The WMI stand-in answers the OS version and width.
        Dim bits As String = "OS bits: " & If(Environment.Is64BitOperatingSystem, "64", "32") & "-bit"
        Assert.Contains("Title: crash test i4", File.ReadAllText(log))
        Assert.Contains(bits, File.ReadAllText(log))
        Assert.Matches("OS Version: \d+\.\d+\S* SP 0\.0", File.ReadAllText(log))
        ' The post carries the log contents under a "log:" field, with the same title and OS width
        ' as the log file.
        Assert.Contains("log:", post)
        Assert.Contains("Title: crash test i4", post)
        Assert.Contains(bits, post)
    End Sub

    ' --- helpers ---

    ' Disposing raises no closing event, so no exit post is sent.
    Private Shared Sub DisposeForms()
        ' The form list is copied first, because disposing a form removes it from
        ' Application.OpenForms during the loop.
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            f.Dispose()
        Next
    End Sub

    ''' <summary>
    ''' Reads the name that frmsingleuser puts in its box from Profile.txt when it is shown.
    ''' </summary>
    Private Shared Function LoadedName() As String
        Dim frm As New frmsingleuser
        frm.Show()
        LoadedName = frm.txtuname.Text
        frm.Dispose()
        ' The form leaves Profile.txt open; collecting closes it so the test can write it again.
        GC.Collect()
        GC.WaitForPendingFinalizers()
    End Function

    ' Runs SQLite SQL on the program's own connection (the one the forms use).
    Private Shared Sub Sql(ByVal text As String)
        ' Using the same connection avoids the locks that a second connection would meet; each
        ' command is disposed after it runs.
        Using cmd As New Mono.Data.Sqlite.SqliteCommand(text, modcon.con.Db)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ' Runs a job and returns the text of the one post it sends whose file name holds the name, or
    ' Nothing when it sends none. Application.Exit leaves a quit message, which DoEvents takes.
    Private Shared Function Posted(ByVal name As String, ByVal job As Action) As String
        ' Walks up from the test output folder until a folder containing stubs/webserver is found.
        Dim dir As String = AppDomain.CurrentDomain.BaseDirectory
        While Not Directory.Exists(Path.Combine(dir, "stubs/webserver"))
            dir = Path.GetDirectoryName(dir.TrimEnd("/"c))
        End While
        dir = Path.Combine(dir, "stubs/webserver/posts")
        Directory.CreateDirectory(dir)
        ' The files already there are noted so that only the files this job adds are counted.
        Dim before As New HashSet(Of String)(Directory.GetFiles(dir))
        job()
        Application.DoEvents()
        Dim added = Directory.GetFiles(dir).Where(Function(f) Not before.Contains(f)).ToArray()
        ' A job that sends nothing returns Nothing; more than one new file fails the test.
        If added.Length = 0 Then Return Nothing
        Assert.Single(added)
        ' The file name must contain the name given, and an empty name matches any file.
        Assert.Contains(name, added(0))
        Return File.ReadAllText(added(0))
    End Function

    ''' <summary>
    ''' Gives a Drive step that acts on the administrator password prompt: it types the password and
    ''' presses OK.
    ''' </summary>
    Private Shared Function Admin(ByVal password As String) As Func(Of Form, Boolean)
        Return OnForm(Of frmadminlogin)(Sub(a)
                                            a.txtpasswd.Text = password
                                            a.butok.PerformClick()
                                        End Sub)
    End Function
End Class
