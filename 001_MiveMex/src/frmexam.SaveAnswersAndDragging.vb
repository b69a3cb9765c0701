' Manages the exam form's per-question state: it takes the dynamically built question and answer
' controls off the panels, stores the user's selections in the answer tables, sets bookmark and
' attempted flags, and runs drag-and-drop matching questions. Saving goes through
' insertupdatetables, which picks a routine from the question type code; the S, M and TL routines
' first clear what is stored for gintqid and then write the current selection. The controls live
' in shared arrays in modcon, indexed by option position, and drag slots are fixed at ten. A drag
' starts with mousedown on a question label and ends with dragdrop on an answer label, which then
' takes the dropped label's text and Tag.
Option Strict Off
Option Explicit On

Imports System.data.oledb

Partial Public Class frmexam
	Inherits System.Windows.Forms.Form

	'---remove the user control from the form
	Private Sub remove_controls(ByVal strqtype As String)
		'---------remove allquestion controls
		If strqtype = "S" Or strqtype = "M" Then
			' The question label is shared by every listed type, so it is detached first. The drag
			' and testlet branches below test the form field strQuestType, not the strqtype
			' parameter.
			panelques.Controls.Remove(modcon.lblmcsaques)
		ElseIf strqtype = "SIM" Or strqtype = "SML" Or strqtype = "DT1" Or strqtype = "DT2" Or strqtype = "DT3" Or strqtype = "SIM1" Then
			panelques.Controls.Remove(modcon.lblmcsaques)
		End If
		Dim i As Integer
		'---------remove single selection type answer options controls
		If strqtype = "S" Then
			' UBound walks the whole control array, not just the options in use. Removing a
			' control that is not on the panel does nothing.
			For i = 0 To UBound(modcon.rdomcsa)
				panelques.Controls.Remove(modcon.rdomcsa(i))
			Next
			For i = 0 To UBound(modcon.lblmcsaans)
				panelques.Controls.Remove(modcon.lblmcsaans(i))
			Next
			'---------remove multichoice selection type answer options controls
		ElseIf strqtype = "M" Then
			For i = 0 To UBound(modcon.chkmcma)
				panelques.Controls.Remove(modcon.chkmcma(i))
			Next
			For i = 0 To UBound(modcon.lblmcsaans)
				panelques.Controls.Remove(modcon.lblmcsaans(i))
			Next
			'-------------- remove Drag and Drop controls
		ElseIf strQuestType = "DT2" Or strQuestType = "DT3" Then
			panelques.Controls.Remove(modcon.lblmcsaques)
			' Drag questions always have ten question slots and ten answer slots, visible or not,
			' so the loops are fixed at 0 to 9.
			For i = 0 To 9
				panelques.Controls.Remove(modcon.lbldragtype2qus(i))
			Next i
			For i = 0 To 9
				panelques.Controls.Remove(modcon.lbldragtype2ans(i))
			Next i
			'--------------- remove testlet question, options label and sub questio
		ElseIf strQuestType = "TL" Then
			panelques.Controls.Remove(modcon.lbltestletques)
			panelques.Controls.Remove(modcon.lbltestletquesdes)
			panelansoption.Controls.Remove(modcon.lbltestsimsubques)
			'------
			For i = 0 To UBound(modcon.buttestsimques)
				panelansoption.Controls.Remove(modcon.buttestsimques(i))
			Next
			' Testlet sub-question option controls sit on panelansoption and are cleared by a
			' separate routine.
			cleartestsimansoption_controls()
		End If
		'===========================================================================================================
		If gblnrevbutclk = True Then
			' In review mode the explanation label, and for drag types the correct-answer labels,
			' were also added and must be detached.
			If strqtype = "S" Or strqtype = "M" Then
				panelques.Controls.Remove(modcon.lblexplnrev)
			ElseIf strqtype = "DT2" Or strqtype = "DT3" Then
				panelques.Controls.Remove(modcon.lblexplnrev)
				panelques.Controls.Remove(modcon.lblcoransrev)
				For i = 0 To 9
					panelques.Controls.Remove(modcon.lbldragtype2qusrev(i))
					panelques.Controls.Remove(modcon.lbldragtype2ansrev(i))
				Next
			End If
		End If
		'===========================================================================================================
		If gblnResOpen = True Then
			If strqtype = "DT2" Then
				Dim temp As Boolean
				' The correct-answer overlay labels are removed only when this check returns
				' False. The explanation label is removed in either case.
				temp = checkansfor_dragdroptype2ques()
				If temp = False Then
					panelques.Controls.Remove(modcon.lblcoransrev)
					For i = 0 To 9
						panelques.Controls.Remove(modcon.lbldragtype2qusrev(i))
						panelques.Controls.Remove(modcon.lbldragtype2ansrev(i))
					Next i
				End If
				panelques.Controls.Remove(modcon.lblexplnrev)
			ElseIf strqtype = "DT3" Then
				Dim temp As Boolean
				temp = checkansfor_dragdroptype3ques()
				If temp = False Then
					panelques.Controls.Remove(modcon.lblcoransrev)
					For i = 0 To 9
						panelques.Controls.Remove(modcon.lbldragtype2qusrev(i))
						panelques.Controls.Remove(modcon.lbldragtype2ansrev(i))
					Next i
				End If
				panelques.Controls.Remove(modcon.lblexplnrev)

			ElseIf strqtype = "S" Or strqtype = "M" Then
				'----- MSa Sa
				panelques.Controls.Remove(modcon.lblexplnrev)
			End If
		End If

	End Sub

	'-----------set the buttons in default mode
	Private Sub setdefaultin_navmode()
		' White marks a highlighted show-answer button. Moving to another question puts back the
		' system colour and clears the notes marker.
		If butshowans.BackColor = Color.White Then
			butshowans.BackColor = Color.FromKnownColor(KnownColor.Control)
		End If
		butnotes.Image = Nothing
	End Sub
	'-------fetch usernotes
	Private Sub fetch_usernotes()
		' Reads the stored note for the current question. The text "NA" means no note was saved.
		Dim cmdusernotes As New OleDbCommand("select notesfor_ques from User_Notes where Qid=" & gintqid, con)
		Dim drusernotes As OleDbDataReader
		drusernotes = cmdusernotes.ExecuteReader
		drusernotes.Read()
		' With no matching row, the button image is left as it was. setdefaultin_navmode has
		' normally cleared it already.
		If drusernotes.HasRows Then
			If drusernotes(0) <> "NA" Then
				' The image is loaded from the application folder on every call, so a missing
				' correct.gif raises an error here.
				butnotes.Image = Image.FromFile(My.Application.Info.DirectoryPath & "/correct.gif")
				butnotes.ImageAlign = ContentAlignment.MiddleRight
			Else
				butnotes.Image = Nothing
			End If
		End If
		drusernotes.Close()
	End Sub
	'--------
	Private Sub updatebookmarkflag()
		Dim cmdbook As OleDbCommand
		Dim drbook As OleDbDataReader
		' Exam mode and practice mode keep bookmarks in separate tables. A bookmark in the active
		' table sets QuestIds.Bookmarked.
		If gblnExamMode = True Then
			cmdbook = New OleDbCommand("select count(*) from BookMarkExam where Qid=" & gintqid, con)
			drbook = cmdbook.ExecuteReader
			drbook.Read()
			' The update only ever sets Bookmarked to Yes. Nothing here clears the flag when the
			' bookmark is absent.
			If drbook(0) <> 0 Then
				cmdbook = New OleDbCommand("update QuestIds set Bookmarked=Yes where Qid=" & gintqid, con)
				cmdbook.ExecuteNonQuery()
			End If
		Else
			cmdbook = New OleDbCommand("select count(*) from BookMark where Qid=" & gintqid, con)
			drbook = cmdbook.ExecuteReader
			drbook.Read()
			If drbook(0) <> 0 Then
				cmdbook = New OleDbCommand("update QuestIds set Bookmarked=Yes where Qid=" & gintqid, con)
				cmdbook.ExecuteNonQuery()
			End If
		End If
		drbook.Close()
	End Sub

	'------
	Private Sub insertupdatetables(ByVal strqtype As String)
		' Type codes without a case, such as SIM or DT1, store nothing.
		Select Case strqtype
			Case "S"
				save_singletypeans()
			Case "M"
				save_multiplechoiceans()
			Case "TL"
				save_Testlettypequesans()
			Case "DT2"
				save_dragtype2ans()
			Case "DT3"
				save_dragtype3ans()
		End Select
	End Sub
	'----------inserting record in ansselected table wrt. to the question id opened by user
	Private Sub save_singletypeans()
		Dim cmdsavesingletypeans As OleDbCommand
		Dim intselectedans As Integer
		'-------------
		cmdsavesingletypeans = New OleDbCommand("DELETE * from AnsSelected where QId = " & gintqid, con)
		cmdsavesingletypeans.ExecuteNonQuery()
		'-------end deleting the ans
		Dim i As Integer
		For i = 0 To intansopt - 1
			If (modcon.rdomcsa(i).Checked = True) Then
				' The Tag holds the option's answer id, not its position. For example, if option 2
				' has Tag 7, the row inserted is (gintqid, 7).
				intselectedans = CInt(modcon.rdomcsa(i).Tag)
				cmdsavesingletypeans = New OleDbCommand("INSERT INTO AnsSelected (QId,Answer) VALUES (" & gintqid & "," & intselectedans & ")", con)
				cmdsavesingletypeans.ExecuteNonQuery()
				' A radio group has only one checked button, so the loop stops at the first one.
				Exit For

			End If
		Next
	End Sub
	'----------update question attempted flag
	Private Sub update_attemptedflag()
		Dim cmdattemptflag As New OleDbCommand("update QuestIds set Attempted = Yes where Qid=" & gintqid, con)
		cmdattemptflag.ExecuteNonQuery()
	End Sub
	'-------------------insert record in the ansselected table when mcma clicked
	Private Sub save_multiplechoiceans()
		Dim cmdsavemultichoiceans As OleDbCommand
		Dim intselectedans As Integer
		Dim i As Integer
		Dim blnchkchecked As Boolean
		blnchkchecked = False
		'-----------
		cmdsavemultichoiceans = New OleDbCommand("DELETE * from AnsSelected where QId = " & gintqid, con)
		cmdsavemultichoiceans.ExecuteNonQuery()
		'-----------
		For i = 0 To intansopt - 1
			If (modcon.chkmcma(i).CheckState = CheckState.Checked) Then
				intselectedans = CInt(modcon.chkmcma(i).Tag)
				cmdsavemultichoiceans = New OleDbCommand("INSERT INTO AnsSelected (QId,Answer) VALUES (" & gintqid & "," & intselectedans & ")", con)
				cmdsavemultichoiceans.ExecuteNonQuery()
				blnchkchecked = True
			End If
		Next
	End Sub
	'------------insert data in the ansselected table when user click on the radio button for the testlet question type
	Private Sub save_Testlettypequesans()
		Dim cmdsaveTestlettypeans As OleDbCommand
		Dim i As Integer
		Dim intselectedans As Integer
		Dim blnchkchecked As Boolean
		blnchkchecked = False
		'-----------insert the records
		cmdsaveTestlettypeans = New OleDbCommand("update Testlet_ScAns set AnsSel=0 where Qid=" & gintqid & " and SubQid=" & scsubqid, con)
		cmdsaveTestlettypeans.ExecuteNonQuery()
		'----
		If subqtype = "S" Then
			For i = 0 To UBound(modcon.rdotestsim)
				If (modcon.rdotestsim(i).Checked = True) Then
					' Val turns a non-numeric Tag into 0, which would match no AnsId.
					intselectedans = CInt(Val(modcon.rdotestsim(i).Tag))
					' AnsSel is set to the answer id itself, not to a flag. Option AnsId 3 gets
					' AnsSel = 3 and unselected options stay 0.
					cmdsaveTestlettypeans = New OleDbCommand("update Testlet_ScAns set AnsSel =" & intselectedans & " where Qid=" & gintqid & " and SubQid = " & scsubqid & " and AnsId=" & intselectedans, con)
					cmdsaveTestlettypeans.ExecuteNonQuery()
				End If
			Next
		ElseIf subqtype = "M" Then
			For i = 0 To UBound(modcon.chktestsim)
				If (modcon.chktestsim(i).CheckState = CheckState.Checked) Then
					intselectedans = CInt(Val(modcon.chktestsim(i).Tag))
					cmdsaveTestlettypeans = New OleDbCommand("update Testlet_ScAns set AnsSel =" & intselectedans & " where Qid=" & gintqid & " and SubQid = " & scsubqid & " and AnsId=" & intselectedans, con)
					cmdsaveTestlettypeans.ExecuteNonQuery()
					blnchkchecked = True
				End If
			Next
		End If
		' The testlet score is recalculated after every save, so it always reflects the rows just
		' written.
		calculate_testletscore()
	End Sub

	'-----------dispaly the tte selected ans after the review button cliked
	Private Sub dispdragtype3ansselected_inrevmode()
		Dim cmddragtype2ans As OleDbCommand
		Dim drdragtype2ans As OleDbDataReader
		Dim strans As String
		Dim stranssel As String
		Dim intcounter As Integer

		strans = ""
		stranssel = ""
		intcounter = 0
		''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
		cmddragtype2ans = New OleDbCommand("select Answer,AnsSel from DragNDrop1 where QID=" & gintqid & " and Answer<>'NA'  order by AnsInd ", con)
		drdragtype2ans = cmddragtype2ans.ExecuteReader
		While drdragtype2ans.Read()
			strans = drdragtype2ans(0)
			' A null AnsSel becomes an empty string, so an unanswered slot fails the comparison
			' and is shown red.
			stranssel = IIf(IsDBNull(drdragtype2ans(1)) = True, "", drdragtype2ans(1))
			If strans = stranssel Then
				lbldragtype2ans(intcounter).BackColor = Color.PaleGreen
			Else
				lbldragtype2ans(intcounter).BackColor = Color.FromArgb(255, 106, 106)
			End If
			intcounter += 1
		End While
		''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
		drdragtype2ans.Close()
	End Sub
	'-----------------------drag and drop type question
	Private Sub lbldragtype2qus_mousedown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

		Dim lblqus As Label
		lblqus = DirectCast(sender, Label)
		'---------
		With Me.GCursorLabel
			' The custom drag cursor shows the question label's own text, so the user sees what is
			' being carried.
			.gText = lblqus.Text
			.gHotSpot = HotSpot
			.gTextAlignment = TextAlign
			.gTTransp = 0
			.gITransp = 80
			.gTBTransp = 0
			.gTextColor = TextColor
			.gTextShadowColor = TextShadowColor
			.gTextShadower.Font = .gFont
			.gTextShadower.OffsetXY(0.2F)
			.gTextShadower.Blur = 0.2F
			.gTextShadower.ShadowTransp = 128
			.gTextBoxColor = TextBoxColor
			.gTextBorderColor = TextBorderColor
			.gShowTextBox = True
			.gBlackBitBack = False
			.gBoxShadow = False
			.gTextShadow = True
			.gTextFade = TextFill
			.gTextMultiline = True
			' The font is set after gTextShadower.Font was copied from .gFont, so the shadow keeps
			' the font that was set before this call.
			.gFont = New Font("Microsoft Sans Serif", 8, FontStyle.Regular)

			.MakeCursor(True)

		End With
		Source = DirectCast(sender, Control)
		' The label itself is the drag data, and the answer handlers read it back by type Label.
		' DoDragDrop returns only when the drag ends.
		lblqus.DoDragDrop(lblqus, DragDropEffects.Copy)
	End Sub
	'--------
	Private Sub lbldragtype2qus_givefeedback(ByVal sender As System.Object, ByVal e As System.Windows.Forms.GiveFeedbackEventArgs)
		' Default cursors are switched off so the label-text cursor built in mousedown is shown,
		' with a copy or no-drop marker chosen from the current effect.
		e.UseDefaultCursors = False
		If (e.Effect And DragDropEffects.Copy) = DragDropEffects.Copy Then
			GCursorLabel.gEffect = gCursorLib.gCursor.eEffect.Copy
		Else
			GCursorLabel.gEffect = gCursorLib.gCursor.eEffect.No
		End If
		Cursor.Current = GCursorLabel.gCursor
	End Sub
	'---------
	Private Sub lbldragtype2ans_dragenter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs)
		Dim i As Integer
		Dim lblans As Label
		lblans = DirectCast(sender, Label)
		' Only a dragged Label is accepted. Any other data is refused and greys the slot.
		If e.Data.GetDataPresent(GetType(System.Windows.Forms.Label)) Then
			e.Effect = DragDropEffects.Copy
			lblans.BorderStyle = BorderStyle.FixedSingle
		Else
			e.Effect = DragDropEffects.None
			lblans.BackColor = Color.LightGray
		End If
		If strQuestType = "DT2" Then
			For i = 0 To 9
				If lbldragtype2ans(i).Visible = True Then
					If lbldragtype2ans(i).Name = lblans.Name Then
						lbldragtype2ans(i).BackColor = Color.AliceBlue
					Else
						' Tag 0 marks an answer slot that no label has been dropped on yet. Such
						' slots go back to grey, while the hovered slot and filled slots show
						' AliceBlue.
						If lbldragtype2ans(i).Tag = 0 Then
							lbldragtype2ans(i).BackColor = Color.LightGray
						Else
							lbldragtype2ans(i).BackColor = Color.AliceBlue
						End If
					End If
				End If
			Next i
		End If

	End Sub

	'----------------
	Private Sub lbldragtype2ans_dragover(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs)
		Dim lblans As Label
		Dim p As Integer
		lblans = DirectCast(sender, Label)
		' Cursor.Position is in screen coordinates, so where scrolling starts depends on where the
		' form sits on the screen.
		p = Cursor.Position.Y
		If panelques.VerticalScroll.Visible = True Then
			' Every pointer screen Y of 300 or more scrolls the panel down by 2 on each dragover
			' event, up to the bottom. Anything higher on screen jumps the scroll position to 40.
			If p >= 1000 Then
				' Math.Min keeps the value within Maximum, because VerticalScroll.Value raises an
				' error when set above it.
				panelques.VerticalScroll.Value = Math.Min(panelques.VerticalScroll.Value + 2, panelques.VerticalScroll.Maximum)
			ElseIf p >= 900 Then
				panelques.VerticalScroll.Value = Math.Min(panelques.VerticalScroll.Value + 2, panelques.VerticalScroll.Maximum)
			ElseIf p >= 800 Then
				panelques.VerticalScroll.Value = Math.Min(panelques.VerticalScroll.Value + 2, panelques.VerticalScroll.Maximum)
			ElseIf p >= 700 Then
				panelques.VerticalScroll.Value = Math.Min(panelques.VerticalScroll.Value + 2, panelques.VerticalScroll.Maximum)
			ElseIf p >= 600 Then
				panelques.VerticalScroll.Value = Math.Min(panelques.VerticalScroll.Value + 2, panelques.VerticalScroll.Maximum)
			ElseIf p >= 543 Then
				panelques.VerticalScroll.Value = Math.Min(panelques.VerticalScroll.Value + 2, panelques.VerticalScroll.Maximum)
			ElseIf p >= 500 Then
				panelques.VerticalScroll.Value = Math.Min(panelques.VerticalScroll.Value + 2, panelques.VerticalScroll.Maximum)
			ElseIf p >= 400 Then
				panelques.VerticalScroll.Value = Math.Min(panelques.VerticalScroll.Value + 2, panelques.VerticalScroll.Maximum)
			ElseIf p >= 300 Then
				panelques.VerticalScroll.Value = Math.Min(panelques.VerticalScroll.Value + 2, panelques.VerticalScroll.Maximum)
			ElseIf p >= 200 Then
				panelques.VerticalScroll.Value = 40
			Else
				panelques.VerticalScroll.Value = 40
			End If
		End If
	End Sub
	'-----------
	Private Sub lbldragtype2ans_dragleave(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Dim lblans As Label
		lblans = DirectCast(sender, Label)
		' A slot keeps its colour once it has been filled. Only a slot whose Tag is still 0 goes
		' back to grey.
		If lblans.Tag = 0 Then
			lblans.BackColor = Color.LightGray
		End If
	End Sub
	''' <summary>
	''' Drag type 3 treats empty text as an empty slot, where type 2 uses Tag 0.
	''' </summary>
	Private Sub lbldragtype3ans_dragleave(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Dim lblans As Label
		lblans = DirectCast(sender, Label)
		If lblans.Text = "" Then
			lblans.BackColor = Color.LightGray
		End If
	End Sub
	'-----------

	Private Sub lbldragtype2ans_mousedown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
		Dim i As Integer
		Dim intind As Integer
		If strQuestType = "DT2" Then
			For i = 0 To 9
				If lbldragtype2ans(i).Visible = True Then
					' dragarrayname and dragarray hold the slot names and their original texts by
					' index. If no visible slot matches, intind stays 0.
					If dragarrayname(i) = sender.name Then
						intind = i
					End If
				End If
			Next i
			' sender is late-bound here, so .text is resolved at run time. The dropped text is
			' kept in temp while the original content is shown.
			temp = sender.text
			sender.text = dragarray(intind)
		End If
	End Sub
	Private Sub lbldragtype2ans_mouseup(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
		If strQuestType = "DT2" Then
			' Puts back the dropped text saved in mousedown and empties temp for the next press.
			sender.text = temp
			temp = ""
		End If
	End Sub

	'------------
	Private Sub lbldragtype2ans_dragdrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs)
		Dim lbldraggedqus As Label
		Dim strtext As String
		Dim lbltargetans As Label
		lbldraggedqus = DirectCast(e.Data.GetData(GetType(System.Windows.Forms.Label)), System.Windows.Forms.Label)
		'----
		strtext = lbldraggedqus.Text
		lbltargetans = DirectCast(sender, Label)
		lbltargetans.BorderStyle = BorderStyle.FixedSingle
		' The text and Tag are copied, so the question label stays in place and can be dropped on
		' more than one slot.
		lbltargetans.Text = strtext
		lbltargetans.Tag = lbldraggedqus.Tag
		lbltargetans.BackColor = Color.AliceBlue
		If strQuestType = "DT2" Then
			' Slot colours have just changed, so the hints are rebuilt for all visible slots.
			settooltipfordragtypeanswers()
		End If
	End Sub
	Private Sub settooltipfordragtypeanswers()
		Dim i As Integer
		For i = 0 To 9
			If lbldragtype2ans(i).Visible = True Then
				' AliceBlue marks a filled slot. Only filled slots get the hint that pressing the
				' mouse shows their original content.
				If lbldragtype2ans(i).BackColor = Color.AliceBlue Then
					ToolTip1.SetToolTip(lbldragtype2ans(i), "Please click and hold the mouse left button" & vbNewLine & "to view original content after drag-n-drop")
				Else
					ToolTip1.SetToolTip(lbldragtype2ans(i), "")
				End If
			End If
		Next i
	End Sub
End Class
