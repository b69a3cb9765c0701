' Lets the user pick learn mode, exam mode, exam configuration or saved results, using settings
' read from the AdminConfig table over the shared OleDb connection con. On load it reads which
' modes are allowed and how many exams exist, builds one radio button per exam plus Final,
' Bookmarked and Incorrect choices and matching exam-menu items, then enables or disables them by
' mode and by the multi-user globals. Next, or a menu item routed through it, copies exam settings
' into globals and then opens the settings form or clears QuestIds and AnsIds, loads the chosen
' question range and shows frmexam. Closing by the user and the exit menu also post a product id
' and host name to a registration page and ignore any failure.
Imports System.Data.OleDb
Imports System.Net
Public Class frmmode
    ''' <summary>
    ''' Count of numbered exams, from AdminConfig.Exams; it sizes rdoexam and bounds the exam loops.
    ''' In the exam menu, items 0 to noofexams-1 are the exams, noofexams is Final Exam, noofexams+1
    ''' is Bookmarked and noofexams+2 is Incorrect.
    ''' </summary>
    Private noofexams As Integer
    ''' <summary>
    ''' Built at run time by createradiobut_forexams; only indices 0 to noofexams-1 are filled and
    ''' used by the loops.
    ''' </summary>
    Private rdoexam() As RadioButton
    ''' <summary>
    ''' Created in code and stacked below the last exam button; the bookmark and incorrect-question
    ''' choices and their Clear buttons follow beneath it.
    ''' </summary>
    Private rdofinalexam As RadioButton
    Private rdobookmarkexam As RadioButton
    Private rdoincorquesexam As RadioButton
    Private butclearbookmark As Button
    Private butclearincorrect As Button
    ''' <summary>
    ''' Every query here runs on con, so the connection must already be open when the form loads.
    ''' </summary>
    Private Sub frmmode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        getconn()
        fetch_admindet()
        ' Resets the exam flag; only a successful exam-mode Next sets it to True again.
        gblnExamMode = False
        fetchexamname()
    End Sub
    Private Sub fetchexamname()
        ' Takes the first AdminConfig row with no Index filter; with no rows the group caption
        ' keeps its designer text.
        Dim cmdsel As New OleDbCommand("SELECT ExamName,ExamNum FROM AdminConfig ", con)
        Dim drtemp As OleDbDataReader
        drtemp = cmdsel.ExecuteReader
        If drtemp.HasRows Then
            drtemp.Read()
            grpmode.Text = drtemp(0) & " Practice Tests"


        End If
        drtemp.Close()
    End Sub
    Private Sub getconn()
    End Sub


    Private Sub butback_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Reads the row with Index 1 and uses its columns by position: 1 is LearnMode, 2 is ExamMode
    ''' and 4 is Exams.
    ''' </summary>
    Private Sub fetch_admindet()
        Dim cmdsel1 As OleDbCommand
        cmdsel1 = New OleDbCommand("SELECT Etype,LearnMode,ExamMode,SimulatorMode,Exams FROM AdminConfig where [Index] = 1 ", con)

        Dim drtemp1 As OleDbDataReader
        drtemp1 = cmdsel1.ExecuteReader
        drtemp1.Read()
        ' A zero LearnMode forces exam mode. If both flags are zero, this block checks exam mode
        ' and the next block then checks learn mode, so learn ends up checked while both radios
        ' are disabled.
        If drtemp1(1) = 0 Then
            rdolearnmode.Enabled = False
            mnulearnmode.Enabled = False
            rdoexammode.Checked = True
        End If
        If drtemp1(2) = 0 Then
            rdoexammode.Enabled = False
            mnuexammode.Enabled = False
            rdolearnmode.Checked = True
        End If
        ' Must be set before createradiobut_forexams, which sizes the array and lays out the
        ' buttons from it.
        noofexams = drtemp1(4)
        drtemp1.Close()
        createradiobut_forexams()
        ' With exam mode off, the numbered and final exam choices are greyed out right after they
        ' are created.
        If rdoexammode.Enabled = False Then
            For cnt As Integer = 0 To noofexams - 1
                rdoexam(cnt).Enabled = False
            Next
            rdofinalexam.Enabled = False
        End If
        ' enadisa_examsinlearnmode tests gblnmuser again, so from here it always takes its
        ' single-user branch.
        If gblnmuser = True Then
            check_multiusercond()
        Else
            enadisa_examsinlearnmode()
        End If
    End Sub
    ''' <summary>
    ''' Applies the multi-user restrictions held in globals: learn mode off, final exam only, exam
    ''' configuration off and saved results off. It also sets exam enabling from whichever mode
    ''' radio is checked.
    ''' </summary>
    Private Sub check_multiusercond()
        If gblndislmode = True Then
            rdolearnmode.Enabled = False
            mnulearnmode.Enabled = False
        End If
        Dim i As Integer
        ' Final-exam-only relies on the menu order built in createradiobut_forexams. With
        ' noofexams = 3, items 0 to 2 are disabled and item 3 (Final Exam) is enabled, while items
        ' 4 and 5 are left as they were.
        If gblnenafexam = True Then
            For i = 0 To noofexams - 1
                rdoexam(i).Enabled = False
            Next
            rdofinalexam.Enabled = True
            rdofinalexam.Checked = True
            For i = 0 To noofexams
                If i = noofexams Then
                    mnuexammode.DropDownItems(i).Enabled = True
                Else
                    mnuexammode.DropDownItems(i).Enabled = False
                End If
            Next
        ElseIf rdolearnmode.Checked = True Then
            For i = 0 To noofexams - 1
                rdoexam(i).Enabled = False
            Next
            rdofinalexam.Enabled = False
            rdoexam(0).Checked = True
        ElseIf rdoexammode.Checked = True Then
            For i = 0 To noofexams - 1
                rdoexam(i).Enabled = True
            Next
            rdofinalexam.Enabled = True
            rdoexam(0).Checked = True
        End If
        If gblndisexconf = True Then
            rdoexamconf.Enabled = False
        End If
        If gblndisares = True Then
            rdoprevreport.Enabled = False
            mnumanagesavedres.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Learn mode needs no exam choice, so all exam options and both Clear buttons are disabled.
    ''' Exam1 is checked as the default for a later switch to exam mode.
    ''' </summary>
    Private Sub enadisa_examsinlearnmode()
        ' In multi-user mode the restrictions routine decides instead, and it covers the
        ' learn-mode case itself.
        If gblnmuser = True Then
            check_multiusercond()
        Else
            For cnt As Integer = 0 To noofexams - 1
                rdoexam(cnt).Enabled = False
            Next
            rdofinalexam.Enabled = False
            rdobookmarkexam.Enabled = False
            rdoincorquesexam.Enabled = False
            rdoexam(0).Checked = True
            butclearbookmark.Enabled = False
            butclearincorrect.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Lays out the exam buttons three per row under lblselexam, then builds the extra choices, the
    ''' Clear buttons and the exam menu. Example: i = 4 goes at rdoexam(3).Left + rdoexam(3).Width +
    ''' 75 on the row of rdoexam(3).
    ''' </summary>
    Private Sub createradiobut_forexams()
        Dim i As Integer
        Dim leftpos As Single = lblselexam.Left
        Dim toppos As Single = lblselexam.Top + lblselexam.Height + 10
        ' Upper bound noofexams, so the array has noofexams+1 slots and the top one stays unset.
        ReDim rdoexam(noofexams)
        For i = 0 To noofexams - 1
            rdoexam(i) = New RadioButton
            If i = 0 Then
                rdoexam(i).Left = leftpos
                rdoexam(i).Top = toppos
            ElseIf i Mod 3 = 0 Then
                ' Each index divisible by 3 starts a new row 10 pixels below the button three
                ' places back, which is the first button of the previous row. For example, i = 3
                ' goes under rdoexam(0).
                toppos = rdoexam(i - 3).Top + rdoexam(i - 3).Height + 10
                rdoexam(i).Left = leftpos
                rdoexam(i).Top = toppos
            Else
                ' From i = 10 on, the horizontal gap shrinks from 75 to 67 pixels.
                If i > 9 Then
                    rdoexam(i).Left = rdoexam(i - 1).Left + rdoexam(i - 1).Width + 67
                Else
                    rdoexam(i).Left = rdoexam(i - 1).Left + rdoexam(i - 1).Width + 75
                End If
                rdoexam(i).Top = toppos
            End If
            rdoexam(i).AutoSize = True
            rdoexam(i).BackColor = Color.GhostWhite
            rdoexam(i).ForeColor = Color.FromKnownColor(KnownColor.ControlText)
            rdoexam(i).Font = New Font("Microsoft Sans Serif", 10, FontStyle.Regular)
            ' The caption is 1-based and the name is 0-based, so rdoexam0 shows Exam1.
            ' mnuexam_click finds buttons by caption text, so keep the two formats in step.
            rdoexam(i).Text = "Exam" & CStr(i + 1)
            rdoexam(i).Name = "rdoexam" & CStr(i)
            panelselexam.Controls.Add(rdoexam(i))
        Next
        ' This order is required: each extra control is positioned from the one created just
        ' before it. createrdobut_forfinalexam reads rdoexam(noofexams - 1), so at least one exam
        ' must exist.
        createrdobut_forfinalexam()
        createrdobut_forbookmarkexam()
        createrdobut_forincorrectques()
        create_buttonforbookmarkedquestions()
        create_buttonforincorrectquestions()
        ' The last pass, i = noofexams, adds Final Exam, so each item's index equals its exam
        ' index. The menu's Name is overwritten on every pass, and only the final assignment
        ' remains.
        For i = 0 To noofexams
            If i = noofexams Then

                mnuexammode.DropDownItems.Add("Final Exam")
                mnuexammode.Name = "finalexam"
            Else

                mnuexammode.DropDownItems.Add("Exam" & CStr(i + 1))
                mnuexammode.Name = "exam" & CStr(i + 1)
            End If
            AddHandler mnuexammode.DropDownItems.Item(i).Click, AddressOf mnuexam_click
        Next
        mnuexammode.DropDownItems.Add("Bookmarked Questions only")
        mnuexammode.Name = "bookmarkexam"
        ' The index noofexams+1 matches the item just added only if the menu was empty before;
        ' remove_but clears it before any rebuild.
        AddHandler mnuexammode.DropDownItems.Item(noofexams + 1).Click, AddressOf mnuexam_click
        mnuexammode.DropDownItems.Add("Incorrect questions only")
        mnuexammode.Name = "incorrectexam"
        AddHandler mnuexammode.DropDownItems.Item(noofexams + 2).Click, AddressOf mnuexam_click
    End Sub
    ''' <summary>
    ''' Maps the clicked menu caption to its radio button, then runs the Next handler. Example:
    ''' clicking Exam2 matches at i = 1 and checks rdoexam(1). The non-exam captions match on the
    ''' first pass.
    ''' </summary>
    Private Sub mnuexam_click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Setting Checked in code does not raise Click, so rdoexammode_Click's enabling logic does
        ' not run on this path.
        rdoexammode.Checked = True
        Dim i As Integer
        Dim mnu As ToolStripDropDownItem
        mnu = sender
        For i = 0 To mnuexammode.DropDownItems.Count - 1
            If mnu.Text = "Exam" & CStr(i + 1) Then
                rdoexam(i).Checked = True
                Exit For
            ElseIf mnu.Text = "Final Exam" Then
                rdofinalexam.Checked = True
                Exit For
            ElseIf mnu.Text = "Bookmarked Questions only" Then
                rdobookmarkexam.Checked = True
                Exit For
            ElseIf mnu.Text = "Incorrect questions only" Then
                rdoincorquesexam.Checked = True
                Exit For
            End If
        Next
        ' Goes through the same result-window flags as a real Next click, so the menu does nothing
        ' while those flags are set.
        Me.butnext_Click(butnext, New System.EventArgs)
    End Sub
    Private Sub mnufinaexam_click(ByVal sender As Object, ByVal e As System.EventArgs)
        rdoexammode.Checked = True
        rdofinalexam.Checked = True
    End Sub
    ''' <summary>
    ''' Click runs only on user interaction, so the enabling logic runs only when the user picks
    ''' exam mode.
    ''' </summary>
    Private Sub rdoexammode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoexammode.Click
        If rdoexammode.Checked = True Then
            enablerdobut_inexammode()
        End If
    End Sub
    Private Sub createrdobut_forfinalexam()
        rdofinalexam = New RadioButton
        ' AutoSize is turned on below, so this size is replaced by one fitted to the caption.
        rdofinalexam.Size = New System.Drawing.Size(26, 17)
        rdofinalexam.Top = rdoexam(noofexams - 1).Top + rdoexam(noofexams - 1).Height + 10
        rdofinalexam.Left = rdoexam(0).Left
        rdofinalexam.AutoSize = True
        rdofinalexam.ForeColor = Color.FromKnownColor(KnownColor.ControlText)
        rdofinalexam.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Regular)
        rdofinalexam.Name = "rdofinalexam"
        rdofinalexam.Text = "Final Exam"
        panelselexam.Controls.Add(rdofinalexam)
    End Sub

    Private Sub createrdobut_forbookmarkexam()
        rdobookmarkexam = New RadioButton
        rdobookmarkexam.Size = New System.Drawing.Size(26, 17)
        rdobookmarkexam.Top = rdofinalexam.Top + rdofinalexam.Height + 10
        rdobookmarkexam.Left = rdofinalexam.Left
        rdobookmarkexam.AutoSize = True
        rdobookmarkexam.ForeColor = Color.FromKnownColor(KnownColor.ControlText)
        rdobookmarkexam.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Regular)
        rdobookmarkexam.Name = "rdobookmarkexam"
        rdobookmarkexam.Text = "Bookmarked Questions only"
        panelselexam.Controls.Add(rdobookmarkexam)
    End Sub
    Private Sub createrdobut_forincorrectques()
        rdoincorquesexam = New RadioButton
        rdoincorquesexam.Size = New System.Drawing.Size(26, 17)
        rdoincorquesexam.Top = rdobookmarkexam.Top + rdobookmarkexam.Height + 10
        ' Uses the final exam's Left so all three extra choices share one column.
        rdoincorquesexam.Left = rdofinalexam.Left
        rdoincorquesexam.AutoSize = True
        rdoincorquesexam.ForeColor = Color.FromKnownColor(KnownColor.ControlText)
        rdoincorquesexam.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Regular)
        rdoincorquesexam.Name = "rdoincorrectexam"
        rdoincorquesexam.Text = "Incorrect Questions only"
        panelselexam.Controls.Add(rdoincorquesexam)
    End Sub
    ''' <summary>
    ''' Starts disabled; enablerdobut_inexammode enables it only when BookMarkExam has rows.
    ''' </summary>
    Private Sub create_buttonforbookmarkedquestions()
        butclearbookmark = New Button
        butclearbookmark.Name = "butclearbookmark"
        butclearbookmark.Visible = True
        butclearbookmark.Enabled = False
        butclearbookmark.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Regular)
        butclearbookmark.Size = New Size(40, 27)
        butclearbookmark.BackColor = Color.FromKnownColor(KnownColor.Control)
        butclearbookmark.AutoSize = True
        butclearbookmark.Left = rdobookmarkexam.Left + rdobookmarkexam.Width + 10
        butclearbookmark.Top = rdobookmarkexam.Top
        butclearbookmark.Text = "Clear"
        ToolTip1.SetToolTip(butclearbookmark, "Clears all Bookmarked questions")

        panelselexam.Controls.Add(butclearbookmark)

        ' Wired to MouseDown, so the handler runs on any mouse button press but not on keyboard
        ' activation. VB's relaxed delegate conversion accepts the EventArgs signature.
        AddHandler butclearbookmark.MouseDown, AddressOf butclearbookmark_click

    End Sub
    Private Sub create_buttonforincorrectquestions()
        butclearincorrect = New Button
        butclearincorrect.Name = "butclearincorques"
        butclearincorrect.Visible = True
        butclearincorrect.Enabled = False
        butclearincorrect.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Regular)
        butclearincorrect.Size = New Size(40, 27)
        butclearincorrect.BackColor = Color.FromKnownColor(KnownColor.Control)
        butclearincorrect.AutoSize = True
        ' This button sits 35 pixels right of its radio, against 10 for the bookmark button.
        butclearincorrect.Left = rdoincorquesexam.Left + rdoincorquesexam.Width + 35
        butclearincorrect.Top = rdoincorquesexam.Top
        butclearincorrect.Text = "Clear"
        ToolTip1.SetToolTip(butclearincorrect, "Clears all Incorrect questions")
        panelselexam.Controls.Add(butclearincorrect)

        AddHandler butclearincorrect.MouseDown, AddressOf butclearincorrect_click

    End Sub

    ''' <summary>
    ''' On Yes, every row of BookMarkExam is deleted, and the button is disabled because nothing is
    ''' left to clear.
    ''' </summary>
    Private Sub butclearbookmark_click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim resp As Integer
        resp = MsgBox("Do you want to clear all Bookmarked Questions?", MsgBoxStyle.YesNo)
        If resp = MsgBoxResult.No Then Exit Sub
        Dim cmd As OleDbCommand
        ' Uses Access/Jet syntax, where the star in DELETE * is accepted.
        cmd = New OleDbCommand("delete * from BookMarkExam", con)
        cmd.ExecuteNonQuery()
        butclearbookmark.Enabled = False
    End Sub


    Private Sub butclearincorrect_click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim resp As Integer
        resp = MsgBox("Do you want to clear all Incorrect Questions?", MsgBoxStyle.YesNo)
        If resp = MsgBoxResult.No Then Exit Sub
        Dim cmd As OleDbCommand
        cmd = New OleDbCommand("delete * from incorrectquesexam", con)
        cmd.ExecuteNonQuery()
        butclearincorrect.Enabled = False

    End Sub

    ''' <summary>
    ''' Both counts are queried even when the multi-user branch ignores them. In single-user mode
    ''' all exam choices are enabled and the Clear buttons follow their table counts.
    ''' </summary>
    Private Sub enablerdobut_inexammode()
        Dim i As Integer
        Dim bookmarkques As Integer = fetch_bookmarkedques()
        Dim incorrectques As Integer = fetch_incorrectques()
        If gblnmuser = True Then
            check_multiusercond()
        Else
            For i = 0 To noofexams - 1
                rdoexam(i).Enabled = True
            Next
            ' Makes sure some numbered exam is selected when entering exam mode.
            If rdoexam(0).Checked = False Then
                rdoexam(0).Checked = True
            End If
            rdofinalexam.Enabled = True
            rdobookmarkexam.Enabled = True
            rdoincorquesexam.Enabled = True
            'bookmarkedques
            If bookmarkques = 0 Then
                ' For example, 0 bookmarked rows leaves Clear disabled, and 5 rows enables it.
                butclearbookmark.Enabled = False
            Else
                butclearbookmark.Enabled = True
            End If
            If incorrectques = 0 Then
                butclearincorrect.Enabled = False
            Else
                butclearincorrect.Enabled = True
            End If
        End If

    End Sub

    Private Sub rdolearnmode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdolearnmode.Click
        If rdolearnmode.Checked = True Then
            enadisa_examsinlearnmode()
        End If
    End Sub


    ''' <summary>
    ''' Proceeds only when no results window flag is set. Opening saved results sets gblncandres1
    ''' below, which blocks later Next presses until it is reset.
    ''' </summary>
    Private Sub butnext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butnext.Click
        If gblncandres = False And gblnResOpen = False And gblncandres1 = False Then
            procto_loadnextform()
        End If
    End Sub
    Private Sub procto_loadnextform()
        ' Copies the first AdminConfig row into globals: questions per exam, maximum score equal
        ' to that count, the time limit and the exam code from ExamNum.
        Dim cmdsel As New OleDbCommand("SELECT ExamName,NofQues,MaxTime,BeginScore,IntScore,ExpScore,ExamNum FROM AdminConfig ", con)
        Dim drtemp As OleDbDataReader
        drtemp = cmdsel.ExecuteReader
        If drtemp.HasRows Then
            drtemp.Read()
            gstrExamName = drtemp(0)
            gstrExamName = gstrExamName & " Practice Tests"
            gintExTotQues = drtemp(1)
            gintDerMaxScore = gintExTotQues
            gintExamTime = drtemp(2)
            gstrexamcode = drtemp(6)
        End If
        drtemp.Close()
        ' Dispatches on the selected option. Each branch that opens another form either disposes,
        ' hides or keeps this form.
        If rdolearnmode.Checked = True Then
            Dim frmstime As New frmsettings
            frmstime.Show()
            Me.Dispose()
        ElseIf rdoexammode.Checked = True Then
            ' Set before proctosetexamcond, which sets it back to False if the chosen custom set
            ' is empty.
            gblnExamMode = True
            proctosetexamcond()
        ElseIf rdoexamconf.Checked = True Then
            Dim frmexamconf As New frmexamconf
            frmexamconf.ShowDialog()
            ' ShowDialog blocks, so this form hides only after the configuration dialog closes.
            Me.Hide()
        ElseIf rdoprevreport.Checked = True Then
            gblncandres1 = True
            Dim frmcanres As New frmcandresults
            frmcanres.Show()
        Else
            ' With no option chosen it returns before the exam date and time are recorded.
            MsgBox("Please select a option", MsgBoxStyle.Information, "Option")
            Exit Sub
        End If
        ' The format gives the day without a leading zero, an abbreviated month name and a
        ' four-digit year. It still runs after Dispose above, because disposing does not end this
        ' method.
        Dim strdate As String = DateTime.Now.ToString("d MMM yyyy")
        gstrExamDate = strdate
        gstrExamTime = TimeOfDay

    End Sub
    ''' <summary>
    ''' Empties QuestIds and AnsIds first so no ids from the previous exam remain. It then works out
    ''' which option is checked and loads its questions.
    ''' </summary>
    Private Sub proctosetexamcond()
        Dim cmddelQues As OleDbCommand
        cmddelQues = New OleDbCommand("delete from QuestIds", con)
        cmddelQues.ExecuteNonQuery()
        Dim cmddelAns As OleDbCommand
        cmddelAns = New OleDbCommand("delete from AnsIds", con)
        cmddelAns.ExecuteNonQuery()
        Dim gintshownextexam As Integer
        Dim i As Integer, noofques As Integer, startid As Short

        ' If no numbered exam is checked, the loop ends with i = noofexams. The branches below
        ' rely on that value to detect the final, bookmark and incorrect choices.
        For i = 0 To noofexams - 1
            If rdoexam(i).Checked = True Then
                gintshownextexam = i + 1
                Exit For
            End If
        Next

        ' The final exam starts at question id 1 and uses the configured per-exam count.
        If i = noofexams And rdofinalexam.Checked = True Then
            gblnFullExam = True
            startid = 1
            FetchQuest("Questions", gintExTotQues, True, False, startid)
        ElseIf i = noofexams And rdobookmarkexam.Checked = True Then
            ' A custom set replaces the per-exam count and the maximum score with its own row
            ' count.
            noofques = fetch_bookmarkedques()
            If noofques = 0 Then
                MsgBox("Bookmarked questions are not available")
                ' On an empty set, the choices are re-enabled, exam mode is cleared and the method
                ' returns, leaving the user on this form.
                For i = 0 To noofexams - 1
                    rdoexam(i).Enabled = True
                Next
                rdofinalexam.Enabled = True
                rdobookmarkexam.Enabled = True
                rdoincorquesexam.Enabled = True
                gblnExamMode = False

                Exit Sub
            Else
                gintExTotQues = noofques
                gintDerMaxScore = gintExTotQues
                Fetch_custquest("BookMarkExam", noofques, False, False)

            End If

        ElseIf i = noofexams And rdoincorquesexam.Checked = True Then
            noofques = fetch_incorrectques()
            If noofques = 0 Then
                MsgBox("Incorrect questions are not available")
                For i = 0 To noofexams - 1
                    rdoexam(i).Enabled = True
                Next
                rdofinalexam.Enabled = True
                rdobookmarkexam.Enabled = True
                rdoincorquesexam.Enabled = True
                gblnExamMode = False

                Exit Sub
            Else
                gintExTotQues = noofques
                gintDerMaxScore = gintExTotQues
                Fetch_custquest("incorrectquesexam", noofques, False, False)

            End If
        Else
            ' Numbered exams take consecutive id blocks. With NofQues = 50, Exam3 gives startid =
            ' (3 - 1) * 50 + 1 = 101.
            startid = (gintshownextexam - 1) * gintExTotQues + 1
            FetchQuest("Questions", gintExTotQues, True, False, startid)
        End If
        ' Titles the exam window after the checked option; frmexam is used through its default
        ' instance.
        For i = 0 To noofexams - 1
            If rdoexam(i).Checked = True Then
                frmexam.Text = "Exam" & CStr(i + 1)
                frmexam.Show()
                Me.Dispose()
            End If
        Next
        If rdofinalexam.Checked = True Then
            frmexam.Text = "Final Exam"
            frmexam.Show()
            Me.Dispose()
        End If
        If rdobookmarkexam.Checked = True Then
            frmexam.Text = "Bookmarked Questions Exam"
            frmexam.Show()
            Me.Dispose()
        End If
        If rdoincorquesexam.Checked = True Then
            frmexam.Text = "Incorrectly Answered Questions Exam"
            frmexam.Show()
            Me.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' COUNT(*) always returns one row, so the single Read is enough; the value is converted to
    ''' Integer.
    ''' </summary>
    Private Function fetch_bookmarkedques() As Integer
        Dim noofbookmarkedques As Integer
        Dim cmd As OleDbCommand
        cmd = New OleDbCommand("SELECT Count (*) FROM BookMarkExam", con)
        Dim dradmin As OleDbDataReader
        dradmin = cmd.ExecuteReader
        dradmin.Read()
        noofbookmarkedques = dradmin(0)

        dradmin.Close()
        Return noofbookmarkedques
    End Function

    Private Function fetch_incorrectques() As Integer
        Dim noofincorrectques As Integer
        Dim cmd As OleDbCommand
        cmd = New OleDbCommand("SELECT Count (*) FROM incorrectquesexam", con)
        Dim dradmin As OleDbDataReader
        dradmin = cmd.ExecuteReader
        dradmin.Read()
        noofincorrectques = dradmin(0)
        dradmin.Close()
        Return noofincorrectques
    End Function

