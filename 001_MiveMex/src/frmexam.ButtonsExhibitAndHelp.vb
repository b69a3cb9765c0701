' Handles the exam form's buttons for going back a question, resetting an answer, showing or
' hiding the correct answer, opening simulator and exhibit dialogs, changing font size, and the
' help menu items. Most handlers branch on strQuestType and hand off to type-specific routines
' elsewhere in the form. Two control colors act as shared state: panelques.BackColor (Black or
' Snow) picks the color theme to reapply after navigation or a dialog, and butshowans.BackColor
' (Control or White) records whether the answer is hidden or shown. Database work goes through the
' shared connection con against tables such as QuestIds.
Option Strict Off
Option Explicit On


Imports System.Data.OleDb

Partial Public Class frmexam
    Inherits System.Windows.Forms.Form
#Region "Declarations-Members"
#End Region

#Region "Event Procedures"
    ''' <summary>
    ''' Saves the current answer and bookmark, then finds the nearest earlier question that passes
    ''' the active review filter and displays it, followed by its bookmark state, notes and theme
    ''' colors.
    ''' </summary>
    Private Sub butprev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butprev.Click
        Dim cmd8 As OleDbCommand
        Dim dr8 As OleDbDataReader

        setdefaultin_navmode()

' Jump target for the no-earlier-question branch below, which restarts the whole step with a
' raised index.
a:      If butnext.Enabled = False Then
            butnext.Enabled = True
        End If

        ' Records the index being left before mintCurQuesInd is moved.
        intprevquesind = mintCurQuesInd
        ' Answers and bookmarks are written only in normal navigation, not while the review-button
        ' mode or a result view is open.
        If gblnrevbutclk = False And gblnResOpen = False Then
            insert_bookmarktable()
        End If

        remove_controls(strQuestType)
        If gblnrevbutclk = False And gblnResOpen = False Then
            insertupdatetables(strQuestType)
        End If

        ' Each query returns rows with Index below the current one in descending order, so the
        ' first row is the nearest earlier match. For example, at index 5 with questions 2 and 4
        ' bookmarked, bookmark review moves to 4. The review-button mode uses the same Incorrect
        ' filter as incorrect-question review.
        If gblnrevbookmarkques Then
            cmd8 = New OleDbCommand("SELECT QId,[Index] FROM QuestIds where Bookmarked=yes and [Index] < " & mintCurQuesInd & " ORDER BY Index desc", con)
        ElseIf gblnrevunans Then
            cmd8 = New OleDbCommand("SELECT QId,[Index] FROM QuestIds where Attempted = No and [Index] < " & mintCurQuesInd & " ORDER BY Index desc", con)
        ElseIf gblnrevincorrectques Then
            cmd8 = New OleDbCommand("SELECT QId,[Index] FROM QuestIds where Incorrect = Yes and [Index] < " & mintCurQuesInd & " ORDER BY Index desc", con)
        ElseIf gblnrevbutclk Then
            cmd8 = New OleDbCommand("SELECT QId,[Index] FROM QuestIds where Incorrect = Yes and [Index] < " & mintCurQuesInd & " ORDER BY Index desc", con)
        Else
            cmd8 = New OleDbCommand("SELECT QId,[Index] FROM QuestIds where [Index] < " & mintCurQuesInd & " ORDER BY Index desc", con)
        End If

        dr8 = cmd8.ExecuteReader
        If dr8.HasRows Then
            dr8.Read()
            ' Column 1 is the Index, which becomes the new position; column 0 is the QId passed to
            ' the display routine. mintrevquessno moves in step with the position.
            mintCurQuesInd = CType(dr8.Item(1), Short)
            mintrevquessno -= 1
            procto_dispquesandansoption(CShort(dr8.Item(0)))
        Else
            ' No earlier match: the index is raised by one and the step is repeated. In unfiltered
            ' mode at index 1, the retry uses index 2, the query finds index 1 again, and the same
            ' first question is shown again with mintrevquessno back at its old value.
            intprevquesind = mintCurQuesInd
            butprev.Enabled = False
            MsgBox("You are at the First Question", MsgBoxStyle.Information, "Exam Questions")
            mintCurQuesInd = mintCurQuesInd + 1
            mintrevquessno += 1
            GoTo a
        End If
        dr8.Close()

        ' Bookmark display and user notes are refreshed only after the new question is on screen,
        ' because they belong to the newly selected question.
        disp_bookmarkedques()
        fetch_usernotes()

        ' Any panel color other than Black or Snow leaves the theme untouched.
        If Me.panelques.BackColor = Color.Black Then
            changefrom_whitetoblack()
        ElseIf Me.panelques.BackColor = Color.Snow Then
            changefrom_blacktowhite()
        End If

    End Sub
    ''' <summary>
    ''' Clears the user's answer for the current question after confirmation. SIM, SML, SIM1 and DT1
    ''' questions have no reset branch.
    ''' </summary>
    Private Sub butreset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butreset.Click

        If MsgBox("Do you want to reset the answer?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
            Exit Sub
        End If

        ' Putting the show-answer button back to Control keeps its color in step with the answer
        ' now being hidden, so the next click shows the answer again.
        If butshowans.BackColor = Color.White Then
            butshowans.BackColor = System.Drawing.SystemColors.Control
        End If

        Select Case strQuestType
            Case "S"
                procto_unchecksingtypans()
            Case "M"
                procto_uncheckmultipletypans()
            Case "TL"
                procto_unchecktestlettypans()
            Case "DT2"
                dispdefaultansfor_dragtype2ques()
            Case "DT3"
                dispdefaultansfor_dragtype3ques()

        End Select

    End Sub
    ''' <summary>
    ''' Opens the review dialog modally. mblnRevClk stays True only while the dialog is open. The
    ''' three filter flags are cleared first so review starts unfiltered, and the current answer and
    ''' bookmark are saved beforehand so the review sees them.
    ''' </summary>
    Private Sub butreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butreview.Click
        mblnRevClk = True
        If butnext.Enabled = False Then
            butnext.Enabled = True
        End If

        If butprev.Enabled = False Then
            butprev.Enabled = True
        End If

        gblnrevbookmarkques = False
        gblnrevincorrectques = False
        gblnrevunans = False
        setdefaultin_navmode()

        insertupdatetables(strQuestType)
        insert_bookmarktable()

        frmreview.ShowDialog()

        If Me.panelques.BackColor = Color.Black Then
            changefrom_whitetoblack()
        ElseIf Me.panelques.BackColor = Color.Snow Then
            changefrom_blacktowhite()
        End If
        mblnRevClk = False
    End Sub
    ''' <summary>
    ''' Toggles between showing and hiding the correct answer. Control means hidden, so the click
    ''' shows it; White means shown, so the click clears the selection and restores theme colors.
    ''' SIM and SML do nothing either way.
    ''' </summary>
    Private Sub butshowans_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butshowans.Click
        Dim i, j, k, m As Integer
        Dim cmd11 As OleDbCommand

        If butshowans.BackColor = System.Drawing.SystemColors.Control Then
            butshowans.BackColor = Color.White
            Select Case strQuestType
                Case "S"
                    show_singletypeans()
                Case "M"
                    show_multipletypeans()
                Case "TL"
                    show_testlettypequesans()
                Case "SIM"
                Case "SML"
                Case "DT2"
                    show_dragdroptype2ans()
                Case "DT3"
                    show_dragtype3ans()
            End Select
        Else
            If butshowans.BackColor = Color.White Then
                butshowans.BackColor = System.Drawing.SystemColors.Control
                Select Case strQuestType
                    Case "S"
                        ' Only one radio button can be checked, so the loop stops at the first one
                        ' found. It unchecks it and gives the option and its label the colors of
                        ' the current panel theme.
                        For i = 0 To intansopt - 1
                            If rdomcsa(i).Checked Then
                                rdomcsa(i).Checked = False
                                If Me.panelques.BackColor = Color.Black Then
                                    rdomcsa(i).BackColor = Color.Black
                                    lblmcsaans(i).BackColor = Color.Black
                                    lblmcsaans(i).ForeColor = Color.White
                                ElseIf Me.panelques.BackColor = Color.Snow Then
                                    rdomcsa(i).BackColor = Color.Snow
                                    lblmcsaans(i).BackColor = Color.Snow
                                    lblmcsaans(i).ForeColor = Color.Black
                                End If
                                Exit For
                            End If
                        Next i
                    Case "M"
                        ' Several boxes may be checked, so this loop has no early exit and clears
                        ' every checked option.
                        For j = 0 To intansopt - 1
                            If chkmcma(j).CheckState = System.Windows.Forms.CheckState.Checked Then
                                chkmcma(j).CheckState = System.Windows.Forms.CheckState.Unchecked
                                If Me.panelques.BackColor = Color.Black Then
                                    chkmcma(j).BackColor = Color.Black
                                    lblmcsaans(j).BackColor = Color.Black
                                    lblmcsaans(j).ForeColor = Color.White
                                ElseIf Me.panelques.BackColor = Color.Snow Then
                                    chkmcma(j).BackColor = Color.Snow
                                    lblmcsaans(j).BackColor = Color.Snow
                                    lblmcsaans(j).ForeColor = Color.Black
                                End If
                            End If
                        Next j
                    Case "TL"
                        ' Testlet sub-questions take their theme from panelansoption rather than
                        ' panelques. UBound makes each loop cover the whole control array,
                        ' whatever the option count.
                        If subqtype = "S" Then
                            For k = 0 To UBound(rdotestsim)
                                If rdotestsim(k).Checked Then
                                    rdotestsim(k).Checked = False
                                    If Me.panelansoption.BackColor = Color.Black Then
                                        rdotestsim(k).BackColor = Color.Black
                                    ElseIf Me.panelansoption.BackColor = Color.Snow Then
                                        rdotestsim(k).BackColor = Color.Snow
                                    End If
                                    Exit For
                                End If

                            Next k
                        ElseIf subqtype = "M" Then
                            For m = 0 To UBound(chktestsim)

                                If chktestsim(m).CheckState = System.Windows.Forms.CheckState.Checked Then
                                    chktestsim(m).CheckState = System.Windows.Forms.CheckState.Unchecked
                                    If Me.panelansoption.BackColor = Color.Black Then
                                        chktestsim(m).BackColor = Color.Black
                                    ElseIf Me.panelansoption.BackColor = Color.Snow Then
                                        chktestsim(m).BackColor = Color.Snow
                                    End If
                                End If

                            Next m
                        End If
                        ' For a testlet, the stored selection and the stored score for question
                        ' gintqid are also set to zero in the database, so hiding the answer also
                        ' wipes what was saved.
                        cmd11 = New OleDbCommand("update Testlet_ScAns set AnsSel=0 where Qid=" & gintqid, con)
                        cmd11.ExecuteNonQuery()
                        cmd11 = New OleDbCommand("update Testlet_ScsubQus set score=0 where Qid=" & gintqid, con)
                        cmd11.ExecuteNonQuery()
                    Case "SIM"
                    Case "SML"
                    Case "DT2"
                        dispdefaultansfor_dragtype2ques()
                    Case "DT3"
                        dispdefaultansfor_dragtype3ques()
                End Select
            End If
        End If

    End Sub
    ''' <summary>
    ''' Opens the simulator dialog that matches the question type. gstrfontcolor passes the current
    ''' theme to it as "snow" or "black". mblnsimclk is True for the whole time the dialogs are
    ''' open.
    ''' </summary>
    Private Sub butsimulator_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butsimulator.Click
        Dim frmsim As frmsimulator
        Dim frmsml As frmsimlet1
        Dim frmsim1 As frmDragandDropImage
        Dim frmflash As frmflashsim1

        mblnsimclk = True

        If Me.panelques.BackColor = Color.Snow Then
            gstrfontcolor = "snow"
        ElseIf Me.panelques.BackColor = Color.Black Then
            gstrfontcolor = "black"
        End If

        Select Case strQuestType
            Case "SIM"
                Me.Cursor = Cursors.WaitCursor
                ' SIM and SML use the forms' default instances, which are reused across clicks.
                ' DT1 builds a new form each time. SIM1 opens nothing.
                frmsim = frmsimulator

                frmsim.WindowState = mywindowstate
                frmsim.ShowDialog()
                Me.Cursor = Cursors.Default

            Case "SML"
                Me.Cursor = Cursors.WaitCursor
                frmsml = frmsimlet1

                frmsml.WindowState = mywindowstate
                frmsml.ShowDialog()
                Me.Cursor = Cursors.Default

            Case "DT1"
                Me.Cursor = Cursors.WaitCursor
                frmsim1 = New frmDragandDropImage

                frmsim1.WindowState = mywindowstate
                frmsim1.ShowDialog()
                Me.Cursor = Cursors.Default

            Case "SIM1"

        End Select

        ' After any type-specific dialog, a set exhibit path other than "NA" also opens the flash
        ' exhibit dialog. This happens for every question type.
        If strexhibitpath <> "" And strexhibitpath <> "NA" Then
            frmflash = New frmflashsim1
            frmflash.ShowDialog()
        End If
        mblnsimclk = False
    End Sub
