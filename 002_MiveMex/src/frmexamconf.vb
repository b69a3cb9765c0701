' Lets an administrator view and edit the exam configuration row with Index 1 in AdminConfig,
' using text boxes and check boxes over the shared connection con. On load, the stored row is
' copied into the controls. A button refills them from the AdminDef defaults without saving
' anything. OK validates the fields, recomputes questions per exam from the size of the questions
' table, writes the controls back with an UPDATE, then opens frmmode and disposes this form. A
' user-initiated close also returns to frmmode, and KeyPress handlers keep the numeric boxes to
' digits and control keys.
Imports System.Data.OleDb

Public Class frmexamconf

    ''' <summary>
    ''' Closing raises FormClosing, and that handler decides whether frmmode is shown.
    ''' </summary>
    Private Sub butcancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butcancel.Click
        Me.Close()

    End Sub

    Private Sub getconn()

    End Sub

    ''' <summary>
    ''' Fills every control from the stored configuration before the form appears, then puts the
    ''' caret at the start of the exam name box.
    ''' </summary>
    Private Sub frmexamconf_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        disp_adminconf_det()
        txtexamname.SelectionStart = 0


    End Sub

    ''' <summary>
    ''' Reads the single AdminConfig row with Index 1 through con, which must already be open for
    ''' ExecuteReader to succeed. If no row matches, the controls keep their designer values. The
    ''' reader holds the connection until it is closed at the end, so no other reader can run on con
    ''' in the meantime.
    ''' </summary>
    Private Sub disp_adminconf_det()

        Dim cmd As New OleDbCommand("SELECT ExamName,Etype,NofQues,PassPercentage,MaxScore,MaxTime,LearnMode,ExamMode,SimulatorMode,BeginScore,IntScore,ExpScore,Previous,Review,Exams,ExamNum,BookmarkDef,Pausetimerdef FROM AdminConfig where Index = 1 ", con)
        Dim rdr As OleDbDataReader = cmd.ExecuteReader()
        If rdr.HasRows = True Then
            rdr.Read()
            txtexamname.Text = rdr("ExamName")
            txtnoofexams.Text = rdr("Exams")
            txtnoofqusperexam.Text = rdr("NofQues")
            txtpasspercentage.Text = rdr("PassPercentage")
            txtmaxtime.Text = rdr("MaxTime")
            txtmaxscore.Text = rdr("MaxScore")

            txtbegscore.Text = rdr("BeginScore")
            txtintscore.Text = rdr("IntScore")
            txtexpscore.Text = rdr("ExpScore")

            ' Each yes/no column is compared late-bound against True and mapped to Checked or
            ' Unchecked. Every flag is set explicitly, so no state left over from an earlier load
            ' survives.
            If rdr("LearnMode") = True Then
                chklearnmode.CheckState = CheckState.Checked
            Else
                chklearnmode.CheckState = CheckState.Unchecked
            End If

            If rdr("ExamMode") = True Then
                chkexammode.CheckState = CheckState.Checked
            Else
                chkexammode.CheckState = CheckState.Unchecked
            End If

            If rdr("Previous") = True Then
                chkprev.CheckState = CheckState.Checked
            Else
                chkprev.CheckState = CheckState.Unchecked
            End If

            If rdr("Review") = True Then
                chkreview.CheckState = CheckState.Checked
            Else
                chkreview.CheckState = CheckState.Unchecked
            End If

            If rdr("BookmarkDef") = True Then
                chkbookmarkallowed.CheckState = CheckState.Checked
            Else
                chkbookmarkallowed.CheckState = CheckState.Unchecked
            End If
            If rdr("Pausetimerdef") = True Then
                chkpausetimer.CheckState = CheckState.Checked
            Else
                chkpausetimer.CheckState = CheckState.Unchecked
            End If

        End If
        rdr.Close()
    End Sub

    ''' <summary>
    ''' Has the same shape as disp_adminconf_det, but reads the Def-suffixed columns of AdminDef. It
    ''' only changes the controls, and nothing is stored until OK runs save_adminconf. BookmarkDef
    ''' and Pausetimerdef carry the same column names in both tables.
    ''' </summary>
    Private Sub admin_defconfdet()

        Dim cmd As New OleDbCommand("SELECT ExamNameDef,EtypeDef,NofQuesDef,PassPercentageDef,MaxScoreDef,MaxTimeDef,LearnModeDef,ExamModeDef,SimulatorModeDef,BeginScoreDef,IntScoreDef,ExpScoreDef,PreviousDef,ReviewDef,ExamsDef,ExamNum,BookmarkDef,Pausetimerdef FROM AdminDef where Index = 1 ", con)
        Dim rdr As OleDbDataReader = cmd.ExecuteReader()
        If rdr.HasRows = True Then
            rdr.Read()
            txtexamname.Text = rdr("ExamNameDef")
            txtnoofexams.Text = rdr("ExamsDef")
            txtnoofqusperexam.Text = rdr("NofQuesDef")
            txtpasspercentage.Text = rdr("PassPercentageDef")
            txtmaxtime.Text = rdr("MaxTimeDef")
            txtmaxscore.Text = rdr("MaxScoredef")

            txtbegscore.Text = rdr("BeginScoreDef")
            txtintscore.Text = rdr("IntScoreDef")
            txtexpscore.Text = rdr("ExpScoreDef")

            If rdr("LearnModeDef") = True Then
                chklearnmode.CheckState = CheckState.Checked
            Else
                chklearnmode.CheckState = CheckState.Unchecked
            End If

            If rdr("ExamModeDef") = True Then
                chkexammode.CheckState = CheckState.Checked
            Else
                chkexammode.CheckState = CheckState.Unchecked
            End If

            If rdr("PreviousDef") = True Then
                chkprev.CheckState = CheckState.Checked
            Else
                chkprev.CheckState = CheckState.Unchecked
            End If

            If rdr("ReviewDef") = True Then
                chkreview.CheckState = CheckState.Checked
            Else
                chkreview.CheckState = CheckState.Unchecked
            End If

            If rdr("BookmarkDef") = True Then
                chkbookmarkallowed.CheckState = CheckState.Checked
            Else
                chkbookmarkallowed.CheckState = CheckState.Unchecked
            End If

            If rdr("Pausetimerdef") = True Then
                chkpausetimer.CheckState = CheckState.Checked
            Else
                chkpausetimer.CheckState = CheckState.Unchecked
            End If

        End If
        rdr.Close()
    End Sub

    ''' <summary>
    ''' Puts the defaults on screen so the user can accept or edit them before pressing OK.
    ''' </summary>
    Private Sub butshowdef_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butshowdef.Click
        admin_defconfdet()
    End Sub

    ''' <summary>
    ''' Order matters here. Validation stops at the first bad field. The questions-per-exam box is
    ''' then recomputed and overwritten, so the NofQues that gets saved is the derived value, not
    ''' the typed one. Only after that is the row written and frmmode opened.
    ''' </summary>
    Private Sub butok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butok.Click
        If validate_data() = False Then Exit Sub
        validate_noofquesperexam()
        save_adminconf()
        Dim frm As New frmmode
        frm.Show()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Turns each check box into a Boolean, then writes all editable fields back to the row with
    ''' Index 1 in a single UPDATE.
    ''' </summary>
    Private Sub save_adminconf()
        Dim bookmarkdef, pausedef, lm, em, prev, rev As Boolean
        lm = IIf(chklearnmode.CheckState = CheckState.Checked, True, False)
        em = IIf(chkexammode.CheckState = CheckState.Checked, True, False)
        prev = IIf(chkprev.CheckState = CheckState.Checked, True, False)
        rev = IIf(chkreview.CheckState = CheckState.Checked, True, False)
        bookmarkdef = IIf(chkbookmarkallowed.CheckState = CheckState.Checked, True, False)
        pausedef = IIf(chkpausetimer.CheckState = CheckState.Checked, True, False)
        ' Val reads the leading number in each box, so "45" becomes 45 and an empty box becomes 0.
        ' The exam name goes in through the ? placeholder. OleDb binds parameters by position, so
        ' the "@ExamName" name below has no effect on the binding.
        Dim cmd As New OleDbCommand("UPDATE AdminConfig SET ExamName=?, NofQues=" & Val(txtnoofqusperexam.Text) & ", Passpercentage=" & Val(txtpasspercentage.Text) & ", MaxScore=" & Val(txtmaxscore.Text) & ", MaxTime=" & Val(txtmaxtime.Text) & ",BeginScore=" & Val(txtbegscore.Text) & ", IntScore=" & Val(txtintscore.Text) & ",ExpScore=" & Val(txtexpscore.Text) & ",Exams=" & Val(txtnoofexams.Text) & ",LearnMode=" & lm & ", ExamMode=" & em & ", Previous=" & prev & ", Review=" & rev & ",BookmarkDef=" & bookmarkdef & ",Pausetimerdef=" & pausedef & " where [Index]=1 ", con)
        cmd.Parameters.AddWithValue("@ExamName", txtexamname.Text)
        cmd.ExecuteNonQuery()
        MsgBox("Configuration Updated Successfully", , "Update")

    End Sub
    ''' <summary>
    ''' Checks the fields in a fixed order and reports only the first failure. It shows a message,
    ''' clears the box when the value was out of range, focuses it and returns False. The upper
    ''' bound for the number of exams is ExamsDef from whichever AdminDef row the reader returns
    ''' first. For example, with ExamsDef 5, entering 6 fails and 5 passes.
    ''' </summary>
    Private Function validate_data() As Boolean
        Dim cmd As New OleDbCommand("select ExamsDef,NofQuesDef from AdminDef", con)
        Dim rdr As OleDbDataReader = cmd.ExecuteReader()
        rdr.Read()
        Dim f As Boolean = True
        If txtexamname.Text = "" Then
            MsgBox("Please enter a exam name", MsgBoxStyle.Information, "Exam Name")
            f = False
            txtexamname.Focus()
        ElseIf txtnoofexams.Text = "" Then
            MsgBox("Please Enter the Number of Exams", MsgBoxStyle.Information, "Exams")
            f = False
            txtnoofexams.Text = ""
            txtnoofexams.Focus()
        ElseIf Val(txtnoofexams.Text) = 0 Then
            MsgBox("Number of exams can't be zero", MsgBoxStyle.Information, "Exams")
            f = False
            txtnoofexams.Text = ""
            txtnoofexams.Focus()
        ElseIf Val(txtnoofexams.Text) > rdr(0) Then
            MsgBox("Number of exams should be less than the default number of exams", MsgBoxStyle.Information, "Exams")
            f = False
            txtnoofexams.Text = ""
            txtnoofexams.Focus()
        ElseIf txtnoofqusperexam.Text = "" Then
            MsgBox("Please Enter the Number of Questions", MsgBoxStyle.Information, "Exam Questions")
            f = False
            txtnoofqusperexam.Focus()
        ElseIf Val(txtnoofqusperexam.Text) = 0 Then
            MsgBox("NUmber of questions per exams cannot be zero", MsgBoxStyle.Information, "Exam Questions")
            f = False
            txtnoofqusperexam.Text = ""
            txtnoofqusperexam.Focus()
        ElseIf txtpasspercentage.Text = "" Then
            MsgBox("Please Enter the Pass score", MsgBoxStyle.Information, "Pass Score")
            f = False
            txtpasspercentage.Focus()
        ElseIf Val(txtpasspercentage.Text) > 100 Then
            MsgBox("Pass Percentage should be Less than or Equal to 100", MsgBoxStyle.Information, "Pass Percentage")
            f = False
            txtpasspercentage.Text = ""
            txtpasspercentage.Focus()
        ElseIf Val(txtpasspercentage.Text) = 0 Then
            MsgBox("Pass Percentage cannot be zero", MsgBoxStyle.Information, "Pass Percentage")
            f = False
            txtpasspercentage.Text = ""
            txtpasspercentage.Focus()
        ElseIf txtmaxscore.Text = "" Then
            MsgBox("Please Enter the Maximum score", MsgBoxStyle.Information, "Maximim Score")
            f = False
            txtmaxscore.Focus()
        ElseIf Val(txtmaxscore.Text) = 0 Then
            MsgBox("Maximum score cannot be zero", MsgBoxStyle.Information, "Maximim Score")
            txtmaxscore.Text = ""
            f = False
            txtmaxscore.Focus()
        ElseIf Val(txtmaxscore.Text) > 1000 Then
            MsgBox("Maximum score cannot be greater than 1000", MsgBoxStyle.Information, "Maximim Score")
            f = False
            txtmaxscore.Text = ""
            txtmaxscore.Focus()
        ElseIf txtmaxtime.Text = "" Then
            MsgBox("Please Enter the Maximum time", MsgBoxStyle.Information, "Exam Time")
            f = False
            txtmaxtime.Focus()
        ElseIf Val(txtmaxtime.Text) > 999 Then
            MsgBox("Please Specify the Time Less than 1000 Minutes", MsgBoxStyle.Information, "Exam Time")
            f = False
            txtmaxtime.Text = ""
            txtmaxtime.Focus()
        ElseIf txtmaxtime.Text <= 0 Then
            MsgBox("Maximum time cannot be less than or equal to zero", MsgBoxStyle.Information, "Exam Time")
            f = False
            txtmaxtime.Text = ""
            txtmaxtime.Focus()
        ElseIf txtbegscore.Text = "" Then
            MsgBox("Please enter beginner score", MsgBoxStyle.Information, "Beginner Score")
            f = False
            txtbegscore.Focus()
        ElseIf Val(txtbegscore.Text) = 0 Then
            MsgBox("Beginner score cannot be zero")
            f = False
            txtbegscore.Text = ""
            txtbegscore.Focus()
        ElseIf txtintscore.Text = "" Then
            MsgBox("Please enter Intermediate score", MsgBoxStyle.Information, "Intermediate Score")
            f = False
            txtintscore.Focus()
        ElseIf Val(txtintscore.Text) = 0 Then
            MsgBox("Intermediate score cannot be zero", vbInformation, "Intermediate Score")
            f = False
            txtintscore.Text = ""
            txtintscore.Focus()
        ElseIf txtexpscore.Text = "" Then
            MsgBox("Please enter Expert score", MsgBoxStyle.Information, "Expert Score")
            f = False
            txtexpscore.Focus()
        ElseIf Val(txtexpscore.Text) = 0 Then
            MsgBox("Expert score cannot be zero", vbInformation, "Expert Score")
            f = False
            txtexpscore.Text = ""
            txtexpscore.Focus()
        End If
        ' There are no early exits above, so the reader is closed on every path before the result
        ' is returned.
        rdr.Close()
        Return f
    End Function

    ''' <summary>
    ''' Lets digits and control keys such as Backspace through and swallows any other key by setting
    ''' Handled. The same pattern guards each numeric box below.
    ''' </summary>
    Private Sub txtnoofexams_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtnoofexams.KeyPress
        If Char.IsDigit(e.KeyChar) = False And Char.IsControl(e.KeyChar) = False Then
            e.Handled = True
            MsgBox("Please enter valid name")
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Has the same digit-only filter, applied to the questions-per-exam box.
    ''' </summary>
    Private Sub txtnoofqusperexam_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtnoofqusperexam.KeyPress
        If Char.IsDigit(e.KeyChar) = False And Char.IsControl(e.KeyChar) = False Then
            e.Handled = True
            MsgBox("Please enter valid name")
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Has the same digit-only filter, applied to the pass percentage.
    ''' </summary>
    Private Sub txtpasspercentage_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtpasspercentage.KeyPress
        If Char.IsDigit(e.KeyChar) = False And Char.IsControl(e.KeyChar) = False Then
            e.Handled = True
            MsgBox("Please enter valid name")
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Has the same digit-only filter, applied to the maximum time.
    ''' </summary>
    Private Sub txtmaxtime_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtmaxtime.KeyPress
        If Char.IsDigit(e.KeyChar) = False And Char.IsControl(e.KeyChar) = False Then
            e.Handled = True
            MsgBox("Please enter valid name")
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Has the same digit-only filter, applied to the maximum score.
    ''' </summary>
    Private Sub txtmaxscore_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtmaxscore.KeyPress
        If Char.IsDigit(e.KeyChar) = False And Char.IsControl(e.KeyChar) = False Then
            e.Handled = True
            MsgBox("Please enter valid name")
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Has the same digit-only filter, applied to the beginner score.
    ''' </summary>
    Private Sub txtbegscore_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtbegscore.KeyPress
        If Char.IsDigit(e.KeyChar) = False And Char.IsControl(e.KeyChar) = False Then
            e.Handled = True
            MsgBox("Please enter valid name")
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Has the same digit-only filter, applied to the intermediate score.
    ''' </summary>
    Private Sub txtintscore_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtintscore.KeyPress
        If Char.IsDigit(e.KeyChar) = False And Char.IsControl(e.KeyChar) = False Then
            e.Handled = True
            MsgBox("Please enter valid name")
            Exit Sub
        End If
    End Sub


    ''' <summary>
    ''' Has the same digit-only filter, applied to the expert score.
    ''' </summary>
    Private Sub txtexpscore_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtexpscore.KeyPress
        If Char.IsDigit(e.KeyChar) = False And Char.IsControl(e.KeyChar) = False Then
            e.Handled = True
            MsgBox("Please enter valid name")
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Replaces whatever the user typed as soon as focus leaves the box, so the box always shows
    ''' the value derived from the question bank.
    ''' </summary>
    Private Sub txtnoofqusperexam_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtnoofqusperexam.Leave
        validate_noofquesperexam()

    End Sub
    ''' <summary>
    ''' Spreads the question bank across the exams so that exams times questions per exam never
    ''' exceeds the count. The count is divided by the number of exams, rounded, and lowered by one
    ''' if the product overshoots. For example, 50 questions over 3 exams gives 16.67, which rounds
    ''' to 17. Since 17×3=51 is greater than 50, the result becomes 16.
    ''' </summary>
    Private Sub validate_noofquesperexam()

        Dim cmd As New OleDbCommand("select count(*) from questions", con)
        Dim rdr As OleDbDataReader = cmd.ExecuteReader()
        rdr.Read()
        ' The count is held as Int16, and so is every derived value below.
        Dim cnt As Int16 = rdr(0)
        Dim val As Int16
        Dim valexam As Int16

        Try
            ' Dividing by the text converts it to Double. Math.Round uses banker's rounding, so
            ' with 50 questions over 4 exams, 12.5 becomes 12, and 12×4=48 is kept.
            valexam = Math.Round(cnt / txtnoofexams.Text)
            val = txtnoofexams.Text
            ' Rounding up can overshoot by at most one per exam. A single decrement is therefore
            ' enough to bring the product back within the count.
            If (valexam * val) > cnt Then
                valexam -= 1
            End If
            txtnoofqusperexam.Text = valexam
        Catch ex As Exception

        End Try
        ' The reader is closed after the Try block, so it is released even when the calculation
        ' fails.
        rdr.Close()
    End Sub
    ''' <summary>
    ''' When the user closes the window, frmmode is opened and this form is disposed. e.Cancel is
    ''' assigned back its own original value, so the close itself goes ahead unchanged.
    ''' </summary>
    Private Sub frmexamconf_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim CloseMe As Boolean = e.Cancel
        Dim eCheck = e.CloseReason
        If (eCheck = CloseReason.UserClosing) Then
            Dim frm As New frmmode
            frm.Show()
            Me.Dispose()
            e.Cancel = CloseMe

        End If
    End Sub
End Class
