' Builds and locks the exam form's controls for testlet, simlet and simulator questions, reading
' question text, sub-questions and answer options through the shared OLE DB connection con for the
' question id in gintqid. A testlet is shown by populatetestlettypequestions, which lays out the
' scenario and then calls populatetestletsubquesandans. That method stores the sub-question id and
' type in form fields and calls populatetestletsubquesansoption to build radio buttons or
' checkboxes from them. Simlet sub-questions take the same path through populatesimletsubques and
' populatesimletsubquesansoption, using simsubqid and simsubqtyp. Each sub-question call rebuilds
' lbltestsimsubques and the rdotestsim/chktestsim arrays, which later code reads. In review mode,
' procto_dispbutstatus_inrevmode disables answer input, stops the timer and enables the
' explanation and notes buttons only when content exists.
Imports System.Data.OleDb
Partial Public Class frmexam
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents so Handles clauses on this form can attach to it; review mode switches
    ''' it off by setting Enabled to False.
    ''' </summary>
    Public WithEvents tmrexamtime As System.Windows.Forms.Timer

    ''' <summary>
    ''' Moves the current question into review state. It blocks every way of changing the answer,
    ''' stops the clock, and enables the Explanation and Notes buttons only when the database holds
    ''' text for them.
    ''' </summary>
    Private Sub procto_dispbutstatus_inrevmode()
        ' set the statuses of the various buttons and other buttons in the review mode of execution of the test
        'Display the explanation button
        Dim cmdtoreadnotes As OleDbCommand
        Dim readernotes As OleDbDataReader
        Dim strnotes As String
        Dim strexpln As String
        strnotes = ""

        ' The ampersand makes Alt+C the access key for the Close caption.
        butexit.Text = "&Close"
        If butflashcard.Visible = False Then
            butflashcard.Visible = True
        End If

        ' fetchexplnfromquestbl leaves its return value unassigned when Expln is "NA", so it can
        ' return Nothing. VB's string <> treats Nothing as equal to "", so the test below sends
        ' that case to the disabled branch.
        strexpln = fetchexplnfromquestbl()
        If (strexpln <> "") And (strexpln <> "NA") Then
            ' Simulator-style types SIM, SML, DT1 and SIM1 keep the button disabled even when an
            ' explanation exists. All three branches set the same caption, so only Enabled
            ' differs.
            If strQuestType <> "SIM" And strQuestType <> "SML" And Not (strQuestType = "DT1") And Not (strQuestType = "SIM1") Then
                butflashcard.Enabled = True
                butflashcard.Text = "Explanation"
            Else
                butflashcard.Enabled = False
                butflashcard.Text = "Explanation"
            End If
        Else
            butflashcard.Enabled = False
            butflashcard.Text = "Explanation"
        End If

        ' Review, show-answer, reset and bookmarking are switched off because the answer can no
        ' longer change, and the result panels are shown instead.
        butreview.Enabled = False
        butshowans.Enabled = False
        butreset.Enabled = False
        chkbookmarkques.Visible = False
        panelincorstatus.Visible = True
        lblansstatus.Visible = True


        Dim intloopctr As Integer
        Dim intloopctr1 As Integer
        Dim intloopctr2 As Integer
        Dim intloopctr3 As Integer

        'Diable all the answer checkboxes/radiobuttons in the review mode
        If strQuestType = "S" Then
            ' Options are indexed 0 to intansopt - 1; when intansopt is 0 the loop does not run.
            For intloopctr = 0 To intansopt - 1
                rdomcsa(intloopctr).Enabled = False
            Next
        ElseIf strQuestType = "M" Then
            For intloopctr1 = 0 To intansopt - 1
                chkmcma(intloopctr1).Enabled = False
            Next


        ElseIf strQuestType = "TL" Then
            ' Testlet and simlet sub-question controls are disabled by the same helper.
            disabletest_simletctls()
        ElseIf strQuestType = "SML" Then
            disabletest_simletctls()

        ElseIf strQuestType = "DT2" Or strQuestType = "DT3" Then
            ' Drag-type questions use fixed ten-slot label arrays, and only the visible slots hold
            ' content, so only those are disabled.
            For intloopctr2 = 0 To 9
                If lbldragtype2qus(intloopctr2).Visible = True Then
                    lbldragtype2qus(intloopctr2).Enabled = False
                End If
            Next

            For intloopctr3 = 0 To 9
                If lbldragtype2ans(intloopctr3).Visible = True Then
                    lbldragtype2ans(intloopctr3).Enabled = False
                End If
            Next

        End If

        'Disable the timer as all the questions have been answered
        tmrexamtime.Enabled = False
        ' Hiding the clock and pause button matches the stopped timer, since no time is left to
        ' manage in review.
        lbltime.Visible = False
        butpausetime.Visible = False

        'Check if a note is defined for this question and enable the notes button only if a note has been entered for this question
        'after reviewing the test.
        cmdtoreadnotes = New OleDbCommand("select notesfor_ques from User_Notes where Qid=" & gintqid, con)
        ' Only the first notes row is read. When no row exists, strnotes stays "" and the Notes
        ' button is disabled.
        readernotes = cmdtoreadnotes.ExecuteReader
        If readernotes.HasRows Then
            readernotes.Read()
            strnotes = readernotes(0)
        End If

        ' The old image is kept and disposed only after the button holds its new image or Nothing,
        ' so its GDI resources are freed and the button never paints a disposed image.
        Dim imgoldnotes As System.Drawing.Image = butnotes.Image
        If (strnotes <> "NA") And (strnotes <> "") Then
            butnotes.Enabled = True
            ' The icon is loaded from the application folder on every call, which is why the
            ' previous image must be disposed.
            butnotes.Image = System.Drawing.Image.FromFile(My.Application.Info.DirectoryPath & "/correct.gif")
            butnotes.ImageAlign = ContentAlignment.MiddleRight
        Else
            butnotes.Enabled = False
            butnotes.Image = Nothing
        End If
        If imgoldnotes IsNot Nothing Then
            imgoldnotes.Dispose()
        End If

        readernotes.Close()

        cmdtoreadnotes = New OleDbCommand("select count(*) from QuestIds", con)
        readernotes = cmdtoreadnotes.ExecuteReader
        readernotes.Read()
        readernotes.Close()

    End Sub

    ''' <summary>
    ''' Lays out a testlet. An italic intro label states the sub-question count, the scenario text
    ''' sits below it and the scenario picture below that. The table rows are then split 65/35, and
    ''' sub-question 1 is shown with one numbered button per sub-question.
    ''' </summary>
    Private Sub populatetestlettypequestions()
        'this procedure is for populating the controls with the testlet long text questions 
        Dim cmdtoreadtestlet As OleDbCommand
        Dim readertestlet As OleDbDataReader
        Dim strtestletques As String
        Dim imgtestletques As System.Drawing.Image = Nothing
        Dim strtestletexpln As String
        Dim intscquesid As Integer
        strtestletques = ""
        panelques.Visible = True

        cmdtoreadtestlet = New OleDbCommand("select * from Testlet_Scmqus where Qid = " & gintqid, con)
        readertestlet = cmdtoreadtestlet.ExecuteReader
        If readertestlet.HasRows Then
            readertestlet.Read()

            ' Columns are read by position: 0 is the id, 1 the scenario text, 2 the sub-question
            ' count and 3 an image file name relative to the application folder. With no row, the
            ' picture stays Nothing and nooftestqus keeps its previous value.
            intscquesid = CInt(readertestlet(0))
            strtestletques = CStr(readertestlet(1))
            nooftestqus = CInt(readertestlet(2))
            imgtestletques = (System.Drawing.Image.FromFile(My.Application.Info.DirectoryPath & "/" & readertestlet(3)))


        End If
        readertestlet.Close()


        pictestletques.Visible = True
        pictestletques.Image = imgtestletques
        pictestletques.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize

        ' A new label is created on each call. AutoSize combined with MaximumSize (width = panel
        ' width - 50, height 0 meaning unlimited) makes long text wrap and grow downward.
        lbltestletquesdes = New Label

        lbltestletquesdes.Location = New Point(17, 19)
        lbltestletquesdes.Size = New Size(39, 13)
        lbltestletquesdes.AutoSize = True
        lbltestletquesdes.Font = New System.Drawing.Font("Microsoft Sans Serif", intfontsize, System.Drawing.FontStyle.Italic)
        ' With nooftestqus = 3 the text reads "It contains 3 questions that relate to the scenario
        ' below", followed by two line breaks.
        lbltestletquesdes.Text = "This kind of task involves a scenario based testlet. It consists of the description of the scenario and questions based on the scenario. It contains " & nooftestqus & " questions that relate to the scenario below" & vbCrLf & vbCrLf
        strtestletexpln = fetchexplnfromquestbl()
        panelques.Controls.Add(lbltestletquesdes)
        lbltestletquesdes.MaximumSize = New Size(panelques.Width - 50, 0)

        lbltestletques = New Label

        lbltestletques.AutoSize = True
        lbltestletques.Size = New Size(39, 13)
        ' Stacks the scenario text directly under the intro label's auto-sized height. For
        ' example, an intro at Top 19 with Height 45 puts the scenario at Top 64.
        lbltestletques.Top = lbltestletquesdes.Top + lbltestletquesdes.Height
        lbltestletques.Left = lbltestletquesdes.Left
        lbltestletques.Font = New System.Drawing.Font("Microsoft Sans Serif", intfontsize, System.Drawing.FontStyle.Regular)
        lbltestletques.Text = strtestletques
        panelques.Controls.Add(lbltestletques)
        lbltestletques.MaximumSize = New Size(panelques.Width - 50, 0)


        ' The picture is placed 10 pixels below the bottom of the scenario text and left-aligned
        ' with it.
        pictestletques.Top = lbltestletques.Top + lbltestletques.Height + 10
        pictestletques.Left = lbltestletques.Left

        ' Row 0 (the question area) gets 65% and row 1 (the answer area) gets 35%. Both rows must
        ' be Percent for these heights to be read as percentages.
        TableLayoutPanel2.RowStyles(0).SizeType = SizeType.Percent
        TableLayoutPanel2.RowStyles(1).SizeType = SizeType.Percent
        TableLayoutPanel2.RowStyles(0).Height = 65
        TableLayoutPanel2.RowStyles(1).Height = 35

        panelansoption.Visible = True

        ' Fixed panel sizes; the answer panel is anchored at (10, 310), below the question panel.
        panelansoption.Width = 760
        panelansoption.Height = 120
        panelques.Width = 765
        panelques.Height = 130

        panelansoption.Location = New Point(10, 310)


        'populating the testlet short answer questions 

        createbuttonfortestsimques()
        ''Populate question number button with the Id of the first short answer question

        Dim intloopctr As Integer
        ' Sub-question ids start at 1, so the first sub-question is shown initially.
        populatetestletsubquesandans(1)

        'Enable the buttons for the remaining short answer questions
        For intloopctr = 0 To nooftestqus - 1

            ' Buttons are indexed 0 to nooftestqus - 1 but captioned from 1. For example, 3
            ' sub-questions give buttons 0, 1 and 2 labelled "1", "2" and "3", with the integer
            ' converted to text implicitly.
            buttestsimques(intloopctr).Visible = True
            buttestsimques(intloopctr).Text = intloopctr + 1
            buttestsimques(intloopctr).Enabled = True
        Next

        ' Marks button 0 green as the current sub-question, matching the
        ' populatetestletsubquesandans(1) call above.
        buttestsimques(0).BackColor = Color.PaleGreen

    End Sub


    ''' <summary>
    ''' Reads Expln from the first matching Questions row. It returns the text unless the text is
    ''' "NA", in which case the return value is never assigned. The reader is closed before
    ''' returning, which frees con for the caller's next reader.
    ''' </summary>
    Private Function fetchexplnfromquestbl() As String
        ' function to fetch explanation from the explanation field for the question selected
        Dim strfetchexpln As String
        Dim cmdexplnbuf As New OleDbCommand("SELECT Expln FROM Questions where QId = " & gintqid, con)
        Dim readerexplnbuf As OleDbDataReader = cmdexplnbuf.ExecuteReader

        readerexplnbuf.Read()
        If readerexplnbuf(0) <> "NA" Then
            strfetchexpln = readerexplnbuf(0)
            fetchexplnfromquestbl = strfetchexpln
        Else
            strfetchexpln = ""
        End If
        readerexplnbuf.Close()

    End Function

    ''' <summary>
    ''' Shows a simulator question by joining Categories to Questions for gintqid and putting the
    ''' question name from column 1 into a new wrapping label on panelques.
    ''' </summary>
    Private Sub populatesimulatorques()
        'procedure to populate the buttons for simulator type question
        Dim intlen As Short
        Dim strbuffque As String
        Dim cmdgetbufferques As OleDbCommand
        Dim readergetbufferques As OleDbDataReader

        panelques.Visible = True
        cmdgetbufferques = New OleDbCommand("SELECT Categories.CatName, Questions.QName FROM Categories INNER JOIN Questions ON Categories.Index = Questions.CatInd where Questions.QId = " & gintqid, con)

        readergetbufferques = cmdgetbufferques.ExecuteReader
        readergetbufferques.Read()
        strbuffque = readergetbufferques.Item(1)

        ' The text length only seeds the initial size before AutoSize takes over. CShort throws
        ' OverflowException for text longer than 32767 characters.
        intlen = CShort(Len(strbuffque))
        lblmcsaques = New Label
        lblmcsaques.Location = New Point(17, 19)
        lblmcsaques.Size = New Size(intlen, intlen)
        lblmcsaques.MaximumSize = New Size(panelques.Width - 50, 0)
        lblmcsaques.AutoSize = True
        lblmcsaques.Font = New System.Drawing.Font("Microsoft Sans Serif", intfontsize, System.Drawing.FontStyle.Regular)
        lblmcsaques.Text = ""

        proctoset_tablepanellayoutdef()
        ' The text is read again from column 1 while the reader is still open, after the table
        ' layout helper has run.
        lblmcsaques.Text = (readergetbufferques.Item(1))
        panelques.Controls.Add(lblmcsaques)
        readergetbufferques.Close()
    End Sub

    ''' <summary>
    ''' A simlet shows only a fixed instruction, because the question itself is opened through the
    ''' Simlet button. Rows are split 99/1, so the answer area is nearly collapsed.
    ''' </summary>
    Private Sub populatesimletques()
        'this procedure is for populating the controls with the simlet type questions 
        Dim intlen As Short
        Dim strbuffque As String
        strbuffque = "Please click on the Simlet button to view the question and proceed with answering the question."

        intlen = CShort(Len(strbuffque))
        lblmcsaques = New Label
        lblmcsaques.Location = New Point(17, 19)
        lblmcsaques.Size = New Size(intlen, intlen)
        lblmcsaques.AutoSize = True
        lblmcsaques.MaximumSize = New Size(panelques.Width - 50, 0)
        lblmcsaques.Font = New System.Drawing.Font("Microsoft Sans Serif", intfontsize, System.Drawing.FontStyle.Regular)
        lblmcsaques.Text = ""

        TableLayoutPanel2.RowStyles(0).SizeType = SizeType.Percent
        TableLayoutPanel2.RowStyles(0).Height = 99

        TableLayoutPanel2.RowStyles(1).SizeType = SizeType.Percent
        TableLayoutPanel2.RowStyles(1).Height = 1

        lblmcsaques.Text = strbuffque
        panelques.Controls.Add(lblmcsaques)

        panelques.Visible = True


    End Sub

    ''' <summary>
    ''' Stores sqid in scsubqid first, because populatetestletsubquesansoption builds its queries
    ''' from scsubqid rather than from a parameter. Column 1 is the sub-question text and column 2
    ''' the type ("S" or "M") that chooses the option control. With no row, the previous
    ''' sub-question's text and type remain.
    ''' </summary>
    Private Sub populatetestletsubquesandans(ByVal sqid As Integer)
        scsubqid = sqid
        Dim cmdtoreadscsubqname As OleDbCommand
        Dim readerscsubqname As OleDbDataReader
        cmdtoreadscsubqname = New OleDbCommand("select  * from Testlet_ScsubQus where Qid=" & gintqid & " and SubQid=" & sqid, con)
        readerscsubqname = cmdtoreadscsubqname.ExecuteReader
        If readerscsubqname.HasRows Then
            readerscsubqname.Read()
            scsubqname = readerscsubqname(1)
            subqtype = readerscsubqname(2)

        End If
        readerscsubqname.Close()


        lbltestsimsubques = New Label
        lbltestsimsubques.AutoSize = True
        lbltestsimsubques.Size = New Size(39, 13)
        ' The sub-question text is placed 25 pixels below the selected question number label.
        lbltestsimsubques.Top = lblselquesnum.Top + lblselquesnum.Height + 25
        lbltestsimsubques.Left = lblselquesnum.Left
        lbltestsimsubques.Font = New System.Drawing.Font("Microsoft Sans Serif", intfontsize, System.Drawing.FontStyle.Regular)
        lbltestsimsubques.Text = scsubqname
        panelansoption.Controls.Add(lbltestsimsubques)
        lbltestsimsubques.MaximumSize = New Size(panelansoption.Width - 50, 0)

        ' Must run after the label is added and sized, because the first option's Top is computed
        ' from lbltestsimsubques.
        populatetestletsubquesansoption()

    End Sub

    ''' <summary>
    ''' The simlet counterpart of the testlet sub-question loader. It reads columns by name, stores
    ''' sqid in simsubqid for the option builder, and places the text in the same position.
    ''' </summary>
    Private Sub populatesimletsubques(ByVal sqid As Integer)
        ' Fetching Question for the question type Simlet

        Dim cmdtoreadsubqname As OleDbCommand
        Dim readersubqname As OleDbDataReader
        simsubqid = sqid
        cmdtoreadsubqname = New OleDbCommand("select * from Simlet_SubQus where Qid=" & gintqid & " and SubQid=" & sqid, con)
        readersubqname = cmdtoreadsubqname.ExecuteReader
        If readersubqname.HasRows Then
            readersubqname.Read()
            simsubqname = readersubqname("SubQname")
            simsubqtyp = readersubqname("SQtype")

        End If
        readersubqname.Close()

        lbltestsimsubques = New Label
        lbltestsimsubques.AutoSize = True
        lbltestsimsubques.Size = New Size(39, 13)
        lbltestsimsubques.Top = lblselquesnum.Top + lblselquesnum.Height + 25
        lbltestsimsubques.Left = lblselquesnum.Left
        lbltestsimsubques.Font = New System.Drawing.Font("Microsoft Sans Serif", intfontsize, System.Drawing.FontStyle.Regular)
        lbltestsimsubques.Text = simsubqname
        panelansoption.Controls.Add(lbltestsimsubques)


        populatesimletsubquesansoption()

    End Sub


    ''' <summary>
    ''' For each answer row in AnsId order, builds a RadioButton (type "S") or a CheckBox (type
    ''' "M"). Options are stacked 15 pixels apart, each is checked when its stored AnsSel is
    ''' non-zero, and in review or results mode the checked ones are coloured by correctness.
    ''' </summary>
    Private Sub populatetestletsubquesansoption()
        ' Fetching Answer for the Testlet Sub Questions

        Dim cmdtogetsrubqans As OleDbCommand
        Dim readersubqans As OleDbDataReader
        Dim readertransltorsans As OleDbDataReader
        Dim readercorrectans As OleDbDataReader
        Dim cmdnew1 As OleDbCommand
        Dim norow As Integer

        cmdtogetsrubqans = New OleDbCommand("select * from Testlet_ScAns where Qid=" & gintqid & " and SubQid = " & scsubqid & " order by AnsId ", con)
        readersubqans = cmdtogetsrubqans.ExecuteReader
        ' ReDim (0) resets both arrays on each call, and ReDim Preserve grows the active one a row
        ' at a time. norow advances for every row, so an index always equals the row's position in
        ' AnsId order.
        ReDim rdotestsim(0)
        ReDim chktestsim(0)
        norow = 0
        While readersubqans.Read
            If subqtype = "S" Then
                ReDim Preserve rdotestsim(norow)
                rdotestsim(norow) = New RadioButton
                rdotestsim(norow).AutoSize = True
                rdotestsim(norow).BackColor = Color.Snow
                rdotestsim(norow).Size = New Size(100, 20)
                rdotestsim(norow).Font = New System.Drawing.Font("Microsoft Sans Serif", intfontsize, System.Drawing.FontStyle.Regular)
                rdotestsim(norow).Left = lbltestsimsubques.Left
                rdotestsim(norow).Text = readersubqans(1)
                ' The AnsId is kept in Tag so later code can map a control back to its answer row.
                rdotestsim(norow).Tag = readersubqans(0)
                panelansoption.Controls.Add(rdotestsim(norow))


                ' The first option sits 15 pixels below the sub-question label, and each later one
                ' 15 pixels below the previous option's bottom. For example, a label at Top 60
                ' with Height 20 puts option 0 at 95; if option 0 is 20 high, option 1 lands at
                ' 130.
                If norow = 0 Then
                    rdotestsim(norow).Top = lbltestsimsubques.Top + lbltestsimsubques.Height + 15
                Else
                    rdotestsim(norow).Top = rdotestsim(norow - 1).Top + rdotestsim(norow - 1).Height + 15
                End If

                ' A second reader is opened while readersubqans is still open on con. It returns a
                ' row only when this AnsId has a non-zero AnsSel, meaning the candidate selected
                ' it.
                cmdnew1 = New OleDbCommand("select AnsSel from Testlet_ScAns where Qid=" & gintqid & " and SubQid=" & scsubqid & " and AnsId=" & readersubqans(0) & " and AnsSel<>0", con)
                readertransltorsans = cmdnew1.ExecuteReader

                If readertransltorsans.HasRows Then

                    readertransltorsans.Read()

                    rdotestsim(norow).Checked = True

                    ' In review (gblnrevbutclk) or results (gblnResOpen) mode, the first correct
                    ' AnsId is compared with the stored AnsSel value. For example, with correct
                    ' AnsId 3, an AnsSel of 3 turns PaleGreen and an AnsSel of 2 turns light red
                    ' (255,106,106).
                    If gblnrevbutclk = True Or gblnResOpen = True Then
                        cmdnew1 = New OleDbCommand("select AnsId from Testlet_ScAns where Qid=" & gintqid & " and SubQid=" & scsubqid & " and CorrectAns=Yes order by AnsId", con)
                        readercorrectans = cmdnew1.ExecuteReader
                        readercorrectans.Read()
                        If readercorrectans(0) <> readertransltorsans(0) Then
                            rdotestsim(norow).BackColor = Color.FromArgb(255, 106, 106)


                        Else
                            rdotestsim(norow).BackColor = Color.PaleGreen
                        End If
                        readercorrectans.Close()
                    End If


                End If
                readertransltorsans.Close()

            ElseIf subqtype = "M" Then

                ReDim Preserve chktestsim(norow)
                chktestsim(norow) = New CheckBox
                chktestsim(norow).AutoSize = True
                chktestsim(norow).BackColor = Color.Snow
                chktestsim(norow).Size = New Size(87, 20)
                chktestsim(norow).Font = New System.Drawing.Font("Microsoft Sans Serif", intfontsize, System.Drawing.FontStyle.Regular)
                chktestsim(norow).Left = lbltestsimsubques.Left
                chktestsim(norow).Text = readersubqans(1)
                chktestsim(norow).Tag = readersubqans(0)
                panelansoption.Controls.Add(chktestsim(norow))

                If norow = 0 Then
                    chktestsim(norow).Top = lbltestsimsubques.Top + lbltestsimsubques.Height + 15
                Else
                    chktestsim(norow).Top = chktestsim(norow - 1).Top + chktestsim(norow - 1).Height + 15
                End If


                cmdnew1 = New OleDbCommand("select AnsSel from Testlet_ScAns where Qid=" & gintqid & " and SubQid=" & scsubqid & " and AnsId=" & readersubqans(0) & " and AnsSel<>0", con)
                readertransltorsans = cmdnew1.ExecuteReader

                If readertransltorsans.HasRows Then

                    readertransltorsans.Read()

                    chktestsim(norow).CheckState = CheckState.Checked

                    ' Same colouring as the single-answer case, and only the lowest correct AnsId
                    ' is read. So when AnsIds 2 and 4 are both correct, every checked box is
                    ' compared with 2.
                    If gblnrevbutclk = True Or gblnResOpen = True Then
                        cmdnew1 = New OleDbCommand("select AnsId from Testlet_ScAns where Qid=" & gintqid & " and SubQid=" & scsubqid & " and CorrectAns=Yes order by AnsId", con)
                        readercorrectans = cmdnew1.ExecuteReader
                        readercorrectans.Read()
                        If readercorrectans(0) <> readertransltorsans(0) Then
                            chktestsim(norow).BackColor = Color.FromArgb(255, 106, 106)


                        Else
                            chktestsim(norow).BackColor = Color.PaleGreen
                        End If
                        readercorrectans.Close()
                    End If


                End If
                readertransltorsans.Close()
            End If
            norow = norow + 1


        End While
        readersubqans.Close()
        ' After all options exist, review or results mode runs show_testlettypequesans on the
        ' newly built controls.
        If gblnrevbutclk = True Or gblnResOpen = True Then
            show_testlettypequesans()
        End If

    End Sub


    ''' <summary>
    ''' Builds simlet answer options the same way as the testlet version, but with no gap between
    ''' options and no correctness colouring.
    ''' </summary>
    Private Sub populatesimletsubquesansoption()
        ' Fetching Answer for the Simlet Sub Questions

        Dim cmdtogetsrubqans As OleDbCommand
        Dim readersubqans As OleDbDataReader
        Dim readertransltorsans As OleDbDataReader
        Dim cmdnew1 As OleDbCommand
        Dim norow As Integer

        cmdtogetsrubqans = New OleDbCommand("select * from Simlet_Ans where Qid=" & gintqid & " and SubQid = " & simsubqid & " order by AnsId ", con)
        readersubqans = cmdtogetsrubqans.ExecuteReader
        ReDim rdotestsim(0)
        ReDim chktestsim(0)
        norow = 0
        While readersubqans.Read
            If simsubqtyp = "S" Then
                ReDim Preserve rdotestsim(norow)
                rdotestsim(norow) = New RadioButton
                rdotestsim(norow).AutoSize = True
                rdotestsim(norow).BackColor = Color.Snow
                rdotestsim(norow).Size = New Size(100, 20)
                rdotestsim(norow).Font = New System.Drawing.Font("Microsoft Sans Serif", intfontsize, System.Drawing.FontStyle.Regular)
                rdotestsim(norow).Left = lbltestsimsubques.Left
                rdotestsim(norow).Text = readersubqans(1)
                rdotestsim(norow).Tag = readersubqans(0)
                panelansoption.Controls.Add(rdotestsim(norow))

                ' With no added gap, a label at Top 60 with Height 20 puts option 0 at 80, and
                ' each later option starts exactly at the previous one's bottom.
                If norow = 0 Then
                    rdotestsim(norow).Top = lbltestsimsubques.Top + lbltestsimsubques.Height
                Else
                    rdotestsim(norow).Top = rdotestsim(norow - 1).Top + rdotestsim(norow - 1).Height
                End If

                cmdnew1 = New OleDbCommand("select AnsSel from Simlet_Ans where Qid=" & gintqid & " and SubQid=" & simsubqid & " and AnsId=" & readersubqans(0) & " and AnsSel<>0", con)
                readertransltorsans = cmdnew1.ExecuteReader
                ' Row existence alone decides the checked state; the row itself is never read.
                If readertransltorsans.HasRows Then
                    rdotestsim(norow).Checked = True
                End If
                readertransltorsans.Close()

            ElseIf simsubqtyp = "M" Then
                ReDim Preserve chktestsim(norow)
                chktestsim(norow) = New CheckBox
                chktestsim(norow).AutoSize = True
                chktestsim(norow).BackColor = Color.Snow
                chktestsim(norow).Size = New Size(87, 20)
                chktestsim(norow).Font = New System.Drawing.Font("Microsoft Sans Serif", intfontsize, System.Drawing.FontStyle.Regular)
                chktestsim(norow).Left = lbltestsimsubques.Left
                chktestsim(norow).Text = readersubqans(1)
                chktestsim(norow).Tag = readersubqans(0)
                panelansoption.Controls.Add(chktestsim(norow))

                If norow = 0 Then
                    chktestsim(norow).Top = lbltestsimsubques.Top + lbltestsimsubques.Height
                Else
                    chktestsim(norow).Top = chktestsim(norow - 1).Top + chktestsim(norow - 1).Height
                End If

                cmdnew1 = New OleDbCommand("select AnsSel from Simlet_Ans where Qid=" & gintqid & " and SubQid=" & simsubqid & " and AnsId=" & readersubqans(0) & " and AnsSel<>0", con)
                readertransltorsans = cmdnew1.ExecuteReader

                If readertransltorsans.HasRows Then
                    chktestsim(norow).CheckState = CheckState.Checked
                End If
                readertransltorsans.Close()

            End If
            norow = norow + 1


        End While
        readersubqans.Close()

    End Sub

End Class