#Region ""
    ''' <summary>
    ''' Detaches every control and menu item that createradiobut_forexams built, using the current
    ''' noofexams. It must therefore run before noofexams is changed.
    ''' </summary>
    Private Sub remove_but()
        Dim i As Integer
        For i = 0 To noofexams - 1
            panelselexam.Controls.Remove(rdoexam(i))

        Next
        panelselexam.Controls.Remove(rdofinalexam)
        panelselexam.Controls.Remove(rdobookmarkexam)
        panelselexam.Controls.Remove(rdoincorquesexam)
        panelselexam.Controls.Remove(butclearbookmark)
        panelselexam.Controls.Remove(butclearincorrect)
        mnuexammode.DropDownItems.Clear()

    End Sub
    ''' <summary>
    ''' Public entry used to rebuild the exam choices with fresh settings. It removes the old
    ''' controls, rereads the mode flags and exam count, and lays everything out again.
    ''' </summary>
    Public Sub setdefcond_Examconf()
        Dim cmdsel1 As OleDbCommand
        getconn()
        remove_but()
        cmdsel1 = New OleDbCommand("select LearnMode,ExamMode,Exams FROM AdminConfig where Index = 1 ", con)
        Dim drtemp1 As OleDbDataReader
        drtemp1 = cmdsel1.ExecuteReader
        drtemp1.Read()

        noofexams = drtemp1(2)
        ' Here the flags are compared with True, whereas fetch_admindet compares them with 0.
        If drtemp1(0) = True Then
            rdolearnmode.Enabled = True
        Else
            rdolearnmode.Enabled = False
        End If
        If drtemp1(1) = True Then
            rdoexammode.Enabled = True
        Else
            rdoexammode.Enabled = False
        End If
        createradiobut_forexams()
        drtemp1.Close()
    End Sub
