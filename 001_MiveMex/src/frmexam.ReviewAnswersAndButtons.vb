' Shows the correct answers for drag-and-drop questions, clears selected answers, moves to the
' next question, scrolls the two panels with the mouse wheel and handles several toolbar buttons.
' Every database step runs against the shared connection con for the current question id gintqid,
' using ? placeholders. The review and result display methods count the visible question and
' answer labels and place one header label below the lower column. They then call a
' question-column builder and then an answer-column builder. That order is required because the
' answer column takes its Left position from the first question review label.
Imports gCursorLib

Partial Public Class frmexam
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Default text and image appearance settings, typed with gCursorLib enums and System.Drawing
    ''' colors, set once when the form is constructed.
    ''' </summary>
    Dim HotSpot As System.Drawing.ContentAlignment = System.Drawing.ContentAlignment.MiddleCenter
    Dim TextAlign As System.Drawing.ContentAlignment = System.Drawing.ContentAlignment.MiddleCenter
    Dim TextAutoFit As gCursor.eTextAutoFit = gCursor.eTextAutoFit.SizeToFit
    Dim TextType As gCursor.eType = gCursor.eType.Typewriter
    Dim TextFill As gCursor.eTextFade = gCursor.eTextFade.None
    Dim TextColor As System.Drawing.Color = Color.Black
    Dim TextShadowColor As System.Drawing.Color = Color.Black
    Dim TextBoxColor As System.Drawing.Color = Color.LightGray
    Dim TextBorderColor As System.Drawing.Color = Color.Black
    Dim ImageBoxColor As System.Drawing.Color = Color.Green
    Dim ImageBorderColor As System.Drawing.Color = Color.Black

    Dim TextFont As New System.Drawing.Font("Microsoft Sans Serif", 10)


    ''' <summary>
    ''' Working values that start at zero and an empty string.
    ''' </summary>
    Dim tmpmaxquslen As Integer = 0
    Dim tmpmaxanslen As Integer = 0
    Dim temp As String = ""

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Clears each checked option among the first intansopt checkboxes and restores its back color
    ''' and its label's colors to match panelques. Only a Black or Snow panel is recognised; any
    ''' other panel color leaves the colors as they were, although the check is still cleared.
    ''' </summary>
    Private Sub procto_uncheckmultipletypans()
        Dim intcnt As Integer

        For intcnt = 0 To intansopt - 1
            If chkmcma(intcnt).CheckState = CheckState.Checked Then
                chkmcma(intcnt).CheckState = CheckState.Unchecked
                If panelques.BackColor = Color.Black Then
                    chkmcma(intcnt).BackColor = Color.Black
                    lblmcsaans(intcnt).BackColor = Color.Black
                    lblmcsaans(intcnt).ForeColor = Color.White
                ElseIf panelques.BackColor = Color.Snow Then
                    chkmcma(intcnt).BackColor = Color.Snow
                    lblmcsaans(intcnt).BackColor = Color.Snow
                    lblmcsaans(intcnt).ForeColor = Color.Black
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Clears the on-screen choice for a testlet sub-question, then resets its stored answers in
    ''' the database.
    ''' </summary>
    Private Sub procto_unchecktestlettypans()
        Dim intcnt As Integer
        Dim cmd As OleDb.OleDbCommand
        ' For "S" only one radio is expected to be checked, so the loop stops at the first checked
        ' one it finds. For "M" every checked box is cleared.
        If subqtype = "S" Then
            For intcnt = 0 To UBound(rdotestsim)
                If rdotestsim(intcnt).Checked = True Then
                    rdotestsim(intcnt).Checked = False
                    If panelansoption.BackColor = Color.Black Then
                        rdotestsim(intcnt).BackColor = Color.Black
                    ElseIf panelansoption.BackColor = Color.Snow Then
                        rdotestsim(intcnt).BackColor = Color.Snow
                    End If
                    Exit For
                End If
            Next
        ElseIf subqtype = "M" Then
            For intcnt = 0 To UBound(chktestsim)
                If chktestsim(intcnt).CheckState = CheckState.Checked Then
                    chktestsim(intcnt).CheckState = CheckState.Unchecked
                    If panelansoption.BackColor = Color.Black Then
                        chktestsim(intcnt).BackColor = Color.Black
                    ElseIf panelansoption.BackColor = Color.Snow Then
                        chktestsim(intcnt).BackColor = Color.Snow
                    End If

                End If
            Next

        End If
        ' These two updates run whatever subqtype is, including values other than "S" and "M".
        ' They set AnsSel and score to zero for every row of gintqid. OleDb binds ? by position,
        ' so the "@Qid" name is only a label.
        cmd = New OleDb.OleDbCommand("update Testlet_ScAns set AnsSel=0 where Qid=?", con)
        cmd.Parameters.AddWithValue("@Qid", gintqid)
        cmd.ExecuteNonQuery()
        cmd = New OleDb.OleDbCommand("update Testlet_ScsubQus set score=0 where Qid=?", con)
        cmd.Parameters.AddWithValue("@Qid", gintqid)
        cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Fills the answer labels with the correct drag-and-drop pairs. Rows come from DragNDrop where
    ''' AnsCor is yes, in AnsSrno order, and are shown in PaleGreen.
    ''' </summary>
    Private Sub show_dragdroptype2ans()
        Dim intcount As Integer
        Dim cmd As OleDb.OleDbCommand
        Dim dbr As OleDb.OleDbDataReader
        cmd = New OleDb.OleDbCommand("select Question from DragNDrop where Qid=? and AnsCor=yes order by AnsSrno", con)
        cmd.Parameters.AddWithValue("@Qid", gintqid)
        dbr = cmd.ExecuteReader
        ' All ten labels are hidden first, so slots left over from an earlier question stay
        ' hidden. The read loop below then reveals one label per row and expects no more than ten
        ' rows.
        For intcount = 0 To 9
            lbldragtype2ans(intcount).Visible = False
        Next
        intcount = 0
        Do While dbr.Read
            lbldragtype2ans(intcount).Visible = True
            lbldragtype2ans(intcount).Text = dbr.Item(0)
            lbldragtype2ans(intcount).BackColor = Color.PaleGreen
            intcount = intcount + 1
        Loop
        dbr.Close()
    End Sub

    ''' <summary>
    ''' Writes the DragNDrop1 answers that are not 'NA' into the answer labels in reader order, with
    ''' no ORDER BY. Unlike the type-2 version, it does not change which labels are visible.
    ''' </summary>
    Private Sub show_dragtype3ans()
        Dim intcount As Integer
        Dim cmd As OleDb.OleDbCommand
        Dim dbr As OleDb.OleDbDataReader
        intcount = 0
        cmd = New OleDb.OleDbCommand("select Answer from DragNDrop1 where Qid=? and Answer<>'NA'", con)
        cmd.Parameters.AddWithValue("@Qid", gintqid)
        dbr = cmd.ExecuteReader
        Do While dbr.Read
            lbldragtype2ans(intcount).Text = dbr.Item(0)
            lbldragtype2ans(intcount).BackColor = Color.PaleGreen
            intcount = intcount + 1
        Loop
        dbr.Close()
        ' If the first label got text, for example "X", expconf becomes "X". If it is empty,
        ' expconf keeps its previous value.
        If lbldragtype2ans(0).Text <> "" Then
            expconf = lbldragtype2ans(0).Text
        End If
    End Sub

    ''' <summary>
    ''' Review-mode layout for type-2 drag-and-drop. It counts the visible labels in each column
    ''' among the first ten, adds a header under the taller column and builds the two review columns
    ''' below it.
    ''' </summary>
    Private Sub show_dragtype2ansinrevmode()
        Dim intcount As Integer
        Dim intqucnt As Integer
        Dim intanscnt As Integer
        For intcount = 0 To 9
            If lbldragtype2qus(intcount).Visible = True Then
                intqucnt = intqucnt + 1
            End If
        Next
        For intcount = 0 To 9
            If lbldragtype2ans(intcount).Visible = True Then
                intanscnt = intanscnt + 1
            End If
        Next

        ' The header label is created only when gblnrevbutclk is set. Otherwise the Top assignment
        ' below moves whatever label lblcoransrev already refers to. Aligning Left to label
        ' intqucnt - 1 requires at least one visible question label.
        If gblnrevbutclk = True Then
            lblcoransrev = New Label
            lblcoransrev.Visible = True
            lblcoransrev.AutoSize = True
            lblcoransrev.MaximumSize = New Size((panelques.Width - 50), 0)
            lblcoransrev.Font = New Font("Microsoft Sans Serif", intfontsize, FontStyle.Regular)
            panelques.Controls.Add(lblcoransrev)
            lblcoransrev.Text = "The correct answer for this particular question is displayed on the left"
            lblcoransrev.Left = lbldragtype2qus(intqucnt - 1).Left
        End If

        ' The counts stand in for the last visible index, which assumes visible labels run from
        ' index 0 without gaps. Example: 4 answers and 3 questions visible put the header 10 px
        ' under the fourth answer label. With 3 answers and 3 questions it goes 10 px under the
        ' third question label.
        If intanscnt > intqucnt Then
            lblcoransrev.Top = lbldragtype2ans(intanscnt - 1).Top + (lbldragtype2ans(intanscnt - 1).Height) + 10
        Else
            lblcoransrev.Top = lbldragtype2qus(intqucnt - 1).Top + (lbldragtype2qus(intqucnt - 1).Height) + 10
        End If

        ' Questions must be built before answers, because the answer builder reads
        ' lbldragtype2qusrev(0) for its position.
        create_labeltodispques_inrevmode()
        create_labeltodispans_inrevmode()
    End Sub

    ''' <summary>
    ''' Same layout as the type-2 review method, but it builds the twelve-slot DragNDrop1 columns.
    ''' Its counting loops still look at only the first ten labels.
    ''' </summary>
    Private Sub show_dragtype3ansinrevmode()
        Dim intcount As Integer
        Dim intqucnt As Integer
        Dim intanscnt As Integer
        For intcount = 0 To 9
            If lbldragtype2qus(intcount).Visible = True Then
                intqucnt = intqucnt + 1
            End If
        Next
        For intcount = 0 To 9
            If lbldragtype2ans(intcount).Visible = True Then
                intanscnt = intanscnt + 1
            End If
        Next
        If gblnrevbutclk = True Then
            lblcoransrev = New Label
            lblcoransrev.Visible = True
            lblcoransrev.AutoSize = True
            lblcoransrev.MaximumSize = New Size((panelques.Width - 50), 0)
            lblcoransrev.Font = New Font("Microsoft Sans Serif", intfontsize, FontStyle.Regular)
            panelques.Controls.Add(lblcoransrev)
            lblcoransrev.Text = "The correct answer for this particular question is displayed on the left"
            lblcoransrev.Left = lbldragtype2qus(intqucnt - 1).Left
        End If

        If intanscnt > intqucnt Then
            lblcoransrev.Top = lbldragtype2ans(intanscnt - 1).Top + (lbldragtype2ans(intanscnt - 1).Height) + 10
        Else
            lblcoransrev.Top = lbldragtype2qus(intqucnt - 1).Top + (lbldragtype2qus(intqucnt - 1).Height) + 10
        End If

        create_labeltodispdragtype3ques_inrevmode()
        create_labeltodispdragtype3ans_inrevmode()
    End Sub

    ''' <summary>
    ''' Result-window version of the type-2 layout. It matches the review version except that the
    ''' header is created only when gblnResOpen is set.
    ''' </summary>
    Private Sub show_dragtype2ansinresmode()
        Dim intcount As Integer
        Dim intqucnt As Integer
        Dim intanscnt As Integer
        For intcount = 0 To 9
            If lbldragtype2qus(intcount).Visible = True Then
                intqucnt = intqucnt + 1
            End If
        Next
        For intcount = 0 To 9
            If lbldragtype2ans(intcount).Visible = True Then
                intanscnt = intanscnt + 1
            End If
        Next

        ' Without gblnResOpen, no new header is made and the positioning below applies to the
        ' existing lblcoransrev reference.
        If gblnResOpen = True Then
            lblcoransrev = New Label
            lblcoransrev.Visible = True
            lblcoransrev.AutoSize = True
            lblcoransrev.MaximumSize = New Size((panelques.Width - 50), 0)
            lblcoransrev.Font = New Font("Microsoft Sans Serif", intfontsize, FontStyle.Regular)
            panelques.Controls.Add(lblcoransrev)
            lblcoransrev.Text = "The correct answer for this particular question is displayed on the left"
            lblcoransrev.Left = lbldragtype2qus(intqucnt - 1).Left
        End If

        If intanscnt > intqucnt Then
            lblcoransrev.Top = lbldragtype2ans(intanscnt - 1).Top + (lbldragtype2ans(intanscnt - 1).Height) + 10
        Else
            lblcoransrev.Top = lbldragtype2qus(intqucnt - 1).Top + (lbldragtype2qus(intqucnt - 1).Height) + 10
        End If

        create_labeltodispques_inrevmode()
        create_labeltodispans_inrevmode()
    End Sub

    ''' <summary>
    ''' Result-window version of the type-3 layout. The header is gated on gblnResOpen and the
    ''' DragNDrop1 builders are used.
    ''' </summary>
    Private Sub show_dragtype3ansinresmode()
        Dim intcount As Integer
        Dim intqucnt As Integer
        Dim intanscnt As Integer
        For intcount = 0 To 9
            If lbldragtype2qus(intcount).Visible = True Then
                intqucnt = intqucnt + 1
            End If
        Next
        For intcount = 0 To 9
            If lbldragtype2ans(intcount).Visible = True Then
                intanscnt = intanscnt + 1
            End If
        Next

        ' The same rule holds as in the other layouts: lblcoransrev must already exist if this
        ' branch is skipped.
        If gblnResOpen = True Then
            lblcoransrev = New Label
            lblcoransrev.Visible = True
            lblcoransrev.AutoSize = True
            lblcoransrev.MaximumSize = New Size((panelques.Width - 50), 0)
            lblcoransrev.Font = New Font("Microsoft Sans Serif", intfontsize, FontStyle.Regular)
            panelques.Controls.Add(lblcoransrev)
            lblcoransrev.Text = "The correct answer for this particular question is displayed on the left"
            lblcoransrev.Left = lbldragtype2qus(intqucnt - 1).Left
        End If

        If intanscnt > intqucnt Then
            lblcoransrev.Top = lbldragtype2ans(intanscnt - 1).Top + (lbldragtype2ans(intanscnt - 1).Height) + 10
        Else
            lblcoransrev.Top = lbldragtype2qus(intqucnt - 1).Top + (lbldragtype2qus(intqucnt - 1).Height) + 10
        End If

        create_labeltodispdragtype3ques_inrevmode()
        create_labeltodispdragtype3ans_inrevmode()
    End Sub

    ''' <summary>
    ''' Builds ten new question labels in a column under the header and adds them to panelques. It
    ''' then fills them with the correct DragNDrop questions in AnsSrno order.
    ''' </summary>
    Private Sub create_labeltodispques_inrevmode()
        Dim intcount As Integer
        Dim intlabelcnt As Integer
        Dim cmd As OleDb.OleDbCommand
        Dim dbr As OleDb.OleDbDataReader
        ' ReDim 10 gives slots 0 to 10, but only slots 0 to 9 receive labels.
        ReDim lbldragtype2qusrev(10)
        For intcount = 0 To 9
            If lbldragtype2qus(intcount).Visible = True Then
                intlabelcnt = intlabelcnt + 1
            End If
        Next
        For intcount = 0 To 9
            lbldragtype2qusrev(intcount) = New Label
            lbldragtype2qusrev(intcount).Name = "lbldragtype2qusrev" & (intcount + 1)
            lbldragtype2qusrev(intcount).Visible = False
            lbldragtype2qusrev(intcount).Size = New System.Drawing.Size(mxquswt, mxqusht)
            lbldragtype2qusrev(intcount).BorderStyle = BorderStyle.FixedSingle
            lbldragtype2qusrev(intcount).Font = New Font("Microsoft Sans Serif", intfontsize, FontStyle.Regular)

            ' The first label sits 10 px below the header and each later one 10 px below the
            ' previous one. Example: a header at Top 200 with Height 20 puts label 0 at 230. With
            ' mxqusht 30, label 1 goes at 270.
            If intcount = 0 Then
                lbldragtype2qusrev(intcount).Left = lblcoransrev.Left
                lbldragtype2qusrev(intcount).Top = lblcoransrev.Top + lblcoransrev.Height + 10
            Else
                lbldragtype2qusrev(intcount).Left = lbldragtype2qusrev(intcount - 1).Left
                lbldragtype2qusrev(intcount).Top = lbldragtype2qusrev(intcount - 1).Top + lbldragtype2qusrev(intcount - 1).Height + 10
            End If
            lbldragtype2qusrev(intcount).BackColor = Color.LightGray
            panelques.Controls.Add(lbldragtype2qusrev(intcount))
        Next
        ' This uses the same filter and order as the answer builder, so row n here lines up with
        ' row n in the answer column. Labels stay hidden unless a row fills them.
        cmd = New OleDb.OleDbCommand("select Question from DragNdrop where Qid=? and AnsCor=Yes order by AnsSrno", con)
        cmd.Parameters.AddWithValue("@Qid", gintqid)
        dbr = cmd.ExecuteReader
        intcount = 0

        Do While dbr.Read
            lbldragtype2qusrev(intcount).Visible = True
            lbldragtype2qusrev(intcount).Text = dbr("Question")
            intcount = intcount + 1
        Loop
        dbr.Close()
    End Sub

    ''' <summary>
    ''' Twelve-slot variant for DragNDrop1. It lays out the column the same way and fills it with
    ''' the questions that are not 'NA', ordered by AnsInd.
    ''' </summary>
    Private Sub create_labeltodispdragtype3ques_inrevmode()
        Dim intcount As Integer
        Dim intlabelcnt As Integer
        Dim cmd As OleDb.OleDbCommand
        Dim dbr As OleDb.OleDbDataReader
        ReDim lbldragtype2qusrev(12)
        ' This loop reads lbldragtype2qus up to index 11, so that array must hold at least twelve
        ' labels.
        For intcount = 0 To 11
            If lbldragtype2qus(intcount).Visible = True Then
                intlabelcnt = intlabelcnt + 1
            End If
        Next
        For intcount = 0 To 11
            lbldragtype2qusrev(intcount) = New Label
            lbldragtype2qusrev(intcount).Name = "lbldragtype2qusrev" & (intcount + 1)
            lbldragtype2qusrev(intcount).Visible = False
            lbldragtype2qusrev(intcount).Size = New System.Drawing.Size(mxquswt, mxqusht)
            lbldragtype2qusrev(intcount).BorderStyle = BorderStyle.FixedSingle
            lbldragtype2qusrev(intcount).Font = New Font("Microsoft Sans Serif", intfontsize, FontStyle.Regular)

            If intcount = 0 Then
                lbldragtype2qusrev(intcount).Left = lblcoransrev.Left
                lbldragtype2qusrev(intcount).Top = lblcoransrev.Top + lblcoransrev.Height + 10
            Else
                lbldragtype2qusrev(intcount).Left = lbldragtype2qusrev(intcount - 1).Left
                lbldragtype2qusrev(intcount).Top = lbldragtype2qusrev(intcount - 1).Top + lbldragtype2qusrev(intcount - 1).Height + 10
            End If
            lbldragtype2qusrev(intcount).BackColor = Color.LightGray
            panelques.Controls.Add(lbldragtype2qusrev(intcount))
        Next
        ' The rows are ordered by AnsInd so each question lines up with the answer builder's rows,
        ' which use the same ordering.
        cmd = New OleDb.OleDbCommand("select * from DragNDrop1 where Qid=? and Question<>'NA'  order by AnsInd", con)
        cmd.Parameters.AddWithValue("@Qid", gintqid)
        dbr = cmd.ExecuteReader
        intcount = 0

        Do While dbr.Read
            lbldragtype2qusrev(intcount).Visible = True
            lbldragtype2qusrev(intcount).Text = dbr("Question")
            intcount = intcount + 1
        Loop
        dbr.Close()
    End Sub

    ''' <summary>
    ''' Builds the twelve-slot answer column for DragNDrop1 to the right of the question review
    ''' column and fills it with the answers that are not 'NA', ordered by AnsInd.
    ''' </summary>
    Private Sub create_labeltodispdragtype3ans_inrevmode()
        Dim intcount As Integer
        Dim intlabelcnt As Integer
        Dim cmd As OleDb.OleDbCommand
        Dim dbr As OleDb.OleDbDataReader
        ReDim lbldragtype2ansrev(12)
        For intcount = 0 To 11
            If lbldragtype2qus(intcount).Visible = True Then
                intlabelcnt = intlabelcnt + 1
            End If
        Next
        For intcount = 0 To 11
            lbldragtype2ansrev(intcount) = New Label
            lbldragtype2ansrev(intcount).Name = "lbldragtype2ansrev" & (intcount + 1)
            lbldragtype2ansrev(intcount).Visible = False
            lbldragtype2ansrev(intcount).Size = New System.Drawing.Size(mxquswt, mxqusht)
            lbldragtype2ansrev(intcount).BorderStyle = BorderStyle.FixedSingle
            lbldragtype2ansrev(intcount).Font = New Font("Microsoft Sans Serif", intfontsize, FontStyle.Regular)
            ' Label 0 is placed 100 px right of the first question review label and at the same
            ' Top. Example: a question label at Left 20 with width 200 puts the answer column at
            ' Left 320. The question column must therefore have been built first.
            If intcount = 0 Then
                lbldragtype2ansrev(intcount).Left = lbldragtype2qusrev(0).Left + lbldragtype2qusrev(0).Width + 100
                lbldragtype2ansrev(intcount).Top = lblcoransrev.Top + lblcoransrev.Height + 10
            Else
                lbldragtype2ansrev(intcount).Left = lbldragtype2ansrev(intcount - 1).Left
                lbldragtype2ansrev(intcount).Top = lbldragtype2ansrev(intcount - 1).Top + lbldragtype2ansrev(intcount - 1).Height + 10
            End If
            lbldragtype2ansrev(intcount).BackColor = Color.LightGray
            panelques.Controls.Add(lbldragtype2ansrev(intcount))
        Next
        cmd = New OleDb.OleDbCommand("select Answer from DragNdrop1 where Qid=? and Answer<>'NA' order by AnsInd", con)
        cmd.Parameters.AddWithValue("@Qid", gintqid)
        dbr = cmd.ExecuteReader
        intcount = 0

        Do While dbr.Read
            lbldragtype2ansrev(intcount).Visible = True
            lbldragtype2ansrev(intcount).Text = dbr("Answer")
            intcount = intcount + 1
        Loop
        dbr.Close()
    End Sub

    ''' <summary>
    ''' Builds the ten-slot answer column for type-2 review. It mirrors the question builder's
    ''' geometry and is filled from DragNdrop's correct rows.
    ''' </summary>
    Private Sub create_labeltodispans_inrevmode()
        Dim intcount As Integer
        Dim intlabelcnt As Integer
        Dim cmd As OleDb.OleDbCommand
        Dim dbr As OleDb.OleDbDataReader
        ReDim lbldragtype2ansrev(10)
        For intcount = 0 To 9
            If lbldragtype2qus(intcount).Visible = True Then
                intlabelcnt = intlabelcnt + 1
            End If
        Next
        For intcount = 0 To 9
            lbldragtype2ansrev(intcount) = New Label
            lbldragtype2ansrev(intcount).Name = "lbldragtype2ansrev" & (intcount + 1)
            lbldragtype2ansrev(intcount).Visible = False
            lbldragtype2ansrev(intcount).Size = New System.Drawing.Size(mxquswt, mxqusht)
            lbldragtype2ansrev(intcount).BorderStyle = BorderStyle.FixedSingle
            lbldragtype2ansrev(intcount).Font = New Font("Microsoft Sans Serif", intfontsize, FontStyle.Regular)

            ' Same right-hand offset as the type-3 builder: the first question review label's
            ' Left, plus its Width, plus 100 px.
            If intcount = 0 Then
                lbldragtype2ansrev(intcount).Left = lbldragtype2qusrev(0).Left + lbldragtype2qusrev(0).Width + 100
                lbldragtype2ansrev(intcount).Top = lblcoransrev.Top + lblcoransrev.Height + 10
            Else
                lbldragtype2ansrev(intcount).Left = lbldragtype2ansrev(intcount - 1).Left
                lbldragtype2ansrev(intcount).Top = lbldragtype2ansrev(intcount - 1).Top + lbldragtype2ansrev(intcount - 1).Height + 10
            End If
            lbldragtype2ansrev(intcount).BackColor = Color.LightGray
            panelques.Controls.Add(lbldragtype2ansrev(intcount))
        Next
        ' The filter and AnsSrno order match the question builder's query, so each answer sits
        ' beside its own question.
        cmd = New OleDb.OleDbCommand("select Answer from DragNdrop where Qid=? and AnsCor=Yes order by AnsSrno", con)
        cmd.Parameters.AddWithValue("@Qid", gintqid)
        dbr = cmd.ExecuteReader
        intcount = 0

        Do While dbr.Read
            lbldragtype2ansrev(intcount).Visible = True
            lbldragtype2ansrev(intcount).Text = dbr("Answer")
            intcount = intcount + 1
        Loop
        dbr.Close()
    End Sub

    ''' <summary>
    ''' Records the current window state in mywindowstate every time the form is resized.
    ''' </summary>
    Private Sub frmexam_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        mywindowstate = Me.WindowState
    End Sub

    ''' <summary>
    ''' A control receives MouseWheel events only while it has focus, so hovering the mouse over the
    ''' panel gives it focus.
    ''' </summary>
    Private Sub panelques_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles panelques.MouseEnter
        panelques.Focus()
    End Sub

    ''' <summary>
    ''' Scrolls panelques by 2 units for each wheel event, clamped to the scrollbar's range. A
    ''' positive Delta scrolls up and anything else, including zero, scrolls down. Example: Value 1
    ''' with Minimum 0 would give -1, so it is set to 0 instead.
    ''' </summary>
    Private Sub panelques_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles panelques.MouseWheel
        If e.Delta > 0 Then
            If ((Me.panelques.VerticalScroll.Value - 2) >= Me.panelques.VerticalScroll.Minimum) Then
                Me.panelques.VerticalScroll.Value -= 2
            Else
                Me.panelques.VerticalScroll.Value = Me.panelques.VerticalScroll.Minimum
            End If
        Else
            If ((Me.panelques.VerticalScroll.Value + 2) <= Me.panelques.VerticalScroll.Maximum) Then
                Me.panelques.VerticalScroll.Value += 2
            Else
                Me.panelques.VerticalScroll.Value = Me.panelques.VerticalScroll.Maximum
            End If

        End If
    End Sub

    ''' <summary>
    ''' Gives the options panel focus so that it, not panelques, receives the wheel events.
    ''' </summary>
    Private Sub panelansoption_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles panelansoption.MouseEnter
        panelansoption.Focus()
    End Sub

    ''' <summary>
    ''' Same 2-unit clamped scrolling for panelansoption. Example: Value 99 with Maximum 100 would
    ''' give 101, so it is set to 100.
    ''' </summary>
    Private Sub panelansoption_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles panelansoption.MouseWheel
        If e.Delta > 0 Then
            If ((Me.panelansoption.VerticalScroll.Value - 2) >= Me.panelansoption.VerticalScroll.Minimum) Then
                Me.panelansoption.VerticalScroll.Value -= 2
            Else
                Me.panelansoption.VerticalScroll.Value = Me.panelansoption.VerticalScroll.Minimum
            End If
        Else
            If ((Me.panelansoption.VerticalScroll.Value + 2) <= Me.panelansoption.VerticalScroll.Maximum) Then
                Me.panelansoption.VerticalScroll.Value += 2
            Else
                Me.panelansoption.VerticalScroll.Value = Me.panelansoption.VerticalScroll.Maximum
            End If

        End If
    End Sub

    ''' <summary>
    ''' Closes the exam form.
    ''' </summary>
    Sub butexit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butexit.Click
        Close()
    End Sub

    ''' <summary>
    ''' ShowDialog blocks until the exhibit form closes, so mblnExhClk is True only while the dialog
    ''' is open.
    ''' </summary>
    Private Sub butexhibit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        mblnExhClk = True
        frmexhibit.ShowDialog()
        frmexhibit.Text = "Exhibit"
        mblnExhClk = False 'this is set to flase if the user clicks on the exhibit
        'button in the range 1 to n-1 questions
    End Sub

    ''' <summary>
    ''' Sets mblnFlashClk before showing the flash card form modally. The Text assignment runs only
    ''' after that dialog closes.
    ''' </summary>
    Private Sub butflashcard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butflashcard.Click
        mblnFlashClk = True
        Dim frm As frmhtmlflashcard = frmhtmlflashcard
        frm.ShowDialog()
        frm.Text = "Flash Card"
    End Sub

    ''' <summary>
    ''' Moves to the next question that fits the active review filter. In normal mode it first saves
    ''' the bookmark and answers for the current question.
    ''' </summary>
    Private Sub butnext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butnext.Click
        Dim cmd As OleDb.OleDbCommand
        Dim dbr As OleDb.OleDbDataReader
        ' Navigation defaults are applied once, before the loop.
        setdefaultin_navmode()
        Do While 1 = 1
            ' Previous is re-enabled on each forward move unless blnprevdisabled keeps it off.
            If butprev.Enabled = False And blnprevdisabled = False Then
                butprev.Enabled = True
            End If
            intprevquesind = mintCurQuesInd
            ' Outside review and result mode, the bookmark row is written while the current
            ' question's controls still exist. The answers are saved after remove_controls.
            If Not gblnrevbutclk And Not gblnResOpen Then
                insert_bookmarktable()
            End If

            remove_controls(strQuestType)
            If Not gblnrevbutclk And Not gblnResOpen Then
                insertupdatetables(strQuestType)
            End If
            ' Filters are checked in order: bookmarked, unattempted, incorrect, then the review
            ' button alone, which also shows only incorrect questions. With none of these flags
            ' set, every question is eligible.
            If gblnrevbookmarkques Then
                cmd = New OleDb.OleDbCommand("SELECT QId,[Index] FROM QuestIds where Bookmarked = Yes and [Index] > ? ORDER BY Index ", con)
            ElseIf gblnrevunans Then
                cmd = New OleDb.OleDbCommand("SELECT QId,[Index] FROM QuestIds where Attempted = No and [Index] > ? ORDER BY Index ", con)
            ElseIf gblnrevincorrectques Then
                cmd = New OleDb.OleDbCommand("SELECT QId,[Index] FROM QuestIds where Incorrect = Yes and [Index] > ? ORDER BY Index ", con)
            ElseIf gblnrevbutclk Then
                cmd = New OleDb.OleDbCommand("SELECT QId,[Index] FROM QuestIds where Incorrect = Yes and [Index] > ? ORDER BY Index ", con)
            Else
                cmd = New OleDb.OleDbCommand("SELECT QId,[Index] FROM QuestIds where [Index] > ? ORDER BY Index ", con)
            End If
            ' The single ? is bound to the current index, so the first row returned is the nearest
            ' eligible question after it.
            cmd.Parameters.AddWithValue("@Index", mintCurQuesInd)
            dbr = cmd.ExecuteReader()
            ' Each successful path leaves dbr open while the new question is displayed. The reader
            ' is closed at the end of the method.
            If dbr.HasRows Then

                dbr.Read()
                mintCurQuesInd = CShort(dbr.Item(1))
                mintrevquessno = mintrevquessno + 1
                procto_dispquesandansoption(CShort(dbr.Item(0)))
                Exit Do

            Else
                dbr.Close()
                intprevquesind = mintCurQuesInd
                butnext.Enabled = False
                MsgBox("You are at the Last Question", MsgBoxStyle.Information, "Exam Questions")
                ' When there is no later question, the index and serial are stepped back by one
                ' and the loop runs again. Example: the last question has Index 7. The query for
                ' Index > 7 returns nothing, so the index becomes 6. The next pass finds 7 again
                ' and redisplays it, which brings the serial back to its old value. This works
                ' when the current question itself meets the filter.
                mintCurQuesInd = intprevquesind - 1
                mintrevquessno = mintrevquessno - 1
            End If
        Loop
        ' After the new question is shown, its bookmark state and notes are loaded and the panel
        ' color theme is applied again.
        disp_bookmarkedques()
        fetch_usernotes()
        If panelques.BackColor = Color.Black Then
            changefrom_whitetoblack()
        ElseIf panelques.BackColor = Color.Snow Then
            changefrom_blacktowhite()
        End If
        dbr.Close()
    End Sub

    ''' <summary>
    ''' Keeps mblnnotesclk True only while the modal notes dialog is open.
    ''' </summary>
    Private Sub butnotes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butnotes.Click
        mblnnotesclk = True
        frmnotes.ShowDialog()
        mblnnotesclk = False
    End Sub

    ''' <summary>
    ''' Toggles the exam timer and swaps the button caption between pause and restart. The &amp;
    ''' marks the keyboard access letter.
    ''' </summary>
    Private Sub butpausetime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butpausetime.Click
        If Not tmrexamtime.Enabled = True Then
            tmrexamtime.Enabled = True
            butpausetime.Text = "P&ause Timer"
        Else
            tmrexamtime.Enabled = False
            butpausetime.Text = "&Restart Timer"
        End If

    End Sub
End Class
