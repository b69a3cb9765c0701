Imports System.Globalization
Imports System.Reflection
Imports System.Threading
Imports MiveMex

''' <summary>
''' The results jobs through frmgrade's, frmsavedres' and frmcandresults' own handlers on a sitting of the
''' sample's Exam 1 (QId 1-7), and frmgrade's grading rules per question type.
''' </summary>
Public Class ResultsTests
    Implements IDisposable

    ''' <summary>
    ''' Reaches the forms' handlers, fields and methods by reflection whatever their access level;
    ''' Instance is needed because all of them are instance members.
    ''' </summary>
    Private Const Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance
    ''' <summary>
    ''' Captured when the test class is built, before any test changes it, so that Dispose can
    ''' restore it; without this the en-GB culture of one test would change how later tests on the
    ''' same thread format dates.
    ''' </summary>
    Private ReadOnly culture As CultureInfo = Thread.CurrentThread.CurrentCulture

    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test starts from Reset's tables. The
    ''' database must be open before Reset runs its SQL.
    ''' </summary>
    Public Sub New()
        OpenProgramDb()
        Reset()
    End Sub

    ' Leaves the forms, the database, the result files and the globals as the sample had them.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' The open forms are copied first because disposing a form removes it from
        ' Application.OpenForms, and changing a collection while enumerating it throws.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Dispose()
        Next
        ' The file names are read from each table before its rows are deleted, because once the
        ' rows are gone the names of the saved answer files are lost.
        For Each t In {"ResultsBrief", "Muser_ResultsBrief"}
            For Each n In Strings(t)
                IO.File.Delete(Folder("results") & "/" & n)
            Next
            Exec("delete from " & t)
        Next
        ' Removes the reports that frmcandresults writes, such as the student1_rep read by the
        ' send-report test.
        For Each f In IO.Directory.GetFiles(Folder("Reports"), "student*_rep")
            IO.File.Delete(f)
        Next
        ' Needed even though the constructor also resets, because a test can call Dispose partway
        ' through and then start a second sitting without a new instance.
        Reset()
        Thread.CurrentThread.CurrentCulture = culture
        ' Resets the globals that Sitting and the grading tests set, so a multi-user or exam-mode
        ' run cannot leak into the next test.
        gblnmuser = False : gblnResOpen = False : gblnExamMode = False : gblnrevbutclk = False
        gblncandres = False : gblncandres1 = False
    End Sub

    ' The tables a sitting writes, as the sample has them.
    Private Shared Sub Reset()
        ' The rows each sitting adds are deleted. The answer columns on the question tables are
        ' zeroed, nulled or set back to 'UA' rather than deleted, because those rows also hold the
        ' questions themselves. All the statements go to one Exec, separated by semicolons.
        Exec("delete from QuestIds; delete from AnsIds; delete from AnsSelected; delete from User_Notes;" &
             "delete from incorrectques; delete from incorrectquesexam; update Testlet_ScsubQus set score = 0;" &
             "update Testlet_ScAns set AnsSel = 0; update Simlet_SubQus set score = 0; update Simlet_Ans set AnsSel = 0;" &
             "update DragNDrop set AnsSel = 0, AnsRand = 0; update DragDropType1 set AnsSel = 0, AnsRnd = 0;" &
             "update DragNDrop1 set AnsSel = null; update Simulator_commands set CmdTyped = 0;" &
             "update waptypeques set userans = 'UA'")
    End Sub

    Private Shared Function Folder(ByVal name As String) As String
        ' Backslashes become forward slashes so that the joined path uses one separator
        ' throughout.
        Return CStr(App_path()).Replace("\", "/") & "/" & name
    End Function

    Private Shared Function Strings(ByVal table As String) As List(Of String)
        Dim l As New List(Of String)
        ' group_concat folds every FileName into one string, such as "a|b" for two rows, which is
        ' split back into {"a", "b"}. An empty table gives NULL, so the list stays empty.
        Dim v = Scalar("select group_concat(FileName, '|') from " & table)
        If Not IsDBNull(v) Then l.AddRange(CStr(v).Split("|"c))
        Return l
    End Function

    ' Exam 1 in exam mode as frmmode and frmexam leave it: Q1 S right, Q2 M wrong (1 and 4 for 1 and 3), Q3 TL
    ' one sub-question of two, Q4 DT2 right, Q5 SIM every command, Q6 DT1 right, Q7 S unanswered. allRight
    ' answers Q2, Q3 and Q7 right as well. The grade screen is then opened as frmexam opens it.
    Private Shared Function Sitting(Optional ByVal allRight As Boolean = False, Optional ByVal muser As Boolean = False) As frmgrade
        ' Must run before the answers below are written. Reset left QuestIds empty, and the grade
        ' screen grades the questions listed there.
        modcon.FetchQuest("Questions", 7, False, False, 1)
        ' Q1 gets answer 2. Q2 gets 1 and 4. Q3 has only sub-question 1 scored. Each Q4 item is
        ' placed at its own serial. Every simulator command is marked typed. Each DragDropType1
        ' item is put on its correct target, while distractors with target 0 are left unplaced.
        Exec("insert into AnsSelected (QId, Answer) values (1, 2), (2, 1), (2, 4);" &
             "update Testlet_ScsubQus set score = 1 where Qid = 3 and SubQid = 1;" &
             "update Testlet_ScAns set AnsSel = 1 where Qid = 3 and SubQid = 1 and AnsId = 1;" &
             "update DragNDrop set AnsSel = AnsSrno where Qid = 4; update Simulator_commands set CmdTyped = 1;" &
             "update DragDropType1 set AnsSel = Dispcoranssrno where Dispcoranssrno <> 0")
        If allRight Then
            ' Q2's 4 becomes 3, and Q7 gets answer 2, with the columns taken by position (QId,
            ' Answer). Both Q3 sub-questions are scored, so the credit is 7 of 7, which gives 1000
            ' and Pass.
            Exec("update AnsSelected set Answer = 3 where QId = 2 and Answer = 4; insert into AnsSelected values (7, 2);" &
                 "update Testlet_ScsubQus set score = 1 where Qid = 3")
        End If
        ' When muser is set, the save goes to Muser_ResultsBrief together with gstremailid, as the
        ' send-report test checks.
        gblnExamMode = True : gblnmuser = muser : gstrsuser = "student" : gstrmuser = "student"
        gstremailid = "student@example.com"
        gstrExamName = "CCNA Routing and Switching-200-125 Practice Tests" : gstrexamcode = "200-125"
        ' gintDerMaxScore is the question count that exam mode's score is capped at; the theory
        ' below shows 9 correct out of 7 shown as 1000.
        gintDerMaxScore = 7 : gintExamTime = 30
        ' The labels the grade screen shows are taken from these globals, so the tests can compare
        ' them with the current date and time.
        gstrExamDate = DateTime.Now.ToString("d MMM yyyy") : gstrExamTime = TimeOfDay
        Dim g As New frmgrade
        ' Showing the form runs its grading. The check fails if any message box appears while it
        ' loads.
        Assert.Empty(Answering(AddressOf g.Show))
        Return g
    End Function

    ' Calls a form's handler as its control would; gives the texts of the boxes it showed (see Answering).
    Private Shared Function Click(ByVal f As Form, ByVal handler As String, Optional ByVal button As String = "OK", Optional ByVal e As EventArgs = Nothing) As List(Of String)
        ' The handler is looked up by name and called with the form as sender, as a control's
        ' event would call it. e defaults to EventArgs.Empty, and button is the answer given to
        ' any box shown. A misspelt handler name leaves GetMethod with Nothing, so the call
        ' throws.
        Return Answering(Sub() f.GetType().GetMethod(handler, Flags).Invoke(f, {f, If(e, EventArgs.Empty)}), button)
    End Function

    Private Shared Function Open(Of T As Form)() As T
        ' Single fails the test when no form of that type, or more than one, is open. This also
        ' checks that the previous step closed the forms it should have closed.
        Return Application.OpenForms.OfType(Of T).Single()
    End Function

    Private Shared Function Row(ByVal r As DataGridViewRow) As String
        ' A grid row is turned into one "|"-joined string so it can be compared in one assertion;
        ' an empty cell becomes an empty string through CStr.
        Return String.Join("|", r.Cells.Cast(Of DataGridViewCell).Select(Function(c) CStr(c.Value)))
    End Function

    ' By hand: credit 1 + 0 + 0.5 + 1 + 1 + 1 + 0 = 4.5, kept as 4 in exam mode's Short: 1000 / 7 x 4 = 571 and
    ' 4 / 7 = 57 %, under the pass mark of 70 % of 1000. Categories in CatInd order: 1 = Q1, Q2, Q6: 2 of 3 = 67 %;
    ' 3 = Q3, Q5: the 0.5 rounds to 0 in the category's Short, so 1 of 2 = 50 %; 4 = Q4, Q7: 1 of 2 = 50 %.
    <Fact>
    Public Sub Grade_ScoresTheSittingAndFlagsTheIncorrectQuestions()
        Dim g = Sitting()
        ' The first cell is the row's serial, not the CatInd, so categories 1, 3 and 4 appear as
        ' 1, 2 and 3. The whole sequence must match, so a fourth row would fail the test.
        Assert.Equal({"1|Network Fundamentals|67", "2|Routing Technologies|50", "3|Infrastructure Services|50"},
                     g.dgcatwisescore.Rows.Cast(Of DataGridViewRow).Select(Function(r) Row(r)))
        ' The result is Fail because 57 % is below the 70 % pass mark; the pass score of 700 is 70
        ' % of the 1000 maximum.
        Assert.Equal({"Score Obtained :571", "Pass Score :700", "Max Score :1000", "Fail", "student", "200-125"},
                     {g.lblscoreobt.Text, g.lblpassscore.Text, g.lblmaxscore.Text, g.lblresult.Text, g.lblcname.Text, g.lblexamcode.Text})
        ' The title is the exam name up to its first hyphen plus " Practice Tests".
        Assert.Equal("CCNA Routing and Switching Practice Tests", g.lblexamtitle.Text)
        Assert.Equal(DateTime.Now.ToString("d MMM yyyy"), g.lbldate.Text)
        ' The time is a 24-hour hh:mm:ss string; the save test uses its first four digits in the
        ' file name.
        Assert.Matches("^[0-2]\d:[0-5]\d:[0-5]\d$", g.lbltime.Text)
        ' The half-credited Q3 and the unanswered Q7 are both flagged Incorrect alongside the
        ' wrong Q2.
        Assert.Equal({2L, 3L, 7L}, Column("select QId from QuestIds where Incorrect = 1 order by QId"))
        Assert.Equal({7L}, Column("select QId from QuestIds where Attempted = 0"))
        ' Review Incorrect steps through these same three questions, as the review test checks
        ' with "1 of 3" up to Q7.
        Assert.Equal({2L, 3L, 7L}, Column("select Qid from incorrectquesexam order by Qid"))
        ' Close goes back to the mode screen and the grade window goes from the screen.
        Assert.Empty(Click(g, "butclose_Click"))
        ' An uncreated handle means the window was closed and disposed, not merely hidden.
        Assert.False(g.IsHandleCreated)
        Assert.True(Open(Of frmmode)().Visible)
    End Sub

    <Fact>
    Public Sub SaveResults_WritesTheAnswerFileAndTheResultsBriefRow()
        Dim g = Sitting()
        ' The file name is "student_", then the date in M/d/yy without its slashes, then the hour
        ' and minute, so a time of 14:05:33 contributes "1405".
        Dim name = "student_" & DateTime.Now.ToString("M/d/yy").Replace("/", "") & "_" & g.lbltime.Text.Replace(":", "").Substring(0, 4)
        Assert.Equal({"Result Saved"}, Click(g, "butsaveres_Click"))
        Dim lines = IO.File.ReadAllLines(Folder("results") & "/" & name)
        ' Each question is written as a block: its id, its type, NA for empty notes, one line per
        ' answer id, then the selected id. Q1's block therefore ends at selansid : 2, and the next
        ' line starts Q2.
        Assert.Equal({"qid : 1", "qtype : S", "unotes : NA", "ansid : 1", "ansid : 2", "ansid : 3", "ansid : 4", "selansid : 2", "qid : 2"}, lines.Take(9))
        ' Testlet and drag-and-drop answers are written one per line, with their fields joined by
        ' '#'; item 4 sits in slot 4 because Sitting placed each item at its own serial.
        Assert.Contains("testansid : 1#testsubqid : 1#testanssel : 1", lines)
        Assert.Contains("dtanssno : 4#dtanssel : 4#dtansrand : 0", lines)
        Assert.Contains("simucmdind : 5", lines)
        ' ExTime is stored with a leading space, and Percentage holds the whole-number 57 computed
        ' from 4 of 7.
        Assert.Equal(String.Join("|", 1, "student", "student", gstrExamName, DateTime.Now.ToString("M/d/yy"), " " & g.lbltime.Text, 571, 700, 1000, 57, "Fail", name, "200-125"),
                     Scalar("select [Index]||'|'||CandidateName||'|'||UserName||'|'||ExamName||'|'||ExDate||'|'||ExTime||'|'||Score||'|'||" &
                            "PassScore||'|'||MaxScore||'|'||Percentage||'|'||Result||'|'||FileName||'|'||ExamNum from ResultsBrief"))
        ' The same sitting again is refused.
        Assert.Equal({"Result already saved"}, Click(g, "butsaveres_Click"))
        ' The refusal adds no second row.
        Assert.Equal(1L, Scalar("select count(*) from ResultsBrief"))
    End Sub

    ' Saved and reopened under a culture that puts the day before the month.
    <Fact>
    Public Sub SavedResults_ReopensIntoTheGradeScreenAndReviewsTheAnswers()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("en-GB")
        Dim g = Sitting()
        Dim time = g.lbltime.Text
        ' The save's message box is not checked here; the save test covers it.
        Click(g, "butsaveres_Click")
        Assert.Empty(Click(g, "butclose_Click"))
        ' The saved-results menu opens the candidate list.
        Assert.Empty(Click(Open(Of frmmode)(), "mnumanagesavedres_Click"))
        Dim cr = Open(Of frmcandresults)()
        ' The send-report button stays hidden when the result was not saved in multi-user mode;
        ' the send-report test shows it visible in that mode.
        Assert.False(cr.butsendrep.Visible)
        Assert.Equal("1|student", Row(cr.dgcandres.Rows(0)))
        cr.dgcandres.Rows(0).Selected = True
        Assert.Empty(Click(cr, "butview_Click"))
        Dim sr = Open(Of frmsavedres)()
        Assert.Equal(String.Join("|", "student", gstrExamName, DateTime.Now.ToString("M/d/yy"), " " & time, 571, 57, "Fail"), Row(sr.dgsavedres.Rows(0)))
        ' Sets the current row as a user's click would, before the double-click handler reads the
        ' selection.
        sr.dgsavedres.CurrentCell = sr.dgsavedres.Rows(0).Cells(0)
        Assert.Empty(Click(sr, "dgsavedres_CellDoubleClick", e:=New DataGridViewCellEventArgs(0, 0)))
        Dim rg = Open(Of frmgrade)()
        ' Although en-GB puts the day first, the reopened screen shows the same date and time as
        ' the original sitting.
        Assert.Equal({"Score Obtained :571", "Pass Score :700", "Max Score :1000", "Fail", "student", DateTime.Now.ToString("d MMM yyyy"), time},
                     {rg.lblscoreobt.Text, rg.lblpassscore.Text, rg.lblmaxscore.Text, rg.lblresult.Text, rg.lblcname.Text, rg.lbldate.Text, rg.lbltime.Text})
        Assert.Equal("1|Network Fundamentals|67", Row(rg.dgcatwisescore.Rows(0)))
        ' When a saved result is reopened, the save button is relabelled to review the answers and
        ' the review-incorrect button is hidden.
        Assert.Equal("&Review Questions", rg.butsaveres.Text)
        Assert.False(rg.butrevincorques.Visible)
        ' Review Questions: the first question read-only, the answer given coloured as right.
        Assert.Empty(Click(rg, "butsaveres_Click"))
        Assert.False(rg.IsHandleCreated)
        Dim ex = Open(Of frmexam)()
        Assert.Equal("Correctly answered", ex.lblansstatus.Text.Trim())
        ' Index 1 is answer id 2, the one saved for Q1.
        Assert.Equal({"Transport layer", Drawing.Color.PaleGreen.Name}, {lblmcsaans(1).Text, lblmcsaans(1).BackColor.Name})
        Assert.False(rdomcsa(1).Enabled)
        Assert.Empty(Click(ex, "butexit_Click"))
        ' Closing a reopened grade screen returns to the saved-results list rather than the mode
        ' screen.
        Assert.Empty(Click(Open(Of frmgrade)(), "butclose_Click"))
        Assert.True(Open(Of frmsavedres)().Visible)
    End Sub

    <Fact>
    Public Sub DeleteSavedResult_RemovesTheFileAndTheRow()
        Dim g = Sitting()
        Click(g, "butsaveres_Click")
        ' Single also checks that exactly one file was recorded for the sitting.
        Dim file = Folder("results") & "/" & Strings("ResultsBrief").Single()
        ' The grade screen is disposed so that only frmsavedres is open when its handlers run.
        g.Dispose()
        ' The row picked in frmcandresults.
        gstrcname = "student" : gintcid = 1
        ' Built directly, relying on the globals above, rather than opened through frmcandresults.
        Dim sr As New frmsavedres
        sr.Show()
        sr.dgsavedres.Rows(0).Selected = True
        ' Answering No leaves the file in place.
        Assert.Equal({"Do you want to delete a row"}, Click(sr, "butdelete_Click", "No"))
        Assert.True(IO.File.Exists(file))
        ' Answering Yes removes the file, the table row and the grid row together.
        Assert.Equal({"Do you want to delete a row"}, Click(sr, "butdelete_Click", "Yes"))
        Assert.False(IO.File.Exists(file))
        Assert.Equal(0L, Scalar("select count(*) from ResultsBrief"))
        Assert.Equal(0, sr.dgsavedres.Rows.Count)
    End Sub

    <Fact>
    Public Sub ReviewIncorrect_ShowsTheIncorrectQuestionsReadOnlyWithExplanation()
        Dim g = Sitting()
        Assert.Empty(Click(g, "butrevincorques_Click"))
        Assert.False(g.IsHandleCreated)
        Dim ex = Open(Of frmexam)()
        ' Review starts at the first incorrect question, Q2, counted within the three flagged
        ' questions only.
        Assert.Equal({"2", "1 of 3", "Incorrectly answered"}, {ex.lblqid.Text, ex.lblqidslno.Text, ex.lblansstatus.Text.Trim()})
        ' In review, the flashcard button becomes an enabled Explanation button, and the answer
        ' boxes are disabled so the question is read-only.
        Assert.Equal({"Explanation", "True", "False"}, {ex.butflashcard.Text, CStr(ex.butflashcard.Enabled), CStr(chkmcma(0).Enabled)})
        Assert.Empty(Click(ex, "butnext_Click"))
        ' Two Next steps go from Q2 through Q3 to Q7, skipping the correct questions in between.
        Assert.Empty(Click(ex, "butnext_Click"))
        Assert.Equal({"7", "3 of 3"}, {ex.lblqid.Text, ex.lblqidslno.Text})
        Assert.Empty(Click(ex, "butexit_Click"))
        Assert.True(Open(Of frmgrade)().Visible)
        ' Clears the forms, the tables and the globals so a second sitting can start inside the
        ' same test; xUnit calls Dispose again at the end.
        Dispose()
        ' With every answer right there is nothing to review: the grade screen stays.
        g = Sitting(allRight:=True)
        Assert.Equal({"Score Obtained :1000", "Pass"}, {g.lblscoreobt.Text, g.lblresult.Text})
        ' Only the box appears, and frmexam is not opened.
        Assert.Equal({"Incorrectly answered questions are not available"}, Click(g, "butrevincorques_Click"))
        Assert.True(g.Visible)
    End Sub

    ' Needs CUPS with Debian's cups-pdf printer as the default (run.sh starts it): it writes ~/PDF/*.pdf.
    <Fact>
    Public Sub Print_PrintsTheGradeWindowToThePdfPrinter()
        Dim pdfs = Environment.GetFolderPath(Environment.SpecialFolder.UserProfile) & "/PDF"
        IO.Directory.CreateDirectory(pdfs)
        ' Snapshots the existing PDFs so that only those made by this test are counted.
        Dim before = IO.Directory.GetFiles(pdfs, "*.pdf")
        Dim g = Sitting()
        Assert.Equal({"Print"}, Click(g, "butprint_Click"))
        ' The button and the menu item each print once, so two new files are expected.
        Assert.Equal({"Print"}, Click(g, "mnuprint_Click1"))
        Dim made As String() = {}
        ' Polls up to 300 times at 100 ms, about 30 seconds, until both files appear.
        For i = 1 To 300
            made = IO.Directory.GetFiles(pdfs, "*.pdf").Except(before).ToArray()
            If made.Length = 2 Then Exit For
            Thread.Sleep(100)
        Next
        ' Gives the printer time to finish writing the last file before it is read.
        Thread.Sleep(500)
        Assert.Equal(2, made.Length)
        For Each f In made
            ' A real PDF begins with the %PDF header.
            Assert.StartsWith("%PDF", IO.File.ReadAllText(f).Substring(0, 4))
            IO.File.Delete(f)
        Next
    End Sub

    <Fact>
    Public Sub SendReport_PostsTheReportAndShowsTheServersReply()
        Dim g = Sitting(muser:=True)
        Click(g, "butsaveres_Click")
        ' The same sitting again is refused.
        Assert.Equal({"Result already saved"}, Click(g, "butsaveres_Click"))
        Assert.Equal(1L, Scalar("select count(*) from Muser_ResultsBrief"))
        ' The multi-user table also stores the e-mail address.
        Assert.Equal("student|student|571|student@example.com", Scalar("select CandidateName||'|'||UserName||'|'||Score||'|'||Email_id from Muser_ResultsBrief"))
        Assert.Empty(Click(g, "butclose_Click"))
        Assert.Empty(Click(Open(Of frmmode)(), "mnumanagesavedres_Click"))
        Dim cr = Open(Of frmcandresults)()
        Assert.True(cr.butsendrep.Visible)
        Assert.Equal("1|student|student@example.com", Row(cr.dgcandres.Rows(0)))
        cr.dgcandres.Rows(0).Selected = True
        ' The box text is the reply from the stub web server.
        Assert.Equal({"Report received. It was saved on this computer; no e-mail was sent."}, Click(cr, "butsendrep_Click"))
        Dim report = IO.File.ReadAllLines(Folder("Reports") & "/student1_rep")
        ' These are the fifth, ninth and tenth lines of the report, each written with a leading
        ' space.
        Assert.Equal({" Result :Fail", " Percentage :57", " Score obtained :571"}, {report(4), report(8), report(9)})
        Dim dir = New IO.DirectoryInfo(Environment.CurrentDirectory)
        ' Walks up from the working directory until it finds the stub server's posts folder.
        Do Until IO.Directory.Exists(dir.FullName & "/stubs/webserver/posts")
            dir = dir.Parent
        Loop
        ' The newest file by write time is the post this test made.
        Dim post = IO.File.ReadAllText(New IO.DirectoryInfo(dir.FullName & "/stubs/webserver/posts").GetFiles().OrderBy(Function(f) f.LastWriteTimeUtc).Last().FullName)
        Assert.Contains("URL: http://www.reports.example/write.php", post)
        ' Carriage returns are removed so the check holds with either line ending.
        Assert.Contains("  filename: student1_rep.txt" & vbLf & "  email: student@example.com", post.Replace(vbCr, ""))
        Assert.Contains(" Score obtained :571", post)
    End Sub

    ' Grades one question of the sample with frmgrade's rule for its type after the answers' SQL; gives the credit
    ' and the question's Incorrect and Attempted flags.
    Private Shared Function Graded(ByVal rule As String, ByVal qid As Integer, ByVal answers As String) As String
        ' Reset runs before every case so that answers from one case cannot carry into the next.
        Reset()
        ' Only this one question is listed, so the Scalar below reads its flags.
        Exec("insert into QuestIds ([Index], QId) values (1, " & qid & ")")
        ' An empty string leaves the question unanswered.
        If answers <> "" Then Exec(answers)
        Dim g As New frmgrade
        ' The rule's method is named checkansfor_ followed by the rule, and it takes the question
        ' id as a Short.
        GetType(frmgrade).GetMethod("checkansfor_" & rule, Flags).Invoke(g, {CShort(qid)})
        ' CorAnswers holds the credit the rule added, starting from the new form's zero.
        Dim credit = CSng(GetType(frmgrade).GetField("CorAnswers", Flags).GetValue(g))
        g.Dispose()
        ' The invariant culture writes 0.5 rather than 0,5, giving results such as "0.5 1 1".
        Return credit.ToString(CultureInfo.InvariantCulture) & " " & CStr(Scalar("select Incorrect || ' ' || Attempted from QuestIds"))
    End Function

    <Fact>
    Public Sub GradeRules_SingleMultipleAndTestletQuestions()
        gblnExamMode = True
        ' Answer 2 is right for Q1 and 3 is wrong. With no answer, the question is Incorrect but
        ' not Attempted.
        Assert.Equal("1 0 1", Graded("singletypeques", 1, "insert into AnsSelected values (1, 2)"))
        Assert.Equal("0 1 1", Graded("singletypeques", 1, "insert into AnsSelected values (1, 3)"))
        Assert.Equal("0 1 0", Graded("singletypeques", 1, ""))
        ' Exactly the right set is needed: an extra answer or a missing one gives 0, with no
        ' partial credit.
        Assert.Equal("1 0 1", Graded("multipletypeques", 2, "insert into AnsSelected values (2, 1), (2, 3)"))
        Assert.Equal("0 1 1", Graded("multipletypeques", 2, "insert into AnsSelected values (2, 1), (2, 3), (2, 4)"))
        Assert.Equal("0 1 1", Graded("multipletypeques", 2, "insert into AnsSelected values (2, 1), (2, 4)"))
        Assert.Equal("0 1 0", Graded("multipletypeques", 2, ""))
        ' Testlet and simlet: the share of sub-questions scored; right only when all are.
        Const Sub1 As String = "update Testlet_ScAns set AnsSel = 1 where Qid = 3 and SubQid = 1 and AnsId = 1; update Testlet_ScsubQus set score = 1 where Qid = 3 and SubQid = 1"
        ' One of two sub-questions gives 0.5, and the question stays Incorrect.
        Assert.Equal("0.5 1 1", Graded("testlettypeques", 3, Sub1))
        Assert.Equal("1 0 1", Graded("testlettypeques", 3, Sub1 & "; update Testlet_ScsubQus set score = 1 where Qid = 3"))
        Assert.Equal("0 1 0", Graded("testlettypeques", 3, ""))
        Assert.Equal("0.5 1 1", Graded("simlettypeques", 11, "update Simlet_Ans set AnsSel = 2 where Qid = 11 and SubQid = 1 and AnsId = 2; update Simlet_SubQus set score = 1 where Qid = 11 and SubQid = 1"))
        ' Every sub-question scored gives full credit, but with no AnsSel set it still counts as
        ' not attempted.
        Assert.Equal("1 0 0", Graded("simlettypeques", 11, "update Simlet_SubQus set score = 1 where Qid = 11"))
    End Sub

    <Fact>
    Public Sub GradeRules_SimulationAndDragAndDropQuestions()
        gblnExamMode = True
        Assert.Equal("1 0 1", Graded("simulatortypeques", 5, "update Simulator_commands set CmdTyped = 1"))
        ' Leaving any command untyped makes the question wrong.
        Assert.Equal("0 1 1", Graded("simulatortypeques", 5, "update Simulator_commands set CmdTyped = 1 where [Index] < 5"))
        Assert.Equal("0 1 0", Graded("simulatortypeques", 5, ""))
        Assert.Equal("1 0 1", Graded("dragdroptype2ques", 4, "update DragNDrop set AnsSel = AnsSrno"))
        ' 3 - AnsSrno swaps items 1 and 2, while the rest stay right, and one misplaced item is
        ' enough to fail.
        Assert.Equal("0 1 1", Graded("dragdroptype2ques", 4, "update DragNDrop set AnsSel = 3 - AnsSrno where AnsSrno < 3; update DragNDrop set AnsSel = AnsSrno where AnsSrno > 2"))
        Assert.Equal("0 1 0", Graded("dragdroptype2ques", 4, ""))
        ' DT1: the distractor (Dispcoranssrno 0) is not a target.
        Assert.Equal("1 0 1", Graded("dragdroptype1ques", 6, "update DragDropType1 set AnsSel = Dispcoranssrno"))
        ' Moving item 1 to target 4 makes the question wrong.
        Assert.Equal("0 1 1", Graded("dragdroptype1ques", 6, "update DragDropType1 set AnsSel = 4 where AnsSrNo = 1"))
        ' DT3: the text dropped, whatever its case.
        Assert.Equal("1 0 1", Graded("dragdroptype3ques", 10, "update DragNDrop1 set AnsSel = upper(Answer) where Answer <> 'NA'"))
        ' Dropping the question's own text instead of the answer is wrong.
        Assert.Equal("0 1 1", Graded("dragdroptype3ques", 10, "update DragNDrop1 set AnsSel = Question where Answer <> 'NA'"))
        ' A blank first box with the others filled is still attempted.
        Assert.Equal("0 1 1", Graded("dragdroptype3ques", 10, "update DragNDrop1 set AnsSel = Answer where Answer <> 'NA' and AnsInd > 1"))
        Assert.Equal("0 1 0", Graded("dragdroptype3ques", 10, ""))
        ' SIM1: the access point's answer against the expected one; "UA" is unanswered.
        Assert.Equal("1 0 1", Graded("waptypeques", 12, "update waptypeques set userans = 'CCNA-LAB'"))
        Assert.Equal("0 1 1", Graded("waptypeques", 12, "update waptypeques set userans = 'default'"))
        Assert.Equal("0 1 0", Graded("waptypeques", 12, ""))
    End Sub

    ' The score labels from the totals: exam mode scales to MaxScore and caps at the question count, learn mode
    ' shows the percentage x 10; a percentage equal to the pass mark passes.
    <Theory>
    <InlineData(True, 10, 7.0F, "Score Obtained :700|Pass Score :700|Max Score :1000|Pass")>
    <InlineData(True, 7, 9.0F, "Score Obtained :1000|Pass Score :700|Max Score :1000|Pass")>
    <InlineData(False, 7, 4.5F, "Score Obtained :640|Pass Score :700|Max Score :1000|Fail")>
    Public Sub GradeRules_ScoreAndPassMark(ByVal exam As Boolean, ByVal questions As Integer, ByVal correct As Single, ByVal labels As String)
        ' For example, exam mode with 10 questions and 7 correct gives 1000 / 10 x 7 = 700 and 70
        ' %, which equals the mark and passes. With 9 correct out of 7, the result is capped at
        ' 1000. Learn mode with 4.5 of 7 gives 64 %, times 10 is 640, a Fail.
        gblnExamMode = exam : gintDerMaxScore = questions
        gstrExamDate = DateTime.Now.ToString("d MMM yyyy") : gstrExamTime = TimeOfDay
        Dim g As New frmgrade
        ' The totals are set directly so that only the scoring step runs, without any grading.
        GetType(frmgrade).GetField("CorAnswers", Flags).SetValue(g, correct)
        GetType(frmgrade).GetField("TotalQues", Flags).SetValue(g, CShort(questions))
        GetType(frmgrade).GetMethod("calculate_scoreobt", Flags).Invoke(g, Nothing)
        Assert.Equal(labels, String.Join("|", g.lblscoreobt.Text, g.lblpassscore.Text, g.lblmaxscore.Text, g.lblresult.Text))
        g.Dispose()
    End Sub
End Class
