' Shows one drag-and-drop question whose answers are dragged onto placeholder labels over a
' question image, then saves, restores and reviews those placements. Question data, coordinates
' and answers come from the Questions, Type1ImagePath, coordinates and DragDropType1 tables over
' the shared connection con, keyed by gintqid. Load drives a fixed chain: disp_question builds the
' drop targets, then the shuffled answer options, then restores saved selections and, in review or
' result mode, shows the correct answers over a second copy of the image. The exam, review and
' result flags, font size and colour scheme are read from values declared outside this class. Save
' writes each target's choice back into the AnsSel column.
Imports System.Data.OleDb
Public Class frmDragandDropImage
    ''' <summary>
    ''' Drop targets over the question image; slot n pairs with the n-th visible Label coordinate
    ''' row and with the DragDropType1 row whose AnsSrNo is n+1 when saving and restoring.
    ''' </summary>
    Private lbldragans() As Label

    Dim conf_file As String
    ''' <summary>
    ''' Draggable answer choices in panelanswer, filled in the shuffled order kept in AnsRnd.
    ''' </summary>
    Private lbldragtype1ansoption() As Label
    ''' <summary>
    ''' Correct-answer labels over picboxcorans in review or result mode, grown one slot per
    ''' coordinate row with ReDim Preserve.
    ''' </summary>
    Private lblcorans() As Label
    Dim strhtmlpath As String
    ''' <summary>
    ''' Values compared with WParam of WM_SIZE; a WParam of 0 is the Win32 restored case, which is
    ''' why SC_RESTORE is 0 here.
    ''' </summary>
    Private Const SC_RESTORE As Integer = 0
    Private Const WM_SIZE As Integer = 5
    Private Const SIZE_MINIMIZED As Integer = 1
    Private Const SIZE_MAXIMIZED As Integer = 2

    ''' <summary>
    ''' After maximise or restore, re-wraps the question text to the new panel width and moves the
    ''' image back below it so they do not overlap; minimise changes nothing, and the base handler
    ''' always runs afterwards.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)
        If m.Msg = WM_SIZE Then
            If m.WParam.ToInt64 = SIZE_MINIMIZED Then
            ElseIf m.WParam.ToInt64 = SIZE_MAXIMIZED Then
                ' A maximum height of 0 leaves the height unbounded, so only the width (panel
                ' width minus 30) caps the label and long text wraps downward.
                lblQuestion.MaximumSize = New Size(((panelquestion.Width) - 30), 0)
                PicboxQuestion.Top = lblQuestion.Top + lblQuestion.Height + 25
            ElseIf m.WParam.ToInt64 = SC_RESTORE Then
                lblQuestion.MaximumSize = New Size(((panelquestion.Width) - 30), 0)
                PicboxQuestion.Top = lblQuestion.Top + lblQuestion.Height + 25
            End If
        End If
        MyBase.WndProc(m)

    End Sub

    Private Sub frmDragandDropImage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        lblQuesIdValue.Text = gintqid
        ' Runs before disp_question so that disp_question can re-enable the exhibit controls that
        ' this step disables.
        setdefval()
        UserCtrlSim1.applicationpath = My.Application.Info.DirectoryPath
        UserCtrlSim1.initialize_controls_variables()
        ' Builds both label arrays; endisctls below indexes them, so it must come after this call.
        disp_question()
        strhtmlpath = ""
        proctocheckforexplanation()
        endisctls()

        ' Applied last because the colour helpers only recolour lblrevcorans when the review chain
        ' inside disp_question has already made it visible.
        If gstrfontcolor = "black" Then
            proctochange_controlcolortoblack()
        ElseIf gstrfontcolor = "snow" Then
            proctochange_controlcolortosnow()
        End If

    End Sub
    ''' <summary>
    ''' Image.FromFile keeps the file open until the image is disposed, so both loaded images are
    ''' detached from their boxes and disposed here.
    ''' </summary>
    Private Sub frmDragandDropImage_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles MyBase.FormClosed
        Dim imgq As Image = PicboxQuestion.Image
        PicboxQuestion.Image = Nothing
        If imgq IsNot Nothing Then imgq.Dispose()
        Dim imgc As Image = picboxcorans.Image
        picboxcorans.Image = Nothing
        If imgc IsNot Nothing Then imgc.Dispose()
    End Sub
    ''' <summary>
    ''' Light scheme for the two panels and the question text; the review caption is only recoloured
    ''' when it is shown.
    ''' </summary>
    Private Sub proctochange_controlcolortosnow()
        panelquestion.BackColor = Color.Snow
        panelanswer.BackColor = Color.Snow
        lblQuestion.BackColor = Color.Snow
        lblQuestion.ForeColor = Color.Black
        If lblrevcorans.Visible Then
            lblrevcorans.BackColor = Color.Snow
            lblrevcorans.ForeColor = Color.Black

        End If
    End Sub
    ''' <summary>
    ''' Dark scheme, the mirror of the light one, with white text on black.
    ''' </summary>
    Private Sub proctochange_controlcolortoblack()
        panelquestion.BackColor = Color.Black
        panelanswer.BackColor = Color.Black
        lblQuestion.BackColor = Color.Black
        lblQuestion.ForeColor = Color.White
        If lblrevcorans.Visible Then
            lblrevcorans.BackColor = Color.Black
            lblrevcorans.ForeColor = Color.White

        End If
    End Sub
    ''' <summary>
    ''' An Expln value of "NA" means no explanation exists. Visibility is set once outside exam mode
    ''' and again in review or result mode, so the second block wins and shows the button even
    ''' during an exam review.
    ''' </summary>
    Private Sub proctocheckforexplanation()
        Dim cmdtocheckexp As New OleDbCommand("SELECT Expln FROM Questions where QId = " & gintqid & " and QType='DT1'", con)
        Dim drexp As OleDbDataReader = cmdtocheckexp.ExecuteReader
        drexp.Read()
        Dim strexp As String
        strexp = drexp.Item("Expln")
        If gblnExamMode = False Then
            If strexp <> "NA" Then
                butexpln.Visible = True
            Else
                butexpln.Visible = False
            End If
        End If
        drexp.Close()
        If gblnrevbutclk = True Or gblnResOpen = True Then
            If strexp <> "NA" Then
                butexpln.Visible = True
            Else
                butexpln.Visible = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns the second column of the first tblhtmlfilepath row for the given question, or
    ''' Nothing when there is no row.
    ''' </summary>
    Private Function checkforhtmlexpln(ByVal intqqid As Integer) As String
        Dim strpath As String
        Dim cmdtocheckforhtml As New OleDbCommand("select * from tblhtmlfilepath where Qid=" & intqqid, con)
        Dim drhtmlpath As OleDbDataReader = cmdtocheckforhtml.ExecuteReader
        If drhtmlpath.HasRows Then
            drhtmlpath.Read()
            strpath = drhtmlpath.Item(1)
        End If
        drhtmlpath.Close()
        Return strpath
    End Function
    ''' <summary>
    ''' Starts with the simulator panel hidden and the exhibit button off; exam mode also blocks
    ''' showing answers and the explanation.
    ''' </summary>
    Private Sub setdefval()
        panelusercontrol.Visible = False
        butexhibit.Enabled = False
        If gblnExamMode = True Then
            cmdShowAns.Enabled = False
            butexpln.Enabled = False
        End If
        ' Review and result modes are read-only: saving, resetting and showing answers are
        ' disabled and the close button reads "Close".
        If gblnResOpen = True Or gblnrevbutclk = True Then
            butexpln.Text = "Explanation"
            butexpln.Enabled = True
            cmdSave.Enabled = False
            cmdClose.Text = "Close"
            cmdShowAns.Enabled = False
            cmdReset.Enabled = False
            lblTime.Visible = False
            butexhibit.Enabled = False
            panelusercontrol.Enabled = False
        End If


    End Sub


    ''' <summary>
    ''' In review or result mode, disables every visible target and option in slots 0 to 11, so
    ''' options cannot start a drag and targets take no drops.
    ''' </summary>
    Private Sub endisctls()
        If gblnResOpen = True Or gblnrevbutclk = True Then
            For intq As Integer = 0 To 11
                If lbldragans(intq).Visible = True Then
                    lbldragans(intq).Enabled = False
                End If
                If lbldragtype1ansoption(intq).Visible = True Then
                    lbldragtype1ansoption(intq).Enabled = False
                End If
            Next

        End If


    End Sub
    ''' <summary>
    ''' Reads the question row, lays out the text and image, loads the simulator configuration when
    ''' one exists, then builds the targets before the answer options.
    ''' </summary>
    Private Sub disp_question()
        Dim cmddragdrpq As New OleDbCommand("select * from Type1ImagePath where Qid=" & gintqid, con)
        Dim drdragdropimgq As OleDbDataReader = cmddragdrpq.ExecuteReader
        drdragdropimgq.Read()
        If drdragdropimgq.HasRows = True Then

            lblQuestion.Text = drdragdropimgq.Item("QName")
            lblQuestion.Font = New Font("Microsoft Sans Serif", gintfontsize, FontStyle.Regular)
            lblQuestion.MaximumSize = New Size(((panelquestion.Width) - 30), 0)
            ' The stored image path is relative to the application folder.
            PicboxQuestion.Image = Image.FromFile(My.Application.Info.DirectoryPath & "/" & drdragdropimgq.Item("ImgPathType1"))

            ' AutoSize makes the box take the image's own size, so the pixel coordinates used for
            ' the child target labels line up with the image.
            PicboxQuestion.SizeMode = PictureBoxSizeMode.AutoSize
            PicboxQuestion.Top = lblQuestion.Top + lblQuestion.Height + 25
            ' A conf_filepath of "NA" means the question has no simulator exhibit.
            conf_file = drdragdropimgq.Item("conf_filepath")
            If conf_file <> "NA" Then
                panelusercontrol.Visible = True
                butexhibit.Enabled = True
                UserCtrlSim1.loadconffile(conf_file)
            End If


        End If
        ' setdefval disabled the simulator panel in review or result mode; it is re-enabled here
        ' only when the question has an exhibit, so it can still be viewed.
        If gblnResOpen = True Or gblnrevbutclk = True Then
            If conf_file <> "NA" Then
                panelusercontrol.Enabled = True
                butexhibit.Enabled = True

            End If
        End If

        drdragdropimgq.Close()
        ' Targets must exist first, because restoring saved selections at the end of the options
        ' chain writes into lbldragans.
        create_labelforans()
        dispdragtypeansoption()
    End Sub

    ''' <summary>
    ''' Sizes the question picture box from the first visible PictureBox row in the coordinates
    ''' table for this question.
    ''' </summary>
    Private Sub proctosetpicboxwidthandheight()
        Dim cmdtogetpicboxwid As New OleDbCommand("select * from Coordinates where QID=" & gintqid & " and Ctltype='PictureBox' and Ctlvisible=Yes", con)
        Dim drwid As OleDbDataReader = cmdtogetpicboxwid.ExecuteReader
        drwid.Read()
        If drwid.HasRows = True Then
            PicboxQuestion.Width = drwid.Item("CtlWidth")
            PicboxQuestion.Height = drwid.Item("CtlHeight")
        End If
    End Sub
    ''' <summary>
    ''' Creates twelve hidden pink targets in slots 0 to 11 as children of PicboxQuestion, so their
    ''' Top and Left are relative to the image; ReDim(12) makes 13 slots and slot 12 stays Nothing,
    ''' which is why later loops stop at UBound - 1.
    ''' </summary>
    Private Sub create_labelforans()
        ReDim lbldragans(12)
        For intcount As Integer = 0 To 11
            lbldragans(intcount) = New Label
            lbldragans(intcount).Name = "lbldrag" & intcount + 1
            lbldragans(intcount).AutoSize = True
            lbldragans(intcount).BorderStyle = BorderStyle.FixedSingle
            lbldragans(intcount).Font = New Font("Microsoft Sans Serif", 10, FontStyle.Regular)
            lbldragans(intcount).BackColor = Color.Pink
            lbldragans(intcount).Visible = False
            Me.PicboxQuestion.Controls.Add(lbldragans(intcount))

        Next
        dispansboxes()

    End Sub
    ''' <summary>
    ''' Shows one placeholder per visible Label coordinate row, in reader order, at that row's
    ''' position and size; drag handlers are attached only to those shown targets.
    ''' </summary>
    Private Sub dispansboxes()
        Dim intsrno As Integer = 0
        Dim cmdanscoor As New OleDbCommand("select * from coordinates where Qid=" & gintqid & "and Ctltype='Label' and CtlVisible= yes", con)
        Dim drlblcoor As OleDbDataReader = cmdanscoor.ExecuteReader
        Do While drlblcoor.Read()
            lbldragans(intsrno).Visible = True
            lbldragans(intsrno).Top = drlblcoor.Item("CtlTop")
            lbldragans(intsrno).Left = drlblcoor.Item("CtlLeft")
            lbldragans(intsrno).Width = drlblcoor.Item("CtlWidth")
            lbldragans(intsrno).Height = drlblcoor.Item("CtlHeight")
            lbldragans(intsrno).Text = "PlaceHolder"
            lbldragans(intsrno).AllowDrop = True
            AddHandler lbldragans(intsrno).DragDrop, AddressOf lbldragans_dragdrop
            AddHandler lbldragans(intsrno).DragEnter, AddressOf lbldragans_dragenter
            intsrno += 1
        Loop
        drlblcoor.Close()

    End Sub
    ''' <summary>
    ''' Accepts only drags whose data is a Label object, which is what the option labels pass to
    ''' DoDragDrop; anything else shows the no-drop effect.
    ''' </summary>
    Private Sub lbldragans_dragenter(ByVal sender As Object, ByVal e As DragEventArgs)
        Dim l As Label = sender
        If e.Data.GetDataPresent(GetType(Label)) Then
            e.Effect = DragDropEffects.Copy
            l.BorderStyle = BorderStyle.FixedSingle
        Else
            e.Effect = DragDropEffects.None
        End If

    End Sub
    ''' <summary>
    ''' Copies the option's text, Tag (its AnsSrNo) and colour onto the target; the drag is a copy,
    ''' so the option stays in place and can be dropped again.
    ''' </summary>
    Private Sub lbldragans_dragdrop(ByVal sender As Object, ByVal e As DragEventArgs)
        Dim source As Label = CType(e.Data.GetData(GetType(Label)), Label)
        Dim strcaption As String = source.Text
        Dim target As Label
        target = CType(sender, Label)

        target.BorderStyle = BorderStyle.FixedSingle
        target.Text = strcaption
        target.Tag = source.Tag
        target.BackColor = source.BackColor
        target.AutoSize = True
    End Sub

    ''' <summary>
    ''' When the answers have not been shuffled yet, draws a permutation of the AnsSrNo range and
    ''' stores it in AnsRnd, so the same order is reused whenever this question is opened again. For
    ''' example, with serials 1 to 4 it might store AnsRnd 3, 1, 4, 2 for AnsSrNo 1 to 4.
    ''' </summary>
    Private Sub dispdragtypeansoption()
        Dim ansrnd(12) As Int16
        Dim intrnd As Int16
        Dim i, j, intmin, intmax As Int16
        Dim cmdtogetminmaxsrno As New OleDbCommand("select min(AnsSrNo),max(AnsSrNo) from DragDropType1 where QID=" & gintqid & " and AnsCtlVisible=yes", con)
        Dim drminmaxsrno As OleDbDataReader = cmdtogetminmaxsrno.ExecuteReader
        drminmaxsrno.Read()
        intmin = drminmaxsrno.Item(0)
        intmax = drminmaxsrno.Item(1)
        drminmaxsrno.Close()
        Dim cmdtogetansrnd As New OleDbCommand("select * from DragDropType1 where QID=" & gintqid & " and AnsCtlVisible=yes", con)
        Dim drrnd As OleDbDataReader = cmdtogetansrnd.ExecuteReader
        If drrnd.HasRows Then
            drrnd.Read()
            ' Only the first row's AnsRnd is checked; a null or 0 there means no shuffle has been
            ' saved yet.
            If IIf(IsDBNull(drrnd!AnsRnd), 0, drrnd!AnsRnd) = 0 Then
                For i = 0 To intmax - 1
there:
                    Randomize()
                    ' Int(n * Rnd() + min) with n = max - min + 1 gives a whole number from min to
                    ' max; with min 1, max 4 and Rnd 0.6 it is Int(3.4) = 3.
                    intrnd = Int((intmax - intmin + 1) * Rnd() + intmin)
                    ' If the draw equals any value already placed in ansrnd, control jumps back to
                    ' the label and draws again, so each stored value is distinct.
                    For j = 0 To intmax - 1
                        If intrnd = ansrnd(j) Then GoTo there
                    Next
                    ansrnd(i) = intrnd
                    Try
                        ' Slot i is written to the row with AnsSrNo i + 1, so the loop's slot
                        ' order matches the serial numbers.
                        cmdtogetansrnd = New OleDbCommand("Update DragDropType1 set AnsRnd =" & ansrnd(i) & " where QID=" _
                                                         & gintqid & " and AnsSrNo=" & i + 1 & "and AnsCtlVisible=yes", con)
                        cmdtogetansrnd.ExecuteNonQuery()

                    Catch ex1 As Exception
                        MsgBox("Error in opening the recorset objct")
                    End Try
                Next i


            End If

        End If
        drrnd.Close()
        create_lblansoptionctlfordragtypeques()


    End Sub

    ''' <summary>
    ''' Fills the option labels in shuffled order: for each visible row it fetches the row whose
    ''' AnsSrNo equals that row's AnsRnd. If the AnsRnd values are 3, 1, 2, the options show the
    ''' answers of serials 3, 1 and 2 in that order.
    ''' </summary>
    Private Sub create_lblansoptionctlfordragtypeques()

        create_labelforansoption()
        Dim intrnd As Int16
        Dim i As Int16 = 0
        Dim cmdtogetdata As New OleDbCommand("select * from DragDropType1 where Qid=" & gintqid & " and AnsCtlVisible=yes", con)
        Dim drdata As OleDbDataReader = cmdtogetdata.ExecuteReader
        Do While drdata.Read()
            intrnd = drdata.Item("AnsRnd")
            cmdtogetdata = New OleDbCommand("select AnsSrNo,Answer from DragDropType1 where AnsSrNo=" & intrnd & "and QID=" & gintqid & " and AnsCtlVisible=yes", con)
            Dim drdat1 As OleDbDataReader = cmdtogetdata.ExecuteReader
            drdat1.Read()
            ' An answer text already shown is skipped, so duplicate texts appear once; i only
            ' advances when a label is filled, so options pack with no gaps.
            If Not checkforcaption(drdat1.Item(1)) Then
                lbldragtype1ansoption(i).Visible = True
                lbldragtype1ansoption(i).Text = drdat1.Item("Answer")
                lbldragtype1ansoption(i).Tag = drdat1.Item("AnsSrNo")
                i = i + 1
            Else
                ' Slot i stays the next free slot, so the next distinct answer reuses it.
                lbldragtype1ansoption(i).Visible = False

            End If
            drdat1.Close()

        Loop
        drdata.Close()

        ' Layout runs after the texts are set because AutoSize widths and heights decide each
        ' position.
        setthelocation()
        dispdragtypeansselected()

    End Sub
    ''' <summary>
    ''' Twelve hidden plum labels in panelanswer, each wired as a drag source; the font follows the
    ''' user's font size.
    ''' </summary>
    Private Sub create_labelforansoption()
        ReDim lbldragtype1ansoption(12)
        For intcnt As Integer = 0 To 11
            lbldragtype1ansoption(intcnt) = New Label
            lbldragtype1ansoption(intcnt).Name = "lbldragtype1ansoption" & intcnt + 1
            lbldragtype1ansoption(intcnt).Visible = False
            lbldragtype1ansoption(intcnt).AutoSize = True
            lbldragtype1ansoption(intcnt).BorderStyle = BorderStyle.FixedSingle
            lbldragtype1ansoption(intcnt).Font = New Font("Microsoft Sans Serif", gintfontsize, FontStyle.Regular)
            lbldragtype1ansoption(intcnt).BackColor = Color.Plum
            Me.panelanswer.Controls.Add(lbldragtype1ansoption(intcnt))
            AddHandler lbldragtype1ansoption(intcnt).MouseDown, AddressOf lbldragtype1ansoption_mousedown
            AddHandler lbldragtype1ansoption(intcnt).GiveFeedback, AddressOf lbldragtype1ansoption_givefeedback

        Next
    End Sub

    Private Sub lbldragtype1ansoption_mousedown(ByVal sender As Object, ByVal e As MouseEventArgs)
        Dim l As Label
        l = CType(sender, Label)
        ' The label object itself is the drag data, which the target handlers look up by
        ' GetType(Label).
        l.DoDragDrop(l, DragDropEffects.Copy)
    End Sub

    ''' <summary>
    ''' Replaces the default drag cursor: the form icon when the effect includes Move, otherwise a
    ''' hand.
    ''' </summary>
    Private Sub lbldragtype1ansoption_givefeedback(ByVal sender As Object, ByVal e As GiveFeedbackEventArgs)
        e.UseDefaultCursors = False

        If (e.Effect And DragDropEffects.Move) = DragDropEffects.Move Then
            Cursor.Current = New Cursor(Me.Icon.Handle)
        Else
            Cursor.Current = Cursors.Hand
        End If
    End Sub

    ''' <summary>
    ''' True when any option in slots 0 to 11 already shows this text after trimming; the loop stops
    ''' at UBound - 1 = 11.
    ''' </summary>
    Private Function checkforcaption(ByRef strcaption As String) As Boolean
        Dim i As Int16
        Dim strlblans As String = lbldragtype1ansoption(0).Text
        Dim flag As Boolean = False
        For i = 0 To UBound(lbldragtype1ansoption) - 1
            If Trim(lbldragtype1ansoption(i).Text) = strcaption Then
                flag = True
                Exit For
            End If
        Next
        Return flag

    End Function

    ''' <summary>
    ''' Lays the options out three per row starting at (23, 12), with 10 pixel gaps. Option 1's Left
    ''' is option 0's Left plus its width plus 10; option 3 starts a new row at option 0's Top plus
    ''' its height plus 10, at Left 23 again.
    ''' </summary>
    Private Sub setthelocation()
        Dim newtop, newleft, i As Integer
        newleft = 23
        newtop = 12
        For i = 0 To 11
            If i = 0 Then
                lbldragtype1ansoption(i).Left = newleft
                lbldragtype1ansoption(i).Top = newtop
            ElseIf i Mod 3 = 0 Then
                newtop = lbldragtype1ansoption(i - 3).Top + lbldragtype1ansoption(i - 3).Height + 10
                lbldragtype1ansoption(i).Left = newleft
                lbldragtype1ansoption(i).Top = newtop
            Else
                lbldragtype1ansoption(i).Left = lbldragtype1ansoption(i - 1).Left + lbldragtype1ansoption(i - 1).Width + 10
                lbldragtype1ansoption(i).Top = newtop
            End If
        Next
    End Sub

    ''' <summary>
    ''' Restores saved drops: each row with a nonzero Dispcoranssrno names its target by AnsSrNo and
    ''' its chosen answer by AnsSel (column index 2), whose text is looked up and shown in target
    ''' AnsSrNo - 1. For example, AnsSrNo 2 with AnsSel 3 puts serial 3's answer in lbldragans(1).
    ''' </summary>
    Private Sub dispdragtypeansselected()
        Dim cmdtogetancselected As New OleDbCommand("select AnsSrNo,Answer,AnsSel,Dispcoranssrno from DragDropType1 where QID=" & gintqid & " and Dispcoranssrno<>0 order by AnsSrNo", con)
        Dim drselected As OleDbDataReader = cmdtogetancselected.ExecuteReader
        Do While drselected.Read()
            cmdtogetancselected = New OleDbCommand("select Answer from DragDropType1 where QID=" & gintqid & _
                                                   "and AnsSrNo= " & drselected.Item(2), con)
            Dim drtext As OleDbDataReader = cmdtogetancselected.ExecuteReader
            If drtext.HasRows Then
                drtext.Read()
                lbldragans(drselected.Item("AnsSrNo") - 1).Text = drtext.Item("Answer")
                lbldragans(drselected.Item("AnsSrNo") - 1).Tag = drselected.Item("AnsSel")

                ' In review or result mode the target turns green when the chosen serial equals
                ' the correct one and red otherwise.
                If gblnResOpen = True Or gblnrevbutclk = True Then
                    If drselected("AnsSel") = drselected("Dispcoranssrno") Then
                        lbldragans(drselected.Item("AnsSrNo") - 1).BackColor = Color.PaleGreen
                    Else
                        lbldragans(drselected.Item("AnsSrNo") - 1).BackColor = Color.FromArgb(255, 106, 106)
                    End If
                End If

            Else
                ' No answer row matches AnsSel, as when AnsSel is 0 for an empty target, so in
                ' review or result mode the target is marked red.
                If gblnResOpen = True Or gblnrevbutclk = True Then
                    lbldragans(drselected.Item("AnsSrNo") - 1).BackColor = Color.FromArgb(255, 106, 106)
                End If
            End If
            drtext.Close()
        Loop
        drselected.Close()
        showcoransin_revresmode()
    End Sub

    ''' <summary>
    ''' In result mode the correct answers are shown only when the question was answered wrongly;
    ''' after the review button they are always shown.
    ''' </summary>
    Private Sub showcoransin_revresmode()
        If gblnResOpen = True Then
            If checkanscor() = False Then
                lblrevcorans.Visible = True
                lblrevcorans.Text = "Correct answer for this question is as follows"
                lblrevcorans.Font = New Font("Microsoft Sans Serif", gintfontsize, FontStyle.Regular)
                lblrevcorans.Top = PicboxQuestion.Top + PicboxQuestion.Height + 25
                displayimage()

            End If
        ElseIf gblnrevbutclk = True Then

            lblrevcorans.Visible = True
            lblrevcorans.Text = "Correct answer for this question is as follows"
            lblrevcorans.Font = New Font("Microsoft Sans Serif", gintfontsize, FontStyle.Regular)
            lblrevcorans.Top = PicboxQuestion.Top + PicboxQuestion.Height + 25
            displayimage()

        End If
    End Sub
    ''' <summary>
    ''' True unless some row with a nonzero Dispcoranssrno has a different AnsSel; with no such rows
    ''' it stays true.
    ''' </summary>
    Private Function checkanscor() As Boolean
        Dim flag As Boolean = True
        Dim cmdtocheckanscor As New OleDbCommand("SELECT dispcoranssrno,AnsSel FROM DragDropType1 where QId = " & gintqid & " and dispcoranssrno<>0", con)
        Dim drcheckanscor As OleDbDataReader = cmdtocheckanscor.ExecuteReader
        Do While drcheckanscor.Read()
            If drcheckanscor.Item("Dispcoranssrno") <> drcheckanscor.Item("AnsSel") Then
                flag = False
                Exit Do
            End If

        Loop
        drcheckanscor.Close()
        Return flag
    End Function
    ''' <summary>
    ''' Loads the same question image a second time below the review caption, as the backdrop for
    ''' the correct answers.
    ''' </summary>
    Private Sub displayimage()
        Dim cmdtogetimage As New OleDbCommand("select * from Type1ImagePath where Qid=" & gintqid, con)
        Dim drimg As OleDbDataReader = cmdtogetimage.ExecuteReader
        drimg.Read()
        If drimg.HasRows = True Then
            picboxcorans.Visible = True
            picboxcorans.Image = Image.FromFile(My.Application.Info.DirectoryPath & "/" & drimg.Item("ImgPathType1"))
            picboxcorans.SizeMode = PictureBoxSizeMode.AutoSize
            picboxcorans.Top = lblrevcorans.Top + lblrevcorans.Height + 25

        End If
        drimg.Close()
        createlabeltodispansin_revresmode()
    End Sub

    ''' <summary>
    ''' One label per visible Label coordinate row, at the same positions as the drop targets, as
    ''' children of picboxcorans.
    ''' </summary>
    Private Sub createlabeltodispansin_revresmode()
        Dim srno As Integer
        Dim cmdanscoor As New OleDbCommand("select * from coordinates where Qid=" & gintqid & "and Ctltype='Label' and CtlVisible= yes", con)
        Dim drlblcoor As OleDbDataReader = cmdanscoor.ExecuteReader
        Do While drlblcoor.Read()
            ReDim Preserve lblcorans(srno)
            lblcorans(srno) = New Label
            lblcorans(srno).Visible = True
            lblcorans(srno).Top = drlblcoor.Item("CtlTop")
            lblcorans(srno).Left = drlblcoor.Item("CtlLeft")
            lblcorans(srno).Width = drlblcoor.Item("CtlWidth")
            lblcorans(srno).Height = drlblcoor.Item("CtlHeight")
            lblcorans(srno).Font = New Font("Microsoft Sans Serif", 10, FontStyle.Regular)
            picboxcorans.Controls.Add(lblcorans(srno))
            srno += 1
        Loop
        drlblcoor.Close()
        displaycorans()

    End Sub

    ''' <summary>
    ''' Pairs the n-th row with a nonzero Dispcoranssrno, in AnsSrNo order, with the n-th
    ''' correct-answer label and colours it green.
    ''' </summary>
    Private Sub displaycorans()

        Dim intsrno As Integer = 0
        Dim cmdgetcorans As New OleDbCommand("select Answer from DragDropType1 where Qid=" & gintqid & " and Dispcoranssrno <>0  order by AnsSrNo", con)
        Dim drgetcor As OleDbDataReader = cmdgetcorans.ExecuteReader
        Do While drgetcor.Read()
            lblcorans(intsrno).Text = drgetcor.Item("Answer")
            lblcorans(intsrno).AutoSize = True
            lblcorans(intsrno).BackColor = Color.PaleGreen
            intsrno += 1
        Loop
        drgetcor.Close()
    End Sub

    ''' <summary>
    ''' Shows the explanation form modally; ShowDialog blocks until that form closes.
    ''' </summary>
    Private Sub butexpln_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butexpln.Click
        Dim objflashcardform As New frmhtmlflashcard
        objflashcardform.ShowDialog()
        objflashcardform.Text = "Flash Card"

    End Sub

    ''' <summary>
    ''' The show-answer toggle is cleared before the confirmation, so it is cleared even when the
    ''' user answers No; on Yes every visible target goes back to "Placeholder" and pink.
    ''' </summary>
    Private Sub cmdReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReset.Click

        If cmdShowAns.BackColor = Color.White Then
            cmdShowAns.BackColor = Color.FromKnownColor(KnownColor.Control)
        End If
        If MsgBox("Do you want to reset the answer?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
        For intcount As Integer = 0 To 11

            If lbldragans(intcount).Visible = True Then
                lbldragans(intcount).Text = "Placeholder"
                lbldragans(intcount).BackColor = Color.Pink
            End If

        Next

    End Sub

    Private Sub butexhibit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butexhibit.Click

        ' Shows the simulator exhibit loaded from conf_file during disp_question.
        UserCtrlSim1.load_exhibit()


    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()

    End Sub

    ''' <summary>
    ''' Takes focus on hover so the panel receives MouseWheel events.
    ''' </summary>
    Private Sub panelquestion_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles panelquestion.MouseEnter
        panelquestion.Focus()
    End Sub

    ''' <summary>
    ''' Moves the scroll value by 2 per wheel event, clamped to the scroll range; a positive Delta
    ''' scrolls up.
    ''' </summary>
    Private Sub panelquestion_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles panelquestion.MouseWheel
        If e.Delta > 0 Then
            If (panelquestion.VerticalScroll.Value - 2) >= panelquestion.VerticalScroll.Minimum Then
                panelquestion.VerticalScroll.Value -= 2
            Else
                panelquestion.VerticalScroll.Value = panelquestion.VerticalScroll.Minimum
            End If
        Else
            If (panelquestion.VerticalScroll.Value + 2) <= panelquestion.VerticalScroll.Maximum Then
                panelquestion.VerticalScroll.Value += 2
            Else
                panelquestion.VerticalScroll.Value = panelquestion.VerticalScroll.Maximum
            End If
        End If
    End Sub

    Private Sub panelanswer_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles panelanswer.MouseEnter
        panelanswer.Focus()
    End Sub

    Private Sub panelanswer_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles panelanswer.MouseWheel
        If e.Delta > 0 Then
            If (panelanswer.VerticalScroll.Value - 2) >= panelanswer.VerticalScroll.Minimum Then
                panelanswer.VerticalScroll.Value -= 2
            Else
                panelanswer.VerticalScroll.Value = panelanswer.VerticalScroll.Minimum
            End If
        Else
            If (panelanswer.VerticalScroll.Value + 2) <= panelanswer.VerticalScroll.Maximum Then
                panelanswer.VerticalScroll.Value += 2
            Else
                panelanswer.VerticalScroll.Value = panelanswer.VerticalScroll.Maximum
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes the selections before closing, since closing discards the target labels.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        saveansselected()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Walks the visible answer rows in reader order and writes an AnsSel for the row with AnsSrNo
    ''' n + 1 from target n, for at most UBound = 12 rows. The exact text "Placeholder" stores 0;
    ''' text equal to this row's own answer stores this row's AnsSrNo; any other text stores Val of
    ''' the target's Tag, which is 0 when the Tag is empty.
    ''' </summary>
    Private Sub saveansselected()
        Dim strlbltext, stranstext As String
        Dim intsrno, intansselno As Int16
        Dim cmdtosaveansselected As OleDbCommand
        intsrno = 0
        Dim intcnt As Integer = UBound(lbldragans)
        cmdtosaveansselected = New OleDbCommand("Select AnsSrNo,Answer from DragDropType1 where QID=" & gintqid & " and AnsCtlVisible=yes", con)
        Dim drintsrno As OleDbDataReader = cmdtosaveansselected.ExecuteReader
        If drintsrno.HasRows Then
            Do While drintsrno.Read()
                If intsrno < intcnt Then
                    strlbltext = Trim(lbldragans(intsrno).Text)
                    intansselno = Val(lbldragans(intsrno).Tag)
                    stranstext = drintsrno("Answer")

                    ' Compared untrimmed and case-sensitively; the other branches use the trimmed
                    ' text.
                    If lbldragans(intsrno).Text = "Placeholder" Then
                        cmdtosaveansselected = New OleDbCommand("update DragDropType1 set AnsSel = 0 where QID=" & gintqid & _
                                                                " and AnsSrNo=" & intsrno + 1, con)
                        cmdtosaveansselected.ExecuteNonQuery()
                    ElseIf strlbltext = stranstext Then
                        cmdtosaveansselected = New OleDbCommand("update DragDropType1 set AnsSel=" & drintsrno("AnsSrNo") & " where QID=" & gintqid & _
                                                                " and AnsSrNo=" & intsrno + 1, con)
                        cmdtosaveansselected.ExecuteNonQuery()
                    ElseIf strlbltext <> drintsrno("Answer") Then

                        cmdtosaveansselected = New OleDbCommand("update DragDropType1 set AnsSel=" & intansselno & " where QID=" & gintqid & _
                                                                " and AnsSrNo=" & intsrno + 1, con)
                        cmdtosaveansselected.ExecuteNonQuery()

                    End If
                    intsrno += 1
                End If
            Loop
        End If
        drintsrno.Close()

    End Sub

    ''' <summary>
    ''' The button's back colour doubles as the toggle state: the default Control colour means
    ''' answers are hidden, and white means they are shown.
    ''' </summary>
    Private Sub cmdShowAns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShowAns.Click
        If cmdShowAns.BackColor = Color.FromKnownColor(KnownColor.Control) Then
            cmdShowAns.BackColor = Color.White
            showdragtypeans()
        ElseIf cmdShowAns.BackColor = Color.White Then
            cmdShowAns.BackColor = Color.FromKnownColor(KnownColor.Control)
            deselectans()

        End If
    End Sub

    ''' <summary>
    ''' Fills the targets in order with the answers of rows whose Dispcoranssrno is nonzero, sorted
    ''' by AnsSrNo, and marks them green; each target's Tag is left unchanged.
    ''' </summary>
    Private Sub showdragtypeans()
        Dim intsrno As Integer = 0
        Dim cmdgetcorans As New OleDbCommand("select Answer from DragDropType1 where Qid=" & gintqid & " and Dispcoranssrno <>0  order by AnsSrNo", con)
        Dim drgetcor As OleDbDataReader = cmdgetcorans.ExecuteReader
        Do While drgetcor.Read()
            lbldragans(intsrno).Text = drgetcor.Item("Answer")
            lbldragans(intsrno).BackColor = Color.PaleGreen
            intsrno += 1
        Loop
        drgetcor.Close()
    End Sub
    ''' <summary>
    ''' Resets visible targets 0 to 11 (UBound - 1) to the "Placeholder" text and the pink colour.
    ''' </summary>
    Private Sub deselectans()
        Dim i As Integer
        For i = 0 To UBound(lbldragans) - 1
            If lbldragans(i).Visible = True Then
                lbldragans(i).Text = "Placeholder"
                lbldragans(i).AutoSize = True
                lbldragans(i).BackColor = Color.Pink
            End If
        Next
    End Sub
End Class