#End Region

#Region "Procedures"
    ''' <summary>
    ''' Keeps a running maximum of text length over the type-2 drag question labels. It stores the
    ''' width and height of the longest label found. Only a strictly longer text replaces it, so
    ''' with lengths 12, 30, 30 the second label's size is kept. tmpmaxquslen carries over between
    ''' calls.
    ''' </summary>
    Private Sub checkfordragtype2quslen(ByVal qi As Integer)
        Dim strallques As String
        Dim tmpmaxquslenindtype2 As Integer

        strallques = lbldragtype2qus(qi).Text
        tmpmaxquslenindtype2 = Len(strallques)
        If tmpmaxquslenindtype2 > tmpmaxquslen Then
            tmpmaxquslen = tmpmaxquslenindtype2
            mxquswt = lbldragtype2qus(qi).Width
            mxqusht = lbldragtype2qus(qi).Height
        End If
    End Sub
    ''' <summary>
    ''' Measures the option text in dragarray(qj) rather than the label's current text. The
    ''' dragarray text is placed in the label while its width and height are read, and the label's
    ''' own text is put back afterwards, so the screen is left unchanged.
    ''' </summary>
    Private Sub checkfordragtype2anslen(ByVal qj As Integer)
        Dim stroptans As String = ""
        Dim tmpmaxlenindtype2 As Integer
        stroptans = lbldragtype2ans(qj).Text

        tmpmaxlenindtype2 = Len(dragarray(qj))
        lbldragtype2ans(qj).Text = dragarray(qj)
        If tmpmaxlenindtype2 > tmpmaxanslen Then
            tmpmaxanslen = tmpmaxlenindtype2
            mxanswt = lbldragtype2ans(qj).Width
            mxansht = lbldragtype2ans(qj).Height
        End If
        lbldragtype2ans(qj).Text = stroptans
    End Sub
    ''' <summary>
    ''' Decides how to show a question's exhibit. "NA" hides the picture box. Otherwise the path is
    ''' split on dots: "img/a.swf" gives "swf" as the second piece and shows the Simulator button,
    ''' and anything else is loaded as an image relative to the application directory. A path with
    ''' no dot, or an image that fails to load, raises an exception that is shown in a message box.
    ''' </summary>
    Private Sub fetchexhibitforsandmques()
        Try
            If strexhibitpath <> "NA" Then
                Dim strfilepathargs() As String

                strfilepathargs = Split(strexhibitpath, ".")
                If strfilepathargs(1) = "swf" Then
                    butsimulator.Visible = True

                    butsimulator.Text = "Simulator"


                Else
                    Dim appPath As String
                    pictestletques.Visible = True
                    appPath = My.Application.Info.DirectoryPath & "/" & strexhibitpath
                    pictestletques.Load(appPath)
                    pictestletques.SizeMode = PictureBoxSizeMode.AutoSize
                    setlocationforexhibit()

                End If
            Else
                pictestletques.Visible = False
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Only works outside exam mode; in exam mode the flashcard button is left as it is. "NA"
    ''' disables the button but does not hide it.
    ''' </summary>
    Private Sub fetch_explnforques(ByVal strflashcard As String)
        If gblnExamMode = False Then
            If strflashcard <> "NA" Then
                butflashcard.Visible = True
                butflashcard.Enabled = True
            Else
                butflashcard.Enabled = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Places the exhibit image under the question label, left edges aligned, with a 10-pixel gap.
    ''' </summary>
    Private Sub setlocationforexhibit()
        pictestletques.Left = lblmcsaques.Left
        pictestletques.Top = lblmcsaques.Top + lblmcsaques.Height + 10

    End Sub
    ''' <summary>
    ''' Returns column 1 of the first tblhtmlfilepath row for the given question. When no row exists
    ''' the function is never assigned and returns Nothing. With Option Strict Off the field value
    ''' is converted to String implicitly.
    ''' </summary>
    Private Function checkforhtmlexpln(ByVal intqqid As Integer) As String
        Dim cmd4 As OleDbCommand
        Dim myReader As OleDbDataReader

        cmd4 = New OleDbCommand("select * from tblhtmlfilepath where Qid=" & intqqid, con)
        myReader = cmd4.ExecuteReader
        If myReader.HasRows Then
            myReader.Read()
            checkforhtmlexpln = myReader.Item(1)
        End If
        myReader.Close()

    End Function
    Private Sub butfont10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butfont10.Click
        ' The size is copied to intrestorefontsize and to the global gintfontsize. The 12 and 14 buttons
        ' below differ only in the value.
        intfontsize = 10
        intrestorefontsize = intfontsize
        gintfontsize = intfontsize

        ' Every listed type except TL gets the new font on the main question label. Testlet
        ' questions get their font only from their own routine below.
        If (strQuestType = "S" Or strQuestType = "M" Or strQuestType = "SIM") Or (strQuestType = "SML" Or strQuestType = "DT2" Or strQuestType = "DT3") Or (strQuestType = "SIM1" Or strQuestType = "DT1") Then
            lblmcsaques.Font = New Font("Microsoft Sans Serif", intfontsize, FontStyle.Regular)
        End If

        Select Case strQuestType
            Case "S"
                setfontsizeforsingtypeques()
            Case "M"
                setfontsizeformultipletypeques()
            Case "TL"
                setfontfortestlettypeques()
            Case "DT2"
                setfontfor_dragtype2ques()
            ' DT3 questions reuse the type-2 drag font routine, and this holds in all three size
            ' handlers.
            Case "DT3"
                setfontfor_dragtype2ques()
        End Select
    End Sub
    Private Sub butfont12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butfont12.Click
        intfontsize = 12
        intrestorefontsize = intfontsize
        gintfontsize = intfontsize

        ' Same steps as the 10-point handler, with size 12.
        If (strQuestType = "S" Or strQuestType = "M" Or strQuestType = "SIM") Or (strQuestType = "SML" Or strQuestType = "DT2" Or strQuestType = "DT3") Or (strQuestType = "SIM1" Or strQuestType = "DT1") Then
            lblmcsaques.Font = New Font("Microsoft Sans Serif", intfontsize, FontStyle.Regular)
        End If

        Select Case strQuestType
            Case "S"
                setfontsizeforsingtypeques()
            Case "M"
                setfontsizeformultipletypeques()
            Case "TL"
                setfontfortestlettypeques()
            Case "DT2"
                setfontfor_dragtype2ques()
            Case "DT3"
                setfontfor_dragtype2ques()
        End Select


    End Sub
    Private Sub butfont14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butfont14.Click
        intfontsize = 14
        intrestorefontsize = intfontsize
        gintfontsize = intfontsize

        ' Same steps as the 10-point handler, with size 14.
        If (strQuestType = "S" Or strQuestType = "M" Or strQuestType = "SIM") Or (strQuestType = "SML" Or strQuestType = "DT2" Or strQuestType = "DT3") Or (strQuestType = "SIM1" Or strQuestType = "DT1") Then
            lblmcsaques.Font = New Font("Microsoft Sans Serif", intfontsize, FontStyle.Regular)
        End If

        Select Case strQuestType
            Case "S"
                setfontsizeforsingtypeques()
            Case "M"
                setfontsizeformultipletypeques()
            Case "TL"
                setfontfortestlettypeques()
            Case "DT2"
                setfontfor_dragtype2ques()
            Case "DT3"
                setfontfor_dragtype2ques()
        End Select

    End Sub
    ''' <summary>
    ''' Opens a new About dialog modally on each click.
    ''' </summary>
    Private Sub mnuabout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuabout.Click
        Dim frmabous As frmabout

        frmabous = New frmabout
        frmabous.ShowDialog()
    End Sub
    ''' <summary>
    ''' Opens the table of contents of the compiled help file in the application directory, with the
    ''' form's ParentForm as the owner.
    ''' </summary>
    Private Sub mnucont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnucont.Click
        Dim strfilepath As String
        strfilepath = My.Application.Info.DirectoryPath & "\Examsim.chm"
        Help.ShowHelp(Me.ParentForm, strfilepath, HelpNavigator.TableOfContents)
    End Sub
    ''' <summary>
    ''' Opens the license agreement topic page of the same help file.
    ''' </summary>
    Private Sub mnudiscl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnudiscl.Click
        Dim strfilepath As String
        strfilepath = My.Application.Info.DirectoryPath & "\Examsim.chm"
        Help.ShowHelp(Me.ParentForm, strfilepath, HelpNavigator.Topic, "software_license_agreement.htm")
    End Sub
    ''' <summary>
    ''' Opens the user registration topic page of the same help file.
    ''' </summary>
    Private Sub mnureg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnureg.Click
        Dim strfilepath As String
        strfilepath = My.Application.Info.DirectoryPath & "\Examsim.chm"
        Help.ShowHelp(Me.ParentForm, strfilepath, HelpNavigator.Topic, "user_registration.htm")
    End Sub
#End Region

End Class
