Imports System.IO
Imports System.Reflection
Imports MiveMex

''' <summary>
''' Simulation questions of the sample exam, through their windows' own handlers: the router simulator
''' (SIM, QId 5), the simlet (SML, QId 11), the .swf exhibit (SIM1, QId 12) and the exhibit window.
''' </summary>
Public Class SimulationTests
    Implements IDisposable

    ''' <summary>
    ''' The transcript file that the simulator's save writes for question 5. Backslashes in the
    ''' program folder become forward slashes so that File.ReadAllText and File.Delete here reach
    ''' the same file on a '/' file system. Reset deletes it, so each test starts without one.
    ''' </summary>
    Private ReadOnly simfile As String = CStr(modcon.App_path()).Replace("\", "/") & "/Simures/Sim_5.txt"
    ' A fault in a form's own handlers goes to Application.ThreadException, where the program's
    ' My.Application (made by any use of My.Application.Info) shows a box and the test would hang:
    ' while these tests run, only the handler set in New takes it.
    Private Shared ReadOnly handlers As FieldInfo = GetType(Application).GetField("ThreadException", BindingFlags.NonPublic Or BindingFlags.Static)
    ''' <summary>
    ''' Field initialisers run before the body of New, so this holds the ThreadException delegate as
    ''' it was before New replaces it. Dispose puts it back.
    ''' </summary>
    Private ReadOnly others As Object = handlers.GetValue(Nothing)
    ''' <summary>
    ''' The first fault raised in a form's handler during this test. It is rethrown by Modal, or by
    ''' Dispose when no Modal call is running.
    ''' </summary>
    Private uifault As Runtime.ExceptionServices.ExceptionDispatchInfo
    ''' <summary>
    ''' Started by Modal's Load handler and by the fault handler. Its Tick runs Modal's act once
    ''' inside the dialog's own message loop.
    ''' </summary>
    Private ReadOnly tick As New Timer With {.Interval = 1}   ' ticks once a dialog's message loop runs

    ''' <summary>
    ''' xUnit builds a new instance for each Fact, so New and Dispose bracket every test with a
    ''' fresh database state and fresh globals.
    ''' </summary>
    Public Sub New()
        ' Writing the static field directly drops every handler the program had attached. While
        ' the test runs, a handler fault is only recorded and never shown in a box.
        handlers.SetValue(Nothing, New Threading.ThreadExceptionEventHandler(Sub(s, e)
                                                                                   ' If() keeps the first captured fault, so later
                                                                                   ' faults caused by it do not hide the cause.
                                                                                   uifault = If(uifault, Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(e.Exception))
                                                                                   ' Starting the timer lets Modal's tick close a
                                                                                   ' dialog whose Load faulted. It skips act because
                                                                                   ' uifault is now set.
                                                                                   tick.Start()
                                                                               End Sub))
        OpenProgramDb()
        Reset()
        Exec("delete from QuestIds")
        ' QuestIds gets exactly two rows, QId 5 and QId 11, so each grading assertion reads
        ' exactly one Attempted and one Incorrect value.
        Exec("insert into QuestIds ([Index], QId, Attempted, Incorrect, Bookmarked) values (1, 5, 0, 0, 0), (2, 11, 0, 0, 0)")
        ' Exam mode, not review (gblnrevbutclk False). The simlet test checks that the answer and
        ' explanation buttons are hidden in this mode; the flash card test switches it off.
        modcon.gblnExamMode = True
        modcon.gblnrevbutclk = False
        modcon.gblnResOpen = False
        modcon.gintfontsize = 10
        modcon.gstrfontcolor = "snow"
    End Sub

    ''' <summary>
    ''' Handlers are restored and the database is reset before any fault is rethrown, so a failing
    ''' test still leaves clean state for the next one.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        handlers.SetValue(Nothing, others)
        tick.Dispose()
        Reset()
        Exec("delete from QuestIds")
        modcon.gblnrevbutclk = False
        If uifault IsNot Nothing Then uifault.Throw()
    End Sub

    ''' <summary>
    ''' Brings the rows for questions 5 and 11 back to their unanswered values: no command typed, no
    ''' saved transcript ('NA'), no option selected, no sub-question scored and no entry in the
    ''' incorrect-answers table.
    ''' </summary>
    Private Sub Reset()
        Exec("update Simulator_commands set CmdTyped=0 where QId=5")
        Exec("update Simulator_Confpath set Simuresfilename='NA' where Qid=5")
        Exec("update Simlet_Ans set AnsSel=0 where Qid=11")
        Exec("update Simlet_SubQus set score=0 where Qid=11")
        Exec("delete from incorrectquesexam where Qid in (5, 11)")
        File.Delete(simfile)
    End Sub

    ''' <summary>Calls a handler or routine of a form, Private ones included.</summary>
    Private Shared Sub Run(ByVal target As Object, ByVal name As String, ParamArray args() As Object)
        ' GetMethod with NonPublic finds Private handlers. An exception thrown inside the called
        ' method reaches the test wrapped in a TargetInvocationException.
        target.GetType().GetMethod(name, BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, args)
    End Sub

    ''' <summary>Shows f modally, as the exam window and its clock do, and runs act inside; act closes it.</summary>
    Private Sub Modal(Of T As Form)(ByVal f As T, ByVal act As Action)
        ' Collects a failure of act. The Tick handler runs inside ShowDialog's loop, so the
        ' failure can only be rethrown after ShowDialog returns.
        Dim fault As Runtime.ExceptionServices.ExceptionDispatchInfo = Nothing
        Dim run As EventHandler = Sub(s, e)
                                      ' Stopping first makes act run once per showing, even though
                                      ' the timer keeps a 1 ms interval.
                                      tick.Stop()
                                      If uifault Is Nothing Then
                                          Try
                                              act()
                                          Catch ex As Exception
                                              fault = Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex)
                                          End Try
                                      End If
                                      ' Closing ends ShowDialog, whether act succeeded, failed or
                                      ' was skipped.
                                      f.Close()
                                      If f.Visible Then Application.ExitThread()   ' Mono keeps a dialog whose Load failed open
                                  End Sub
        Dim load As EventHandler = Sub(s, e) tick.Start()   ' Load runs at every showing, Shown only at the first
        ' The handlers are attached per call and removed in Finally. A later Modal on the same
        ' default form instance therefore does not also run an earlier act.
        AddHandler tick.Tick, run
        AddHandler f.Load, load
        Try
            f.ShowDialog()
        Catch ex As ObjectDisposedException When uifault IsNot Nothing
        Finally
            RemoveHandler f.Load, load
            RemoveHandler tick.Tick, run
        End Try
        ' A UI fault is rethrown before act's own failure, because act may have failed only as a
        ' result of it.
        If uifault IsNot Nothing Then uifault.Throw()
        If fault IsNot Nothing Then fault.Throw()
    End Sub

    ''' <summary>The program's My.Application.Info.DirectoryPath (asked here, it would fix that folder to this assembly's).</summary>
    Private Shared Function ProgramFolder() As String
        ' The folder of the assembly that holds modcon, used where the program builds paths from
        ' its own folder.
        Return Path.GetDirectoryName(GetType(modcon).Assembly.Location)
    End Function

    Private Shared Function Console(ByVal ParamArray lines() As String) As String
        ' Lines are joined with CRLF and no final line break. For this reason the saved file is
        ' expected to equal the transcript plus Environment.NewLine.
        Return String.Join(vbCrLf, lines)
    End Function

    Private Shared Function Typed() As List(Of Long)
        ' One 0/1 flag per expected command of question 5, in Index order. The tests expect five:
        ' en, conf t, interface, ip address and no shut.
        Return Column("select CmdTyped<>0 from Simulator_commands where QId=5 order by [Index]")
    End Function

    Private Shared Function Opt(Of T As ButtonBase)(ByVal f As frmsimlet1, ByVal i As Integer) As T
        ' OfType counts radio buttons and check boxes separately. For example, Opt(Of CheckBox)(f,
        ' 2) is the third check box even when radio buttons come before it in Controls.
        Return f.panelansoption.Controls.OfType(Of T)().ElementAt(i)
    End Function

    <Fact>
    Public Sub Simulator_SaveAndClose_StoresTheTranscriptAndTheTypedCommands_ReopeningShowsIt_AndItGradesCorrect()
        modcon.gintqid = 5
        Dim transcript As String = Console("Router con0 is now available", "", "Router>en", "Router#conf t",
            "Router(config)#interface fa0/0", "Router(config-if)#ip add 192.168.10.1 255.255.255.0", "Router(config-if)#no shut", "Router(config-if)#")
        Using f As New frmsimulator
            f.Show()
            f.UserCtrlSim1.DispSimufcont(transcript)   ' the console as the user left it
            ' The handler receives Nothing as sender, so it must not depend on which button fired
            ' it.
            Run(f, "butsave_Click", Nothing, EventArgs.Empty)
        End Using
        Assert.Equal(transcript & Environment.NewLine, File.ReadAllText(simfile))
        ' The file name is stored without its folder or .txt extension.
        Assert.Equal("Sim_5", Scalar("select Simuresfilename from Simulator_Confpath where Qid=5"))
        Assert.Equal(New List(Of Long) From {1, 1, 1, 1, 1}, Typed())
        ' A new form reloads the saved transcript, and copytofile returns it without the trailing
        ' newline the file has.
        Using f As New frmsimulator
            f.Show()
            Assert.Equal(transcript, f.UserCtrlSim1.copytofile())
        End Using
        Using g As New frmgrade
            Run(g, "checkansfor_simulatortypeques", CShort(5))
        End Using
        ' UNION ALL yields Attempted, then Incorrect. {1, 0} means the question is marked
        ' attempted and not incorrect.
        Assert.Equal(New List(Of Long) From {1, 0}, Column("select Attempted<>0 from QuestIds where QId=5 union all select Incorrect<>0 from QuestIds where QId=5"))
    End Sub

    <Fact>
    Public Sub Simulator_ACommandCountsOnlyWholeAtItsPrompt_StaysTypedOnTheNextSave_AndResetClearsIt()
        modcon.gintqid = 5
        Using f As New frmsimulator
            f.Show()
            ' Abbreviated words count; "int fa0/0" does not (only "interface" is parted from its number), nor do an
            ' extra word, another address or the command at another prompt.
            f.UserCtrlSim1.DispSimufcont(Console("Router>en", "Router#configure terminal now", "Router(config)#int fa0/0",
                "Router(config-if)#ip address 192.168.10.2 255.255.255.0", "Router#no shutdown", "Router#"))
            Run(f, "saverestofile")
            ' Only "en" counts. "configure terminal now" has an extra word, "int" is not expanded,
            ' the address ends in .2, and "no shutdown" sits at the Router# prompt.
            Assert.Equal(New List(Of Long) From {1, 0, 0, 0, 0}, Typed())
            ' The second save adds "no shutdown" at its config-if prompt. The earlier "en" flag
            ' stays set, giving {1, 0, 0, 0, 1}.
            f.UserCtrlSim1.DispSimufcont(Console("Router(config-if)#no shutdown", "Router(config-if)#"))
            Run(f, "saverestofile")
            Assert.Equal(New List(Of Long) From {1, 0, 0, 0, 1}, Typed())
            Run(f, "procto_unchecksimulatorans")   ' Reset, after its Yes
            Assert.Equal(New List(Of Long) From {0, 0, 0, 0, 0}, Typed())
            ' Resetting also clears the question's Attempted flag, not only the typed commands.
            Assert.Equal(0L, Scalar("select Attempted<>0 from QuestIds where QId=5"))
        End Using
    End Sub

    <Fact>
    Public Sub Simlet_OptionsAreStoredAndScoredPerSubQuestion_AndItGradesCorrect()
        modcon.gintqid = 11
        ' The My.Forms default instance, as the exam window uses. Later tests show it again
        ' through Modal.
        Dim f As frmsimlet1 = MiveMex.My.MyProject.Forms.frmsimlet1
        Modal(f, Sub()
                     Opt(Of RadioButton)(f, 1).Checked = True   ' 10.1.1.2
                     ' The last of the sub-question buttons opens the second sub-question. The
                     ' review test asserts there are two.
                     f.panelsubques.Controls.OfType(Of Button)().Last().PerformClick()
                     Opt(Of CheckBox)(f, 0).Checked = True
                     Opt(Of CheckBox)(f, 2).Checked = True
                     f.butclose_Click(Nothing, EventArgs.Empty)   ' as the clock does at time-up
                 End Sub)
        ' Rows are ordered by sub-question, then option. AnsSel holds the 1-based position of a
        ' chosen option, else 0. Radio 1 gives 2 in the first four rows, and check boxes 0 and 2
        ' give 1 and 3 in the last four.
        Assert.Equal(New List(Of Long) From {0, 2, 0, 0, 1, 0, 3, 0}, Column("select AnsSel from Simlet_Ans where Qid=11 order by SubQid, AnsId"))
        ' Both sub-questions scored 1: the chosen options match the key exactly.
        Assert.Equal(New List(Of Long) From {1, 1}, Column("select score from Simlet_SubQus where Qid=11 order by SubQid"))
        Using g As New frmgrade
            Run(g, "checkansfor_simlettypeques", CShort(11))
        End Using
        Assert.Equal(New List(Of Long) From {1, 0}, Column("select Attempted<>0 from QuestIds where QId=11 union all select Incorrect<>0 from QuestIds where QId=11"))
    End Sub

    <Fact>
    Public Sub Simlet_ScoresAWrongMissingOrExtraOptionZero_AndReviewShowsTheAnswerAndStoresNothing()
        modcon.gintqid = 11
        Dim f As frmsimlet1 = MiveMex.My.MyProject.Forms.frmsimlet1
        Modal(f, Sub()
                     Assert.False(f.butshowans.Visible Or f.butexpln.Visible)   ' exam mode
                     Opt(Of RadioButton)(f, 0).Checked = True
                     f.panelsubques.Controls.OfType(Of Button)().Last().PerformClick()
                     Opt(Of CheckBox)(f, 0).Checked = True
                     f.butclose_Click(Nothing, EventArgs.Empty)
                 End Sub)
        ' The wrong radio button and a set missing check box 2 each score 0.
        Assert.Equal(New List(Of Long) From {0, 0}, Column("select score from Simlet_SubQus where Qid=11 order by SubQid"))
        ' Load runs again at this second showing. The form restores check box 0, so checking 1 and
        ' 2 yields an extra option, and the score stays 0.
        Modal(f, Sub()
                     Assert.Equal(2, f.panelsubques.Controls.OfType(Of Button)().Count())
                     f.panelsubques.Controls.OfType(Of Button)().Last().PerformClick()
                     Opt(Of CheckBox)(f, 1).Checked = True
                     Opt(Of CheckBox)(f, 2).Checked = True
                     f.butclose_Click(Nothing, EventArgs.Empty)
                 End Sub)
        Assert.Equal(New List(Of Long) From {0, 0}, Column("select score from Simlet_SubQus where Qid=11 order by SubQid"))
        ' In review mode the form shows the key and disables the options; the assertions below
        ' check radio 1 set and radio 0 cleared and disabled.
        modcon.gblnrevbutclk = True
        Modal(f, Sub()
                     Assert.True(Opt(Of RadioButton)(f, 1).Checked)
                     Assert.False(Opt(Of RadioButton)(f, 0).Checked Or Opt(Of RadioButton)(f, 0).Enabled)
                     f.butclose_Click(Nothing, EventArgs.Empty)
                 End Sub)
        ' The first sub-question still holds radio 0 (stored as 1), and the second holds check
        ' boxes 0 to 2 from the second showing, so review wrote no selection.
        Assert.Equal(New List(Of Long) From {1, 0, 0, 0, 1, 2, 3, 0}, Column("select AnsSel from Simlet_Ans where Qid=11 order by SubQid, AnsId"))
    End Sub

    <Fact>
    Public Sub Simlet_FlashCardInLearnModeShowsTheQuestionsExplanation()
        modcon.gintqid = 11
        modcon.gblnExamMode = False
        Dim f As frmsimlet1 = MiveMex.My.MyProject.Forms.frmsimlet1
        Dim expln As String = Nothing
        Modal(f, Sub()
                     ' Clicking the button opens the flash card modally inside act. Drive's timer
                     ' hands that window to the OnForm step, which reads the explanation and
                     ' closes it.
                     Drive(Sub() f.butexpln.PerformClick(), OnForm(Of frmsimletflashcard)(Sub(c)
                                                                                            expln = c.txtexpln.Text
                                                                                            c.butclose.PerformClick()
                                                                                        End Sub))
                     f.butclose_Click(Nothing, EventArgs.Empty)
                 End Sub)
        ' The flash card must show the Expln column of question 11 unchanged.
        Assert.Equal(Scalar("select Expln from Questions where QId=11"), expln)
    End Sub

    <Fact>
    Public Sub FlashExhibit_IsToldTheSwfOfTheCurrentQuestion()
        modcon.gintqid = 12
        Using f As New frmflashsim1
            f.Show()
            ' The path is expected with a literal backslash joining the program folder and the
            ' question's .swf name.
            Assert.Equal(ProgramFolder() & "\wap12.swf", f.NetworkplusSimulator1.applicationpath)
        End Using
    End Sub

    <Fact>
    Public Sub ExhibitWindow_ShowsThePictureOfTheCurrentQuestion()
        ' The picture lies in the program folder only, not also under the literal name "<folder>\<name>".
        Dim pic As String = Path.Combine(ProgramFolder(), "exhibit5test.png")
        ' A 40 × 30 image whose size identifies it on the exhibit window.
        Using b As New Drawing.Bitmap(40, 30)
            b.Save(pic, Drawing.Imaging.ImageFormat.Png)
        End Using
        Exec("update Questions set ExhibitPath='exhibit5test.png' where QId=5")
        ' The Finally block restores 'NA' and deletes the picture even when an assertion fails,
        ' since Reset touches neither.
        Try
            modcon.gintqid = 5
            Dim f As frmexhibit = MiveMex.My.MyProject.Forms.frmexhibit
            Modal(f, Sub()
                         Assert.Equal(New Drawing.Size(40, 30), f.picexhibit.Image.Size)
                         f.butclose_Click(Nothing, EventArgs.Empty)   ' as the clock does at time-up
                     End Sub)
        Finally
            Exec("update Questions set ExhibitPath='NA' where QId=5")
            File.Delete(pic)
        End Try
    End Sub
End Class
