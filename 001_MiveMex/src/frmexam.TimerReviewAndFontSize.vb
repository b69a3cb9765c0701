' Runs the exam countdown clock, the review modes that step through chosen questions in the
' QuestIds table, and the font-size changes that re-lay out question and answer controls.
' load_time turns gintExamTime into the shared hour, minute and second fields, and
' tmrexamtime_Tick counts those same fields down once per tick. At expiry, proctoclose_openedform
' shuts whichever secondary form is flagged open, shows the grade form and disposes this one. The
' review routines count matching rows, position on the first match by Index, and then clear the
' old controls before displaying the new question. A size chosen in lstsize sets intfontsize, and
' the per-type layout routines stack each answer label below the question, as vscrques_Scroll also
' does.
Imports System.Data.OleDb

Partial Public Class frmexam
    Inherits System.Windows.Forms.Form

    '----- for timer -----

    '----FOR ZOOMING FONT OF QUES AND ANS----

    Private Sub vscrques_Scroll(sender As Object, e As ScrollEventArgs)
        ' Recomputes vertical positions after the question text may have changed height. Each
        ' answer label is stacked under the one before, so a taller question pushes every option
        ' down. The radio button or check box sits 5 px below its label's top for font sizes 12 or
        ' 14 and 2 px below for any other size.
        Dim intcntr As Integer
        '---FOR SII AND MCMA TYPE QUESTIONS----
        If strQuestType = "S" Or strQuestType = "M" Then
            ' The first option goes 10 px below the question's bottom. For example, a question
            ' with Top 40 and Height 60 puts label 0 at 110 and, at font 12, its radio button at
            ' 115.
            If strQuestType = "S" Then
                For intcntr = 0 To intansopt - 1
                    If intcntr = 0 Then
                        lblmcsaans(intcntr).Top = lblmcsaques.Top + lblmcsaques.Height + 10
                        If intfontsize = 12 Or intfontsize = 14 Then
                            rdomcsa(intcntr).Top = lblmcsaans(intcntr).Top + 5
                        Else
                            rdomcsa(intcntr).Top = lblmcsaans(intcntr).Top + 2
                        End If
                    Else
                        ' Later options start 5 px below the previous label's bottom, so label
                        ' heights that grow from wrapped text carry through to every option after
                        ' them.
                        lblmcsaans(intcntr).Top = lblmcsaans(intcntr - 1).Top + lblmcsaans(intcntr - 1).Height + 5
                        If intfontsize = 12 Or intfontsize = 14 Then
                            rdomcsa(intcntr).Top = lblmcsaans(intcntr).Top + 5
                        Else
                            rdomcsa(intcntr).Top = lblmcsaans(intcntr).Top + 2
                        End If
                    End If
                Next
            End If
            ' Applies the same stacking to multiple-answer questions, placing check boxes instead
            ' of radio buttons.
            If strQuestType = "M" Then
                For intcntr = 0 To intansopt - 1
                    If intcntr = 0 Then
                        lblmcsaans(intcntr).Top = lblmcsaques.Top + lblmcsaques.Height + 10
                        If intfontsize = 12 Or intfontsize = 14 Then
                            chkmcma(intcntr).Top = lblmcsaans(intcntr).Top + 5
                        Else
                            chkmcma(intcntr).Top = lblmcsaans(intcntr).Top + 2
                        End If
                    Else
                        lblmcsaans(intcntr).Top = lblmcsaans(intcntr - 1).Top + lblmcsaans(intcntr - 1).Height + 5
                        If intfontsize = 12 Or intfontsize = 14 Then
                            chkmcma(intcntr).Top = lblmcsaans(intcntr).Top + 5
                        Else
                            chkmcma(intcntr).Top = lblmcsaans(intcntr).Top + 2
                        End If
                    End If
                Next
            End If
            ' In review mode the explanation goes 20 px under the last option. intansopt must be
            ' at least 1 here, because index intansopt - 1 is read.
            If gblnrevbutclk Then
                lblexplnrev.Top = lblmcsaans(intansopt - 1).Top + lblmcsaans(intansopt - 1).Height + 20
            End If
        ElseIf strQuestType = "TL" Then             'FTR THE TL TYPE  QUES
            ' Testlet layout has no gaps: the question label sits directly under the description,
            ' and the picture sits directly under the question.
            lbltestletques.Top = lbltestletquesdes.Top + lbltestletquesdes.Height
            pictestletques.Top = lbltestletques.Top + lbltestletques.Height
        ElseIf strQuestType = "DT2" Then
            Dim intcntr1 As Integer, intac As Integer
            Dim s As Integer
            ' There are ten drag-and-drop question slots. Only visible slots are moved, and each
            ' one is placed 10 px below the slot before it, so hidden slots keep their old Top.
            For s = 0 To 9
                If lbldragtype2qus(s).Visible = True Then
                    If s = 0 Then
                        lbldragtype2qus(s).Top = lblmcsaques.Top + lblmcsaques.Height + 20
                    Else
                        lbldragtype2qus(s).Top = lbldragtype2qus(s - 1).Top + lbldragtype2qus(s - 1).Height + 10
                    End If
                End If
            Next
            ' The answer column starts level with question slot 0 and stacks on its own, so the
            ' two columns can end at different heights.
            For s = 0 To 9
                If lbldragtype2ans(s).Visible = True Then
                    If s = 0 Then
                        lbldragtype2ans(s).Top = lbldragtype2qus(0).Top
                    Else
                        lbldragtype2ans(s).Top = lbldragtype2ans(s - 1).Top + lbldragtype2ans(s - 1).Height + 10
                    End If
                End If
            Next
            ' Counts the visible question slots to find the last one. For example, three visible
            ' slots give intac = 3, and the correct-answer heading goes 10 px below slot 2. With
            ' no visible slot, index -1 would be read.
            If gblnrevbutclk Then
                intcntr1 = 0
                intac = 0
                For s = 0 To 9
                    If lbldragtype2qus(s).Visible = True Then
                        intac = intac + 1
                    End If
                Next
                lblcoransrev.Top = lbldragtype2qus(intac - 1).Top + lbldragtype2qus(intac - 1).Height + 10
                ' Stacks the review pairs under the heading. intcntr1 counts the visible review
                ' question labels so the explanation can be placed 10 px below the last one.
                For s = 0 To 9
                    If lbldragtype2qusrev(s).Visible = True Then
                        If s = 0 Then
                            lbldragtype2qusrev(s).Top = lblcoransrev.Top + lblcoransrev.Height + 10
                        Else
                            lbldragtype2qusrev(s).Top = lbldragtype2qusrev(s - 1).Top + lbldragtype2qusrev(s - 1).Height + 10
                        End If
                        intcntr1 = intcntr1 + 1
                    End If
                    If lbldragtype2ansrev(s).Visible = True Then
                        If s = 0 Then
                            lbldragtype2ansrev(s).Top = lbldragtype2qusrev(0).Top
                        Else
                            lbldragtype2ansrev(s).Top = lbldragtype2ansrev(s - 1).Top + lbldragtype2ansrev(s - 1).Height + 10
                        End If
                    End If
                Next
                lblexplnrev.Top = lbldragtype2qusrev(intcntr1 - 1).Top + lbldragtype2qusrev(intcntr1 - 1).Height + 10
            ElseIf gblnResOpen Then
                intcntr1 = 0
                intac = 0
                If Not checkansfor_dragdroptype2ques() Then
                    For s = 0 To 9
                        If lbldragtype2qus(s).Visible = True Then
                            intac = intac + 1
                        End If
                    Next
                    lblcoransrev.Top = lbldragtype2qus(intac - 1).Top + lbldragtype2qus(intac - 1).Height + 10
                    For s = 0 To 9
                        If lbldragtype2qusrev(s).Visible = True Then
                            If s = 0 Then
                                lbldragtype2qusrev(s).Top = lblcoransrev.Top + lblcoransrev.Height + 10
                            Else
                                lbldragtype2qusrev(s).Top = lbldragtype2qusrev(s - 1).Top + lbldragtype2qusrev(s - 1).Height + 10
                            End If
                            intcntr1 = intcntr1 + 1
                        End If
                        If lbldragtype2ansrev(s).Visible = True Then
                            If s = 0 Then
                                lbldragtype2ansrev(s).Top = lbldragtype2qusrev(0).Top
                            Else
                                lbldragtype2ansrev(s).Top = lbldragtype2ansrev(s - 1).Top + lbldragtype2ansrev(s - 1).Height + 10
                            End If
                        End If
                    Next
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Splits gintExamTime, given in minutes, into hours and minutes, then takes one minute off and
    ''' sets seconds to 59. For example, 90 gives 1 h 30 min and shows 01:29:59 before the first
    ''' tick.
    ''' </summary>
    Private Sub load_time()
        Dim strhours As String, strminutes As String, strseconds As String
        'timer
        mintExamHrs = gintExamTime \ 60         'to get hour from questIds dbase time
        mintExamMins = gintExamTime Mod 60                 ' to get minutes from questIds dbase time
        mintExamSec = 59
        '---set timer-------
        mintExamMins = mintExamMins - 1
        If mintExamMins < 0 And Not gblnResOpen Then
            mintExamHrs = mintExamHrs - 1
            ' An exam time of 0 drives hours below zero. The exam then ends at once, and the user
            ' is sent to the multi-user or single-user login form according to gblnmuser.
            If mintExamHrs < 0 Then
                MsgBox("TIME UP", MsgBoxStyle.Information, "Exam Time")
                If gblnmuser Then
                    Dim frmmuser As New frmmultiuserlogin
                    frmmuser.Show()
                Else
                    Dim frmsuser As New frmsingleuser
                    frmsuser.Show()
                End If
                Me.Close()
            Else
                mintExamMins = 59
            End If
        Else
            mintExamSec = 59
        End If
        ' The number-to-string assignments and the string-to-number comparisons below rely on
        ' implicit conversion. Any part under 10 gets a leading zero, so 5 shows as "05".
        strhours = mintExamHrs
        strminutes = mintExamMins
        strseconds = mintExamSec
        If strhours < 10 Then strhours = "0" & strhours
        If strminutes < 10 Then strminutes = "0" & strminutes
        If strseconds < 10 Then strseconds = "0" & strseconds
        lbltime.Text = strhours & ":" & strminutes & ":" & strseconds
    End Sub

    ''' <summary>
    ''' Each tick removes one second and borrows down the chain, so 01:00:00 becomes 00:59:59. The
    ''' countdown reaches expiry only when the hour count falls below zero after 00:00:00.
    ''' </summary>
    Private Sub tmrexamtime_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrexamtime.Tick
        Dim hrs As String, mins As String, secs As String
        mintExamSec = mintExamSec - 1
        If mintExamSec < 0 Then
            mintExamMins = mintExamMins - 1
            If mintExamMins < 0 Then
                mintExamHrs = mintExamHrs - 1
                If mintExamHrs < 0 Then
                    ' The timer is disabled before the modal message box so that later ticks
                    ' cannot run the expiry handling again while the box is open.
                    tmrexamtime.Enabled = False
                    MsgBox("Sorry! You have exceeded the given time. The exam will end now", MsgBoxStyle.Information, "Exam Time...")
                    Call proctoclose_openedform()
                Else
                    mintExamMins = 59
                    mintExamSec = 59
                End If
            Else
                mintExamSec = 59
            End If
        End If
        hrs = mintExamHrs
        mins = mintExamMins
        secs = mintExamSec
        If hrs < 10 Then hrs = "0" & hrs
        If mins < 10 Then mins = "0" & mins
        If secs < 10 Then secs = "0" & secs
        lbltime.Text = hrs & ":" & mins & ":" & secs
        ' Copies the clock text to the one secondary form that is open. Only the first flag that
        ' is true, in this order, gets the update.
        If mblnExhClk Then
            frmexhibit.lbltime.Text = lbltime.Text
        ElseIf mblnRevClk Then
            frmreview.lbltime.Text = lbltime.Text
        ElseIf mblnFlashClk Then
            frmhtmlflashcard.lbltime.Text = lbltime.Text
        ElseIf mblnnotesclk Then
            frmnotes.lbltime.Text = lbltime.Text
        ElseIf mblnsimclk Then
            frmsimlet1.lbltime.Text = lbltime.Text
        End If
    End Sub
    ''' <summary>
    ''' Closes the open secondary form through its own close or cancel handler, passing Nothing as
    ''' sender, and clears its flag first. It then shows a new grade form in the saved window state
    ''' and disposes this exam form. Every branch ends in the same grade-form hand-off.
    ''' </summary>
    Private Sub proctoclose_openedform()
        If mblnExhClk Then
            mblnExhClk = False
            frmexhibit.butclose_Click(Nothing, New System.EventArgs())
            Dim fumgrade As New frmgrade
            fumgrade.WindowState = mywindowstate
            fumgrade.Show()
            Me.Dispose()
        ElseIf mblnFlashClk Then
            mblnFlashClk = False
            frmhtmlflashcard.butclose_Click(Nothing, New System.EventArgs())
            Dim fumgrade As New frmgrade
            fumgrade.WindowState = mywindowstate
            fumgrade.Show()
            Me.Dispose()
        ElseIf mblnnotesclk Then
            mblnnotesclk = False
            frmnotes.butcancel_Click(Nothing, New System.EventArgs())
            Dim fumgrade As New frmgrade
            fumgrade.WindowState = mywindowstate
            fumgrade.Show()
            Me.Dispose()
        ElseIf mblnRevClk Then
            mblnRevClk = False
            frmreview.butclose_Click(Nothing, New System.EventArgs())
            Dim fumgrade As New frmgrade
            fumgrade.WindowState = mywindowstate
            fumgrade.Show()
            Me.Dispose()
        ElseIf mblnsimclk Then
            mblnsimclk = False
            ' For simulation questions, strQuestType picks which simulation form is closed. Any
            ' other type closes neither form, but the grade form is still shown.
            If strQuestType = "SIM" Then
                frmsimulator.butcancel_Click(Nothing, New System.EventArgs())
            ElseIf strQuestType = "SML" Then
                frmsimlet1.butclose_Click(Nothing, New System.EventArgs())
            End If
            Dim fumgrade As New frmgrade
            fumgrade.WindowState = mywindowstate
            fumgrade.Show()
            Me.Dispose()
        Else
            ' With no secondary form open, the navigation buttons are disabled before the exam
            ' form is disposed.
            butprev.Enabled = False
            butnext.Enabled = False
            Dim fumgrade As New frmgrade
            fumgrade.WindowState = mywindowstate
            fumgrade.Show()
            Me.Dispose()
        End If
    End Sub
    '---------For going to the specified choosen ques on which user has clicked------
    Public Sub procfor_datagrdreviewclk(ByVal intcurqid As Short)
        ' Removes the current question's controls using the still-current strQuestType, then looks
        ' up the QId for the clicked Index and displays it. Read's result is not checked, so the
        ' Index must exist in QuestIds.
        Dim sql As String, x As OleDbCommand
        '----- Used to display the ques and ans of the clicked ques (except testlet simulator type ques)--
        '-------------------------------------------------------------------------------------------
        Call remove_controls(strQuestType)
        sql = "SELECT QId FROM QuestIds where Index = ?"
        x = New OleDbCommand(sql, con)
        x.Parameters.AddWithValue("Index", intcurqid)
        Dim dtrques As OleDbDataReader = x.ExecuteReader
        dtrques.Read()
        Call procto_dispquesandansoption(dtrques.Item(0))
        dtrques.Close()
        '---- Used to display the qid and bookmarked-------  
        lblqid.Text = gintqid
        Call disp_bookmarkedques()
        Call fetch_usernotes()
        '--- end of code----------------------------
    End Sub
    ''' <summary>
    ''' Starts bookmark-only review. inttotrevqus receives the number of bookmarked rows, and the
    ''' first one by Index becomes current, with position counter mintrevquessno = 1.
    ''' </summary>
    Public Sub review_bookmarkquesonly()
        Dim sql As String, x As OleDbCommand, dtrques As OleDbDataReader, intquesid As Short
        '------ FOR REVIEWING BOOKMARKED QUES ONLY -------
        inttotrevqus = 0
        mintrevquessno = 0
        ' Yes and No are Access Boolean literals in this SQL.
        sql = "select count(*) from QuestIds where Bookmarked=Yes"
        x = New OleDbCommand(sql, con)
        dtrques = x.ExecuteReader
        If dtrques.HasRows Then
            dtrques.Read()
            inttotrevqus = dtrques(0)
        End If
        dtrques.Close()
        sql = "select Index,Qid from QuestIds where Bookmarked=Yes order by Index "
        x = New OleDbCommand(sql, con)
        dtrques = x.ExecuteReader
        If dtrques.HasRows Then
            dtrques.Read()
            mintCurQuesInd = dtrques(0)
            mintrevquessno = 1
            intquesid = dtrques(1)
            chkbookmarkques.CheckState = CheckState.Checked
            dtrques.Close()
        Else
            ' With no bookmarks, bookmark review is switched off and the first question overall is
            ' shown instead, leaving mintrevquessno at 0. The fallback uses "select *", so columns
            ' 0 and 1 must be Index and Qid.
            MsgBox("Bookmarked questions are not available")
            gblnrevbookmarkques = False
            sql = "select * from QuestIds order by Index "
            x = New OleDbCommand(sql, con)
            dtrques = x.ExecuteReader
            If dtrques.HasRows Then
                dtrques.Read()
                mintCurQuesInd = dtrques(0)
                intquesid = dtrques(1)
                dtrques.Close()
            End If
        End If
        ' strQuestType still names the previous question's type at this point, so remove_controls
        ' clears the right controls before the new question is built.
        Call remove_controls(strQuestType)
        Call procto_dispquesandansoption(intquesid)
    End Sub
    ''' <summary>
    ''' Same flow as bookmark review, but it selects questions whose Attempted flag is No. It also
    ''' refreshes the bookmark checkbox and user notes, which the bookmark routine does not do.
    ''' </summary>
    Public Sub review_unansquesonly()
        Dim sql As String, x As OleDbCommand, dtrques As OleDbDataReader, intquesid As Short
        '------ FOR REVIEWING UNANSWERED QUES ONLY -------
        inttotrevqus = 0
        mintrevquessno = 0
        sql = "select count(*) from QuestIds where Attempted=No"
        x = New OleDbCommand(sql, con)
        dtrques = x.ExecuteReader
        If dtrques.HasRows Then
            dtrques.Read()
            inttotrevqus = dtrques(0)
        End If
        dtrques.Close()
        sql = "select Index,Qid from QuestIds where Attempted = No order by Index "
        x = New OleDbCommand(sql, con)
        dtrques = x.ExecuteReader
        If dtrques.HasRows Then
            dtrques.Read()
            mintCurQuesInd = dtrques(0)
            mintrevquessno = 1
            intquesid = dtrques(1)
            dtrques.Close()
        Else
            sql = "select * from QuestIds order by Index "
            x = New OleDbCommand(sql, con)
            dtrques = x.ExecuteReader
            If dtrques.HasRows Then
                dtrques.Read()
                mintCurQuesInd = dtrques(0)
                intquesid = dtrques(1)
                dtrques.Close()
            End If
            ' The message comes after the fallback query here, and gblnrevunans is cleared so
            ' normal navigation resumes.
            MsgBox("Unanswered questions are not available")
            gblnrevunans = False
        End If

        Call remove_controls(strQuestType)
        Call procto_dispquesandansoption(intquesid)
        Call disp_bookmarkedques()
        Call fetch_usernotes()
    End Sub
    ''' <summary>
    ''' Only testlets have sub-question controls to remove. subqtype decides whether the
    ''' radio-button array or the check-box array is taken off the panel, and any other subqtype
    ''' removes only the sub-question label.
    ''' </summary>
    Private Sub cleartestsimansoption_controls()
        Dim intcntr As Integer
        Select Case strQuestType
            Case "TL"
                panelansoption.Controls.Remove(lbltestsimsubques)
                If subqtype = "S" Then
                    For intcntr = 0 To UBound(rdotestsim)
                        panelansoption.Controls.Remove(rdotestsim(intcntr))
                    Next
                ElseIf subqtype = "M" Then
                    For intcntr = 0 To UBound(chktestsim)
                        panelansoption.Controls.Remove(chktestsim(intcntr))
                    Next
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Same flow for questions flagged Incorrect, but with an extra way out when none exist.
    ''' </summary>
    Public Sub review_incorrectquesonly()
        Dim sql As String, x As OleDbCommand, dtrques As OleDbDataReader, intquesid As Short
        '------ FOR REVIEWING INCORRECT QUES ONLY -------
        inttotrevqus = 0
        mintrevquessno = 0
        sql = "select count(*) from QuestIds where Incorrect=Yes"
        x = New OleDbCommand(sql, con)
        dtrques = x.ExecuteReader
        If dtrques.HasRows Then
            dtrques.Read()
            inttotrevqus = dtrques(0)
        End If
        dtrques.Close()
        sql = "select Index,Qid from QuestIds where Incorrect = Yes order by Index "
        x = New OleDbCommand(sql, con)
        dtrques = x.ExecuteReader
        If dtrques.HasRows Then
            dtrques.Read()
            mintCurQuesInd = dtrques(0)
            mintrevquessno = 1
            intquesid = dtrques(1)
            dtrques.Close()
        Else
            MsgBox("Incorrect answered questions are not available")
            sql = "select * from QuestIds order by Index "
            x = New OleDbCommand(sql, con)
            dtrques = x.ExecuteReader
            If dtrques.HasRows Then
                dtrques.Read()
                mintCurQuesInd = dtrques(0)
                intquesid = dtrques(1)
                dtrques.Close()
            End If
            ' If incorrect-only review was active, it is simply turned off and the first question
            ' is shown. If the review button started this instead, the exam form is disposed and
            ' the grade form is shown, and nothing further runs. With neither flag set, the first
            ' question is displayed.
            If gblnrevincorrectques Then
                gblnrevincorrectques = False
            ElseIf gblnrevbutclk Then
                gblnrevbutclk = False
                Me.Dispose()
                frmgrade.Show()
                Exit Sub
            End If
        End If

        Call remove_controls(strQuestType)
        Call procto_dispquesandansoption(intquesid)
        Call disp_bookmarkedques()
        Call fetch_usernotes()
        ' Only this review path also reapplies the screen colour and display mode after rebuilding
        ' the question.
        Call disp_screencoloranddisplaymode()
    End Sub

    ''' <summary>
    ''' Shows the font-size list over the other controls. The list hides itself again once a size is
    ''' picked.
    ''' </summary>
    Private Sub mnuincfont_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuincfont.Click
        lstsize.Visible = True
        lstsize.BringToFront()
    End Sub

    ''' <summary>
    ''' The placeholder entry is ignored. Any other item is converted implicitly to the integer size
    ''' and kept in three fields, so later rebuilds and other forms use the same size.
    ''' </summary>
    Private Sub lstsize_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lstsize.SelectedIndexChanged
        If lstsize.SelectedItem = "Select the Font size" Then
            Exit Sub
        End If
        intfontsize = lstsize.SelectedItem
        intrestorefontsize = intfontsize
        gintfontsize = intfontsize
        ' The shared question label gets the new font only for these types. Testlets size their
        ' own labels in setfontfortestlettypeques.
        If strQuestType = "S" Or strQuestType = "M" Or strQuestType = "SIM" Or strQuestType = "SML" Or strQuestType = "DT2" Or _
           strQuestType = "DT3" Or strQuestType = "SIM1" Or strQuestType = "DT1" Then
            lblmcsaques.Font = New Font("Microsoft Sans Serif", intfontsize, FontStyle.Regular)
        End If
        Select Case strQuestType
            Case "S"
                Call setfontsizeforsingtypeques()
            Case "M"
                Call setfontsizeformultipletypeques()
            Case "TL"
                Call setfontfortestlettypeques()
            Case "DT2", "DT3"
                Call setfontfor_dragtype2ques()
        End Select
        ' Types without a case here, such as SIM, get only the question-label font change.
        lstsize.Visible = False
    End Sub
    ''' <summary>
    ''' Applies the new font to every radio button and answer label, then re-stacks them because a
    ''' larger font makes labels taller. Unlike the scroll handler, it always uses a 5 px radio
    ''' offset and also resets each label's Left to 20 px right of its button.
    ''' </summary>
    Private Sub setfontsizeforsingtypeques()
        Dim intcntr As Integer
        For intcntr = 0 To UBound(rdomcsa)
            rdomcsa(intcntr).Font = New Font("Microsoft Sans Serif", intfontsize, FontStyle.Regular)
            lblmcsaans(intcntr).Font = New Font("Microsoft Sans Serif", intfontsize, FontStyle.Regular)
            If intcntr = 0 Then
                ' When the testlet picture is showing, options start under the picture instead of
                ' the question. For example, a picture with Top 200 and Height 100 puts label 0 at
                ' 310 and its radio button at 315.
                If (pictestletques.Visible) Then
                    lblmcsaans(intcntr).Top = pictestletques.Top + pictestletques.Height + 10
                    rdomcsa(intcntr).Top = lblmcsaans(intcntr).Top + 5
                    lblmcsaans(intcntr).Left = rdomcsa(intcntr).Left + 20
                Else
                    lblmcsaans(intcntr).Top = lblmcsaques.Top + lblmcsaques.Height + 10
                    rdomcsa(intcntr).Top = lblmcsaans(intcntr).Top + 5
                    lblmcsaans(intcntr).Left = rdomcsa(intcntr).Left + 20
                End If

            Else

                lblmcsaans(intcntr).Top = lblmcsaans(intcntr - 1).Top + lblmcsaans(intcntr - 1).Height + 5
                rdomcsa(intcntr).Top = lblmcsaans(intcntr).Top + 5
                lblmcsaans(intcntr).Left = rdomcsa(intcntr).Left + 20
            End If

        Next
    End Sub
    ''' <summary>
    ''' Mirrors the single-answer routine for check boxes, with the same 10, 5 and 20 px spacing.
    ''' </summary>
    Private Sub setfontsizeformultipletypeques()
        Dim intcntr As Integer
        For intcntr = 0 To UBound(chkmcma)
            chkmcma(intcntr).Font = New Font("Microsoft Sans Serif", intfontsize, FontStyle.Regular)
            lblmcsaans(intcntr).Font = New Font("Microsoft Sans Serif", intfontsize, FontStyle.Regular)
            If intcntr = 0 Then
                If (pictestletques.Visible) Then
                    lblmcsaans(intcntr).Top = pictestletques.Top + pictestletques.Height + 10
                    chkmcma(intcntr).Top = lblmcsaans(intcntr).Top + 5
                    lblmcsaans(intcntr).Left = chkmcma(intcntr).Left + 20
                Else
                    lblmcsaans(intcntr).Top = lblmcsaques.Top + lblmcsaques.Height + 10
                    chkmcma(intcntr).Top = lblmcsaans(intcntr).Top + 5
                    lblmcsaans(intcntr).Left = chkmcma(intcntr).Left + 20
                End If

            Else
                lblmcsaans(intcntr).Top = lblmcsaans(intcntr - 1).Top + lblmcsaans(intcntr - 1).Height + 5
                chkmcma(intcntr).Top = lblmcsaans(intcntr).Top + 5
                lblmcsaans(intcntr).Left = chkmcma(intcntr).Left + 20
            End If
        Next
    End Sub
    ''' <summary>
    ''' Resizes all testlet text, then rebuilds the vertical chain of description, question and
    ''' picture, with the picture 10 px below the question.
    ''' </summary>
    Private Sub setfontfortestlettypeques()
        Dim intcntr As Integer
        lbltestletques.Font = New Font("Microsoft Sans Serif", intfontsize, FontStyle.Regular)
        lbltestletquesdes.Font = New Font("Microsoft Sans Serif", intfontsize, FontStyle.Regular)
        lbltestsimsubques.Font = New Font("Microsoft Sans Serif", intfontsize, FontStyle.Regular)
        lbltestletques.Top = lbltestletquesdes.Top + lbltestletquesdes.Height
        pictestletques.Top = lbltestletques.Top + lbltestletques.Height + 10
        For intcntr = 0 To UBound(buttestsimques) - 1
            buttestsimques(intcntr).Font = New Font("Microsoft Sans Serif", intfontsize, FontStyle.Regular)
        Next
        ' A MaximumSize height of 0 means no height limit, so an auto-sizing label wraps at the
        ' panel width minus 50 and grows downward. Its new Height then positions the first
        ' sub-option 15 px below it.
        lbltestsimsubques.MaximumSize = New Size(panelansoption.Width - 50, 0)
        lbltestsimsubques.Top = lblselquesnum.Top + lblselquesnum.Height + 25
        ' Sub-options are stacked by their own heights plus 15 px, so a larger font spreads them
        ' out evenly.
        If subqtype = "S" Then
            For intcntr = 0 To UBound(rdotestsim)
                rdotestsim(intcntr).Font = New Font("Microsoft Sans Serif", intfontsize, FontStyle.Regular)
                If intcntr = 0 Then
                    rdotestsim(intcntr).Top = lbltestsimsubques.Top + lbltestsimsubques.Height + 15
                Else
                    rdotestsim(intcntr).Top = rdotestsim(intcntr - 1).Top + rdotestsim(intcntr - 1).Height + 15
                End If
            Next
        ElseIf subqtype = "M" Then
            For intcntr = 0 To UBound(chktestsim)
                chktestsim(intcntr).Font = New Font("Microsoft Sans Serif", intfontsize, FontStyle.Regular)
                If intcntr = 0 Then
                    chktestsim(intcntr).Top = lbltestsimsubques.Top + lbltestsimsubques.Height + 15
                Else
                    chktestsim(intcntr).Top = chktestsim(intcntr - 1).Top + chktestsim(intcntr - 1).Height + 15
                End If
            Next

        End If
    End Sub

End Class
