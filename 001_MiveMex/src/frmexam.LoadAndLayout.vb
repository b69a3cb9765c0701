' Arranges the exam form's question screens and handles its load, key and drag-drop events.
' Drag-type questions use ten-slot arrays of question and answer labels. Each drag layout routine
' first calls assignwidthandheight_todragtype2ctls, which gives every visible label one shared
' size through mxquswt and mxqusht. It then restacks the label tops. In review mode
' (gblnrevbutclk) or result mode (gblnResOpen), it places lblcoransrev and the review label
' columns below them. Option lists and testlet sub-question options are stacked under their
' question text or exhibit picture, and frmexam_Load picks the display mode from the same global
' flags.
Partial Public Class frmexam
    Inherits System.Windows.Forms.Form

    Private Sub setscreenfor_dragtype2questions()
        Dim introw As Integer
        Dim intrev As Integer
        Dim k As Integer
        Dim intrevctls As Integer
        Dim intansrevctls As Integer
        Dim intcounter As Integer

        intcounter = 0
        ' Moves the panel back to the top before any Top is assigned, so the positions computed
        ' below are the unscrolled ones and nothing is offset by a scroll left over from an
        ' earlier question.
        panelques.VerticalScroll.Value = 0
        assignwidthandheight_todragtype2ctls()

        ' A zero height in MaximumSize leaves height unbounded and caps only the width, at the
        ' panel width less 50, so the Height read below reflects the question text fitted to that
        ' width.
        lblmcsaques.MaximumSize = New System.Drawing.Size(panelques.Width - 50, 0)

        ' Each visible label goes 10 pixels below the slot before it, and slot 0 goes 20 below the
        ' question text. The chain always reads slot index-1, so the layout relies on the visible
        ' labels filling the first slots without gaps; intcounter ends as the number of visible
        ' question labels.
        For introw = 0 To 9
            If lbldragtype2qus(introw).Visible = True Then
                If introw = 0 Then
                    lbldragtype2qus(introw).Top = lblmcsaques.Top + lblmcsaques.Height + 20
                Else
                    lbldragtype2qus(introw).Top = lbldragtype2qus(introw - 1).Top + lbldragtype2qus(introw - 1).Height + 10
                End If
                intcounter = intcounter + 1
            End If
        Next

        ' The answer column starts level with question slot 0 and stacks the same way; k counts
        ' the visible answer labels so the taller column can be found below.
        For introw = 0 To 9
            If lbldragtype2ans(introw).Visible = True Then
                If introw = 0 Then
                    lbldragtype2ans(introw).Top = lbldragtype2qus(0).Top
                Else
                    lbldragtype2ans(introw).Top = lbldragtype2ans(introw - 1).Top + lbldragtype2ans(introw - 1).Height + 10
                End If
                k = k + 1
            End If
        Next

        If gblnrevbutclk = True Then
            lblcoransrev.MaximumSize = New System.Drawing.Size(panelques.Width - 50, 0)
            ' The correction label goes under whichever column is longer. For example, 4 visible
            ' questions and 6 visible answers give k=6 > intcounter=4, so it sits 10 pixels below
            ' answer slot 5; with equal counts it goes under the last question.
            If k > intcounter Then
                lblcoransrev.Top = lbldragtype2ans(k - 1).Top + lbldragtype2ans(k - 1).Height + 10
            Else
                lblcoransrev.Top = lbldragtype2qus(intcounter - 1).Top + lbldragtype2qus(intcounter - 1).Height + 10
            End If

            ' The review question labels stack under lblcoransrev with 10-pixel gaps, and the
            ' review answer labels then start level with review question slot 0, mirroring the two
            ' main columns.
            For intrev = 0 To 9
                If lbldragtype2qusrev(intrev).Visible = True Then
                    If intrev = 0 Then
                        lbldragtype2qusrev(intrev).Top = lblcoransrev.Top + lblcoransrev.Height + 10
                    Else
                        lbldragtype2qusrev(intrev).Top = lbldragtype2qusrev(intrev - 1).Top + lbldragtype2qusrev(intrev - 1).Height + 10
                    End If
                    intrevctls = intrevctls + 1
                End If
            Next

            For intrev = 0 To 9
                If lbldragtype2ansrev(intrev).Visible = True Then
                    If intrev = 0 Then
                        lbldragtype2ansrev(intrev).Top = lbldragtype2qusrev(0).Top
                    Else
                        lbldragtype2ansrev(intrev).Top = lbldragtype2ansrev(intrev - 1).Top + lbldragtype2ansrev(intrev - 1).Height + 10
                    End If
                    intansrevctls = intansrevctls + 1
                End If
            Next

        ElseIf gblnResOpen = True Then
            intrevctls = 0
            intansrevctls = 0
            If strQuestType = "DT2" Then
                If checkansfor_dragdroptype2ques() = False Then
                    lblcoransrev.MaximumSize = New System.Drawing.Size(panelques.Width - 50, 0)
                    If k > intcounter Then
                        lblcoransrev.Top = lbldragtype2ans(k - 1).Top + lbldragtype2ans(k - 1).Height + 10
                    Else
                        lblcoransrev.Top = lbldragtype2qus(intcounter - 1).Top + lbldragtype2qus(intcounter - 1).Height + 10
                    End If

                    ' This call also resizes the review labels to the shared maximum size and sets
                    ' their Left, which the review-button branch above does not do.
                    arrange_dragtypectlsinresmode()
                End If
            ElseIf strQuestType = "DT3" Then

                ' Same as the DT2 path except that the type-3 answer check decides whether the
                ' correction layout is needed.
                If checkansfor_dragdroptype3ques() = False Then
                    lblcoransrev.MaximumSize = New System.Drawing.Size(panelques.Width - 50, 0)
                    If k > intcounter Then
                        lblcoransrev.Top = lbldragtype2ans(k - 1).Top + lbldragtype2ans(k - 1).Height + 10
                    Else
                        lblcoransrev.Top = lbldragtype2qus(intcounter - 1).Top + lbldragtype2qus(intcounter - 1).Height + 10
                    End If

                    arrange_dragtypectlsinresmode()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Lays out the review columns for result mode. Each visible review label gets the shared
    ''' mxquswt by mxqusht size. The question column is left-aligned with lblcoransrev, and the
    ''' answer column starts 100 pixels right of review question slot 0, at the same Top.
    ''' lblcoransrev must already be positioned before this runs.
    ''' </summary>
    Private Sub arrange_dragtypectlsinresmode()
        Dim intrev As Integer
        Dim m As Integer
        Dim intactrevansctls As Integer
        Dim frevctls As Integer

        'arrange the revqus lables as per the qus text
        For intrev = 0 To 9
            If lbldragtype2qusrev(intrev).Visible = True Then
                lbldragtype2qusrev(intrev).Size = New System.Drawing.Size(mxquswt, mxqusht)
                If intrev = 0 Then
                    lbldragtype2qusrev(intrev).Left = lblcoransrev.Left
                    lbldragtype2qusrev(intrev).Top = lblcoransrev.Top + lblcoransrev.Height + 10
                Else
                    lbldragtype2qusrev(intrev).Left = lbldragtype2qusrev(intrev - 1).Left
                    lbldragtype2qusrev(intrev).Top = lbldragtype2qusrev(intrev - 1).Top + lbldragtype2qusrev(intrev - 1).Height + 10
                End If
                intactrevansctls = intactrevansctls + 1
            End If
        Next

        'arrange the revans lables as per the qus text
        For m = 0 To 9
            If lbldragtype2ansrev(m).Visible = True Then
                lbldragtype2ansrev(m).Size = New System.Drawing.Size(mxquswt, mxqusht)
                If m = 0 Then
                    lbldragtype2ansrev(m).Left = lbldragtype2qusrev(0).Left + lbldragtype2qusrev(0).Width + 100
                    lbldragtype2ansrev(m).Top = lbldragtype2qusrev(0).Top
                Else
                    lbldragtype2ansrev(m).Left = lbldragtype2ansrev(m - 1).Left
                    lbldragtype2ansrev(m).Top = lbldragtype2ansrev(m - 1).Top + lbldragtype2ansrev(m - 1).Height + 10
                End If
                frevctls = frevctls + 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' Gives every visible drag label one common size and places both columns.
    ''' checkfordragtype2quslen (and checkfordragtype2anslen for DT2 only) run per visible label and
    ''' leave their maxima in mxquswt/mxqusht and mxanswt/mxansht. The larger width and the larger
    ''' height are then kept in mxquswt and mxqusht. For example, a question maximum of 180x40 and
    ''' an answer maximum of 220x30 give every label 220x40.
    ''' </summary>
    Private Sub assignwidthandheight_todragtype2ctls()
        Dim ints As Integer
        Dim m As Integer
        Dim q As Integer
        Dim intactdragqusctls As Integer
        Dim intactdragansctls As Integer

        'Compute for maxqusheight and maxqs width and maxanswidth and maxansheight
        For ints = 0 To 9
            If lbldragtype2qus(ints).Visible = True Then
                checkfordragtype2quslen(ints)
                intactdragqusctls = intactdragqusctls + 1
            End If
        Next

        'Compute for ansheight and answidth only for dt2 ques
        If strQuestType = "DT2" Then
            For ints = 0 To 9
                If lbldragtype2ans(ints).Visible = True Then
                    checkfordragtype2anslen(ints)
                    intactdragansctls = intactdragansctls + 1
                End If
            Next
        End If

        'assign the maxansht or maxquesht to both the ctls
        If mxquswt > mxanswt Then
            mxquswt = mxquswt
        Else
            mxquswt = mxanswt
        End If

        If mxansht > mxqusht Then
            mxqusht = mxansht
        Else
            mxqusht = mxqusht
        End If
        For m = 0 To 9
            If lbldragtype2qus(m).Visible = True Then
                ' AutoSize is turned off so the fixed Size below holds; with it on, the label
                ' would resize itself to its text and the columns would no longer line up.
                lbldragtype2qus(m).AutoSize = False
                lbldragtype2qus(m).Size = New System.Drawing.Size(mxquswt, mxqusht)

                If m = 0 Then
                    lbldragtype2qus(m).Left = lblmcsaques.Left
                    lbldragtype2qus(m).Top = lblmcsaques.Top + lblmcsaques.Height + 20
                Else
                    lbldragtype2qus(m).Left = lbldragtype2qus(m - 1).Left
                    lbldragtype2qus(m).Top = lbldragtype2qus(m - 1).Top + lbldragtype2qus(m - 1).Height + 10
                End If
            End If
        Next

        For q = 0 To 9
            If lbldragtype2ans(q).Visible = True Then
                lbldragtype2ans(q).AutoSize = False
                lbldragtype2ans(q).Size = New System.Drawing.Size(mxquswt, mxqusht)

                ' An answer goes 100 pixels right of its own question when that question is
                ' visible, and otherwise right of question slot 0, so answers without a partner
                ' still join the same column.
                If lbldragtype2qus(q).Visible = True Then
                    lbldragtype2ans(q).Left = lbldragtype2qus(q).Left + lbldragtype2qus(q).Width + 100
                Else
                    lbldragtype2ans(q).Left = lbldragtype2qus(0).Left + lbldragtype2qus(0).Width + 100
                End If
                If q = 0 Then
                    lbldragtype2ans(q).Top = lbldragtype2qus(0).Top
                Else
                    lbldragtype2ans(q).Top = lbldragtype2ans(q - 1).Top + lbldragtype2ans(q - 1).Height + 10
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Stacks the option labels under the question text, or under the exhibit picture when it is
    ''' shown. Each radio button or check box sits 2 pixels below its label's top, with 5 pixels
    ''' between labels. The body is the same as setscreenfor_SandMinrestoremode.
    ''' </summary>
    Private Sub setscreenfor_SandMinmaxmode()
        Dim m As Integer

        lblmcsaques.MaximumSize = New System.Drawing.Size(panelques.Width - 50, 0)
        ' setlocationforexhibit runs first so the picture's Top and Height are current before the
        ' first option is placed under it.
        If pictestletques.Visible = True Then
            setlocationforexhibit()
        End If

        If strQuestType = "S" Then
            ' The loop bound comes from the radio array, but lblmcsaans is indexed with the same
            ' value, so lblmcsaans must have at least as many elements as rdomcsa (and chkmcma in
            ' the "M" branch).
            For m = 0 To UBound(rdomcsa)
                If m = 0 Then
                    If pictestletques.Visible = True Then
                        lblmcsaans(m).Top = pictestletques.Top + pictestletques.Height + 10
                        rdomcsa(m).Top = lblmcsaans(m).Top + 2
                    Else
                        lblmcsaans(m).Top = lblmcsaques.Top + lblmcsaques.Height + 10
                        rdomcsa(m).Top = lblmcsaans(m).Top + 2
                    End If
                Else
                    lblmcsaans(m).Top = lblmcsaans(m - 1).Top + lblmcsaans(m - 1).Height + 5
                    rdomcsa(m).Top = lblmcsaans(m).Top + 2
                End If
                ' The width cap is applied after this label's Top is set but before the next pass
                ' reads its Height, so label m's wrapped height is in effect when label m+1 is
                ' placed.
                lblmcsaans(m).MaximumSize = New System.Drawing.Size(panelques.Width - 80, 0)
            Next

        ElseIf strQuestType = "M" Then
            For m = 0 To UBound(chkmcma)
                If m = 0 Then
                    If pictestletques.Visible = True Then
                        lblmcsaans(m).Top = pictestletques.Top + pictestletques.Height + 10
                        chkmcma(m).Top = lblmcsaans(m).Top + 2
                    Else
                        lblmcsaans(m).Top = lblmcsaques.Top + lblmcsaques.Height + 10
                        chkmcma(m).Top = lblmcsaans(m).Top + 2
                    End If

                Else
                    lblmcsaans(m).Top = lblmcsaans(m - 1).Top + lblmcsaans(m - 1).Height + 5
                    chkmcma(m).Top = lblmcsaans(m).Top + 2
                End If

                lblmcsaans(m).MaximumSize = New System.Drawing.Size(panelques.Width - 80, 0)
            Next
        End If

    End Sub

    ''' <summary>
    ''' Stacks the testlet description, the testlet question and the exhibit picture with no gap and
    ''' then a 10-pixel gap. It also places the sub-question label 25 pixels under lblselquesnum and
    ''' chains its radio buttons or check boxes 15 pixels apart, according to subqtype.
    ''' </summary>
    Private Sub setscreenfor_testlettypeques()
        Dim s As Integer
        Dim subitem As Integer

        ' Both labels get their width caps before their Heights are used in the Tops below.
        lbltestletquesdes.MaximumSize = New System.Drawing.Size(panelques.Width - 50, 0)
        lbltestletques.MaximumSize = New System.Drawing.Size(panelques.Width - 50, 0)

        lbltestletques.Top = lbltestletquesdes.Top + lbltestletquesdes.Height

        pictestletques.Top = lbltestletques.Top + lbltestletques.Height + 10

        lbltestsimsubques.Top = lblselquesnum.Top + lblselquesnum.Height + 25
        ' The sub-question text is capped to the answer option panel's width rather than
        ' panelques, because it lives in that panel.
        lbltestsimsubques.MaximumSize = New System.Drawing.Size(panelansoption.Width - 50, 0)
        If subqtype = "S" Then
            For s = 0 To UBound(rdotestsim)
                If s = 0 Then
                    rdotestsim(s).Top = lbltestsimsubques.Top + lbltestsimsubques.Height + 15
                Else
                    rdotestsim(s).Top = rdotestsim(s - 1).Top + rdotestsim(s - 1).Height + 15
                End If
            Next
        ElseIf subqtype = "M" Then
            For subitem = 0 To UBound(chktestsim)
                If subitem = 0 Then
                    chktestsim(subitem).Top = lbltestsimsubques.Top + lbltestsimsubques.Height + 15
                Else
                    chktestsim(subitem).Top = chktestsim(subitem - 1).Top + chktestsim(subitem - 1).Height + 15
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Same option stacking as setscreenfor_SandMinmaxmode; the two bodies are identical, so a
    ''' layout change has to be made in both.
    ''' </summary>
    Private Sub setscreenfor_SandMinrestoremode()
        Dim m As Integer

        lblmcsaques.MaximumSize = New System.Drawing.Size(panelques.Width - 50, 0)
        If pictestletques.Visible = True Then
            setlocationforexhibit()
        End If

        If strQuestType = "S" Then
            For m = 0 To UBound(rdomcsa)
                If m = 0 Then
                    If pictestletques.Visible = True Then
                        lblmcsaans(m).Top = pictestletques.Top + pictestletques.Height + 10
                        rdomcsa(m).Top = lblmcsaans(m).Top + 2
                    Else
                        lblmcsaans(m).Top = lblmcsaques.Top + lblmcsaques.Height + 10
                        rdomcsa(m).Top = lblmcsaans(m).Top + 2
                    End If
                Else
                    lblmcsaans(m).Top = lblmcsaans(m - 1).Top + lblmcsaans(m - 1).Height + 5
                    rdomcsa(m).Top = lblmcsaans(m).Top + 2
                End If
                lblmcsaans(m).MaximumSize = New System.Drawing.Size(panelques.Width - 80, 0)
            Next

        ElseIf strQuestType = "M" Then
            For m = 0 To UBound(chkmcma)
                If m = 0 Then
                    If pictestletques.Visible = True Then
                        lblmcsaans(m).Top = pictestletques.Top + pictestletques.Height + 10
                        chkmcma(m).Top = lblmcsaans(m).Top + 2
                    Else
                        lblmcsaans(m).Top = lblmcsaques.Top + lblmcsaques.Height + 10
                        chkmcma(m).Top = lblmcsaans(m).Top + 2
                    End If

                Else
                    lblmcsaans(m).Top = lblmcsaans(m - 1).Top + lblmcsaans(m - 1).Height + 5
                    chkmcma(m).Top = lblmcsaans(m).Top + 2
                End If

                lblmcsaans(m).MaximumSize = New System.Drawing.Size(panelques.Width - 80, 0)
            Next
        End If

    End Sub

    ''' <summary>
    ''' Drag-type layout used with the maximized form. Unlike setscreenfor_dragtype2questions, it
    ''' always anchors lblcoransrev under the last visible question label and hands result mode to
    ''' the overload that takes the question count.
    ''' </summary>
    Private Sub setscreenfor_dragtype2quesinmaxmode()

        Dim ints As Integer
        Dim intactdragqusctls As Integer
        Dim intrev As Integer
        Dim intcounter As Integer

        intcounter = 0
        panelques.VerticalScroll.Value = 0
        assignwidthandheight_todragtype2ctls()

        lblmcsaques.MaximumSize = New System.Drawing.Size(panelques.Width - 50, 0)

        For ints = 0 To 9
            If lbldragtype2qus(ints).Visible = True Then
                If ints = 0 Then
                    lbldragtype2qus(ints).Top = lblmcsaques.Top + lblmcsaques.Height + 20
                Else
                    lbldragtype2qus(ints).Top = lbldragtype2qus(ints - 1).Top + lbldragtype2qus(ints - 1).Height + 10
                End If
                intcounter = intcounter + 1
            End If
        Next

        For ints = 0 To 9
            If lbldragtype2ans(ints).Visible = True Then
                If ints = 0 Then
                    lbldragtype2ans(ints).Top = lbldragtype2qus(0).Top
                Else
                    lbldragtype2ans(ints).Top = lbldragtype2ans(ints - 1).Top + lbldragtype2ans(ints - 1).Height + 10
                End If
            End If
        Next

        If gblnrevbutclk = True Then
            lblcoransrev.MaximumSize = New System.Drawing.Size(panelques.Width - 50, 0)
            ' intcounter is the number of visible question labels, so this anchor needs at least
            ' one of them and needs them to occupy the first slots.
            lblcoransrev.Top = lbldragtype2qus(intcounter - 1).Top + lbldragtype2qus(intcounter - 1).Height + 10
            For intrev = 0 To 9
                If lbldragtype2qusrev(intrev).Visible = True Then
                    If intrev = 0 Then
                        lbldragtype2qusrev(intrev).Top = lblcoransrev.Top + lblcoransrev.Height + 10
                    Else
                        lbldragtype2qusrev(intrev).Top = lbldragtype2qusrev(intrev - 1).Top + lbldragtype2qusrev(intrev - 1).Height + 10
                    End If
                    intactdragqusctls = intactdragqusctls + 1
                End If
            Next

            ' This loop has no Visible test, so all ten review answer labels are stacked, hidden
            ' ones included, each 10 pixels below the one before.
            For intrev = 0 To 9
                If intrev = 0 Then
                    lbldragtype2ansrev(intrev).Top = lbldragtype2qusrev(0).Top
                Else
                    lbldragtype2ansrev(intrev).Top = lbldragtype2ansrev(intrev - 1).Top + lbldragtype2ansrev(intrev - 1).Height + 10
                End If
            Next

        ElseIf gblnResOpen = True Then
            If strQuestType = "DT2" Then
                If checkansfor_dragdroptype2ques() = False Then
                    ' intcounter is passed so the overload can find the last visible question
                    ' label and place lblcoransrev under it.
                    arrange_dragtypectlsinresmode(intcounter)
                End If
            ElseIf strQuestType = "DT3" Then
                If checkansfor_dragdroptype3ques() = False Then
                    arrange_dragtypectlsinresmode(intcounter)
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Drag-type layout used with the restored form. It follows the same steps as the maximized
    ''' version, except that the question text's width cap is set before the shared label size is
    ''' computed.
    ''' </summary>
    Private Sub setscreenfor_dragtype2quesinrestoremode()
        Dim intcounter As Integer
        Dim intrev As Integer
        Dim intactdragqusctls As Integer
        Dim i As Integer
        Dim j As Integer

        intcounter = 0
        intactdragqusctls = 0
        panelques.VerticalScroll.Value = 0
        lblmcsaques.MaximumSize = New System.Drawing.Size(panelques.Width - 50, 0)

        ' This runs after the width cap above, so the question label's Height it reads for the
        ' first slot already reflects that cap.
        assignwidthandheight_todragtype2ctls()

        For i = 0 To 9
            If lbldragtype2qus(i).Visible = True Then
                If i = 0 Then
                    lbldragtype2qus(i).Top = lblmcsaques.Top + lblmcsaques.Height + 20
                Else
                    lbldragtype2qus(i).Top = lbldragtype2qus(i - 1).Top + lbldragtype2qus(i - 1).Height + 10
                End If
                intcounter = intcounter + 1
            End If
        Next

        For j = 0 To 9
            If lbldragtype2ans(j).Visible = True Then
                If j = 0 Then
                    lbldragtype2ans(j).Top = lbldragtype2qus(0).Top
                Else
                    lbldragtype2ans(j).Top = lbldragtype2ans(j - 1).Top + lbldragtype2ans(j - 1).Height + 10
                End If
            End If
        Next

        If gblnrevbutclk = True Then
            lblcoransrev.MaximumSize = New System.Drawing.Size(panelques.Width - 50, 0)
            ' As in the maximized layout, the correction label always follows the last visible
            ' question label, with 10 pixels of gap, whatever the length of the answer column.
            lblcoransrev.Top = lbldragtype2qus(intcounter - 1).Top + lbldragtype2qus(intcounter - 1).Height + 10
            For intrev = 0 To 9
                If lbldragtype2qusrev(intrev).Visible = True Then
                    If intrev = 0 Then
                        lbldragtype2qusrev(intrev).Top = lblcoransrev.Top + lblcoransrev.Height + 10
                    Else
                        lbldragtype2qusrev(intrev).Top = lbldragtype2qusrev(intrev - 1).Top + lbldragtype2qusrev(intrev - 1).Height + 10
                    End If
                    intactdragqusctls = intactdragqusctls + 1
                End If
            Next

            For intrev = 0 To 9
                If intrev = 0 Then
                    lbldragtype2ansrev(intrev).Top = lbldragtype2qusrev(0).Top
                Else
                    lbldragtype2ansrev(intrev).Top = lbldragtype2ansrev(intrev - 1).Top + lbldragtype2ansrev(intrev - 1).Height + 10
                End If
            Next
        ElseIf gblnResOpen = True Then
            If strQuestType = "DT2" Then
                If checkansfor_dragdroptype2ques() = False Then
                    arrange_dragtypectlsinresmode(intcounter)
                End If
            ElseIf strQuestType = "DT3" Then
                If checkansfor_dragdroptype3ques() = False Then
                    arrange_dragtypectlsinresmode(intcounter)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Overload that takes k, the count of visible question labels. It places lblcoransrev 10
    ''' pixels under question slot k-1 (for example k=3 puts it under slot 2), then stacks the
    ''' review columns beneath it. It does not resize them, unlike the parameterless version.
    ''' </summary>
    Private Sub arrange_dragtypectlsinresmode(ByVal k As Integer)
        Dim intrevctls As Integer
        Dim intrev As Integer

        intrevctls = 0
        lblcoransrev.MaximumSize = New System.Drawing.Size(panelques.Width - 50, 0)
        lblcoransrev.Top = lbldragtype2qus(k - 1).Top + lbldragtype2qus(k - 1).Height + 10

        For intrev = 0 To 9
            If lbldragtype2qusrev(intrev).Visible = True Then
                If intrev = 0 Then
                    lbldragtype2qusrev(intrev).Top = lblcoransrev.Top + lblcoransrev.Height + 10
                Else
                    lbldragtype2qusrev(intrev).Top = lbldragtype2qusrev(intrev - 1).Top + lbldragtype2qusrev(intrev - 1).Height + 10
                End If
                intrevctls = intrevctls + 1
            End If
        Next
        ' All ten review answer labels are positioned regardless of visibility, starting level
        ' with review question slot 0.
        For intrev = 0 To 9
            If intrev = 0 Then
                lbldragtype2ansrev(intrev).Top = lbldragtype2qusrev(0).Top
            Else
                lbldragtype2ansrev(intrev).Top = lbldragtype2ansrev(intrev - 1).Top + lbldragtype2ansrev(intrev - 1).Height + 10
            End If
        Next
    End Sub

    Private Sub getconn()
    End Sub

    ''' <summary>
    ''' After any drop on the form, each visible answer label is recoloured from its Tag: a Tag
    ''' equal to 0 gives LightGray, and any other value gives AliceBlue.
    ''' </summary>
    Private Sub frmexam_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop
        Dim ints As Integer

        ints = 0
        For ints = 0 To 9
            If lbldragtype2ans(ints).Visible = True Then
                If lbldragtype2ans(ints).Tag = 0 Then
                    lbldragtype2ans(ints).BackColor = Color.LightGray
                Else
                    lbldragtype2ans(ints).BackColor = Color.AliceBlue
                End If
            End If
        Next

    End Sub

    Private Sub frmexam_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            ' F1 opens the compiled help file in the Help folder under the application directory.
            System.Windows.Forms.Help.ShowHelp(Me, My.Application.Info.DirectoryPath & "\Help\Examsim.chm")
        ElseIf e.KeyCode = Keys.Escape Then
            ' Escape acts only when the Tag holds the normal-screen image path, which must match
            ' this exact string including the forward slash. The branch then swaps the Tag and
            ' image to the full-screen one, restores the default layout through proctosetdefvalues
            ' and records "normalscreen" in gstrscreenmode.
            If picfullscreen.Tag = My.Application.Info.DirectoryPath & "/normalscreen.jpg" Then
                picfullscreen.Tag = My.Application.Info.DirectoryPath & "/fullscreen.jpg"
                picfullscreen.Load(My.Application.Info.DirectoryPath & "/fullscreen.jpg")
                proctosetdefvalues()
                gstrscreenmode = "normalscreen"
                ToolTip1.SetToolTip(picfullscreen, "Full Screen Mode")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Prepares the exam screen in one of three modes. Result mode (gblnResOpen) is checked first
    ''' and wins over review mode (gblnrevbutclk). Otherwise the normal sitting runs. load_time and
    ''' fetch_font_size run before any controls are touched.
    ''' </summary>
    Private Sub frmexam_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim filefrmatedd As String
        filefrmatedd = ""

        blnprevdisabled = False
        load_time()
        fetch_font_size()

        butprev.Enabled = False
        butreview.Enabled = True
        ' The title shows the current date as the full day name, full month name, two-digit day
        ' and four-digit year, then ten spaces and the exam name.
        filefrmatedd = System.DateTime.Now.ToString("dddd, MMMM dd, yyyy")
        lblexamtitle.Text = filefrmatedd & Space(10) & gstrExamName
        enabledisablenavigationbutt_onformload()
        'set question header information ie. number of item and the question
        Dim curqid As Short = fetchcurqidandindex()
        'need to set the subquesnumtype property in simulationsubquestion
        simsubqtyp = Me.Text

        ' In result mode the clock is stopped and its label and pause button are hidden, since no
        ' time is being counted.
        If gblnResOpen Then
            tmrexamtime.Enabled = False
            lbltime.Visible = False
            butpausetime.Visible = False
            procto_dispquesandansoption(curqid)
            disp_screencoloranddisplaymode()
        Else
            ' Reviewing incorrect items only disables the timer controls rather than hiding them,
            ' then hands the display over to review_incorrectquesonly.
            If gblnrevbutclk = True Then
                tmrexamtime.Enabled = False
                lbltime.Enabled = False
                butpausetime.Enabled = False
                review_incorrectquesonly()
            Else
                'if the user not comeing to review incorrect item set for normal functioning
                delete_table_entry()

                procto_dispquesandansoption(curqid)

                proctoset_screencoloranddisplaymode()
                disp_bookmarkedques()
                gblnrevbookmarkques = False
                'set the global review incorrect ques to false
                gblnrevincorrectques = False
                gblnrevunans = False
            End If
        End If
    End Sub
End Class
