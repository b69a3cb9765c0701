Imports System.IO
Imports System.Reflection
Imports MiveMex

''' <summary>
''' The mode screen (frmmode), starting an exam, the exam configuration (frmexamconf), the learn-mode
''' set-up (frmsettings) and the category customisation (frmcustomizeques), driven through their own
''' controls. Message boxes are answered from a timer while the program waits on them.
''' </summary>
Public Class ModeSetupTests
    Implements IDisposable

    ''' <summary>
    ''' The AdminConfig columns that the tests change; the constructor saves them and Dispose writes
    ''' them back.
    ''' </summary>
    Private Shared ReadOnly AdminCols As String() = {"ExamName", "NofQues", "PassPercentage", "MaxScore", "MaxTime", "BeginScore",
        "IntScore", "ExpScore", "Exams", "LearnMode", "ExamMode", "Previous", "Review", "BookmarkDef", "Pausetimerdef"}
    ''' <summary>
    ''' Saved values in the order of AdminCols.
    ''' </summary>
    Private ReadOnly admin As New List(Of Object)
    ''' <summary>
    ''' Kept for Dispose because one test raises ExamsDef to 12.
    ''' </summary>
    Private ReadOnly examsDef As Object = Scalar("select ExamsDef from AdminDef where [Index]=1")
    Private ReadOnly shown As New List(Of String)

    ''' <summary>
    ''' Each test starts with no open forms, empty bookmark, incorrect-question and custom-question
    ''' tables, and single-user mode.
    ''' </summary>
    Public Sub New()
        OpenProgramDb()
        CloseAll()
        For Each c In AdminCols
            admin.Add(Scalar("select " & c & " from AdminConfig where [Index]=1"))
        Next
        For Each t In {"BookMark", "BookMarkExam", "incorrectquesexam", "Cust_Ques"}
            Exec("delete from " & t)
        Next
        modcon.gblnmuser = False
    End Sub

    ''' <summary>
    ''' Puts back the configuration and clears the flags that
    ''' ModeScreen_FollowsAdminConfigAndTheAdministratorFlags sets.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        CloseAll()
        Exec("update AdminDef set ExamsDef=? where [Index]=1", examsDef)
        For i As Integer = 0 To AdminCols.Length - 1
            Exec("update AdminConfig set " & AdminCols(i) & "=? where [Index]=1", admin(i))
        Next
        For Each t In {"BookMark", "BookMarkExam", "incorrectquesexam", "Cust_Ques"}
            Exec("delete from " & t)
        Next
        modcon.gblnmuser = False
        modcon.gblndislmode = False
        modcon.gblnenafexam = False
        modcon.gblndisexconf = False
        modcon.gblndisares = False
    End Sub

    ' ---- the mode screen ----

    <Fact>
    Public Sub ModeScreen_ShowsTheExamsAndClearsBookmarkedAndIncorrectQuestions()
        ' One row in each table, so both Clear buttons start enabled.
        Exec("insert into BookMarkExam (QId) values (3)")
        Exec("insert into incorrectquesexam (QId) values (4)")
        Dim mode As frmmode = ShowMode()
        Assert.Equal("CCNA Routing and Switching-200-125 Practice Tests", mode.grpmode.Text)
        ' The default of two exams gives five choices: Exam1, Exam2, Final Exam and the two
        ' question lists.
        Assert.Equal({"Exam1", "Exam2", "Final Exam", "Bookmarked Questions only", "Incorrect Questions only"}, Radios(mode).Select(Function(r) r.Text))
        Assert.Equal({"Exam1", "Exam2", "Final Exam", "Bookmarked Questions only", "Incorrect questions only"},
                     mode.mnuexammode.DropDownItems.Cast(Of ToolStripItem)().Select(Function(m) m.Text))
        ' Learn mode is chosen at first, so the exam choices wait for exam mode.
        Assert.True(mode.rdolearnmode.Checked)
        ' The exam choices stay disabled until exam mode is chosen.
        Assert.All(Radios(mode), Sub(r) Assert.False(r.Enabled))
        mode.rdoexammode.PerformClick()
        Assert.All(Radios(mode), Sub(r) Assert.True(r.Enabled))
        ' The Clear buttons are found by name among the exam panel's controls.
        Dim clearBookmarks As Button = ClearButton(mode, "butclearbookmark")
        Dim clearIncorrect As Button = ClearButton(mode, "butclearincorques")
        Assert.True(clearBookmarks.Enabled AndAlso clearIncorrect.Enabled)
        ' "No" keeps the bookmarks, so one row is still there afterwards.
        shown.AddRange(Answering(Sub() Press(clearBookmarks), "No"))
        Assert.Equal(1L, Scalar("select count(*) from BookMarkExam"))
        shown.AddRange(Answering(Sub() Press(clearBookmarks), "Yes"))
        shown.AddRange(Answering(Sub() Press(clearIncorrect), "Yes"))
        Assert.Equal({"Do you want to clear all Bookmarked Questions?", "Do you want to clear all Bookmarked Questions?",
                      "Do you want to clear all Incorrect Questions?"}, shown)
        Assert.Equal(0L, Scalar("select count(*) from BookMarkExam"))
        Assert.Equal(0L, Scalar("select count(*) from incorrectquesexam"))
        ' Once both tables are empty, both Clear buttons are disabled.
        Assert.False(clearBookmarks.Enabled OrElse clearIncorrect.Enabled)
    End Sub

    <Fact>
    Public Sub ModeScreen_FollowsAdminConfigAndTheAdministratorFlags()
        ' With learn mode off, exam mode is chosen at first; Exams=3 gives 3 exams + final +
        ' bookmarked + incorrect = 6 choices in both the panel and the menu.
        Exec("update AdminConfig set LearnMode=0, Exams=3 where [Index]=1")
        Dim mode As frmmode = ShowMode()
        Assert.False(mode.rdolearnmode.Enabled OrElse mode.mnulearnmode.Enabled)
        Assert.True(mode.rdoexammode.Checked)
        Assert.Equal(6, Radios(mode).Count)
        Assert.Equal(6, mode.mnuexammode.DropDownItems.Count)

        ' With exam mode off, every exam choice stays disabled and learn mode is chosen.
        Exec("update AdminConfig set LearnMode=1, ExamMode=0, Exams=2 where [Index]=1")
        mode = ShowMode()
        Assert.False(mode.rdoexammode.Enabled OrElse mode.mnuexammode.Enabled)
        Assert.True(mode.rdolearnmode.Checked)
        Assert.All(Radios(mode), Sub(r) Assert.False(r.Enabled))

        ' Multi-user: the administrator can turn off learn mode, the configuration and the reports, and
        ' leave only the final exam.
        Exec("update AdminConfig set ExamMode=1 where [Index]=1")
        ' These flags act only in multi-user mode, so gblnmuser is set with them.
        modcon.gblnmuser = True
        modcon.gblndislmode = True
        modcon.gblnenafexam = True
        modcon.gblndisexconf = True
        modcon.gblndisares = True
        mode = ShowMode()
        Assert.False(mode.rdolearnmode.Enabled OrElse mode.mnulearnmode.Enabled)
        ' Exams is still 2 here, so Exam1 and Exam2 are disabled and the third choice, Final Exam,
        ' is enabled and chosen.
        Assert.Equal({False, False, True}, Radios(mode).Take(3).Select(Function(r) r.Enabled))
        Assert.True(Radios(mode)(2).Checked)
        Assert.Equal({False, False, True}, mode.mnuexammode.DropDownItems.Cast(Of ToolStripItem)().Take(3).Select(Function(m) m.Enabled))
        Assert.False(mode.rdoexamconf.Enabled OrElse mode.rdoprevreport.Enabled OrElse mode.mnumanagesavedres.Enabled)
    End Sub

    ' ---- starting an exam in exam mode ----

    <Fact>
    Public Sub ExamMode_StartsEachExamWithItsQuestionsAndTitle()
        ' One question per exam: Exam2 is QId 2, and the final exam draws from Exam1's block, QId 1.
        Exec("update AdminConfig set NofQues=1 where [Index]=1")
        ' The QIds are inserted out of order; the expected lists are ascending, so the exam takes
        ' them in QId order.
        Exec("insert into BookMarkExam (QId) values (7)")
        Exec("insert into BookMarkExam (QId) values (2)")
        Exec("insert into incorrectquesexam (QId) values (13)")
        Exec("insert into incorrectquesexam (QId) values (8)")
        ' Item1 is the index of the radio button (0 is Exam1), Item2 the expected window title,
        ' Item3 the expected QuestIds.
        Dim cases = {Tuple.Create(1, "Exam2", New List(Of Long) From {2}),
                     Tuple.Create(2, "Final Exam", New List(Of Long) From {1}),
                     Tuple.Create(3, "Bookmarked Questions Exam", New List(Of Long) From {2, 7}),
                     Tuple.Create(4, "Incorrectly Answered Questions Exam", New List(Of Long) From {8, 13})}
        For Each c In cases
            ' A new mode screen is needed for each case, because starting an exam disposes it.
            Dim mode As frmmode = ShowMode()
            mode.rdoexammode.PerformClick()
            If c.Item1 = 2 Then
                ' The Exam Mode submenu starts the exam at once.
                shown.AddRange(Answering(Sub() mode.mnuexammode.DropDownItems(2).PerformClick()))
            Else
                Radios(mode)(c.Item1).Checked = True
                shown.AddRange(Answering(Sub() mode.butnext.PerformClick()))
            End If
            ' Single() also proves that the previous case's exam window is gone.
            Dim exam As frmexam = Application.OpenForms.OfType(Of frmexam)().Single()
            Assert.Equal(c.Item2, exam.Text)
            Assert.True(exam.Visible)
            Assert.True(mode.IsDisposed)
            Assert.True(modcon.gblnExamMode)
            Assert.Equal(c.Item3, Column("select QId from QuestIds order by [Index]"))
            ' AnsIds holds one row for each answer of the chosen questions.
            Assert.Equal(Scalar("select count(*) from Answers where QId in (select QId from QuestIds)"), Scalar("select count(*) from AnsIds"))
            Assert.Equal(CShort(c.Item3.Count), modcon.gintExTotQues)
            ' Disposing the exam window keeps the next case's Single() check true.
            exam.Dispose()
        Next
    End Sub

    <Fact>
    Public Sub ExamMode_SaysSoWhenNoBookmarkedOrIncorrectQuestionsExist()
        ' Index 3 is bookmarked and 4 is incorrect; the constructor has emptied both tables.
        For Each i In {3, 4}
            Dim mode As frmmode = ShowMode()
            mode.rdoexammode.PerformClick()
            Radios(mode)(i).Checked = True
            shown.AddRange(Answering(Sub() mode.butnext.PerformClick()))
            ' A refusal keeps the mode screen open and leaves exam mode off.
            Assert.False(mode.IsDisposed)
            Assert.False(modcon.gblnExamMode)
            Assert.Empty(Application.OpenForms.OfType(Of frmexam)())
        Next
        Assert.Equal({"Bookmarked questions are not available", "Incorrect questions are not available"}, shown)
        ' Nothing is written to QuestIds when the start is refused.
        Assert.Equal(0L, Scalar("select count(*) from QuestIds"))
    End Sub

    ' ---- exam configuration ----

    <Fact>
    Public Sub ExamConfiguration_LoadsShowsDefaultsSavesAndCancels()
        Dim mode As frmmode = ShowMode()
        mode.rdoexamconf.Checked = True
        Dim loaded As String = Nothing, afterDefault As String = Nothing
        ' The step acts only on frmexamconf and reports False for any other form.
        Drive(Sub() mode.butnext.PerformClick(),
              Function(f)
                  Dim conf = TryCast(f, frmexamconf)
                  If conf Is Nothing Then Return False
                  ' Records the loaded question count and maximum score before anything changes.
                  loaded = conf.txtnoofqusperexam.Text & "/" & conf.txtmaxscore.Text
                  conf.txtmaxscore.Text = "1"
                  ' Show defaults puts the default maximum score back over the typed 1.
                  conf.butshowdef.PerformClick()
                  afterDefault = conf.txtmaxscore.Text
                  conf.txtnoofqusperexam.Text = "5"
                  conf.txtmaxscore.Text = "500"
                  conf.chkreview.Checked = False
                  ' OK is queued with BeginInvoke so that this step returns first and its message
                  ' box can be answered by the next step.
                  conf.BeginInvoke(New Action(AddressOf conf.butok.PerformClick))
                  Return True
              End Function, Answer("OK", shown))
        ' The configuration opened with 7 questions per exam and a maximum score of 1000.
        Assert.Equal("7/1000", loaded)
        Assert.Equal("1000", afterDefault)
        Assert.Equal({"Configuration Updated Successfully"}, shown)
        ' Exams is worked out again: 14 questions hold two whole exams of 5.
        Assert.Equal({5L, 500L, 2L, 0L}, {"NofQues", "MaxScore", "Exams", "Review"}.Select(Function(c) CLng(Scalar("select " & c & " from AdminConfig where [Index]=1"))))
        ' OK hides the mode screen that opened the configuration and shows a new one.
        Assert.False(mode.Visible)
        Dim mode2 As frmmode = Application.OpenForms.OfType(Of frmmode)().Single(Function(m) m IsNot mode)
        Assert.True(mode2.Visible)
        Assert.Empty(Application.OpenForms.OfType(Of frmexamconf)())

        mode2.rdoexamconf.Checked = True
        ' Cancel throws away the typed 900, and again a new mode screen takes over.
        Drive(Sub() mode2.butnext.PerformClick(),
              Function(f)
                  Dim conf = TryCast(f, frmexamconf)
                  If conf Is Nothing Then Return False
                  conf.txtmaxscore.Text = "900"
                  conf.BeginInvoke(New Action(AddressOf conf.butcancel.PerformClick))
                  Return True
              End Function)
        Assert.Equal(500L, Scalar("select MaxScore from AdminConfig where [Index]=1"))
        Assert.False(mode2.Visible)
        Assert.True(Application.OpenForms.OfType(Of frmmode)().Single(Function(m) m IsNot mode AndAlso m IsNot mode2).Visible)
    End Sub

    <Fact>
    Public Sub ExamConfiguration_RefusesEmptyBoxesFieldByField()
        Dim boxes = {"txtexamname", "txtnoofexams", "txtnoofqusperexam", "txtpasspercentage", "txtmaxscore", "txtmaxtime", "txtbegscore", "txtintscore", "txtexpscore"}
        ' Each box is emptied in turn while the others keep their loaded values.
        Refusals(boxes.Select(Function(b) Tuple.Create(b, "")))
        Assert.Equal({"Please enter a exam name", "Please Enter the Number of Exams", "Please Enter the questions per exams",
                      "Please Enter the Pass score", "Please Enter the Maximum score", "Please Enter the Maximum time",
                      "Please enter beginner score", "Please enter Intermediate score", "Please enter Expert score"}, shown)
    End Sub

    <Fact>
    Public Sub ExamConfiguration_RefusesZerosAndClearsTheBox()
        Dim boxes = {"txtnoofexams", "txtnoofqusperexam", "txtpasspercentage", "txtmaxscore", "txtmaxtime", "txtbegscore", "txtintscore", "txtexpscore"}
        ' The exam name is left out, since only number boxes are refused for zero.
        Dim conf As frmexamconf = Refusals(boxes.Select(Function(b) Tuple.Create(b, "0")))
        ' An empty Tag shows that the refusal cleared the box.
        Assert.All(boxes, Sub(b) Assert.Equal("", CStr(Box(conf, b).Tag)))
        Assert.Equal({"Number of Exams cannot be zero", "Number of questions per exams cannot be zero", "Pass Percentage cannot be zero",
                      "Maximum score cannot be zero", "Maximum time cannot be less than or equal to zero", "Beginner score cannot be zero",
                      "Intermediate score cannot be zero", "Expert score cannot be zero"}, shown)
    End Sub

    <Fact>
    Public Sub ExamConfiguration_RefusesValuesOutsideTheLimits()
        ' The exam count is refused above the default.
        Exec("update AdminDef set ExamsDef=12 where [Index]=1")
        ' Each value is just past its limit: 13 over the default 12, 15 over the 14 questions, 101
        ' over 100, 1001 over 1000, and a time of 1000 that is not below 1000.
        Dim conf As frmexamconf = Refusals({Tuple.Create("txtnoofexams", "13"), Tuple.Create("txtnoofqusperexam", "15"), Tuple.Create("txtpasspercentage", "101"),
                                            Tuple.Create("txtmaxscore", "1001"), Tuple.Create("txtmaxtime", "1000")})
        Assert.Equal({"Number of exams should be less than the default number of exams", "Number of questions per exam cannot be greater than total question",
                      "Pass Percentage should be Less than or Equal to 100", "Maximum score cannot be greater than 1000",
                      "Please Specify the Time Less than 1000 Minutes"}, shown)
        ' Only the box with the question count keeps what was typed.
        Assert.Equal({"", "15", "", "", ""}, {conf.txtnoofexams, conf.txtnoofqusperexam, conf.txtpasspercentage, conf.txtmaxscore, conf.txtmaxtime}.Select(Function(b) CStr(b.Tag)))
    End Sub

    ' ---- learn-mode set-up ----

    <Fact>
    Public Sub LearnMode_StartsFromTheSetupAndBookmarksComeBackAsBookmarkedOnly()
        Dim settings As frmsettings = ShowSettings()
        ' Two questions starting from 7 give QIds 7 and 8.
        settings.rdoselectnoofques.Checked = True
        settings.txtnoofques.Text = "2"
        settings.txtstartfrom.Text = "7"
        settings.txtexamduration.Text = "20"
        shown.AddRange(Answering(Sub() settings.butnext.PerformClick()))
        Assert.True(settings.IsDisposed)
        Assert.Equal(New List(Of Long) From {7, 8}, Column("select QId from QuestIds order by [Index]"))
        ' The duration typed becomes the exam time, and the count becomes the total.
        Assert.Equal(CShort(20), modcon.gintExamTime)
        Assert.Equal(CShort(2), modcon.gintExTotQues)
        Dim exam As frmexam = Application.OpenForms.OfType(Of frmexam)().Single()
        Assert.False(modcon.gblnExamMode)
        ' A bookmark set in learn mode goes to the learn-mode table.
        exam.chkbookmarkques.Checked = True
        shown.AddRange(Answering(Sub() exam.butnext.PerformClick()))
        Assert.Equal(New List(Of Long) From {7}, Column("select QId from BookMark"))
        Assert.Equal(0L, Scalar("select count(*) from BookMarkExam"))
        exam.Dispose()

        settings = ShowSettings()
        ' Choosing bookmarked only shows the one bookmark as the total.
        settings.rdobookmarkques.Checked = True
        Assert.Equal("1", settings.lbltotalques.Text)
        shown.AddRange(Answering(Sub() settings.butnext.PerformClick()))
        ' QuestIds marks the question as bookmarked, so the exam window starts with the box
        ' ticked.
        Assert.Equal(New List(Of Long) From {7}, Column("select QId from QuestIds where Bookmarked=1"))
        Assert.Equal(1L, Scalar("select count(*) from QuestIds"))
        exam = Application.OpenForms.OfType(Of frmexam)().Single()
        Assert.True(exam.chkbookmarkques.Checked)
        exam.Dispose()

        ' Previous, and closing the window, return to the mode screen.
        For Each back As Action(Of frmsettings) In {Sub(f As frmsettings) f.Close(), Sub(f As frmsettings) f.butback.PerformClick()}
            ' Each back action is tried on a fresh set-up, and the mode screen it returns to is
            ' disposed before the next one.
            settings = ShowSettings()
            back(settings)
            Assert.False(settings.Visible)
            Assert.True(Application.OpenForms.OfType(Of frmmode)().Single().Visible)
            Application.OpenForms.OfType(Of frmmode)().Single().Dispose()
        Next
    End Sub

    <Fact>
    Public Sub LearnMode_RefusesWhatThePoolCannotGive()
        Dim settings As frmsettings = ShowSettings()
        ' BookMark is empty here, so bookmarked only is refused.
        settings.rdobookmarkques.Checked = True
        shown.AddRange(Answering(Sub() settings.butnext.PerformClick()))
        settings.rdoselectnoofques.Checked = True
        ' Five questions from 11 would need QId 15; from 10 they reach 14 and pass, so the third
        ' press fails only on the time.
        settings.txtnoofques.Text = "5"
        settings.txtstartfrom.Text = "11"
        shown.AddRange(Answering(Sub() settings.butnext.PerformClick()))
        settings.txtstartfrom.Text = "10"
        ' The learn-mode limit is 30 minutes.
        settings.txtexamduration.Text = "31"
        shown.AddRange(Answering(Sub() settings.butnext.PerformClick()))
        Assert.Equal({"BookMarked questions are not available", "Sufficient Questions not available",
                      "Please Specify the Time Less than or equal to 30 Minutes"}, shown)
        Assert.False(settings.IsDisposed)
        Assert.Empty(Application.OpenForms.OfType(Of frmexam)())
        ' With no trial questions, the whole pool has nothing to give.
        settings.Dispose()
        ' The trial question count is saved and put back in Finally, since the other tests need
        ' it.
        Dim trial = Scalar("select TrailVersionQuests from AdminConfig")
        Exec("update AdminConfig set TrailVersionQuests=0")
        Try
            settings = ShowSettings()
            Assert.Equal({"Questions are not available"}, Answering(Sub() settings.butnext.PerformClick()))
            Assert.Empty(Application.OpenForms.OfType(Of frmexam)())
        Finally
            Exec("update AdminConfig set TrailVersionQuests=?", trial)
        End Try
    End Sub

    ' ---- customising the question categories ----

    <Fact>
    Public Sub Customise_SavesTheTickedCategoriesAndCancelKeepsAll()
        Dim cust As New frmcustomizeques
        cust.Show()
        Dim grid = cust.datagrdcustomize
        ' The counts add up to 4 + 2 + 5 + 3 = 14 questions.
        Assert.Equal({"Network Fundamentals:4", "LAN Switching Technologies:2", "Routing Technologies:5", "Infrastructure Services:3"},
                     grid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells(1).Value & ":" & r.Cells(2).Value))
        ' Cell 3 is the tick box; rows 1 and 3 are categories 2 and 4.
        grid.Rows(1).Cells(3).Value = True
        grid.Rows(3).Cells(3).Value = True
        cust.butsaveclose.PerformClick()
        Assert.False(cust.Visible)
        Assert.Equal(Column("select QId from Questions where CatInd in (2,4) order by QId"), Column("select Qid from Cust_Ques order by Qid"))

        cust = New frmcustomizeques
        cust.Show()
        ' Cancel puts every question into Cust_Ques.
        cust.butcancel.PerformClick()
        Assert.Equal(Column("select QId from Questions order by QId"), Column("select Qid from Cust_Ques order by Qid"))

        ' Learn mode's "customised only" (kept disabled in this version) opens the dialog and takes its set.
        Dim settings As frmsettings = ShowSettings()
        ' Choosing customised only opens the dialog from inside the set-up, so the dialog is
        ' handled as a Drive step.
        Drive(Sub() settings.rdocustques.Checked = True,
              Function(f)
                  Dim c = TryCast(f, frmcustomizeques)
                  If c Is Nothing Then Return False
                  ' Only LAN Switching Technologies, with 2 questions, is ticked, so the set-up
                  ' shows a total of 2.
                  c.datagrdcustomize.Rows(1).Cells(3).Value = True
                  c.BeginInvoke(New Action(AddressOf c.butsaveclose.PerformClick))
                  Return True
              End Function)
        Assert.Equal("2", settings.lbltotalques.Text)
        shown.AddRange(Answering(Sub() settings.butnext.PerformClick()))
        Assert.Equal(Column("select QId from Questions where CatInd=2 order by QId"), Column("select QId from QuestIds order by [Index]"))
        Assert.Single(Application.OpenForms.OfType(Of frmexam)())
    End Sub

    ' ---- helpers ----

    Private Shared Sub CloseAll()
        ' The form list is copied because disposing a form changes Application.OpenForms.
        For Each f In Application.OpenForms.Cast(Of Form)().ToList()
            f.Dispose()
        Next
    End Sub

    Private Shared Function ShowMode() As frmmode
        Dim mode As New frmmode
        mode.Show()
        Return mode
    End Function

    ''' <summary>The learn-mode set-up as the mode screen opens it: learn mode chosen, then Next.</summary>
    Private Shared Function ShowSettings() As frmsettings
        ' Choosing learn mode and pressing Next disposes the mode screen and opens the set-up.
        Dim mode As frmmode = ShowMode()
        mode.rdolearnmode.Checked = True
        mode.butnext.PerformClick()
        Assert.True(mode.IsDisposed)
        Return Application.OpenForms.OfType(Of frmsettings)().Single()
    End Function

    ''' <summary>
    ''' The radio buttons in the panel's control order, which is the order the tests index by.
    ''' </summary>
    Private Shared Function Radios(ByVal mode As frmmode) As List(Of RadioButton)
        Return mode.panelselexam.Controls.OfType(Of RadioButton)().ToList()
    End Function

    Private Shared Function ClearButton(ByVal mode As frmmode, ByVal name As String) As Button
        Return mode.panelselexam.Controls.OfType(Of Button)().Single(Function(b) b.Name = name)
    End Function

    ''' <summary>The Clear buttons act on MouseDown.</summary>
    Private Shared Sub Press(ByVal b As Button)
        ' PerformClick raises only Click, so the protected OnMouseDown is called by reflection
        ' with a left press.
        GetType(Control).GetMethod("OnMouseDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(b, {New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)})
    End Sub

    ''' <summary>
    ''' Opens the configuration, puts each value in its box one at a time (the others as loaded) and
    ''' presses OK, answering each message. Every press must be refused and AdminConfig left alone.
    ''' </summary>
    Private Function Refusals(ByVal values As IEnumerable(Of Tuple(Of String, String))) As frmexamconf
        ' A snapshot of the configuration columns, compared at the end to prove no refusal saved
        ' anything.
        Dim before As Object = Scalar("select group_concat(ExamName||NofQues||PassPercentage||MaxScore||MaxTime||BeginScore||IntScore||ExpScore||Exams) from AdminConfig")
        Dim conf As New frmexamconf
        conf.Show()
        For Each v In values
            ' Qualified because, in Visual Basic, the local name box would otherwise hide the Box
            ' function.
            Dim box As TextBox = ModeSetupTests.Box(conf, v.Item1)
            Dim old As String = box.Text
            box.Text = v.Item2
            ' The text left after each refusal is kept in Tag, then the loaded text is put back so
            ' that the next value is tested on its own.
            shown.AddRange(Answering(Sub() conf.butok.PerformClick()))
            box.Tag = box.Text
            box.Text = old
        Next
        ' Each refused press shows exactly one message.
        Assert.Equal(values.Count(), shown.Count)
        Assert.False(conf.IsDisposed)
        Assert.Equal(before, Scalar("select group_concat(ExamName||NofQues||PassPercentage||MaxScore||MaxTime||BeginScore||IntScore||ExpScore||Exams) from AdminConfig"))
        Return conf
    End Function

    Private Shared Function Box(ByVal conf As frmexamconf, ByVal name As String) As TextBox
        ' The designer's text boxes are reached by name as non-public instance properties.
        Return CType(GetType(frmexamconf).GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(conf), TextBox)
    End Function
End Class
