' Switches the exam form's question and answer area between a dark scheme (black backgrounds,
' white text) and a light scheme (snow backgrounds, black text), and between a full-screen and a
' normal layout. The click handlers work out the current state by comparing a picture box's Tag
' with an image path under the application directory, load the other image and call the matching
' colour or layout routine. The colour routines branch on strQuestType. When gblnrevbutclk or
' gblnResOpen is set, they re-run the answer-marking queries on the shared OleDb connection con,
' so that red and green marks are painted again after the base colours change.
' insertupdate_incorquestbl picks a table name from the exam mode and passes it to a checker for
' each question type.
Imports System.Data.OleDb
Partial Public Class frmexam
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Applies the dark scheme and records "black" in gstrfontcolor. Only the controls for the
    ''' current strQuestType are recoloured. Any type not listed below changes nothing beyond the
    ''' two panels.
    ''' </summary>
    Private Sub changefrom_whitetoblack()
        panelques.BackColor = Color.Black
        panelansoption.BackColor = Color.Black
        gstrfontcolor = "black"
        Select Case strQuestType
            Case "S"
                lblmcsaques.ForeColor = Color.White
                ' lblmcsaans is indexed with the same i as rdomcsa, so it must have at least as
                ' many elements as the radio-button array.
                For i = 0 To UBound(rdomcsa)
                    rdomcsa(i).ForeColor = Color.White
                    rdomcsa(i).BackColor = Color.Black
                    lblmcsaans(i).BackColor = Color.Black
                    lblmcsaans(i).ForeColor = Color.White
                Next
                ' For "S" this marking pass runs even outside review and results mode. It only
                ' changes colours when gblnResOpen or gblnrevbutclk is set, and it runs after the
                ' base colours so its red or green backgrounds overwrite the black just set.
                checkfor_singleandmultipletypeans_forcolorchange()
                If gblnrevbutclk = True Or gblnResOpen = True Then
                    show_singletypeans()
                End If

            Case "M"

                lblmcsaques.ForeColor = Color.White
                For i = 0 To UBound(chkmcma)
                    chkmcma(i).ForeColor = Color.White
                    chkmcma(i).BackColor = Color.Black
                    lblmcsaans(i).BackColor = Color.Black
                    lblmcsaans(i).ForeColor = Color.White
                Next
                If gblnrevbutclk = True Or gblnResOpen = True Then
                    checkfor_singleandmultipletypeans_forcolorchange()
                    show_multipletypeans()
                End If
            Case "TL"
                lblselquesnum.BackColor = Color.Black
                lblselquesnum.ForeColor = Color.White
                lbltestletquesdes.BackColor = Color.Black
                lbltestletquesdes.ForeColor = Color.White
                lbltestletques.BackColor = Color.Black
                lbltestletques.ForeColor = Color.White
                lbltestsimsubques.BackColor = Color.Black
                lbltestsimsubques.ForeColor = Color.White

                ' subqtype chooses which testlet option array is recoloured. A value other than
                ' "S" or "M" leaves both arrays untouched.
                If subqtype = "S" Then
                    For i = 0 To UBound(rdotestsim)
                        rdotestsim(i).ForeColor = Color.White
                        rdotestsim(i).BackColor = Color.Black
                    Next

                ElseIf subqtype = "M" Then
                    For i = 0 To UBound(chktestsim)
                        chktestsim(i).ForeColor = Color.White
                        chktestsim(i).BackColor = Color.Black
                    Next


                End If
                ' In review or results mode every option first gets a DimGray background. The
                ' marking pass then replaces it with red or green on selected options only, so
                ' unselected options stay DimGray.
                If gblnResOpen = True Or gblnrevbutclk = True Then
                    If subqtype = "S" Then
                        For i = 0 To UBound(rdotestsim)
                            rdotestsim(i).ForeColor = Color.White
                            rdotestsim(i).BackColor = Color.DimGray
                        Next


                        checkfor_testletansforsingletypeques_colorchange()

                    ElseIf subqtype = "M" Then

                        For i = 0 To UBound(chktestsim)
                            chktestsim(i).ForeColor = Color.White
                            chktestsim(i).BackColor = Color.DimGray
                        Next
                        checkfor_testletansformultipletypeques_colorchange()


                    End If
                    show_testlettypequesans()
                End If
            ' DT1, SIM, SML and SIM1 recolour only the question label.
            Case "DT1"
                lblmcsaques.ForeColor = Color.White
                lblmcsaques.BackColor = Color.Black

            Case "DT2"
                lblmcsaques.ForeColor = Color.White
                lblmcsaques.BackColor = Color.Black
                If gblnrevbutclk = True Or gblnResOpen = True Then
                    ' The correct-answer review label is recoloured only when this check returns
                    ' False. Otherwise it keeps whatever colours it already had.
                    If checkansfor_dragdroptype2ques() = False Then
                        lblcoransrev.ForeColor = Color.White
                        lblcoransrev.BackColor = Color.Black
                    End If
                End If
            Case "DT3"
                lblmcsaques.ForeColor = Color.White
                lblmcsaques.BackColor = Color.Black
                If gblnrevbutclk = True Or gblnResOpen = True Then
                    If checkansfor_dragdroptype3ques() = False Then
                        lblcoransrev.ForeColor = Color.White
                        lblcoransrev.BackColor = Color.Black
                    End If
                End If
            Case "SIM"
                lblmcsaques.ForeColor = Color.White
                lblmcsaques.BackColor = Color.Black
            Case "SML"
                lblmcsaques.ForeColor = Color.White
                lblmcsaques.BackColor = Color.Black
            Case "SIM1"
                lblmcsaques.ForeColor = Color.White
                lblmcsaques.BackColor = Color.Black
        End Select
    End Sub
    ''' <summary>
    ''' Mirror of changefrom_whitetoblack for the light scheme, storing "snow" in gstrfontcolor. In
    ''' the testlet review branch there is no DimGray step, so unselected testlet options keep the
    ''' Snow background.
    ''' </summary>
    Private Sub changefrom_blacktowhite()
        panelques.BackColor = Color.Snow
        panelansoption.BackColor = Color.Snow
        gstrfontcolor = "snow"
        Select Case strQuestType
            Case "S"
                lblmcsaques.ForeColor = Color.Black
                For i = 0 To UBound(rdomcsa)
                    rdomcsa(i).ForeColor = Color.Black
                    rdomcsa(i).BackColor = Color.Snow
                    lblmcsaans(i).BackColor = Color.Snow
                    lblmcsaans(i).ForeColor = Color.Black
                Next
                ' Here, unlike the dark-scheme "S" branch, the marking pass is skipped entirely
                ' outside review and results mode.
                If gblnrevbutclk = True Or gblnResOpen = True Then
                    checkfor_singleandmultipletypeans_forcolorchange()
                    show_singletypeans()
                End If

            Case "M"

                lblmcsaques.ForeColor = Color.Black
                For i = 0 To UBound(chkmcma)
                    chkmcma(i).ForeColor = Color.Black
                    chkmcma(i).BackColor = Color.Snow
                    lblmcsaans(i).BackColor = Color.Snow
                    lblmcsaans(i).ForeColor = Color.Black
                Next
                If gblnrevbutclk = True Or gblnResOpen = True Then
                    checkfor_singleandmultipletypeans_forcolorchange()
                    show_multipletypeans()
                End If
            Case "TL"
                lblselquesnum.BackColor = Color.Snow
                lblselquesnum.ForeColor = Color.Black
                lbltestletquesdes.ForeColor = Color.Black
                lbltestletquesdes.BackColor = Color.Snow
                lbltestletques.ForeColor = Color.Black
                lbltestletques.BackColor = Color.Snow
                lbltestsimsubques.ForeColor = Color.Black
                lbltestsimsubques.BackColor = Color.Snow
                If subqtype = "S" Then
                    For i = 0 To UBound(rdotestsim)
                        rdotestsim(i).ForeColor = Color.Black
                        rdotestsim(i).BackColor = Color.Snow
                    Next
                ElseIf subqtype = "M" Then
                    For i = 0 To UBound(chktestsim)
                        chktestsim(i).ForeColor = Color.Black
                        chktestsim(i).BackColor = Color.Snow
                    Next
                End If
                If gblnrevbutclk = True Or gblnResOpen = True Then
                    If subqtype = "S" Then
                        checkfor_testletansforsingletypeques_colorchange()
                    ElseIf subqtype = "M" Then
                        checkfor_testletansformultipletypeques_colorchange()
                    End If
                    show_testlettypequesans()
                End If

            Case "DT1"
                lblmcsaques.ForeColor = Color.Black
                lblmcsaques.BackColor = Color.Snow
            Case "DT2"
                lblmcsaques.ForeColor = Color.Black
                lblmcsaques.BackColor = Color.Snow
                If gblnrevbutclk = True Or gblnResOpen = True Then
                    If checkansfor_dragdroptype2ques() = False Then
                        lblcoransrev.ForeColor = Color.Black
                        lblcoransrev.BackColor = Color.Snow
                    End If
                End If
            Case "DT3"
                lblmcsaques.ForeColor = Color.Black
                lblmcsaques.BackColor = Color.Snow
                If gblnrevbutclk = True Or gblnResOpen = True Then
                    If checkansfor_dragdroptype3ques() = False Then
                        lblcoransrev.ForeColor = Color.Black
                        lblcoransrev.BackColor = Color.Snow
                    End If

                End If

            Case "SIM"
                lblmcsaques.ForeColor = Color.Black
                lblmcsaques.BackColor = Color.Snow
            Case "SML"
                lblmcsaques.ForeColor = Color.Black
                lblmcsaques.BackColor = Color.Snow
            Case "SIM1"
                lblmcsaques.ForeColor = Color.Black
                lblmcsaques.BackColor = Color.Snow

        End Select
    End Sub
    ''' <summary>
    ''' Marks the chosen options of a single- or multiple-answer question. Each AnsIds row returned
    ''' for gintqid is paired with a label by position: the nth row colours lblmcsaans(n). Label
    ''' order therefore follows the row order the provider returns.
    ''' </summary>
    Private Sub checkfor_singleandmultipletypeans_forcolorchange()
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        Dim dr1 As OleDbDataReader
        ' intcnt starts at 0 by default and is the label index for the current answer row.
        Dim intcnt As Integer

        ' OleDb binds ? placeholders by the order parameters are added, not by their names, so the
        ' Add calls must follow placeholder order.
        cmd = New OleDbCommand("select AnsId from AnsIds WHERE Qid=?", con)
        cmd.Parameters.AddWithValue("@Qid", gintqid)
        dr = cmd.ExecuteReader()
        While dr.Read

            Dim intanschkid As Integer = dr(0)

            ' cmd is reassigned for the inner query while dr keeps reading the outer result. The
            ' count is the number of AnsSelected rows for this question with this answer id, and a
            ' nonzero count means the option was chosen.
            cmd = New OleDbCommand("select count(*) from AnsSelected WHERE QId = ? and Answer = ?", con)
            cmd.Parameters.AddWithValue("@QId", gintqid)
            cmd.Parameters.AddWithValue("@Answer", intanschkid)
            dr1 = cmd.ExecuteReader
            dr1.Read()
            ' In results mode a chosen option turns red (255,106,106) when
            ' checksingtypeansin_resmode returns False and PaleGreen otherwise. The review check
            ' comes after and always sets red, so when both flags are set red wins. For example, a
            ' correct chosen answer first turns PaleGreen, then red.
            If dr1(0) <> 0 Then
                If gblnResOpen = True Then
                    If checksingtypeansin_resmode(intanschkid) = False Then
                        lblmcsaans(intcnt).BackColor = Color.FromArgb(255, 106, 106)
                    Else
                        lblmcsaans(intcnt).BackColor = Color.PaleGreen
                    End If
                End If
                If gblnrevbutclk = True Then
                    lblmcsaans(intcnt).BackColor = Color.FromArgb(255, 106, 106)
                End If
            End If
            ' Each inner reader is closed before the next outer row is read, so only the outer
            ' reader and one inner reader are open on con at any time.
            dr1.Close()
            ' The index advances for every answer id, chosen or not, keeping label positions
            ' aligned with row positions.
            intcnt = intcnt + 1
        End While
        dr.Close()

    End Sub

    ''' <summary>
    ''' Marks selected options of a single-answer testlet sub-question identified by gintqid and
    ''' scsubqid. Rows come back ordered by AnsId, and the nth row colours rdotestsim(n).
    ''' </summary>
    Private Sub checkfor_testletansforsingletypeques_colorchange()
        Dim cmd As OleDbCommand
        Dim dr2, dr1, dr3 As OleDbDataReader
        Dim intcnt As Integer
        cmd = New OleDbCommand("select * from Testlet_ScAns where Qid=? and SubQid = ? order by AnsId ", con)
        cmd.Parameters.AddWithValue("@Qid", gintqid)
        cmd.Parameters.AddWithValue("@SubQid", scsubqid)
        dr2 = cmd.ExecuteReader
        While dr2.Read
            ' dr2(0) is the first column of the select * row and is used as the AnsId filter. The
            ' query returns a row only when AnsSel is nonzero, which is how a selected option is
            ' detected.
            cmd = New OleDbCommand("select AnsSel from Testlet_ScAns where Qid=? and SubQid=? and AnsId=? and AnsSel<>0", con)
            cmd.Parameters.AddWithValue("@Qid", gintqid)
            cmd.Parameters.AddWithValue("@SubQid", scsubqid)
            cmd.Parameters.AddWithValue("@AnsId", dr2(0))
            dr1 = cmd.ExecuteReader
            If dr1.HasRows Then
                dr1.Read()
                ' Only the first row is read, so the comparison always uses the lowest AnsId
                ' marked CorrectAns=Yes. For example, if that AnsId is 2, a selected row whose
                ' AnsSel is 2 gets PaleGreen and one whose AnsSel is 3 gets red.
                cmd = New OleDbCommand("select AnsId from Testlet_ScAns where Qid=? and SubQid=? and CorrectAns=Yes order by AnsId", con)
                cmd.Parameters.AddWithValue("@Qid", gintqid)
                cmd.Parameters.AddWithValue("@SubQid", scsubqid)
                dr3 = cmd.ExecuteReader
                ' The Read result is not checked. If no row has CorrectAns=Yes, reading dr3(0)
                ' raises an exception.
                dr3.Read()
                If dr3(0) <> dr1(0) Then
                    rdotestsim(intcnt).BackColor = Color.FromArgb(255, 106, 106)
                Else
                    rdotestsim(intcnt).BackColor = Color.PaleGreen
                End If
                dr3.Close()

            End If
            dr1.Close()
            intcnt = intcnt + 1
        End While
        dr2.Close()
    End Sub
    ''' <summary>
    ''' Same queries and comparison as the single-answer testlet routine, applied to chktestsim.
    ''' Every selected option is compared with the lowest correct AnsId only. For example, with
    ''' correct AnsIds 2 and 4 and selections whose AnsSel values are 2 and 4, the first turns
    ''' PaleGreen and the second red.
    ''' </summary>
    Private Sub checkfor_testletansformultipletypeques_colorchange()
        Dim cmd As OleDbCommand
        Dim dr2, dr1, dr3 As OleDbDataReader
        Dim intcnt As Integer
        cmd = New OleDbCommand("select * from Testlet_ScAns where Qid=? and SubQid = ? order by AnsId ", con)
        cmd.Parameters.AddWithValue("@Qid", gintqid)
        cmd.Parameters.AddWithValue("@SubQid", scsubqid)
        dr2 = cmd.ExecuteReader
        While dr2.Read
            cmd = New OleDbCommand("select AnsSel from Testlet_ScAns where Qid=? and SubQid=? and AnsId=? and AnsSel<>0", con)
            cmd.Parameters.AddWithValue("@Qid", gintqid)
            cmd.Parameters.AddWithValue("@SubQid", scsubqid)
            cmd.Parameters.AddWithValue("@AnsId", dr2(0))
            dr1 = cmd.ExecuteReader
            If dr1.HasRows Then
                dr1.Read()
                cmd = New OleDbCommand("select AnsId from Testlet_ScAns where Qid=? and SubQid=? and CorrectAns=Yes order by AnsId", con)
                cmd.Parameters.AddWithValue("@Qid", gintqid)
                cmd.Parameters.AddWithValue("@SubQid", scsubqid)
                dr3 = cmd.ExecuteReader
                dr3.Read()
                If dr3(0) <> dr1(0) Then
                    chktestsim(intcnt).BackColor = Color.FromArgb(255, 106, 106)
                Else
                    chktestsim(intcnt).BackColor = Color.PaleGreen
                End If
                dr3.Close()
            End If
            dr1.Close()
            intcnt = intcnt + 1
        End While
        dr2.Close()
    End Sub
    ''' <summary>
    ''' The menu item repeats the picture-box toggle logic. A togglewhite.jpg Tag means the dark
    ''' scheme is showing, so the handler loads toggleblack.jpg and applies the light scheme, and
    ''' the reverse. If the Tag matches neither path, for example when it is unset, nothing happens.
    ''' </summary>
    Private Sub mnutogglescreen_Click(sender As System.Object, e As System.EventArgs) Handles mnutogglescreen.Click
        If pictogglecolor.Tag = My.Application.Info.DirectoryPath & "/" & "togglewhite.jpg" Then
            pictogglecolor.Tag = My.Application.Info.DirectoryPath & "/" & "toggleblack.jpg"
            pictogglecolor.Load(My.Application.Info.DirectoryPath & "/" & "toggleblack.jpg")
            changefrom_blacktowhite()
            ToolTip1.SetToolTip(pictogglecolor, "Toggle Font Color")
        ElseIf pictogglecolor.Tag = My.Application.Info.DirectoryPath & "/" & "toggleblack.jpg" Then
            pictogglecolor.Tag = My.Application.Info.DirectoryPath & "/" & "togglewhite.jpg"
            pictogglecolor.Load(My.Application.Info.DirectoryPath & "/" & "togglewhite.jpg")
            ToolTip1.SetToolTip(pictogglecolor, "Toggle Font Color")
            changefrom_whitetoblack()
        End If
    End Sub
    ''' <summary>
    ''' Hides the top table row by giving it a 0% height, clears the title and removes the menu and
    ''' control box. Only a Normal window is maximized; a minimized window keeps its state.
    ''' </summary>
    Private Sub proctosetscreenforfullmode()
        TableLayoutPanel1.RowStyles.Item(0).SizeType = SizeType.Percent
        TableLayoutPanel1.RowStyles.Item(0).Height = 0
        Me.Text = ""
        Me.MenuStrip1.Visible = False
        Me.ControlBox = False
        If Me.WindowState = FormWindowState.Normal Then
            Me.WindowState = FormWindowState.Maximized

        End If

    End Sub
    ''' <summary>
    ''' Restores the top row to a fixed 85 pixels and puts back the title saved in simsubqtyp before
    ''' full screen. The window state is not changed back.
    ''' </summary>
    Private Sub proctosetdefvalues()
        TableLayoutPanel1.RowStyles.Item(0).SizeType = SizeType.Absolute
        TableLayoutPanel1.RowStyles.Item(0).Height = 85
        Me.MenuStrip1.Visible = True
        Me.ControlBox = True
        Me.Text = simsubqtyp
    End Sub

    ''' <summary>
    ''' Always enters full screen, whatever the current Tag. The title must be saved into simsubqtyp
    ''' before proctosetscreenforfullmode clears it; in the other order an empty title would be
    ''' saved and later restored.
    ''' </summary>
    Private Sub mnufullscreen_Click(sender As System.Object, e As System.EventArgs) Handles mnufullscreen.Click
        picfullscreen.Tag = My.Application.Info.DirectoryPath & "/" & "normalscreen.jpg"
        picfullscreen.Load(My.Application.Info.DirectoryPath & "/" & "normalscreen.jpg")
        simsubqtyp = Me.Text
        Call proctosetscreenforfullmode()
        ' gstrscreenmode holds the current layout as the string "fullscreen" or "normalscreen".
        gstrscreenmode = "fullscreen"
        ToolTip1.SetToolTip(picfullscreen, "Normal Screen Mode")

    End Sub
    Private Sub pictogglecolor_Click(sender As System.Object, e As System.EventArgs) Handles pictogglecolor.Click
        If pictogglecolor.Tag = My.Application.Info.DirectoryPath & "/" & "togglewhite.jpg" Then
            pictogglecolor.Tag = My.Application.Info.DirectoryPath & "/" & "toggleblack.jpg"
            pictogglecolor.Load(My.Application.Info.DirectoryPath & "/" & "toggleblack.jpg")
            changefrom_blacktowhite()
            ToolTip1.SetToolTip(pictogglecolor, "Toggle Font Color")
        ElseIf pictogglecolor.Tag = My.Application.Info.DirectoryPath & "/" & "toggleblack.jpg" Then
            pictogglecolor.Tag = My.Application.Info.DirectoryPath & "/" & "togglewhite.jpg"
            pictogglecolor.Load(My.Application.Info.DirectoryPath & "/" & "togglewhite.jpg")
            ToolTip1.SetToolTip(pictogglecolor, "Toggle Font Color")
            changefrom_whitetoblack()
        End If
    End Sub

    ''' <summary>
    ''' A normalscreen.jpg Tag means full screen is active, so the handler returns to normal layout
    ''' and shows fullscreen.jpg; the other Tag goes the opposite way. Any other Tag value leaves
    ''' everything as it is.
    ''' </summary>
    Private Sub picfullscreen_Click(sender As System.Object, e As System.EventArgs) Handles picfullscreen.Click
        If picfullscreen.Tag = My.Application.Info.DirectoryPath & "/" & "normalscreen.jpg" Then
            picfullscreen.Tag = My.Application.Info.DirectoryPath & "/" & "fullscreen.jpg"
            picfullscreen.Load(My.Application.Info.DirectoryPath & "/" & "fullscreen.jpg")
            Call proctosetdefvalues()
            gstrscreenmode = "normalscreen"
            ToolTip1.SetToolTip(picfullscreen, "Full Screen Mode")
        ElseIf picfullscreen.Tag = My.Application.Info.DirectoryPath & "/" & "fullscreen.jpg" Then
            picfullscreen.Tag = My.Application.Info.DirectoryPath & "/" & "normalscreen.jpg"
            picfullscreen.Load(My.Application.Info.DirectoryPath & "/" & "normalscreen.jpg")
            ' As in the menu handler, the title is saved before proctosetscreenforfullmode clears
            ' it.
            simsubqtyp = Me.Text
            Call proctosetscreenforfullmode()
            gstrscreenmode = "fullscreen"
            ToolTip1.SetToolTip(picfullscreen, "Normal Screen Mode")
        End If
    End Sub
    ''' <summary>
    ''' Chooses the table name from gblnExamMode, "incorrectquesexam" in exam mode and
    ''' "incorrectques" otherwise, and passes it to the checker for the given question type.
    ''' </summary>
    Private Sub insertupdate_incorquestbl(ByVal strqtype As String)
        Dim strincorquestbl As String = ""
        If gblnExamMode = True Then
            strincorquestbl = "incorrectquesexam"
        Else
            strincorquestbl = "incorrectques"
        End If
        ' DT2 and DT3 go to their _inrev checkers. SIM2 is handled here although the colour
        ' routines have no SIM2 case, and any type not listed does nothing.
        Select Case strqtype
            Case "S"
                Call checkansfor_singletypeques(strincorquestbl)
            Case "M"
                Call checkansfor_multipletypeques(strincorquestbl)
            Case "TL"
                Call checkansfor_testlettypeques(strincorquestbl)
            Case "SIM"
                Call checkansfor_simulatortypeques(strincorquestbl)
            Case "SML"
                Call checkansfor_simlettypeques(strincorquestbl)
            Case "DT2"
                Call checkansfor_dragdroptype2ques_inrev(strincorquestbl)
            Case "DT1"
                Call checkansfor_dragdroptype1ques(strincorquestbl)
            Case "DT3"
                Call checkansfor_dragdroptype3ques_inrev(strincorquestbl)
            Case "SIM1"
                Call checkansfor_waptypeques(strincorquestbl)
            Case "SIM2"
                Call checkansfor_simulator2typeques(strincorquestbl)
        End Select

    End Sub
End Class
