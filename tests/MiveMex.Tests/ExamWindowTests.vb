Imports System.Drawing
Imports System.IO
Imports System.Reflection
Imports MiveMex

''' <summary>The exam window (frmexam) on the sample exam, opened as the mode screen opens it. Exam1 starts
''' QId 1 (S, with the exhibit exhibit1.png), 2 (M), 3 (TL: sub-question 1 is S, 2 is M).</summary>
Public Class ExamWindowTests
    Implements IDisposable

    ''' <summary>
    ''' Combining NonPublic with Public lets one lookup reach the form's private handlers and fields
    ''' as well as public ones.
    ''' </summary>
    Private Const Hidden As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public
    ''' <summary>
    ''' Collects the texts of the message boxes answered during a test, in the order they appeared,
    ''' for comparison at the end.
    ''' </summary>
    Private ReadOnly shown As New List(Of String)

    ''' <summary>
    ''' Only the database is opened here; the tables each test writes to are cleared afterwards in
    ''' Dispose.
    ''' </summary>
    Public Sub New()
        OpenProgramDb()
    End Sub

    ''' <summary>
    ''' Disposing all open forms, including grade and dialog windows a test leaves behind, means the
    ''' next access to a My.Forms default instance creates a new one.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f In Application.OpenForms.Cast(Of Form)().ToList()
            f.Dispose()
        Next
        ' Saved answers, notes, both bookmark tables, incorrect-question lists and the queues are
        ' emptied because every test writes to the same sample database.
        For Each t In {"AnsSelected", "User_Notes", "BookMarkExam", "BookMark", "incorrectques", "incorrectquesexam", "QuestIds", "AnsIds"}
            Exec("delete from " & t)
        Next
        ' Testlet selections and scores are zeroed rather than deleted, since those rows belong to
        ' the sample data.
        Exec("update Testlet_ScAns set AnsSel=0")
        Exec("update Testlet_ScsubQus set score=0")
        ' Colour, screen mode and review flags live in shared module state and would otherwise
        ' carry into later tests in the same process.
        modcon.gstrfontcolor = "" : modcon.gstrscreenmode = ""
        modcon.gblnrevbookmarkques = False : modcon.gblnrevunans = False : modcon.gblnrevincorrectques = False
    End Sub

    ''' <summary>Queues the first questions and shows the exam window: exam mode as frmmode does (Exam1), learn
    ''' mode as frmsettings does (DemoQuest).</summary>
    Private Shared Function Sit(ByVal examMode As Boolean, ByVal count As Short, Optional ByVal minutes As Short = 30,
                                Optional ByVal randomAnswers As Boolean = False) As frmexam
        ' The queues are emptied before fetching so only this sitting's questions are shown.
        Exec("delete from QuestIds")
        Exec("delete from AnsIds")
        ' These globals are set before the fetch and before the form is shown, so the form reads
        ' the mode, totals and time limit of this sitting.
        modcon.gblnExamMode = examMode
        modcon.gblnResOpen = False : modcon.gblnrevbutclk = False
        modcon.gstrExamName = "CCNA Routing and Switching-200-125 Practice Tests"
        modcon.gintExTotQues = count : modcon.gintDerMaxScore = count : modcon.gintExamTime = minutes
        ' Exam mode draws from Questions and learn mode from DemoQuest, both in stored order from
        ' QId 1; only the answer order can be shuffled.
        modcon.FetchQuest(If(examMode, "Questions", "DemoQuest"), count, False, randomAnswers, 1)
        ' The My.Forms default instance is used; since Dispose disposes it, each test gets a fresh
        ' window.
        Dim f As frmexam = MiveMex.My.MyProject.Forms.frmexam
        ' The "Exam1" title is what the full-screen test expects back after leaving full screen.
        If examMode Then f.Text = "Exam1"
        f.Show()
        Return f
    End Function

    Private Shared Function Run(ByVal target As Object, ByVal name As String, ParamArray args() As Object) As Object
        ' Invoking by name lets tests call private click and tick handlers directly, passing the
        ' sender and event arguments they expect.
        Return target.GetType().GetMethod(name, Hidden).Invoke(target, args)
    End Function

    ''' <summary>
    ''' Writing the three private countdown fields sets the clock to a chosen time, so one manual
    ''' tick can be checked without waiting.
    ''' </summary>
    Private Shared Sub SetClock(ByVal f As frmexam, ByVal h As Short, ByVal m As Short, ByVal s As Short)
        GetType(frmexam).GetField("mintExamHrs", Hidden).SetValue(f, h)
        GetType(frmexam).GetField("mintExamMins", Hidden).SetValue(f, m)
        GetType(frmexam).GetField("mintExamSec", Hidden).SetValue(f, s)
    End Sub

    ''' <summary>The answer numbers (Tag) of the checked boxes in order, or of all boxes as shown.</summary>
    Private Shared Function Tags(ByVal boxes As IEnumerable(Of ButtonBase), Optional ByVal checkedOnly As Boolean = True) As List(Of Long)
        ' Checked is read by late binding because ButtonBase lacks it while the radio buttons and
        ' check boxes passed here both have it; Val turns the Tag into the answer number.
        Dim values = boxes.Where(Function(b) Not checkedOnly OrElse CBool(CObj(b).Checked)).Select(Function(b) CLng(Val(b.Tag)))
        ' Checked tags are sorted so a set of picks compares equal regardless of layout, while the
        ' all-boxes list keeps display order to compare against the queued answer order.
        Return If(checkedOnly, values.OrderBy(Function(v) v), values).ToList()
    End Function

    ''' <summary>Checks exactly the boxes with these answer numbers, as the user's clicks would.</summary>
    Private Shared Sub Pick(ByVal boxes As IEnumerable(Of ButtonBase), ParamArray tagValues() As Long)
        For Each b In boxes
            ' Boxes not listed are unchecked, so calling with no numbers clears every pick.
            CObj(b).Checked = tagValues.Contains(CLng(Val(b.Tag)))
        Next
    End Sub

    Private Shared Function Posts() As String()
        ' Lists the stub web server's posts folder five directories above the test output; tests
        ' diff listings taken before and after an action to find the one new post.
        Return Directory.GetFiles(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../../stubs/webserver/posts"))
    End Function

    <Fact>
    Public Sub Answers_SavedOnMovesAndShownAgain_SingleMultipleAndTestlet()
        Dim f = Sit(True, 3, randomAnswers:=True)
        ' S: the options in the queued (shuffled) order, the exhibit inline.
        Assert.Equal(Column("select AnsId from AnsIds where Qid=1 order by [Index]"), Tags(modcon.rdomcsa, False))
        Assert.True(f.pictestletques.Visible)
        Assert.NotNull(f.pictestletques.Image)
        ' Picks answer 2 on question 1, then answers 1 and 3 on question 2; each Next saves the
        ' question being left.
        Pick(modcon.rdomcsa, 2)
        f.butnext.PerformClick()
        Pick(modcon.chkmcma, 1, 3)
        f.butnext.PerformClick()
        ' TL: one button per sub-question; switching saves the one left.
        Assert.Equal({"1", "2"}, modcon.buttestsimques.Where(Function(b) b IsNot Nothing AndAlso b.Visible).Select(Function(b) b.Text))
        Pick(modcon.rdotestsim, 1)
        ' Switching to sub-question 2 saves sub-question 1's pick before its check boxes are
        ' shown.
        Run(f, "butestsimques_click", modcon.buttestsimques(1), EventArgs.Empty)
        Pick(modcon.chktestsim, 1, 4)
        f.butprev.PerformClick()
        ' Each row is encoded as QId*10+Answer: question 1 answer 2 gives 12, question 2 answers 1
        ' and 3 give 21 and 23.
        Assert.Equal({12L, 21L, 23L}, Column("select QId*10+Answer from AnsSelected order by 1"))
        ' The same encoding by sub-question: sub-question 1 pick 1 gives 11, sub-question 2 picks
        ' 1 and 4 give 21 and 24.
        Assert.Equal({11L, 21L, 24L}, Column("select SubQid*10+AnsSel from Testlet_ScAns where Qid=3 and AnsSel<>0 order by 1"))
        ' Both sub-questions score 1 because those picks are exactly their right options.
        Assert.Equal({1L, 1L}, Column("select score from Testlet_ScsubQus where Qid=3 order by SubQid"))
        ' Going back to question 2 ticks its saved answers 1 and 3 again.
        Assert.Equal({1L, 3L}, Tags(modcon.chkmcma))
        f.butnext.PerformClick()
        Assert.Equal({1L}, Tags(modcon.rdotestsim))
        f.butprev.PerformClick()
        f.butprev.PerformClick()
        ' Two steps back, question 1 shows its saved pick 2.
        Assert.Equal({2L}, Tags(modcon.rdomcsa))
    End Sub

    <Fact>
    Public Sub Navigation_CountsAndEndExamSavesAndOpensTheGrade()
        Dim f = Sit(True, 3)
        ' The first question shows its position and has Previous disabled.
        Assert.Equal("1 of 3", f.lblqidslno.Text)
        Assert.False(f.butprev.Enabled)
        f.butnext.PerformClick()
        f.butnext.PerformClick()
        Assert.Equal("3 of 3", f.lblqidslno.Text)
        ' Next on the last question shows a message instead of moving, then disables Next.
        Drive(Sub() f.butnext.PerformClick(), Answer("OK", shown))
        Assert.Equal("3 of 3", f.lblqidslno.Text)
        Assert.False(f.butnext.Enabled)
        f.butprev.PerformClick()
        f.butprev.PerformClick()
        Assert.Equal("1 of 3", f.lblqidslno.Text)
        Pick(modcon.rdomcsa, 2)
        ' Answering No to ending the exam keeps the window open and saves nothing, even with a
        ' pick made.
        Drive(Sub() f.butexit.PerformClick(), Answer("No", shown))
        Assert.False(f.IsDisposed)
        Assert.Empty(Column("select QId from AnsSelected"))
        ' Answering Yes saves the pick, disposes the exam window and opens exactly one grade
        ' window.
        Drive(Sub() f.butexit.PerformClick(), Answer("Yes", shown))
        Assert.True(f.IsDisposed)
        Assert.False(f.Visible)
        Assert.Single(Application.OpenForms.OfType(Of frmgrade)())
        Assert.Equal({12L}, Column("select QId*10+Answer from AnsSelected"))
        Assert.Equal({"You are at the Last Question", "Do you want to end the exam?", "Do you want to end the exam?"}, shown)
    End Sub

    <Fact>
    Public Sub FileExit_PostsUsageAndEndsWithoutSavingOrGrading()
        Dim f = Sit(True, 3)
        Pick(modcon.rdomcsa, 2)
        Dim before = Posts()
        ' File > Exit ends the program without saving the pick or opening a grade window, but
        ' posts once to the registration URL.
        f.mnuexit.PerformClick()
        ' Application.Exit posts a quit message; a message loop takes it, so take it here before the next test.
        Application.DoEvents()
        Assert.True(f.IsDisposed)
        Assert.Empty(Application.OpenForms.OfType(Of frmgrade)())
        Assert.Empty(Column("select QId from AnsSelected"))
        ' Exactly one new post file must appear.
        Dim post = Posts().Except(before).Single()
        Assert.Contains("URL: http://www.productregistration.example/myphp.php", File.ReadAllText(post))
    End Sub

    <Fact>
    Public Sub Bookmark_SavedOnNextAndTickedAgainOnReturn()
        Dim f = Sit(True, 3)
        ' A tick on question 1 is saved when Next is pressed, the box clears for question 2, and
        ' returning ticks it again; unticking and moving on removes the row.
        f.chkbookmarkques.Checked = True
        f.butnext.PerformClick()
        Assert.False(f.chkbookmarkques.Checked)
        Assert.Equal({1L}, Column("select QId from BookMarkExam"))
        f.butprev.PerformClick()
        Assert.True(f.chkbookmarkques.Checked)
        f.chkbookmarkques.Checked = False
        f.butnext.PerformClick()
        Assert.Empty(Column("select QId from BookMarkExam"))
    End Sub

    <Fact>
    Public Sub Notes_SaveChangeDeleteAndTheIndicator()
        Dim f = Sit(True, 3)
        Dim seen As String = Nothing
        ' The notes dialog saves the text and its confirmation is answered OK, storing the note
        ' against QId 1.
        Drive(Sub() f.butnotes.PerformClick(), OnForm(Of frmnotes)(Sub(n)
                                                                      n.txtnotes.Text = "OSPF"
                                                                      n.butsave.PerformClick()
                                                                  End Sub), Answer("OK", shown))
        Assert.Equal("OSPF", Scalar("select notesfor_ques from User_Notes where Qid=1"))
        f.butnext.PerformClick()
        ' The notes button shows an image only on a question with saved notes: none on question 2,
        ' again on question 1.
        Assert.Null(f.butnotes.Image)
        f.butprev.PerformClick()
        Assert.NotNull(f.butnotes.Image)
        Drive(Sub() f.butnotes.PerformClick(), OnForm(Of frmnotes)(Sub(n)
                                                                      seen = n.txtnotes.Text
                                                                      n.txtnotes.Text = "OSPF wins"
                                                                      n.butsave.PerformClick()
                                                                  End Sub), Answer("OK", shown))
        ' Reopening shows the saved text; saving changed text updates the row, and Delete removes
        ' it.
        Assert.Equal("OSPF", seen)
        Assert.Equal("OSPF wins", Scalar("select notesfor_ques from User_Notes where Qid=1"))
        Drive(Sub() f.butnotes.PerformClick(), OnForm(Of frmnotes)(Sub(n) n.butdel.PerformClick()), Answer("OK", shown))
        Assert.Equal(0L, CLng(Scalar("select count(*) from User_Notes")))
        ' The three confirmations differ, so their order shows save, update and delete each ran
        ' once.
        Assert.Equal({"User Notes has been saved", "User Notes has been updated", "User notes for question id 1 is deleted"}, shown)
    End Sub

    <Fact>
    Public Sub LearnMode_ShowAnswerTogglesAndResetClears()
        Dim f = Sit(False, 3)
        ' Show Answer is enabled in learn mode; the first click ticks the right answer 2 and the
        ' second clears it.
        Assert.True(f.butshowans.Enabled)
        f.butshowans.PerformClick()
        Assert.Equal({2L}, Tags(modcon.rdomcsa))
        f.butshowans.PerformClick()
        Assert.Empty(Tags(modcon.rdomcsa))
        Pick(modcon.rdomcsa, 3)
        ' Reset asks first; answering Yes clears the pick.
        Drive(Sub() f.butreset.PerformClick(), Answer("Yes", shown))
        Assert.Empty(Tags(modcon.rdomcsa))
        ' TL: hiding the shown answer also clears the saved selections and scores.
        f.butnext.PerformClick()
        f.butnext.PerformClick()
        Pick(modcon.rdotestsim, 1)
        ' Clicking the current sub-question's own button saves it, scoring 1 for the right pick.
        Run(f, "butestsimques_click", modcon.buttestsimques(0), EventArgs.Empty)
        Assert.Equal(1L, CLng(Scalar("select score from Testlet_ScsubQus where Qid=3 and SubQid=1")))
        ' Showing and then hiding the answer clears the on-screen pick, every saved testlet
        ' selection and every sub-question score.
        f.butshowans.PerformClick()
        f.butshowans.PerformClick()
        Assert.Empty(Tags(modcon.rdotestsim))
        Assert.Equal(0L, CLng(Scalar("select count(*) from Testlet_ScAns where AnsSel<>0")))
        Assert.Equal(0L, CLng(Scalar("select sum(score) from Testlet_ScsubQus")))
    End Sub

    <Fact>
    Public Sub Review_GridJumpsOnDoubleClickAndRetakesBookmarkedOnly()
        Dim f = Sit(True, 3)
        Pick(modcon.rdomcsa, 2)
        f.butnext.PerformClick()
        f.chkbookmarkques.Checked = True
        Dim attempted As New List(Of String), marked As New List(Of Integer)
        Drive(Sub() f.butreview.PerformClick(), OnForm(Of frmreview)(
              Sub(r)
                  ' Column 3 says whether a question was attempted, and a MistyRose row marks a
                  ' bookmarked question.
                  For Each row As DataGridViewRow In r.datagrdreview.Rows
                      attempted.Add(CStr(row.Cells(3).Value))
                      If row.DefaultCellStyle.BackColor = Color.MistyRose Then marked.Add(row.Index)
                  Next
                  ' The current cell is set to row 2 as a real double-click would select it, then
                  ' the grid's own double-click handler jumps there.
                  r.datagrdreview.CurrentCell = r.datagrdreview.Rows(2).Cells(0)
                  Run(r.datagrdreview, "OnCellDoubleClick", New DataGridViewCellEventArgs(0, 2))
              End Sub))
        ' Only question 1 was answered and only question 2, at row index 1, is bookmarked.
        Assert.Equal({"Yes", "No", "No"}, attempted)
        Assert.Equal({1}, marked)
        ' The jump shows QId 3 as the third of three and leaves the exam window enabled.
        Assert.Equal("3", f.lblqid.Text)
        Assert.Equal("3 of 3", f.lblqidslno.Text)
        Assert.True(f.Enabled)
        Drive(Sub() f.butreview.PerformClick(), OnForm(Of frmreview)(
              Sub(r)
                  ' The first retake choice, applied when the dropdown closes, restarts on
                  ' bookmarked questions only: QId 2, numbered 1 of 1, with its bookmark ticked.
                  r.cboretake.SelectedIndex = 0
                  Run(r.cboretake, "OnDropDownClosed", EventArgs.Empty)
              End Sub))
        Assert.Equal("2", f.lblqid.Text)
        Assert.Equal("1 of 1", f.lblqidslno.Text)
        Assert.True(f.chkbookmarkques.Checked)
    End Sub

    <Fact>
    Public Sub Review_RetakesOfUnansweredOrIncorrectShowTheQuestionsOwnBookmark()
        ' Learn mode, which offers both retakes. QId 1 is answered wrongly, 3 bookmarked, and each
        ' retake's first question (2, then 1) is shown with its own bookmark state.
        Dim f = Sit(False, 3)
        Pick(modcon.rdomcsa, 3)
        f.butnext.PerformClick()
        f.butnext.PerformClick()
        f.chkbookmarkques.Checked = True
        ' Each retake's first question must show its own bookmark state, unticked, even though the
        ' box was ticked on the question before; it is ticked again each time.
        For Each retake In {"Unanswered Questions only", "Incorrect Questions only"}
            Drive(Sub() f.butreview.PerformClick(), OnForm(Of frmreview)(
                  Sub(r)
                      r.cboretake.SelectedItem = retake
                      Run(r.cboretake, "OnDropDownClosed", EventArgs.Empty)
                  End Sub))
            Assert.False(f.chkbookmarkques.Checked, retake)
            f.chkbookmarkques.Checked = True
        Next
        ' The incorrect-only retake starts at QId 1, answered wrongly with 3.
        Assert.Equal("1", f.lblqid.Text)
        ' Learn mode saves to BookMark: QId 3 from before the retakes and QId 2 from the first
        ' retake.
        Assert.Equal({2L, 3L}, Column("select QId from BookMark order by QId"))
    End Sub

    <Fact>
    Public Sub Review_InLearnModeColoursTheLearnModeBookmarks()
        ' An exam-mode bookmark on QId 2 must not colour its row in learn mode.
        Exec("insert into BookMarkExam (QId) values (2)")
        Dim f = Sit(False, 3)
        f.chkbookmarkques.Checked = True
        Dim marked As New List(Of Integer)
        Drive(Sub() f.butreview.PerformClick(), OnForm(Of frmreview)(
              Sub(r)
                  For Each row As DataGridViewRow In r.datagrdreview.Rows
                      If row.DefaultCellStyle.BackColor = Color.MistyRose Then marked.Add(row.Index)
                  Next
                  ' Closing the review without choosing anything returns to the exam window
                  ' unchanged.
                  r.Close()
              End Sub))
        ' Only row 0, QId 1 bookmarked in learn mode, is coloured.
        Assert.Equal({0}, marked)
    End Sub

    <Fact>
    Public Sub Clock_CountsDownPausesCopiesIntoTheOpenWindowAndEndsAtZero()
        Dim f = Sit(True, 3, minutes:=1)
        ' The countdown starts one second short: one minute shows 00:00:59.
        Assert.Equal("00:00:59", f.lbltime.Text)
        f.butpausetime.PerformClick()
        Assert.False(f.tmrexamtime.Enabled)
        ' Pausing stops the timer and relabels the button; a second click restarts it.
        Assert.Equal("&Restart Timer", f.butpausetime.Text)
        f.butpausetime.PerformClick()
        Assert.True(f.tmrexamtime.Enabled)
        ' The timer is stopped so only the manual ticks below move the clock.
        f.tmrexamtime.Enabled = False
        Dim copied As String = Nothing
        Drive(Sub() f.butnotes.PerformClick(), OnForm(Of frmnotes)(
              Sub(n)
                  ' A tick while the notes window is open copies the new time, 00:00:58, into that
                  ' window's clock.
                  Run(f, "tmrexamtime_Tick", f.tmrexamtime, EventArgs.Empty)
                  copied = n.lbltime.Text
                  ' At 0:00:00 the next tick shows the timeout message, hides notes, disposes the
                  ' exam window and opens the grade window.
                  SetClock(f, 0, 0, 0)
                  Run(f, "tmrexamtime_Tick", f.tmrexamtime, EventArgs.Empty)
              End Sub), Answer("OK", shown))
        Assert.Equal("00:00:58", copied)
        Assert.Equal({"Sorry! You have exceeded the given time. The exam will end now"}, shown)
        Assert.False(MiveMex.My.MyProject.Forms.frmnotes.Visible)
        Assert.True(f.IsDisposed)
        Assert.Single(Application.OpenForms.OfType(Of frmgrade)())
    End Sub

    <Fact>
    Public Sub Clock_StartsOneSecondShortAndBorrowsFromTheNextUnit()
        ' No results window is open, as Sit also sets, before the clock is loaded from
        ' gintExamTime.
        modcon.gblnResOpen = False
        Using f As New frmexam
            modcon.gintExamTime = 30
            Run(f, "load_time")
            ' 30 minutes shows 00:29:59 and 120 minutes 01:59:59, so whole hours are split out of
            ' the minutes.
            Assert.Equal("00:29:59", f.lbltime.Text)
            modcon.gintExamTime = 120
            Run(f, "load_time")
            Assert.Equal("01:59:59", f.lbltime.Text)
            ' From 1:00:00 one tick borrows an hour, giving 00:59:59.
            SetClock(f, 1, 0, 0)
            Run(f, "tmrexamtime_Tick", f.tmrexamtime, EventArgs.Empty)
            Assert.Equal("00:59:59", f.lbltime.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Display_FontSizesColourToggleAndFullScreen()
        Dim f = Sit(True, 3)
        ' The images the display buttons load must sit beside the executable; a missing one fails
        ' here by name.
        For Each image In {"toggleblack.jpg", "togglewhite.jpg", "fullscreen.jpg", "normalscreen.jpg", "correct.gif"}
            Assert.True(File.Exists(Path.Combine(MiveMex.My.MyProject.Application.Info.DirectoryPath, image)), image)
        Next
        ' Button 14 sets the question font to 14, the default menu restores 12, and choosing 10 in
        ' the size list applies to answer labels too.
        f.butfont14.PerformClick()
        Assert.Equal(14.0F, modcon.lblmcsaques.Font.Size)
        f.mnusetdeffont.PerformClick()
        Assert.Equal(12.0F, modcon.lblmcsaques.Font.Size)
        f.mnuincfont.PerformClick()
        f.lstsize.SelectedItem = "10"
        Assert.Equal(10.0F, modcon.lblmcsaans(0).Font.Size)
        ' The colour toggle turns the panel black and records "black"; the menu toggle turns it
        ' back to Snow.
        Run(f.pictogglecolor, "OnClick", EventArgs.Empty)
        Assert.Equal(Color.Black, f.panelques.BackColor)
        Assert.Equal("black", modcon.gstrfontcolor)
        Assert.NotNull(f.pictogglecolor.Image)
        f.mnutogglescreen.PerformClick()
        Assert.Equal(Color.Snow, f.panelques.BackColor)
        ' Full screen hides the menu and clears the title; Escape restores normal screen, the menu
        ' and the "Exam1" title Sit set.
        Run(f.picfullscreen, "OnClick", EventArgs.Empty)
        Assert.Equal("fullscreen", modcon.gstrscreenmode)
        Assert.False(f.MenuStrip1.Visible)
        Assert.Equal("", f.Text)
        Run(f, "OnKeyDown", New KeyEventArgs(Keys.Escape))
        Assert.Equal("normalscreen", modcon.gstrscreenmode)
        Assert.True(f.MenuStrip1.Visible)
        Assert.Equal("Exam1", f.Text)
    End Sub

    <Fact>
    Public Sub Print_PrintsTheWindowToTheDefaultPrinterAsPdf()
        Dim f = Sit(True, 3)
        ' Printing goes to the default printer, which here writes a PDF into the user profile's
        ' PDF folder.
        Dim folder = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        Directory.CreateDirectory(folder)
        Dim before = Directory.GetFiles(folder, "*.pdf")
        f.mnuprintpage.PerformClick()
        Dim made As String() = {}
        ' Waits up to 60 × 500 ms, 30 seconds, for one new non-empty file; the length check skips
        ' a file still being written.
        For i = 1 To 60
            made = Directory.GetFiles(folder, "*.pdf").Except(before).ToArray()
            If made.Length > 0 AndAlso New FileInfo(made(0)).Length > 0 Then Exit For
            Threading.Thread.Sleep(500)
        Next
        Assert.Single(made)
        ' A finished PDF begins with the "%PDF" header.
        Assert.StartsWith("%PDF", File.ReadAllText(made(0)).Substring(0, 4))
    End Sub

    <Fact>
    Public Sub Feedback_ValidatesThenPostsToTheFeedbackHost()
        Dim f = Sit(True, 3)
        Dim before = Posts()
        ' Send with blank fields is refused for the From address, then an address without a dotted
        ' domain is refused, and the third attempt with a valid address posts.
        Drive(Sub() Run(f, "lblfeedback_Click", f.lblfeedback, EventArgs.Empty),
              OnForm(Of frmsendfeedback)(Sub(d) d.butsend.PerformClick()), Answer("OK", shown),
              OnForm(Of frmsendfeedback)(Sub(d)
                                             d.txtfromadd.Text = "student@example"
                                             d.txtbody.Text = "Option B is unclear"
                                             d.butsend.PerformClick()
                                         End Sub), Answer("OK", shown),
              OnForm(Of frmsendfeedback)(Sub(d)
                                             d.txtfromadd.Text = "student@example.com"
                                             d.butsend.PerformClick()
                                         End Sub), Answer("OK", shown))
        Assert.Equal({"From address cannot be blank", "Please check the email id"}, shown.Take(2))
        Dim post = File.ReadAllText(Posts().Except(before).Single())
        Assert.Contains("URL: http://www.feedbackhost.example/Feedback.php", post)
        Assert.Contains("from: student@example.com", post)
        ' The subject carries the exam name and the current question number, 1.
        Assert.Contains("sub: SE - CCNA Routing and Switching-200-125 : 1", post)
        Assert.Contains("body: Option B is unclear", post)
    End Sub

    <Theory>
    <InlineData("student@example.com", True)>
    <InlineData("student@example", False)>
    <InlineData("student.@example.com", False)>
    <InlineData("student@.example.com", False)>
    <InlineData("stu@dent@example.com", False)>
    <InlineData("student@example..com", False)>
    <InlineData("student@example.com.", False)>
    <InlineData("stu dent@example.com", False)>
    Public Sub Feedback_FromAddressRules(ByVal address As String, ByVal valid As Boolean)
        Using d As New frmsendfeedback
            ' Valid addresses need one @, no spaces, a dot in the domain, no dot next to @ or at
            ' the end, and no doubled dots.
            Assert.Equal(valid, d.IsValidEmail(address))
        End Using
    End Sub

    ''' <summary>A sub-question scores 1 only for exactly its right options.</summary>
    <Theory>
    <InlineData(1, "1", 1)>
    <InlineData(1, "2", 0)>
    <InlineData(2, "1 4", 1)>
    <InlineData(2, "1", 0)>
    <InlineData(2, "1 2", 0)>
    Public Sub Testlet_ScoresASubQuestion(ByVal subq As Integer, ByVal picks As String, ByVal score As Integer)
        Dim f = Sit(True, 3)
        f.butnext.PerformClick()
        f.butnext.PerformClick()
        ' Sub-question 2 appears only after its button is clicked, with check boxes instead of
        ' radio buttons.
        If subq = 2 Then Run(f, "butestsimques_click", modcon.buttestsimques(1), EventArgs.Empty)
        ' The radio array is cast first because If needs one common type for both arrays.
        Dim boxes As IEnumerable(Of ButtonBase) = If(subq = 1, CType(modcon.rdotestsim, IEnumerable(Of ButtonBase)), modcon.chktestsim)
        Pick(boxes, picks.Split(" "c).Select(Function(p) CLng(p)).ToArray())
        ' Moving back saves and scores the testlet: sub-question 1 needs exactly 1, sub-question 2
        ' exactly 1 and 4.
        f.butprev.PerformClick()
        Assert.Equal(CLng(score), CLng(Scalar("select score from Testlet_ScsubQus where Qid=3 and SubQid=?", subq)))
    End Sub

    <Fact>
    Public Sub Saving_ReplacesTheEarlierAnswerAndAnEmptyOneClearsIt()
        Dim f = Sit(True, 3)
        Pick(modcon.rdomcsa, 2)
        f.butnext.PerformClick()
        Pick(modcon.chkmcma, 1, 3)
        f.butprev.PerformClick()
        Pick(modcon.rdomcsa, 4)
        f.butnext.PerformClick()
        ' Unchecking everything on question 2 before moving back clears its saved answers.
        Pick(modcon.chkmcma)
        f.butprev.PerformClick()
        ' Question 1's second pick, 4, replaced its first, and question 2 has no rows left.
        Assert.Equal({14L}, Column("select QId*10+Answer from AnsSelected order by 1"))
    End Sub
End Class