#End Region

    ''' <summary>
    ''' Selects saved results and goes through the Next handler, with the same flag guard.
    ''' </summary>
    Private Sub mnumanagesavedres_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnumanagesavedres.Click
        rdoprevreport.Checked = True
        butnext_Click(butnext, New System.EventArgs)
    End Sub

    ''' <summary>
    ''' Repeats the configuration load and learn-mode branch of procto_loadnextform. It does not
    ''' record the exam date and time.
    ''' </summary>
    Private Sub mnulearnmode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnulearnmode.Click
        rdolearnmode.Checked = True
        Dim cmdsel As New OleDbCommand("SELECT ExamName,NofQues,MaxTime,BeginScore,IntScore,ExpScore,ExamNum FROM AdminConfig ", con)
        Dim drtemp As OleDbDataReader
        drtemp = cmdsel.ExecuteReader
        If drtemp.HasRows Then
            drtemp.Read()
            gstrExamName = drtemp(0)
            gstrExamName = gstrExamName & " Practice Tests"
            gintExTotQues = drtemp(1)
            gintDerMaxScore = gintExTotQues
            gintExamTime = drtemp(2)
            gstrexamcode = drtemp(6)
        End If
        drtemp.Close()
        If rdolearnmode.Checked = True Then
            Dim frmstime As New frmsettings
            frmstime.Show()
            Me.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Acts only when the user closes the form. It ends the application, keeps the original Cancel
    ''' value, and then still sends the registration post from within this handler.
    ''' </summary>
    Private Sub frmmode_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Cancel is a Boolean property
        Dim c As Boolean = e.Cancel


        ' CloseReason is an enum which lists
        ' the reason for the form closing
        Dim r As CloseReason = e.CloseReason


        ' Check if user has started closing the form
        If r = CloseReason.UserClosing Then

            System.Windows.Forms.Application.Exit()
            e.Cancel = c

            ' Any DNS, network or HTTP error is swallowed, so closing goes ahead even if the post
            ' fails.
            Try
                Dim reqid As HttpWebRequest

                Dim responseStream As IO.Stream
                Dim reqstream As IO.Stream = Nothing
                Dim respreader As IO.StreamReader
                Dim wresp As WebResponse
                Dim byteSent As Byte()

                ' The post is attempted only when some network interface reports being up.
                If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then

                    reqid = WebRequest.Create(New Uri("http://www.registration.example/myphp.php"))
                    Dim strprodid As String = StrPid
                    Dim postdata As String


                    ' The host name is resolved through DNS, then posted as form data with StrPid;
                    ' the values are joined without URL encoding.
                    Dim hostName As String = System.Net.Dns.GetHostName()
                    Dim ipEntry As System.Net.IPHostEntry = System.Net.Dns.GetHostEntry(hostName)
                    Dim hostname1 As String = ipEntry.HostName

                    postdata = "productidvalue=" + strprodid + "&hname=" + hostname1
                    byteSent = System.Text.Encoding.UTF8.GetBytes(postdata)

                    'Now preparing the web request object 
                    reqid.Method = "POST"
                    reqid.ContentType = "application/x-www-form-urlencoded"


                    'Now writting data to the request stream 
                    reqstream = reqid.GetRequestStream()
                    reqstream.Write(byteSent, 0, byteSent.Length)
                    reqstream.Close()


                    'sending http request to the web servers

                    wresp = reqid.GetResponse

                    responseStream = wresp.GetResponseStream()
                    respreader = New IO.StreamReader(responseStream)
                    ' The response body is read to the end and not used further.
                    Dim strresponse As String = respreader.ReadToEnd

                    respreader.Close()
                    responseStream.Close()
                    wresp.Close()

                End If
            Catch ex As Exception

            End Try

        End If
    End Sub

    Private Sub butinfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim frminfo As New frminfo
        frminfo.Show()
    End Sub

    ''' <summary>
    ''' Releases this form, then ends the message loops of every open form.
    ''' </summary>
    Private Sub butexit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butexit.Click
        Me.Dispose(False)
        Application.Exit()

    End Sub


    ''' <summary>
    ''' Empties a fixed folder on drive D, then copies the application data folder into it,
    ''' including subfolders.
    ''' </summary>
    Private Sub procto_saveuserdata()
        Dim fpath2 As String
        Dim fpath1 As String
        procto_deletefiles()
        fpath1 = application_path()
        fpath2 = "d:" & "\userdata"
        CopyDirectory(fpath1, fpath2, True)
    End Sub

    ''' <summary>
    ''' With no declared return type, this returns Object. The path is built under the machine-wide
    ''' CommonApplicationData folder.
    ''' </summary>
    Private Function userinfo_path()
        Return Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) + "\QuadeRen.com\ITESetup\SY0-201(Security+)\userinfo"
    End Function

    Private Function application_path()
        Return Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) + "\QuadeRen.com\ITESetup\SY0-201(Security+)\Security+"
    End Function
    ''' <summary>
    ''' Copies recursively. The source must exist and the destination's parent must exist, otherwise
    ''' DirectoryNotFoundException is thrown; the destination itself is created when missing.
    ''' </summary>
    Public Sub CopyDirectory(ByVal SourcePath As String, _
    ByVal DestPath As String, Optional ByVal Overwrite As Boolean = True)

        Dim SourceDir As System.IO.DirectoryInfo = New System.IO.DirectoryInfo(SourcePath)
        Dim DestDir As System.IO.DirectoryInfo = New System.IO.DirectoryInfo(DestPath)

        ' the source directory must exist, otherwise throw an exception
        If SourceDir.Exists Then

            ' if destination SubDir's parent SubDir does not exist throw an exception
            If Not DestDir.Parent.Exists Then
                Throw New System.IO.DirectoryNotFoundException _
                    ("Destination directory does not exist: " + DestDir.Parent.FullName)
            End If

            If Not DestDir.Exists Then
                DestDir.Create()
            End If

            ' copy all the files of the current directory
            Dim ChildFile As System.IO.FileInfo
            For Each ChildFile In SourceDir.GetFiles()
                If Overwrite Then
                    ChildFile.CopyTo(System.IO.Path.Combine(DestDir.FullName, ChildFile.Name), True)

                Else
                    ' if Overwrite = false, copy the file only if it does not exist
                    ' this is done to avoid an IOException if a file already exists 

                    ' this way the other files can be copied anyway...
                    If Not System.IO.File.Exists(System.IO.Path.Combine(DestDir.FullName, ChildFile.Name)) Then
                        ChildFile.CopyTo(System.IO.Path.Combine(DestDir.FullName, ChildFile.Name), False)
                    End If
                End If
            Next

            ' copy all the sub directories by recursively calling this same routine

            Dim SubDir As System.IO.DirectoryInfo
            ' Each recursive call's parent is the DestDir created just above, so the parent check
            ' passes at every deeper level.
            For Each SubDir In SourceDir.GetDirectories()
                CopyDirectory(SubDir.FullName, System.IO.Path.Combine(DestDir.FullName, SubDir.Name), Overwrite)
            Next
        Else
            Throw New System.IO.DirectoryNotFoundException _
                ("Source directory does not exist: " + SourceDir.FullName)
        End If

    End Sub
    ''' <summary>
    ''' Deletes the folder's files and subfolders but keeps the folder. The first exception shows
    ''' one message and skips whatever is left.
    ''' </summary>
    Private Sub procto_deletefiles()
        Dim fileitem As System.IO.FileInfo
        Dim dirinfo As System.IO.DirectoryInfo
        Dim folderName = "d:" & "\userdata"
        Dim deletedir As System.IO.DirectoryInfo
        deletedir = New System.IO.DirectoryInfo(folderName)

        Dim allnoofdirectories() As System.IO.DirectoryInfo
        Dim allnoofFiles() As System.IO.FileInfo

        Try


            If deletedir.Exists Then
                allnoofFiles = deletedir.GetFiles
                allnoofdirectories = deletedir.GetDirectories
                For Each fileitem In allnoofFiles
                    fileitem.Delete()
                Next
                For Each dirinfo In allnoofdirectories
                    ' True removes each subfolder with all of its contents.
                    dirinfo.Delete(True)
                Next
            End If
        Catch ex As Exception
            MsgBox("File or directory doesnt exist")
        End Try
    End Sub


    ''' <summary>
    ''' Sends the same registration post as closing, then exits the application whether or not the
    ''' post succeeded.
    ''' </summary>
    Private Sub mnuext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuext.Click
        Try
            Dim reqid As HttpWebRequest

            Dim responseStream As IO.Stream
            Dim reqstream As IO.Stream = Nothing
            Dim respreader As IO.StreamReader
            Dim wresp As WebResponse
            Dim byteSent As Byte()

            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then

                reqid = WebRequest.Create(New Uri("http://www.registration.example/myphp.php"))
                Dim strprodid As String = StrPid
                Dim postdata As String


                Dim hostName As String = System.Net.Dns.GetHostName()
                Dim ipEntry As System.Net.IPHostEntry = System.Net.Dns.GetHostEntry(hostName)
                Dim hostname1 As String = ipEntry.HostName

                postdata = "productidvalue=" + strprodid + "&hname=" + hostname1
                byteSent = System.Text.Encoding.UTF8.GetBytes(postdata)

                'Now preparing the web request object 
                reqid.Method = "POST"
                reqid.ContentType = "application/x-www-form-urlencoded"


                'Now writting data to the request stream 
                reqstream = reqid.GetRequestStream()
                reqstream.Write(byteSent, 0, byteSent.Length)
                reqstream.Close()


                'sending http request to the web servers

                wresp = reqid.GetResponse

                responseStream = wresp.GetResponseStream()
                respreader = New IO.StreamReader(responseStream)
                Dim strresponse As String = respreader.ReadToEnd

                respreader.Close()
                responseStream.Close()
                wresp.Close()

            End If
        Catch ex As Exception
        End Try

        System.Windows.Forms.Application.Exit()
    End Sub

    Private Sub mnulogout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnulogout.Click
        ' Back to the log-in window of the mode in use, as frmmain opens it at start-up.
        If gblnmuser Then
            Dim frmmuser As New frmmultiuserlogin
            frmmuser.Show()
        Else
            Dim frmsingleuser As New frmsingleuser
            frmsingleuser.Show()
        End If
        ' Showing the login form before disposing keeps the application running, because another
        ' form is open.
        Me.Dispose()
    End Sub


    ''' <summary>
    ''' Splits the question bank evenly across intnoofexams and writes NofQues and Exams to every
    ''' AdminConfig row. Example: 103 questions and 4 exams gives Round(25.75) = 26, and 26 * 4 =
    ''' 104 &gt; 103, so 25 is stored.
    ''' </summary>
    Private Sub validate_noofquesperexam(ByVal intnoofexams As Integer)
        Dim i As Short
        Dim noofques As Short
        Dim nofqs As Short

        ''get no of quest
        Dim cmdsel As OleDbCommand
        cmdsel = New OleDbCommand("select count(*) from questions", con)
        Dim drtemp As OleDbDataReader
        drtemp = cmdsel.ExecuteReader
        drtemp.Read()
        noofques = drtemp(0)
        ' Math.Round uses banker's rounding: 10 questions and 4 exams gives Round(2.5) = 2, and 2
        ' * 4 = 8 does not exceed 10, so 2 stays.
        nofqs = Math.Round(noofques / intnoofexams)
        i = intnoofexams
        If nofqs * i > noofques Then
            nofqs = nofqs - 1
        End If
        drtemp.Close()
        cmdsel = New OleDbCommand("update AdminConfig set NofQues=" & CStr(nofqs) & ", Exams=" & CStr(i), con)
        cmdsel.ExecuteNonQuery()
    End Sub

    Private Sub mnuconte_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuconte.Click
        Dim Strpath1 As String
        ' The help file is expected beside the executable. This item opens its table of contents,
        ' and the next two open named topics in the same file.
        Strpath1 = My.Application.Info.DirectoryPath & "\Examsim.chm"

        Help.ShowHelp(Me.ParentForm, Strpath1, HelpNavigator.TableOfContents)


    End Sub

    Private Sub mnudiscl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnudiscl.Click
        Dim Strpath1 As String
        Strpath1 = My.Application.Info.DirectoryPath & "\Examsim.chm"

        Help.ShowHelp(Me.ParentForm, Strpath1, HelpNavigator.Topic, "software_license_agreement.htm")

    End Sub


    Private Sub mnureg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnureg.Click
        Dim Strpath1 As String
        Strpath1 = My.Application.Info.DirectoryPath & "\Examsim.chm"

        Help.ShowHelp(Me.ParentForm, Strpath1, HelpNavigator.Topic, "user_registration.htm")
    End Sub

    Private Sub mnuabt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuabt.Click
        Dim frmabt As New frmabout
        frmabt.ShowDialog()
    End Sub

    ''' <summary>
    ''' Focusing the panel on mouse enter lets it receive MouseWheel events.
    ''' </summary>
    Private Sub panelselexam_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles panelselexam.MouseEnter
        panelselexam.Focus()
    End Sub
    ''' <summary>
    ''' Each wheel notch moves the scroll value 2 units, up for a positive Delta and down otherwise,
    ''' clamped to Minimum and Maximum. Example: at value 1, an upward notch sets it to Minimum
    ''' instead of going to -1.
    ''' </summary>
    Private Sub panelselexam_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles panelselexam.MouseWheel

        If e.Delta > 0 Then

            If panelselexam.VerticalScroll.Value - 2 >= panelselexam.VerticalScroll.Minimum Then

                panelselexam.VerticalScroll.Value -= 2

            Else

                panelselexam.VerticalScroll.Value = panelselexam.VerticalScroll.Minimum

            End If

        Else

            If panelselexam.VerticalScroll.Value + 2 <= panelselexam.VerticalScroll.Maximum Then

                panelselexam.VerticalScroll.Value += 2

            Else

                panelselexam.VerticalScroll.Value = panelselexam.VerticalScroll.Maximum

            End If

        End If

    End Sub
End Class
