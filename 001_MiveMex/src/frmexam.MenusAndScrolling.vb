' Resets the question font to a default size and re-lays out the current question's controls,
' keeps those controls in place as the scrollbars move, prints the form, and ends the exam or the
' application. Shared form state drives every handler: strQuestType picks which control arrays are
' touched, intfontsize sets the font size, and gblnrevbutclk and gblnResOpen choose between the
' review layout and the result layout. For drag questions the font must be applied to the visible
' labels before assignwidthandheight_todragtype2ctls runs, because the review labels are then
' sized from the mxquswt and mxqusht values it leaves behind. Closing the form by the user saves
' bookmarks and answers only during a live exam, then opens the grade form.
Imports System.Net.NetworkInformation
Imports System.Drawing.Printing
Imports System.Net
Imports System.IO

Partial Public Class frmexam
    Inherits System.Windows.Forms.Form

    '***********set font latest code**********

    Private Sub mnusetdeffont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnusetdeffont.Click
        ' lstsize is hidden here as in the other menu handlers in this file, so the size list does
        ' not stay open after another menu item is used.
        lstsize.Visible = False
        intfontsize = 12
        ' intrestorefontsize is kept equal to the new size, so the default counts as the current size.
        intrestorefontsize = intfontsize
        ' Only these eight types restyle the shared lblmcsaques question label; "TL" is left out
        ' and gets its font through setfontfortestlettypeques below.
        If strQuestType = "S" Or strQuestType = "M" Or strQuestType = "SIM" Or strQuestType = "SML" Or strQuestType = "DT2" Or strQuestType = "DT3" _
            Or strQuestType = "SIM1" Or strQuestType = "DT1" Then
            lblmcsaques.Font = New Font("Microsoft Sans Serif", intfontsize, FontStyle.Regular)
        End If

        ' Only S, M, TL, DT2 and DT3 get a full re-layout; SIM, SML, SIM1 and DT1 change only the
        ' question label font above.
        Select Case strQuestType
            Case "S"
                setfontsizeforsingtypeques()
            Case "M"
                setfontsizeformultipletypeques()
            Case "TL"
                setfontfortestlettypeques()
            Case "DT2", "DT3"
                setfontfor_dragtype2ques()

        End Select

    End Sub
    ''' <summary>
    ''' Reapplies intfontsize to the drag question and answer labels, lets them size to their text,
    ''' then stacks the review or result copies beneath the longer column. The visible counts are
    ''' later used as indexes (count - 1), so the visible labels are expected to fill slots 0 upward
    ''' without gaps.
    ''' </summary>
    Private Sub setfontfor_dragtype2ques()
        Dim ctr As Integer = 0
        Dim cntr As Integer
        Dim queslblcnt As Integer
        Dim anslblcnt As Integer

        anslblcnt = 0
        ' The shared maximum width and height trackers are zeroed before re-measuring; the review
        ' labels below read mxquswt and mxqusht after the call at 66.
        tmpmaxquslen = 0
        tmpmaxanslen = 0
        mxansht = 0
        mxanswt = 0
        mxquswt = 0
        mxqusht = 0

        'calculate available que lbls& ans lbls
        For i = 0 To 9
            If lbldragtype2qus(i).Visible = True Then
                lbldragtype2qus(i).Font = New Font("Microsoft Sans Serif", intfontsize, FontStyle.Regular)
                ' AutoSize lets each label grow to its text at the new font size, so the sizes
                ' read afterwards reflect that font.
                lbldragtype2qus(i).AutoSize = True
                queslblcnt += 1
            End If
        Next

        For i = 0 To 9
            If lbldragtype2ans(i).Visible = True Then
                lbldragtype2ans(i).Font = New Font("Microsoft Sans Serif", intfontsize, FontStyle.Regular)
                lbldragtype2ans(i).AutoSize = True
                anslblcnt += 1
            End If
        Next

        ' Must run after every visible label has its new font and AutoSize, so it works from the
        ' new dimensions.
        Call assignwidthandheight_todragtype2ctls()

        If gblnrevbutclk = True Then
            lblcoransrev.Font = New Font("Microsoft Sans Serif", intfontsize, FontStyle.Regular)
            ' The correct-answer heading sits 10 px under whichever column has more visible
            ' labels. Example: 4 questions and 6 answers place it under lbldragtype2ans(5); with 5
            ' and 5 it goes under lbldragtype2qus(4).
            If anslblcnt > queslblcnt Then
                lblcoransrev.Top = lbldragtype2ans(anslblcnt - 1).Top + lbldragtype2ans(anslblcnt - 1).Height + 10
            Else
                lblcoransrev.Top = lbldragtype2qus(queslblcnt - 1).Top + lbldragtype2qus(queslblcnt - 1).Height + 10
            End If
            'align correct ansr*************
            For i = 0 To 9
                If lbldragtype2qusrev(i).Visible = True Then
                    lbldragtype2qusrev(i).Font = New Font("Microsoft Sans Serif", intfontsize, FontStyle.Regular)
                    ' Question and answer review labels all take the same mxquswt by mxqusht size,
                    ' so the two columns line up row for row.
                    lbldragtype2qusrev(i).Size = New System.Drawing.Size(mxquswt, mxqusht)

                    ' The first review label anchors 10 px under lblcoransrev, and each later
                    ' visible one stacks 10 px below the one before it.
                    If i = 0 Then
                        lbldragtype2qusrev(i).Left = lblcoransrev.Left
                        lbldragtype2qusrev(i).Top = lblcoransrev.Top + lblcoransrev.Height + 10
                    Else
                        lbldragtype2qusrev(i).Left = lbldragtype2qusrev(i - 1).Left
                        lbldragtype2qusrev(i).Top = lbldragtype2qusrev(i - 1).Top + lbldragtype2qusrev(i - 1).Height + 10
                    End If

                    ctr = ctr + 1
                End If
            Next

            For i = 0 To 9

                If lbldragtype2ansrev(i).Visible = True Then

                    lbldragtype2ansrev(i).Font = New Font("Microsoft Sans Serif", intfontsize, FontStyle.Regular)
                    lbldragtype2ansrev(i).Size = New System.Drawing.Size(mxquswt, mxqusht)

                    If i = 0 Then
                        ' The answer column starts 100 px to the right of the first question
                        ' review label, with its top level with that label.
                        lbldragtype2ansrev(i).Left = lbldragtype2qusrev(0).Left + lbldragtype2qusrev(0).Width + 100
                        lbldragtype2ansrev(i).Top = lbldragtype2qusrev(0).Top
                    Else
                        lbldragtype2ansrev(i).Left = lbldragtype2ansrev(i - 1).Left
                        lbldragtype2ansrev(i).Top = lbldragtype2ansrev(i - 1).Top + lbldragtype2ansrev(i - 1).Height + 10
                    End If
                    cntr = cntr + 1

                End If
            Next

        ElseIf gblnResOpen = True Then
            ' In result mode the correct-answer block is laid out only when the answer check for
            ' the matching drag type returns False; otherwise nothing below the drag labels moves.
            ctr = 0
            cntr = 0
            If strQuestType = "DT2" Then

                If checkansfor_dragdroptype2ques() = False Then
                    lblcoransrev.Font = New Font("Microsoft Sans Serif", intfontsize, FontStyle.Regular)

                    If anslblcnt > queslblcnt Then
                        lblcoransrev.Top = lbldragtype2ans(anslblcnt - 1).Top + lbldragtype2ans(anslblcnt - 1).Height + 10
                    Else
                        lblcoransrev.Top = lbldragtype2qus(queslblcnt - 1).Top + lbldragtype2qus(queslblcnt - 1).Height + 10
                    End If

                    'align ques and corrctr ans next line
                    Call setfontfordragtype2ctlsinresmode()
                End If

            ElseIf strQuestType = "DT3" Then

                If checkansfor_dragdroptype3ques() = False Then
                    lblcoransrev.Font = New Font("Microsoft Sans Serif", intfontsize, FontStyle.Regular)

                    If anslblcnt > queslblcnt Then
                        lblcoransrev.Top = lbldragtype2ans(anslblcnt - 1).Top + lbldragtype2ans(anslblcnt - 1).Height + 10
                    Else
                        lblcoransrev.Top = lbldragtype2qus(queslblcnt - 1).Top + lbldragtype2qus(queslblcnt - 1).Height + 10
                    End If

                    'align ques and corrctr ans next line
                    Call setfontfordragtype2ctlsinresmode()
                End If

            End If


        End If

    End Sub
    ''' <summary>
    ''' Lays out the review question and answer labels in two stacked columns for result mode. It
    ''' relies on the caller having already placed lblcoransrev and set mxquswt and mxqusht, because
    ''' the first question label anchors under lblcoransrev and every label takes that size.
    ''' </summary>
    Private Sub setfontfordragtype2ctlsinresmode()
        Dim i As Integer = 0
        Dim queslblcnt, anslblcnt As Integer
        'align correct ansr*************
        For i = 0 To 9
            If lbldragtype2qusrev(i).Visible = True Then
                lbldragtype2qusrev(i).Font = New Font("Microsoft Sans Serif", intfontsize, FontStyle.Regular)
                lbldragtype2qusrev(i).Size = New System.Drawing.Size(mxquswt, mxqusht)

                If i = 0 Then
                    lbldragtype2qusrev(i).Left = lblcoransrev.Left
                    lbldragtype2qusrev(i).Top = lblcoransrev.Top + lblcoransrev.Height + 10
                Else
                    lbldragtype2qusrev(i).Left = lbldragtype2qusrev(i - 1).Left
                    lbldragtype2qusrev(i).Top = lbldragtype2qusrev(i - 1).Top + lbldragtype2qusrev(i - 1).Height + 10
                End If

                queslblcnt += 1
            End If
        Next

        For i = 0 To 9

            If lbldragtype2ansrev(i).Visible = True Then

                lbldragtype2ansrev(i).Font = New Font("Microsoft Sans Serif", intfontsize, FontStyle.Regular)
                lbldragtype2ansrev(i).Size = New System.Drawing.Size(mxquswt, mxqusht)

                If i = 0 Then
                    lbldragtype2ansrev(i).Left = lbldragtype2qusrev(0).Left + lbldragtype2qusrev(0).Width + 100
                    lbldragtype2ansrev(i).Top = lbldragtype2qusrev(0).Top
                Else
                    lbldragtype2ansrev(i).Left = lbldragtype2ansrev(i - 1).Left
                    lbldragtype2ansrev(i).Top = lbldragtype2ansrev(i - 1).Top + lbldragtype2ansrev(i - 1).Height + 10
                End If

                anslblcnt += 1
            End If
        Next

    End Sub

    ''' <summary>
    ''' Re-stacks the question and option controls top to bottom after the vertical scrollbar
    ''' changes. Each control is placed relative to the one before it, starting from lblmcsaques,
    ''' and only Top values change.
    ''' </summary>
    Private Sub vscrques_ValueChanged(sender As Object, e As EventArgs)

        If strQuestType = "S" Or strQuestType = "M" Then
            If gblnrevbutclk = True Then
                ' The explanation is placed 20 px under the last option label, whose index is
                ' intansopt - 1.
                lblexplnrev.Top = lblmcsaans(intansopt - 1).Top + lblmcsaans(intansopt - 1).Height + 20
            End If
            If strQuestType = "S" Then

                For i As Integer = 0 To intansopt - 1

                    If i = 0 Then
                        lblmcsaans(i).Top = lblmcsaques.Top + lblmcsaques.Height + 10

                        ' The selection control is offset 5 px at sizes 12 and 14 and 2 px at any
                        ' other size. Example: an option label at Top 200 puts the radio at 205
                        ' with size 12, or at 202 with size 16.
                        If intfontsize = 12 Or intfontsize = 14 Then
                            rdomcsa(i).Top = lblmcsaans(i).Top + 5
                        Else
                            rdomcsa(i).Top = lblmcsaans(i).Top + 2
                        End If
                    Else
                        lblmcsaans(i).Top = lblmcsaans(i - 1).Top + lblmcsaans(i - 1).Height + 5

                        If intfontsize = 12 Or intfontsize = 14 Then
                            rdomcsa(i).Top = lblmcsaans(i).Top + 5
                        Else
                            rdomcsa(i).Top = lblmcsaans(i).Top + 2
                        End If

                    End If
                Next

            End If

            If strQuestType = "M" Then

                For i As Integer = 0 To intansopt - 1

                    If i = 0 Then
                        lblmcsaans(i).Top = lblmcsaques.Top + lblmcsaques.Height + 10

                        If intfontsize = 12 Or intfontsize = 14 Then
                            chkmcma(i).Top = lblmcsaans(i).Top + 5
                        Else
                            chkmcma(i).Top = lblmcsaans(i).Top + 2
                        End If
                    Else
                        lblmcsaans(i).Top = lblmcsaans(i - 1).Top + lblmcsaans(i - 1).Height + 5

                        If intfontsize = 12 Or intfontsize = 14 Then
                            chkmcma(i).Top = lblmcsaans(i).Top + 5
                        Else
                            chkmcma(i).Top = lblmcsaans(i).Top + 2
                        End If
                    End If

                Next

            End If
        ElseIf strQuestType = "TL" Then
            ' In testlet mode the description, the question text and the picture are stacked with
            ' no gap between them.
            lbltestletques.Top = lbltestletquesdes.Top + lbltestletquesdes.Height
            pictestletques.Top = lbltestletques.Top + lbltestletques.Height

        ElseIf strQuestType = "DT2" Then
            For i As Integer = 0 To 9
                If lbldragtype2qus(i).Visible = True Then
                    If i = 0 Then
                        ' In drag mode the questions start 20 px under the question label; each
                        ' later one stacks 10 px down, and the answers below start level with the
                        ' first question.
                        lbldragtype2qus(i).Top = lblmcsaques.Top + lblmcsaques.Height + 20
                    Else
                        lbldragtype2qus(i).Top = lbldragtype2qus(i - 1).Top + lbldragtype2qus(i - 1).Height + 10
                    End If
                End If
            Next
            For i As Integer = 0 To 9
                If lbldragtype2ans(i).Visible = True Then
                    If i = 0 Then
                        lbldragtype2ans(i).Top = lbldragtype2qus(0).Top
                    Else
                        lbldragtype2ans(i).Top = lbldragtype2ans(i - 1).Top + lbldragtype2ans(i - 1).Height + 10
                    End If
                End If
            Next
            If gblnrevbutclk = True Then
                Dim revcnt As Integer = 0
                Dim quscnt As Integer = 0
                For i = 0 To 9
                    ' Counts the visible question labels so that quscnt - 1 indexes the last one,
                    ' under which the correct-answer heading is placed.
                    If lbldragtype2qus(i).Visible = True Then quscnt = quscnt + 1
                Next
                lblcoransrev.Top = lbldragtype2qus(quscnt - 1).Top + lbldragtype2qus(quscnt - 1).Height + 10
                For i = 0 To 9
                    'align question seperately**********
                    If lbldragtype2qusrev(i).Visible = True Then
                        If i = 0 Then
                            lbldragtype2qusrev(i).Top = lblcoransrev.Top + lblcoransrev.Height + 10
                        Else
                            lbldragtype2qusrev(i).Top = lbldragtype2qusrev(i - 1).Top + lbldragtype2qusrev(i - 1).Height + 10
                        End If
                        revcnt = revcnt + 1
                    End If

                    'align ans seperately**********
                    If lbldragtype2ansrev(i).Visible = True Then
                        If i = 0 Then
                            lbldragtype2ansrev(i).Top = lbldragtype2qusrev(0).Top
                        Else
                            lbldragtype2ansrev(i).Top = lbldragtype2ansrev(i - 1).Top + lbldragtype2ansrev(i - 1).Height + 10
                        End If
                    End If
                Next
                ' The explanation goes 10 px under the last visible review question; revcnt counts
                ' only the question review labels, not the answer ones.
                lblexplnrev.Top = lbldragtype2qusrev(revcnt - 1).Top + lbldragtype2qusrev(revcnt - 1).Height + 10

            ElseIf gblnResOpen = True Then

                ' In result mode lblcoransrev keeps its current Top, and only the review labels
                ' beneath it are re-stacked, again only when the drag answer check returns False.
                If checkansfor_dragdroptype2ques() = False Then
                    Dim revcnt As Integer = 0
                    Dim quscnt As Integer = 0
                    For i = 0 To 9
                        If lbldragtype2qus(i).Visible = True Then quscnt = quscnt + 1
                    Next

                    For i = 0 To 9
                        'align question seperately**********
                        If lbldragtype2qusrev(i).Visible = True Then
                            If i = 0 Then
                                lbldragtype2qusrev(i).Top = lblcoransrev.Top + lblcoransrev.Height + 10
                            Else
                                lbldragtype2qusrev(i).Top = lbldragtype2qusrev(i - 1).Top + lbldragtype2qusrev(i - 1).Height + 10
                            End If
                            revcnt = revcnt + 1
                        End If

                        'align ans seperately**********
                        If lbldragtype2ansrev(i).Visible = True Then
                            If i = 0 Then
                                lbldragtype2ansrev(i).Top = lbldragtype2qusrev(0).Top
                            Else
                                lbldragtype2ansrev(i).Top = lbldragtype2ansrev(i - 1).Top + lbldragtype2ansrev(i - 1).Height + 10
                            End If
                        End If
                    Next
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Only user-initiated closes are handled; any other close reason, such as the
    ''' ApplicationExitCall raised by Application.Exit in mnuexit, passes through with no prompt and
    ''' no save.
    ''' </summary>
    Private Sub frmexam_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim CancelVariable As Boolean = e.Cancel
        Dim CloseReason As CloseReason = e.CloseReason

        If CloseReason = CloseReason.UserClosing Then
            ' Confirmation is asked only during a live exam; answering No cancels the close before
            ' anything is saved.
            If gblnResOpen = False And gblnrevbutclk = False Then
                If MsgBox("Do you want to end the exam?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                    CancelVariable = True
                    e.Cancel = CancelVariable
                    Exit Sub
                End If
            End If

            ' In result mode the form is disposed at once, but execution continues through the
            ' steps below.
            If gblnResOpen = True Then
                Me.Dispose()
            End If

            ' Bookmarks and answers are written only in a live exam; review and result sessions
            ' save nothing.
            If gblnrevbutclk = False And gblnResOpen = False Then
                Call insert_bookmarktable()
                Call insertupdatetables(strQuestType)

            End If
            ' The review flags are cleared so the shared review state does not carry over past
            ' this form.
            gblnrevbookmarkques = False
            gblnrevincorrectques = False
            gblnrevunans = False
            gblnrevbutclk = False

            ' The grade form opens with the same window state stored in mywindowstate.
            Dim frmobj2 As New frmgrade
            frmobj2.WindowState = mywindowstate
            frmobj2.Show()

            Me.Dispose()
            e.Cancel = CancelVariable
        End If

    End Sub

    ''' <summary>
    ''' If a network is available, posts the product id and the machine's full host name as a
    ''' form-encoded body, reads the reply without using it, then exits. Any exception is caught and
    ''' ignored, so Application.Exit is reached whether or not the post succeeds.
    ''' </summary>
    Private Sub mnuexit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuexit.Click
        Try
            If NetworkInterface.GetIsNetworkAvailable Then
                Dim webstream As System.IO.Stream = Nothing
                Dim Url1 As Uri = New Uri("http://www.productregistration.example/myphp.php")
                Dim request1 As HttpWebRequest = WebRequest.Create(Url1)

                Dim strPidValue As String
                Dim postData As String
                Dim contentData As Byte()
                Dim hostname As String
                Dim strfullhostname As String
                Dim host As System.Net.IPHostEntry

                strPidValue = StrPid
                hostname = System.Net.Dns.GetHostName
                host = System.Net.Dns.GetHostEntry(hostname)
                strfullhostname = host.HostName
                postData = "productidvalue=" & strPidValue & "&hname=" & strfullhostname
                contentData = System.Text.Encoding.UTF8.GetBytes(postData)
                request1.Method = "POST"
                request1.ContentType = "application/x-www-form-urlencoded"

                ' The body has to be written and the request stream closed before GetResponse,
                ' which sends the request and waits for the reply.
                webstream = request1.GetRequestStream
                webstream.Write(contentData, 0, contentData.Length)
                webstream.Close()

                Dim response As WebResponse = request1.GetResponse
                webstream = response.GetResponseStream

                Dim Reader As New StreamReader(webstream)
                Dim urlText As String = Reader.ReadToEnd
                Reader.Close()
                webstream.Close()
                response.Close()
            End If
        Catch ex As Exception

        End Try
        Application.Exit()
    End Sub

    ''' <summary>
    ''' Shifts the question and option controls left by the scroll amount, keeping a 10 px margin.
    ''' Example: NewValue 50 gives Left -40 for the question and radios, and each option label sits
    ''' 20 px right of its control at -20.
    ''' </summary>
    Private Sub hscrques_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs)

        If strQuestType = "S" Then

            lblmcsaques.Left = -(e.NewValue) + 10

            For i As Integer = 0 To intansopt - 1
                rdomcsa(i).Left = -(e.NewValue) + 10
            Next

            For i As Integer = 0 To intansopt - 1
                lblmcsaans(i).Left = rdomcsa(i).Left + 20
            Next

            If gblnrevbutclk = True Then
                lblexplnrev.Left = -(e.NewValue) + 10
            End If

        ElseIf strQuestType = "M" Then

            lblmcsaques.Left = -(e.NewValue) + 10

            For i As Integer = 0 To intansopt - 1
                chkmcma(i).Left = -(e.NewValue) + 10
            Next

            For i As Integer = 0 To intansopt - 1
                lblmcsaans(i).Left = chkmcma(i).Left + 20
            Next

            If gblnrevbutclk = True Then
                lblexplnrev.Left = -(e.NewValue) + 10
            End If

        ElseIf strQuestType = "TL" Then
            lbltestletques.Left = -(e.NewValue) + 10

        End If

    End Sub

    ''' <summary>
    ''' Re-syncs each option label to 20 px right of its radio button or check box, keeping the
    ''' pairing that the Scroll handler sets.
    ''' </summary>
    Private Sub hscrques_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        If strQuestType = "S" Then
            For i As Integer = 0 To intansopt - 1

            Next

            For i As Integer = 0 To intansopt - 1
                lblmcsaans(i).Left = rdomcsa(i).Left + 20

            Next
            If gblnrevbutclk = True Then

            End If
        ElseIf strQuestType = "M" Then

            For i As Integer = 0 To intansopt - 1

            Next

            For i As Integer = 0 To intansopt - 1
                lblmcsaans(i).Left = chkmcma(i).Left + 20
            Next
            If gblnrevbutclk = True Then

            End If
        ElseIf strQuestType = "TL" Then

        End If

    End Sub

    Private Sub lblfeedback_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblfeedback.Click
        Dim frmobj As New frmsendfeedback
        frmobj.ShowDialog()
    End Sub

    ''' <summary>
    ''' Lays out a testlet sub-question: the number label goes 25 px above the sub-question label,
    ''' the number buttons share its Top, and the options stack directly under the sub-question with
    ''' no gap.
    ''' </summary>
    Private Sub vscransoption_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs)
        Dim i As Integer
        lblselquesnum.Top = lbltestsimsubques.Top - lblselquesnum.Height - 25


        ' The loop stops at UBound - 1, so the last element of buttestsimques is not moved, while
        ' the option loops below go up to UBound.
        For i = 0 To UBound(buttestsimques) - 1
            buttestsimques(i).Top = lblselquesnum.Top
        Next
        Select Case strQuestType

            Case "TL"
                If subqtype = "S" Then

                    For i = 0 To UBound(rdotestsim)
                        If i = 0 Then
                            rdotestsim(i).Top = lbltestsimsubques.Top + lbltestsimsubques.Height
                        Else
                            rdotestsim(i).Top = rdotestsim(i - 1).Top + rdotestsim(i - 1).Height
                        End If
                    Next
                ElseIf subqtype = "M" Then
                    For i = 0 To UBound(chktestsim)
                        If i = 0 Then
                            chktestsim(i).Top = lbltestsimsubques.Top + lbltestsimsubques.Height
                        Else
                            chktestsim(i).Top = chktestsim(i - 1).Top + chktestsim(i - 1).Height
                        End If
                    Next
                End If

        End Select

    End Sub

    ''' <summary>
    ''' Repeats the vscransoption_Scroll layout for the ValueChanged event, giving the same
    ''' positions.
    ''' </summary>
    Private Sub vscransoption_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim i As Integer
        lblselquesnum.Top = lbltestsimsubques.Top - lblselquesnum.Height - 25

        For i = 0 To UBound(buttestsimques) - 1
            buttestsimques(i).Top = lblselquesnum.Top
        Next
        Select Case strQuestType

            Case "TL"
                If subqtype = "S" Then

                    For i = 0 To UBound(rdotestsim)
                        If i = 0 Then
                            rdotestsim(i).Top = lbltestsimsubques.Top + lbltestsimsubques.Height
                        Else
                            rdotestsim(i).Top = rdotestsim(i - 1).Top + rdotestsim(i - 1).Height
                        End If
                    Next
                ElseIf subqtype = "M" Then
                    For i = 0 To UBound(chktestsim)
                        If i = 0 Then
                            chktestsim(i).Top = lbltestsimsubques.Top + lbltestsimsubques.Height
                        Else
                            chktestsim(i).Top = chktestsim(i - 1).Top + chktestsim(i - 1).Height
                        End If
                    Next
                End If

        End Select

    End Sub

    ''' <summary>
    ''' Prints the client area, which leaves out the title bar and borders. It uses A4 landscape
    ''' when the printer lists A4, with margins of 100 on each side, in hundredths of an inch.
    ''' </summary>
    Private Sub mnuprintpage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuprintpage.Click

        lstsize.Visible = False

        With Me.PrintForm1

            .PrintAction = System.Drawing.Printing.PrintAction.PrintToPrinter

            For i As Integer = 0 To .PrinterSettings.PaperSizes.Count - 1
                ' The first A4 entry found is used; if the printer lists none, the paper size and
                ' orientation stay at the printer's defaults.
                If .PrinterSettings.PaperSizes.Item(i).Kind = PaperKind.A4 Then
                    Dim ps As PaperSize = .PrinterSettings.PaperSizes.Item(i)
                    .PrinterSettings.DefaultPageSettings.PaperSize = ps
                    .PrinterSettings.DefaultPageSettings.Landscape = True
                    Exit For
                End If
            Next

            Dim objmargins As New Printing.Margins  ' printer margin
            With objmargins

                .Left = 100
                .Right = 100
                .Top = 100
                .Bottom = 100
            End With

            .PrinterSettings.DefaultPageSettings.Margins = objmargins
            .Print(Me, Microsoft.VisualBasic.PowerPacks.Printing.PrintForm.PrintOption.ClientAreaOnly)

        End With

    End Sub

    ''' <summary>
    ''' Opening this menu closes the size list if it is showing.
    ''' </summary>
    Private Sub FileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileToolStripMenuItem.Click
        If lstsize.Visible = True Then lstsize.Visible = False
    End Sub

    ''' <summary>
    ''' Opening this menu closes the size list if it is showing.
    ''' </summary>
    Private Sub OptionsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptionsToolStripMenuItem.Click
        If lstsize.Visible = True Then lstsize.Visible = False
    End Sub

    ''' <summary>
    ''' Opening this menu closes the size list if it is showing.
    ''' </summary>
    Private Sub mnuhelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuhelp.Click
        If lstsize.Visible = True Then lstsize.Visible = False
    End Sub

    ''' <summary>
    ''' After a resize, caps the question label at the panel width minus 50 and each option label at
    ''' the panel width minus 80. A height of 0 leaves the height unlimited, so the text wraps
    ''' instead of running off the panel. Example: a panel 800 wide gives 750 and 720.
    ''' </summary>
    Private Sub frmexam_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        Dim slbllen As Integer
        If strQuestType = "S" Or strQuestType = "M" Then
            lblmcsaques.MaximumSize = New Size(panelques.Width - 50, 0)
            For slbllen = 0 To UBound(lblmcsaans)
                lblmcsaans(slbllen).MaximumSize = New Size(panelques.Width - 80, 0)
            Next

        ElseIf strQuestType = "TL" Then

        End If

    End Sub

    ''' <summary>
    ''' Unchecks the first checked single-choice option and resets its colours to match the panel:
    ''' white on black for a black panel, black on snow for a snow panel. Any other panel colour
    ''' leaves the colours unchanged, and the loop stops after the first checked option.
    ''' </summary>
    Private Sub procto_unchecksingtypans()

        For ncnt As Integer = 0 To intansopt - 1
            If rdomcsa(ncnt).Checked = True Then
                rdomcsa(ncnt).Checked = False
                If Me.panelques.BackColor = Color.Black Then
                    rdomcsa(ncnt).BackColor = Color.Black
                    lblmcsaans(ncnt).BackColor = Color.Black
                    lblmcsaans(ncnt).ForeColor = Color.White
                ElseIf Me.panelques.BackColor = Color.Snow Then
                    rdomcsa(ncnt).BackColor = Color.Snow
                    lblmcsaans(ncnt).BackColor = Color.Snow
                    lblmcsaans(ncnt).ForeColor = Color.Black
                End If
                Exit For
            End If
        Next

    End Sub

End Class
