' Edits the exam configuration kept in the AdminConfig row with Index 1, using OleDb commands on
' the shared connection con, which must already be open. On load the form copies that row into its
' text boxes and check boxes. The Show Defaults button loads the AdminDef values into the same
' controls without saving them. OK runs validate_data, then validate_noofquesperexam, then
' save_adminconf, then opens frmmode and disposes the form; a user close also opens frmmode. Each
' method closes its reader before the next command runs on con.
Imports System.Data.OleDb
Public Class frmexamconf

    ''' <summary>
    ''' Cancel only calls Close; whether the mode screen appears next is decided in
    ''' frmexamconf_FormClosing.
    ''' </summary>
    Private Sub butcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butcancel.Click
        Close()
    End Sub

    Private Sub getconn()

    End Sub

    Private Sub frmexamconf_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        disp_adminconf_det()
        ' Puts the caret at the start of the exam name text.
        txtexamname.SelectionStart = 0
    End Sub

    ''' <summary>
    ''' Copies the AdminConfig row with Index 1 into the controls; admin_defconfdet mirrors it for
    ''' AdminDef, and both must keep their column-to-control mapping in step with save_adminconf.
    ''' </summary>
    Private Sub disp_adminconf_det()
        Dim cmd As New OleDbCommand("SELECT ExamName,Etype,NofQues,PassPercentage,MaxScore,MaxTime,LearnMode,ExamMode,SimulatorMode,BeginScore,IntScore,ExpScore,Previous,Review,Exams,ExamNum,BookmarkDef,Pausetimerdef FROM AdminConfig where Index = 1 ", con)
        Dim d As OleDbDataReader = cmd.ExecuteReader
        With d
            ' With no matching row, the controls keep the values set in the designer.
            If .HasRows Then
                d.Read()
                txtexamname.Text = d("ExamName")
                txtnoofexams.Text = d("Exams")
                txtnoofqusperexam.Text = d("NofQues")
                txtpasspercentage.Text = d("PassPercentage")
                txtmaxtime.Text = d("MaxTime")
                txtmaxscore.Text = d("MaxScore")
                txtbegscore.Text = d("BeginScore")
                txtintscore.Text = d("IntScore")
                txtexpscore.Text = d("ExpScore")
                ' Each check box is set in both branches, so a state left by an earlier Show
                ' Defaults click is always overwritten.
                If d("LearnMode") = True Then
                    chklearnmode.CheckState = CheckState.Checked
                Else : chklearnmode.CheckState = CheckState.Unchecked
                End If
                If d("ExamMode") = True Then
                    chkexammode.CheckState = CheckState.Checked
                Else : chkexammode.CheckState = CheckState.Unchecked
                End If
                If d("Previous") = True Then
                    chkprev.CheckState = CheckState.Checked
                Else : chkprev.CheckState = CheckState.Unchecked
                End If
                If d("Review") = True Then
                    chkreview.CheckState = CheckState.Checked
                Else : chkreview.CheckState = CheckState.Unchecked
                End If
                If d("BookmarkDef") = True Then
                    chkbookmarkallowed.CheckState = CheckState.Checked
                Else : chkbookmarkallowed.CheckState = CheckState.Unchecked
                End If
                If d("Pausetimerdef") = True Then
                    chkpausetimer.CheckState = CheckState.Checked
                Else : chkpausetimer.CheckState = CheckState.Unchecked
                End If
            End If
        End With
        d.Close()
    End Sub

    ''' <summary>
    ''' Overwrites whatever the user typed with the AdminDef defaults; nothing is written until OK
    ''' is pressed.
    ''' </summary>
    Private Sub admin_defconfdet()
        Dim cmd As New OleDbCommand("SELECT ExamNameDef,EtypeDef,NofQuesDef,PassPercentageDef,MaxScoreDef,MaxTimeDef,LearnModeDef,ExamModeDef,SimulatorModeDef,BeginScoreDef,IntScoreDef,ExpScoreDef,PreviousDef,ReviewDef,ExamsDef,ExamNum,BookmarkDef,Pausetimerdef FROM AdminDef where Index = 1 ", con)
        Dim d As OleDbDataReader = cmd.ExecuteReader
        With d
            If .HasRows Then
                d.Read()
                txtexamname.Text = d("ExamNameDef")
                txtnoofexams.Text = d("ExamsDef")
                txtnoofqusperexam.Text = d("NofQuesDef")
                txtpasspercentage.Text = d("PassPercentageDef")
                txtmaxtime.Text = d("MaxTimeDef")
                txtmaxscore.Text = d("MaxScoredef")
                txtbegscore.Text = d("BeginScoreDef")
                txtintscore.Text = d("IntScoreDef")
                txtexpscore.Text = d("ExpScoreDef")
                If d("LearnModeDef") = True Then
                    chklearnmode.CheckState = CheckState.Checked
                Else : chklearnmode.CheckState = CheckState.Unchecked
                End If
                If d("ExamModeDef") = True Then
                    chkexammode.CheckState = CheckState.Checked
                Else : chkexammode.CheckState = CheckState.Unchecked
                End If
                If d("PreviousDef") = True Then
                    chkprev.CheckState = CheckState.Checked
                Else : chkprev.CheckState = CheckState.Unchecked
                End If
                If d("ReviewDef") = True Then
                    chkreview.CheckState = CheckState.Checked
                Else : chkreview.CheckState = CheckState.Unchecked
                End If
                ' These two columns have the same names in AdminDef and AdminConfig, so each query
                ' reads them from its own table.
                If d("BookmarkDef") = True Then
                    chkbookmarkallowed.CheckState = CheckState.Checked
                Else : chkbookmarkallowed.CheckState = CheckState.Unchecked
                End If
                If d("Pausetimerdef") = True Then
                    chkpausetimer.CheckState = CheckState.Checked
                Else : chkpausetimer.CheckState = CheckState.Unchecked
                End If
            End If
        End With
        d.Close()
    End Sub

    Private Sub butshowdef_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butshowdef.Click
        admin_defconfdet()
    End Sub

    Private Sub butok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butok.Click
        ' validate_data shows at most one message and stops the save when any field fails.
        If validate_data() = False Then Exit Sub
        ' Runs after validation and rewrites txtnoofexams, so the Exams value saved is the one
        ' computed from the question count, not the one typed.
        validate_noofquesperexam()
        save_adminconf()
        Dim frmmod As New frmmode
        frmmod.Show()
        Dispose()
    End Sub

    ''' <summary>
    ''' Writes the form back to the AdminConfig row with Index 1.
    ''' </summary>
    Private Sub save_adminconf()
        Dim blnbookmark, blnprevious, blnreview, blnpausetimer, learnmod, examm As Boolean
        ' IIf returns an Object; it is narrowed to Boolean here.
        learnmod = IIf(chklearnmode.CheckState = CheckState.Checked, True, False)
        examm = IIf(chkexammode.CheckState = CheckState.Checked, True, False)
        blnprevious = IIf(chkprev.CheckState = CheckState.Checked, True, False)
        blnreview = IIf(chkreview.CheckState = CheckState.Checked, True, False)
        blnbookmark = IIf(chkbookmarkallowed.CheckState = CheckState.Checked, True, False)
        blnpausetimer = IIf(chkpausetimer.CheckState = CheckState.Checked, True, False)
        ' Numbers go into the SQL through Val, so "12abc" is stored as 12 and an empty box as 0;
        ' the Booleans are concatenated as the words True or False.
        Dim cmd As New OleDbCommand("UPDATE AdminConfig SET ExamName=?, NofQues=" & Val(txtnoofqusperexam.Text) & ", Passpercentage=" & Val(txtpasspercentage.Text) & ", MaxScore=" & Val(txtmaxscore.Text) & ", MaxTime=" & Val(txtmaxtime.Text) & ",BeginScore=" & Val(txtbegscore.Text) & ", IntScore=" & Val(txtintscore.Text) & ",ExpScore=" & Val(txtexpscore.Text) & ",Exams=" & Val(txtnoofexams.Text) & ",LearnMode=" & learnmod & ", ExamMode=" & examm & ", Previous=" & blnprevious & ", Review=" & blnreview & ",BookmarkDef=" & blnbookmark & ",Pausetimerdef=" & blnpausetimer & " where [Index]=1 ", con)
        ' OleDb parameters are positional, so this value fills the only ? in the statement, the
        ' one for ExamName.
        cmd.Parameters.AddWithValue("?", txtexamname.Text)
        cmd.ExecuteNonQuery()
        MsgBox("Configuration Updated Successfully", MsgBoxStyle.OkOnly, "Update")
    End Sub

    'gets the total question from question table
    Private Function functionto_rettotalques() As Short
        ' Counts every row in questions, with no filter.
        Dim cmd As New OleDbCommand("select count(*) from questions", con)
        Dim d As OleDbDataReader = cmd.ExecuteReader
        d.Read()
        ' The count is held in a Short, so a count above 32767 fails to convert and throws.
        Dim totques As Short = d(0)
        d.Close()
        functionto_rettotalques = totques
    End Function

    'validates user data
    Private Function validate_data() As Boolean
        ' The total is fetched first, and its reader is closed before the AdminDef reader opens on
        ' the same connection.
        Dim totques As Integer = functionto_rettotalques()
        ' There is no WHERE clause, so the first row returned is used; AdminDef must have a row,
        ' or reading d(1) fails because Read found nothing.
        Dim cmd As New OleDbCommand("select ExamsDef,NofQuesDef from AdminDef", con)
        Dim d As OleDbDataReader = cmd.ExecuteReader
        d.Read()
        Dim intquesperexamdef As Short = (d(1))
        ' Starts at True; the first failing check in the chain below sets False, shows its message
        ' and moves focus, and later checks are skipped.
        validate_data = True
        If txtexamname.Text = "" Then
            MsgBox("Please enter a exam name", MsgBoxStyle.Information, "Exam Name")
            validate_data = False
            txtexamname.Focus()
        ElseIf txtnoofexams.Text = "" Then
            MsgBox("Please Enter the Number of Exams", MsgBoxStyle.Information, "Exams")
            validate_data = False
            txtnoofexams.Text = ""
            txtnoofexams.Focus()
        ElseIf Val(txtnoofexams.Text) = 0 Then
            MsgBox("Number of Exams cannot be zero", MsgBoxStyle.Information, "Exams")
            validate_data = False
            txtnoofexams.Text = ""
            txtnoofexams.Focus()
        ElseIf Val(txtnoofexams.Text) > d(0) Then
            MsgBox("Number of exams should be less than the default number of exams", MsgBoxStyle.Information, "Exams")
            validate_data = False
            txtnoofexams.Text = ""
            txtnoofexams.Focus()
        ElseIf txtnoofqusperexam.Text = "" Then
            MsgBox("Please Enter the questions per exams", MsgBoxStyle.Information, "Exam Questions")
            validate_data = False
            txtnoofqusperexam.Focus()
        ElseIf Val(txtnoofqusperexam.Text) = 0 Then
            MsgBox("Number of questions per exams cannot be zero", MsgBoxStyle.Information, "Exam Questions")
            validate_data = False
            txtnoofqusperexam.Text = ""
            txtnoofqusperexam.Focus()
        ElseIf Val(txtnoofqusperexam.Text) > totques Then
            MsgBox("Number of questions per exam cannot be greater than total question", MsgBoxStyle.Information, "Exam Questions")
            validate_data = False
            txtnoofqusperexam.Focus()
        ElseIf txtpasspercentage.Text = "" Then
            MsgBox("Please Enter the Pass score", MsgBoxStyle.Information, "Pass Score")
            validate_data = False
            txtpasspercentage.Focus()
        ElseIf Val(txtpasspercentage.Text) > 100 Then
            MsgBox("Pass Percentage should be Less than or Equal to 100", MsgBoxStyle.Information, "Pass Percentage")
            validate_data = False
            txtpasspercentage.Text = ""
            txtpasspercentage.Focus()
        ElseIf Val(txtpasspercentage.Text) = 0 Then
            MsgBox("Pass Percentage cannot be zero", MsgBoxStyle.Information, "Pass Percentage")
            validate_data = False
            txtpasspercentage.Text = ""
            txtpasspercentage.Focus()
        ElseIf txtmaxscore.Text = "" Then
            MsgBox("Please Enter the Maximum score", MsgBoxStyle.Information, "Maximim Score")
            validate_data = False
            txtmaxscore.Focus()
        ElseIf Val(txtmaxscore.Text) = 0 Then
            MsgBox("Maximum score cannot be zero", MsgBoxStyle.Information, "Maximim Score")
            txtmaxscore.Text = ""
            validate_data = False
            txtmaxscore.Focus()
        ElseIf Val(txtmaxscore.Text) > 1000 Then
            MsgBox("Maximum score cannot be greater than 1000", MsgBoxStyle.Information, "Maximim Score")
            validate_data = False
            txtmaxscore.Text = ""
            txtmaxscore.Focus()
        ElseIf txtmaxtime.Text = "" Then
            MsgBox("Please Enter the Maximum time", MsgBoxStyle.Information, "Exam Time")
            validate_data = False
            txtmaxtime.Focus()
        ElseIf Val(txtmaxtime.Text) > 999 Then
            MsgBox("Please Specify the Time Less than 1000 Minutes", MsgBoxStyle.Information, "Exam Time")
            validate_data = False
            txtmaxtime.Text = ""
            txtmaxtime.Focus()
        ElseIf txtmaxtime.Text <= 0 Then
            MsgBox("Maximum time cannot be less than or equal to zero", MsgBoxStyle.Information, "Exam Time")
            validate_data = False
            txtmaxtime.Text = ""
            txtmaxtime.Focus()
        ElseIf txtbegscore.Text = "" Then
            MsgBox("Please enter beginner score", MsgBoxStyle.Information, "Beginner Score")
            validate_data = False
            txtbegscore.Focus()
        ElseIf Val(txtbegscore.Text) = 0 Then
            MsgBox("Beginner score cannot be zero", MsgBoxStyle.Information, "Beginner Score")
            validate_data = False
            txtbegscore.Text = ""
            txtbegscore.Focus()
        ElseIf txtintscore.Text = "" Then
            MsgBox("Please enter Intermediate score", MsgBoxStyle.Information, "Intermediate Score")
            validate_data = False
            txtintscore.Focus()
        ElseIf Val(txtintscore.Text) = 0 Then
            MsgBox("Intermediate score cannot be zero", MsgBoxStyle.Information, "Intermediate Score")
            validate_data = False
            txtintscore.Text = ""
            txtintscore.Focus()
        ElseIf txtexpscore.Text = "" Then
            MsgBox("Please enter Expert score", MsgBoxStyle.Information, "Expert Score")
            validate_data = False
            txtexpscore.Focus()
        ElseIf Val(txtexpscore.Text) = 0 Then
            MsgBox("Expert score cannot be zero", MsgBoxStyle.Information, "Expert Score")
            validate_data = False
            txtexpscore.Text = ""
            txtexpscore.Focus()
        End If
        ' No branch returns early, so the reader is closed on every path.
        d.Close()
    End Function

    ''' <summary>
    ''' This handler is empty, so this box takes any character, and bad text surfaces only through
    ''' Val in validate_data.
    ''' </summary>
    Private Sub txtnoofexams_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtnoofexams.KeyPress
    End Sub

    ''' <summary>
    ''' Digits and control keys such as Backspace pass; any other key is swallowed and a message is
    ''' shown.
    ''' </summary>
    Private Sub txtnoofqusperexam_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtnoofqusperexam.KeyPress
        If Char.IsDigit(e.KeyChar) = False And Char.IsControl(e.KeyChar) = False Then
            e.Handled = True
            MsgBox("Please enter valid number")
        End If
    End Sub

    Private Sub txtpasspercentage_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtpasspercentage.KeyPress
        If Char.IsDigit(e.KeyChar) = False And Char.IsControl(e.KeyChar) = False Then
            e.Handled = True
            MsgBox("Please enter valid digit")
        End If
    End Sub

    Private Sub txtmaxtime_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtmaxtime.KeyPress
        If Char.IsDigit(e.KeyChar) = False And Char.IsControl(e.KeyChar) = False Then
            e.Handled = True
            MsgBox("Please enter valid digit")
        End If
    End Sub

    Private Sub txtmaxscore_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtmaxscore.KeyPress
        If Char.IsDigit(e.KeyChar) = False And Char.IsControl(e.KeyChar) = False Then
            e.Handled = True
            MsgBox("Please enter valid digit")
        End If
    End Sub

    Private Sub txtbegscore_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtbegscore.KeyPress
    End Sub

    Private Sub txtintscore_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtintscore.KeyPress
    End Sub

    Private Sub txtexpscore_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtexpscore.KeyPress
    End Sub

    'automatically fills out the number of exams as the number of questions per exam changed.
    Private Sub txtnoofqusperexam_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtnoofqusperexam.Leave
        If txtnoofqusperexam.Text <> "" Then
            validate_noofquesperexam()
        End If
    End Sub

    ''' <summary>
    ''' Sets txtnoofexams to the number of whole exams the question bank can fill at the current
    ''' questions-per-exam value, or clears that box if it asks for more questions than exist.
    ''' </summary>
    Private Sub validate_noofquesperexam()
        Dim intnoofexams As Short
        Dim totques As Integer = functionto_rettotalques()
        ' Unlike validate_data, this only clears the box and returns nothing, so callers continue
        ' regardless.
        If Val(txtnoofqusperexam.Text) > totques Then
            MsgBox("Number of questions per exam cannot be greater than total question", MsgBoxStyle.Information, "Exam Questions")
            txtnoofqusperexam.Text = ""
            txtnoofqusperexam.Focus()
        Else
            Dim cmd As New OleDbCommand("select count(*) from questions", con)
            Dim d As OleDbDataReader = cmd.ExecuteReader
            d.Read()
            Dim totquesdb As Short = d(0)
            d.Close()
            ' AdminDef must have a row here as well; the value read from it is not used in the
            ' calculation.
            cmd = New OleDbCommand("select ExamsDef,NofQuesDef from AdminDef", con)
            d = cmd.ExecuteReader
            d.Read()
            Dim intquesperexamdef As Integer = d(1)
            ' This conversion sits outside the Try, so it needs digit-only text that fits in a
            ' Short.
            Dim intquesperexam As Short = CShort(txtnoofqusperexam.Text)
            Try
                ' Double division, then CShort rounding to nearest: with 55 questions and 20 per
                ' exam, 2.75 becomes 3; with 50 and 15, 3.33 becomes 3. A value of 0 gives
                ' Infinity, the conversion overflows, the empty Catch swallows it, and
                ' txtnoofexams is left unchanged.
                intnoofexams = CShort(totquesdb / CShort(txtnoofqusperexam.Text))
                ' Rounding can only overshoot by one, and an overshoot makes the product exceed
                ' the total: 3 × 20 = 60 > 55 gives 2. The result is therefore always the
                ' whole-number quotient of total divided by questions per exam.
                If intnoofexams * intquesperexam > totquesdb Then
                    intnoofexams = intnoofexams - 1
                End If
                txtnoofexams.Text = intnoofexams
            Catch ex As Exception
            End Try
            ' Placed after the Try, so the AdminDef reader is closed even when the calculation
            ' fails.
            d.Close()
        End If
    End Sub

    Private Sub frmexamconf_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Mono raises this also when OK disposes the dialog; OK has opened the mode screen already.
        If IsDisposed Then Exit Sub
        ' The incoming cancel flag is saved before Dispose runs and written back afterwards, so
        ' the event ends with the value it arrived with.
        Dim cancel As Boolean = e.Cancel
        Select Case e.CloseReason
            ' Only a user-initiated close opens the mode screen; closes for any other reason leave
            ' without opening it.
            Case CloseReason.UserClosing
                Dim frmmode1 As New frmmode
                frmmode1.Show()
                ' Disposes the form here instead of letting the close finish, so a later
                ' FormClosing stops at the IsDisposed check.
                Dispose()
                e.Cancel = cancel
        End Select
    End Sub
End Class
