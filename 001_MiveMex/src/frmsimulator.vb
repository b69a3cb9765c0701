' Runs one router-simulation question in a form. On load it reads the question text, configuration
' file name and any saved session file for the current question id from the OleDb database, and
' passes them to the embedded simulator control UserCtrlSim1. Saving writes the control's session
' text to Simures\Sim_<qid>.txt under App_path(), stores that name in Simulator_Confpath, then
' scans the file to mark each expected command in Simulator_commands as typed. In review and
' results modes the stored expected commands are shown instead, prefixed by the saved session text
' that disptextfilecontent caches in strrevtmp during load. The string "NA" marks an empty
' database field throughout.
Imports System.Data.OleDb
Imports System.IO

Public Class frmsimulator
    ''' <summary>
    ''' expconf holds the Exp_Conf file name read in populate_simuques; exp_file holds the saved
    ''' session file name, without folder or extension, or "NA".
    ''' </summary>
    Dim expconf, exp_file As String
    ''' <summary>
    ''' Scratch arrays shared by checkforcmdtyped and show_simuquesans; they hold split command text
    ''' only for the duration of one call.
    ''' </summary>
    Dim strCmdSplit(), strCmdTypedSplit() As String
    ''' <summary>
    ''' strrevtmp caches the saved session text so show_simuquesans can put it above the expected
    ''' answer in review modes; it stays "" otherwise.
    ''' </summary>
    Dim strrevtmp, strhtmlpath As String
    ''' <summary>
    ''' The value 0 is compared with the WM_SIZE wParam below, where it matches a restored window.
    ''' </summary>
    Private Const SC_RESTORE As Integer = 0         'restored (normal) window state  
    Private Const WM_SIZE As Integer = &H5          'size changed event  
    Private Const SIZE_MINIMIZED As Integer = 1     'minimized state  
    Private Const SIZE_MAXIMIZED As Integer = 2     'maximized state  


    'Main Procedure Calls
    Protected Overrides Sub WndProc(ByRef m As Message)

        ' Only WM_SIZE is inspected; every message, handled or not, still reaches the base handler
        ' at the end.
        If m.Msg = WM_SIZE Then

            ' wParam carries the resize kind; a minimized window has no visible layout, so nothing
            ' is recomputed for it.
            If m.WParam.ToInt64 = SIZE_MINIMIZED Then

                'nothing to adjust for a minimized window  

            ElseIf m.WParam.ToInt64 = SIZE_MAXIMIZED Then

                'maximized window  
                setformcontrolsfor_windowstatechange()

            ElseIf m.WParam.ToInt64 = SC_RESTORE Then

                'restored (normal) window  
                setformcontrolsfor_windowstatechange()

            End If

        End If

        ' Must always run, or the form would stop processing its normal window messages.
        MyBase.WndProc(m)

    End Sub
    ''' <summary>
    ''' Called after a maximize or restore so the text labels wrap to the new panel widths.
    ''' </summary>
    Private Sub setformcontrolsfor_windowstatechange()
        ' Both panels are scrolled back to the top first, so the new label sizes are laid out from
        ' the top.
        panelsimuques.VerticalScroll.Value = 0
        panelsimdes.VerticalScroll.Value = 0
        ' A height of 0 in MaximumSize means no height limit, so only the width is capped (panel
        ' width minus 50 or 20 pixels of margin).
        lblsimuques.MaximumSize = New Size(panelsimuques.Width - 50, 0)
        lblsimuinstr.MaximumSize = New Size(panelsimdes.Width - 20, 0)
    End Sub
    ''' <summary>
    ''' Load order matters: populate_simuques must run before the review branches, because it fills
    ''' strrevtmp, which show_simuquesans reads.
    ''' </summary>
    Private Sub frmsimulator_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        panelsimuques.VerticalScroll.Value = 0
        panelsimdes.VerticalScroll.Value = 0
        ' Hidden by default; fetch_explanation shows it only when an explanation exists and the
        ' form is not in exam mode.
        butexpln.Visible = False
        ' Cleared so a missing session file leaves no text above the review answer.
        strrevtmp = ""

        populate_simuinstruction()  'shows instructions
        populate_simuques()         ' shows the question statement with particular question id.

        fetch_explanation()         ' To check if explanation exists ,shows the butexpln

        ' Exam mode hides the answer and explanation buttons, overriding whatever
        ' fetch_explanation decided.
        If gblnExamMode = True Then
            butshowans.Visible = False 'Simulator buttons 
            butexpln.Visible = False
        End If

        ' Results mode: saving is disabled, and the answer is shown only if some expected command
        ' was not typed (see checkansfor_simulatortypeques).
        If gblnResOpen = True Then  '*******On opening from results page ****
            fetch_explanation_inrevmode()
            butsave.Enabled = False
            butexpln.Text = "Explanation"
            butreset.Visible = False            '*******Button Set Up***
            butshowans.Visible = False          '*********
            checkansfor_simulatortypeques(gintqid)
        ElseIf gblnrevbutclk = True Then    '*******On clicking review button from Exam notes page ****
            fetch_explanation_inrevmode()
            butsave.Enabled = False
            butreset.Visible = False            '*******Button Set Up***
            butexpln.Text = "Explanation"       '*********
            butshowans.Visible = False          '*********
            show_simuquesans()
        End If


        ' Any colour value other than "black" or "snow" leaves the designer colours unchanged.
        If gstrfontcolor = "black" Then  'top toolbar button font color
            proctochange_controlcolortoblack()
        ElseIf gstrfontcolor = "snow" Then
            proctochange_controlcolortosnow()
        End If

    End Sub
    ''' <summary>
    ''' Light theme: snow backgrounds with black text for both panels and their labels.
    ''' </summary>
    Private Sub proctochange_controlcolortosnow()
        panelsimuques.BackColor = Color.Snow
        lblsimuques.BackColor = Color.Snow
        lblsimuques.ForeColor = Color.Black

        panelsimdes.BackColor = Color.Snow
        lblroutsim.BackColor = Color.Snow
        lblroutsim.ForeColor = Color.Black
        lblsimuinstr.BackColor = Color.Snow
        lblsimuinstr.ForeColor = Color.Black

    End Sub
    ''' <summary>
    ''' Dark theme: black backgrounds with white text, the inverse of the snow theme.
    ''' </summary>
    Private Sub proctochange_controlcolortoblack()
        panelsimuques.BackColor = Color.Black
        lblsimuques.BackColor = Color.Black
        lblsimuques.ForeColor = Color.White

        panelsimdes.BackColor = Color.Black
        lblroutsim.BackColor = Color.Black
        lblroutsim.ForeColor = Color.White
        lblsimuinstr.BackColor = Color.Black
        lblsimuinstr.ForeColor = Color.White

    End Sub
    ''' <summary>
    ''' Unlike fetch_explanation, this ignores exam mode, so results and review screens can show the
    ''' explanation button.
    ''' </summary>
    Private Sub fetch_explanation_inrevmode() 'To check if explanation exists in database for the question id
        Dim cmd As New OleDbCommand("SELECT Expln FROM Questions where QId = " & gintqid, con)
        Dim dr As OleDbDataReader = cmd.ExecuteReader
        ' Reads only the first row and assumes the question row exists; "NA" in Expln means no
        ' explanation.
        dr.Read()
        Dim strexpln As String = dr("Expln")
        If strexpln <> "NA" Then      ' There is an explanation
            butexpln.Visible = True
        Else
            butexpln.Visible = False   'There is no explanation
        End If
        dr.Close()
    End Sub
    ''' <summary>
    ''' Shows the answer only when the number of non-NA commands differs from the number flagged
    ''' CmdTyped; if both counts match (including 0 and 0), nothing is displayed.
    ''' </summary>
    Private Sub checkansfor_simulatortypeques(ByVal shqid As Short)
        ' First count: every expected command for the question, excluding placeholder rows whose
        ' Command is "NA".
        Dim cmd As OleDbCommand = New OleDbCommand("SELECT count(*) FROM Simulator_commands where QId = " & shqid & " and Command<>" & "'NA'", con)
        Dim dr As OleDbDataReader
        dr = cmd.ExecuteReader()
        dr.Read()
        Dim intcmdexists As Integer = dr(0)
        dr.Close()
        ' Second count: the same rows limited to those checkforcmdtyped has flagged as typed.
        cmd = New OleDbCommand("SELECT count(*) FROM Simulator_commands where QId = " & shqid & " and CmdTyped = yes and Command<>" & "'NA'", con)
        dr = cmd.ExecuteReader()
        dr.Read()
        Dim intcnttypedcmd As Integer = dr(0)
        dr.Close()
        If intcmdexists = intcnttypedcmd Then   'all the commands are typed
        Else
            show_simuquesans()


        End If
    End Sub


    ''' <summary>
    ''' Fills the instruction panel with fixed text, using the global font size, and caps its width
    ''' to the panel like the resize handler does.
    ''' </summary>
    Private Sub populate_simuinstruction()
        lblroutsim.Font = New Font("Microsoft Sans Serif", gintfontsize, FontStyle.Bold)
        lblsimuinstr.Text = "The task involves router simulations.The functionality of this simulation may not match the functionality of the actual routers, but you will be able to complete all the tasks with available commands. All necessary commands are available from privileged mode. At the top of the window is the problem statement.The problem statement gives you task to perform and information you need to solve the problem.A vertical scrolbar is to the right of the problem statement window. The problem statement window visble at all times."
        lblsimuinstr.Font = New Font("Microsoft Sans Serif", gintfontsize, FontStyle.Regular)
        lblsimuinstr.MaximumSize = New Size(panelsimdes.Width - 20, 0)

    End Sub

    ''' <summary>
    ''' Loads the question row, chooses how to load the configuration file from its extension, and
    ''' shows any saved session file in the simulator control.
    ''' </summary>
    Private Sub populate_simuques()  'fetches  simulator question and its  configuration file name
        ' ******************** simulation question ***********************
        Dim cmd As OleDbCommand
        ' Stays "" when Exp_Conf is "NA", so neither configuration loader runs.
        Dim strconftxt As String = ""
        lblsimqid.Text = gintqid
        cmd = New OleDbCommand("select * from Simulator_Confpath where Qid=" & gintqid, con)
        Dim dr As OleDbDataReader = cmd.ExecuteReader
        ' With no row for the question, the question label keeps its designer text and exp_file
        ' stays Nothing, which VB string comparison treats as "", so no file is displayed.
        If dr.HasRows Then
            dr.Read()
            If dr("Exp_Conf") <> "NA" Then
                expconf = dr("Exp_Conf")  'fetches like  *** #exp 1# ***
                strconftxt = functo_retext(expconf)
            End If

            ' A DBNull file name is normalised to "NA", so the later check needs to handle only ""
            ' and "NA".
            exp_file = IIf(IsDBNull(dr("Simuresfilename")), "NA", dr("Simuresfilename"))
            lblsimuques.Text = dr("Simuqname")

        End If
        '*************** Configuration part ********************

        UserCtrlSim1.get_applicationpath = My.Application.Info.DirectoryPath
        UserCtrlSim1.initialize_controls_variables()
        ' For example, Exp_Conf "lab.exp" gives "exp" from functo_retext, and "lab.con" gives
        ' "con".
        If strconftxt = "exp" Then      'expect configuration file for setting activex events from taskbar 
            ' Errors from loading an .exp file are swallowed so the form still opens; a .con load
            ' has no such guard.
            Try
                UserCtrlSim1.load_expfile(expconf)
            Catch ex As Exception
            End Try

        ElseIf strconftxt = "con" Then  'expect configuration file for setting textbox data in activex control 

            UserCtrlSim1.loadconffile(expconf)
        End If
        '**********************************************
        If exp_file <> "" And exp_file <> "NA" Then 'Expect a text file to display filecontent in the textbox of activex control

            ' Reads Simures\<exp_file>.txt, shows it in the control and, in review modes, caches
            ' it in strrevtmp.
            disptextfilecontent(exp_file)
        End If
        lblsimuques.Font = New Font("Microsoft Sans Serif", gintfontsize, FontStyle.Regular)
        lblsimuques.MaximumSize = New Size(panelsimuques.Width - 50, 0)
        dr.Close()
    End Sub

    ''' <summary>
    ''' Returns the text between the first and second "." of the name, e.g. "a.exp" gives "exp" and
    ''' "a.b.c" gives "b"; with no "." the result stays Nothing, which matches neither "exp" nor
    ''' "con".
    ''' </summary>
    Private Function functo_retext(ByVal fname As String) As String ' Fetches type of file, either txt or *.exp,#exp#
        Dim strconf() As String
        strconf = Split(fname, ".", , CompareMethod.Binary)
        If UBound(strconf) > 0 Then
            functo_retext = strconf(1)
        End If
    End Function
    ''' <summary>
    ''' Sets the explanation button from the Expln column, but only outside exam mode; in exam mode
    ''' its visibility is left unchanged.
    ''' </summary>
    Private Sub fetch_explanation()  'To check if explanation exists in database for the question id
        Dim cmd As New OleDbCommand("SELECT Expln FROM Questions where QId = " & gintqid, con)
        Dim dr As OleDbDataReader = cmd.ExecuteReader
        dr.Read()
        Dim strexpln As String = dr("Expln")
        If gblnExamMode = False Then
            If strexpln <> "NA" Then      ' There is an explanation
                butexpln.Visible = True
            Else
                butexpln.Visible = False   'There is no explanation
            End If

        End If
        dr.Close()
    End Sub

    ''' <summary>
    ''' Returns the second column of the first tblhtmlfilepath row for the id, or Nothing when there
    ''' is no row.
    ''' </summary>
    Private Function checkforhtmlexpln(ByVal intqqid As Integer) As String
        Dim cmd As OleDbCommand = New OleDbCommand("select * from tblhtmlfilepath where Qid=" & intqqid, con)
        Dim dr As OleDbDataReader = cmd.ExecuteReader
        If dr.HasRows Then
            dr.Read()
            checkforhtmlexpln = dr(1)
        End If
        dr.Close()
    End Function

    ''' <summary>
    ''' Writes the simulator session text to Simures\Sim_&lt;qid&gt;.txt, stores that name in
    ''' Simulator_Confpath, then re-grades the typed commands from the file.
    ''' </summary>
    Private Sub saverestofile()    'saves the responses given by the user during simulator in to the textfile
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        Dim filename, strscimuresfile, strsimulatedresponse As String
        Dim st As StreamWriter
        Dim strvariable, strfileindb As String
        strvariable = ""
        strfileindb = ""
        ' Finds an existing non-NA session file name; when called from butsave_Click,
        ' DeleteSimufile has already set it to "NA", so the Else branch runs.
        cmd = New OleDbCommand("select Simuresfilename from Simulator_Confpath where Qid=" & gintqid & " and Simuresfilename<>" & "'NA'", con)
        dr = cmd.ExecuteReader
        If dr.HasRows Then
            dr.Read()
            strscimuresfile = dr(0)
            ' The stored name has no folder or ".txt"; both are added here and in every other
            ' reader of Simuresfilename.
            filename = App_path() & "\Simures\" & strscimuresfile & ".txt"
            If File.Exists(filename) Then
                File.Delete(filename)
            End If
            ' The name is reset to "NA" before the new file is written, so a failure in between
            ' leaves no stale name pointing at a deleted file.
            cmd = New OleDbCommand("update Simulator_Confpath set Simuresfilename = 'NA' where Qid=" & gintqid, con)
            cmd.ExecuteNonQuery()
            '****simulated response part*******
            strsimulatedresponse = UserCtrlSim1.copytofile()

            '******************************************************
            strfileindb = "Sim_" & gintqid
            ' The file name is fixed per question, so each save replaces the previous session for
            ' that question.
            filename = App_path() & "\Simures\" & strfileindb & ".txt"
            st = New StreamWriter(filename)
            st.WriteLine(strsimulatedresponse)
            st.Close()
            ' Storing the name is what later lets disptextfilecontent and checkforcmdtyped find
            ' the file.
            cmd = New OleDbCommand("update Simulator_Confpath set Simuresfilename='" & strfileindb & "' where Qid=" & gintqid, con)
            cmd.ExecuteNonQuery()
        Else    'saves the response even if the user does not type anything for the first time
            ' Resonse part without the conditions

            strsimulatedresponse = UserCtrlSim1.copytofile()
            strfileindb = "Sim_" & gintqid
            filename = App_path() & "\Simures\" & strfileindb & ".txt"
            st = New StreamWriter(filename)
            st.WriteLine(strsimulatedresponse)
            st.Close()
            cmd = New OleDbCommand("update Simulator_Confpath set Simuresfilename='" & strfileindb & "' where Qid=" & gintqid, con)
            cmd.ExecuteNonQuery()
        End If
        dr.Close()
        ' Must run after the file and its name are stored, because checkforcmdtyped reads the name
        ' back from the database.
        checkforcmdtyped()
    End Sub
    ''' <summary>
    ''' Scales Rnd() up, takes the remainder modulo 10 and adds 48, the character code of '0', to
    ''' build one digit character.
    ''' </summary>
    Function zerotoNine() As String
        Dim kk As String
        kk = Chr(Rnd() * 862150000.0F Mod 10 + 48)
        Return (kk)
    End Function

    ''' <summary>
    ''' Reseeds from the timer, then joins two digit characters from zerotoNine, e.g. "4" and "7"
    ''' give "47".
    ''' </summary>
    Function CreateRandNum() As String
        Dim I As Integer
        Dim strRandomnumber As String
        strRandomnumber = ""
        Randomize()
        For I = 0 To 1
            strRandomnumber = strRandomnumber & zerotoNine()
        Next

        CreateRandNum = strRandomnumber
    End Function
    ''' <summary>
    ''' For each expected command, searches the saved session file for a line whose prompt and
    ''' tokens match it, and flags matching rows CmdTyped = true; rows are never set back to false
    ''' here.
    ''' </summary>
    Private Sub checkforcmdtyped() 'checks if the user has typed the correct answer for the given question
        Dim cmd As OleDbCommand
        Dim resfile As String = ""
        Dim filename As String

        ' Reads the file name stored by saverestofile; if no row exists, resfile stays "" and the
        ' path points at Simures\.txt.
        cmd = New OleDbCommand("select Simuresfilename from Simulator_Confpath where Qid=" & gintqid, con)
        Dim drres As OleDbDataReader = cmd.ExecuteReader
        If drres.HasRows Then
            drres.Read()
            resfile = drres("Simuresfilename")
        End If
        drres.Close()

        Dim dr1, drval As OleDbDataReader
        ' Each non-NA row is one expected command, identified within the question by its Index.
        cmd = New OleDbCommand("SELECT [Index],Command,CmdPmt,DevName,Response,ResPmt FROM Simulator_commands WHERE QId = " & gintqid & " and Command<>'NA'", con)
        dr1 = cmd.ExecuteReader
        Dim strcmdpmt, strdevname, strcmdname As String

        Dim cmdstatus As Boolean
        Dim stresline, strcmdfrmres As String

        While (dr1.Read())
            ' Starts false for each expected command, so a match on one command never carries over
            ' to the next.
            cmdstatus = False
            Dim strres_cmdval1, strres_cmdval2, strres_cmdval3, strres_cmdval4 As String
            strres_cmdval1 = ""
            strres_cmdval2 = ""
            strres_cmdval3 = ""
            strres_cmdval4 = ""
            Dim i, intcmdvalidx As Integer
            intcmdvalidx = dr1("Index")
            strcmdname = dr1("Command")
            ' A "<" marks placeholders such as "<value>" that are replaced by the row's
            ' CmdVal1–CmdVal4.
            strCmdSplit = Split(strcmdname, "<", , CompareMethod.Binary)
            If UBound(strCmdSplit) > 0 Then 'Command has dynamic values getting
                'stores the cmd value extracted from the file path , 
                cmd = New OleDbCommand("select CmdVal1,CmdVal2,CmdVal3,CmdVal4 from Simulator_commands where Qid=" & gintqid & "and [Index]=" & intcmdvalidx, con)
                drval = cmd.ExecuteReader
                If drval.HasRows Then
                    drval.Read()
                    If drval("CmdVal1") <> "NA" Then
                        strres_cmdval1 = drval("CmdVal1")
                    End If
                    If drval("CmdVal2") <> "NA" Then
                        strres_cmdval2 = drval("CmdVal2")
                    End If
                    If drval("CmdVal3") <> "NA" Then
                        strres_cmdval3 = drval("CmdVal3")
                    End If
                    If drval("CmdVal4") <> "NA" Then
                        strres_cmdval4 = drval("CmdVal4")
                    End If
                End If

                drval.Close()
                ' Keeps the text before the first "<" and appends the values with spaces, e.g. "ip
                ' address <a> <m>" with values "x" and "y" gives "ip address x y  ", whose extra
                ' spaces Trim removes below.
                strcmdname = strCmdSplit(0) & strres_cmdval1 & " " & strres_cmdval2 & " " & strres_cmdval3 & " " & strres_cmdval4
            End If
            strcmdpmt = dr1("CmdPmt")
            strdevname = dr1("DevName")

            ' The prompt text is device name plus prompt string; a session line only counts when
            ' it contains this prompt.
            strcmdfrmres = strdevname & strcmdpmt

            ' The file is reopened and read from the start for every expected command, so commands
            ' can match lines in any order.
            filename = App_path() & "\Simures\" & resfile & ".txt"

            '*********************************************************
            If System.IO.File.Exists(filename) Then
                Dim fs As New System.IO.FileStream(filename, IO.FileMode.Open, IO.FileAccess.Read)
                Dim sr As New System.IO.StreamReader(fs)
                Do While sr.Peek <> -1

                    stresline = sr.ReadLine()


                    If stresline <> "" Then
                        ' Session lines are normalised first, so a typed "interface s0/0" is split
                        ' like the expected "s 0/0" form before comparing tokens.
                        stresline = functoret_interfacecombination(stresline)
                        ' Splitting on the prompt leaves the typed command in element 1; a line
                        ' without the prompt gives one element and is skipped.
                        strCmdTypedSplit = Split(stresline, strcmdfrmres, , CompareMethod.Binary)
                        If UBound(strCmdTypedSplit) > 0 Then
                            strCmdSplit = Split(Trim(strcmdname), " ", , CompareMethod.Binary)
                            If Trim(strCmdTypedSplit(1)) <> "" Then

                                strCmdTypedSplit = Split(Trim(strCmdTypedSplit(1)), " ", , CompareMethod.Binary)

                                For i = 0 To UBound(strCmdSplit)
                                    ' The token counts must match; a typed line with more or fewer
                                    ' words than the expected command never matches.
                                    If UBound(strCmdTypedSplit) <> UBound(strCmdSplit) Then
                                        Exit For
                                    End If
                                    ' Each expected token must contain the typed token, ignoring
                                    ' case, so abbreviations pass: "configure terminal" matches
                                    ' typed "conf t", while "conf x" fails on the second token.
                                    If InStr(UCase(strCmdSplit(i)), Trim(UCase(strCmdTypedSplit(i)))) > 0 Then
                                        cmdstatus = True
                                    Else
                                        cmdstatus = False
                                        Exit For
                                    End If
                                Next
                            End If
                        End If

                    End If

                    ' On the first matching line the row is flagged and the scan of this file
                    ' stops.
                    If cmdstatus = True Then

                        cmd = New OleDbCommand("update Simulator_commands set CmdTyped =true where [Index]=" & intcmdvalidx & " and Qid =" & gintqid, con)
                        cmd.ExecuteNonQuery()
                        Exit Do

                    End If

                Loop
                ' The reader is closed whether or not a match ended the loop early.
                sr.Close()


            End If

        End While
        dr1.Close()

    End Sub
    ''' <summary>
    ''' Loads Simures\&lt;sfile&gt;.txt into the simulator control; every line, the first included,
    ''' is preceded by a CRLF, so the text starts with a line break.
    ''' </summary>
    Private Sub disptextfilecontent(ByVal sfile As String)
        Dim st As StreamReader
        Dim strexpstr As String = ""
        Dim strfilename As String
        strfilename = App_path() & "\Simures\" & sfile & ".txt"

        If System.IO.File.Exists(strfilename) Then
            Dim fs As New System.IO.FileStream(strfilename, IO.FileMode.Open, IO.FileAccess.Read)
            st = New StreamReader(fs)

            strexpstr = ""
            Do While st.Peek <> -1
                strexpstr = strexpstr & vbCrLf & st.ReadLine
            Loop
        Else
            ' A missing file shows a message and returns early, so strrevtmp keeps its previous
            ' value and the control gets no text.
            MsgBox("File not found")
            Exit Sub
        End If
        st.Close()
        ' The text is kept only in review modes, where show_simuquesans prefixes it to the
        ' expected answer.
        If gblnrevbutclk Or gblnResOpen Then
            strrevtmp = strexpstr
        Else

            strrevtmp = ""
        End If
        UserCtrlSim1.DispSimufcont(strexpstr)

    End Sub

    ''' <summary>
    ''' Builds a text block of every expected command in Index order, each on its own line as prompt
    ''' plus command and then its response, and shows it in the control.
    ''' </summary>
    Private Sub show_simuquesans()  'function shows the answer for simulator questions with respect to qid
        '**************Database connnections ***********************
        Dim cmd, cmdexa As OleDbCommand
        Dim strcmd As String
        Dim drcmd, dr1 As OleDbDataReader
        Dim strcmdname As String
        Dim i, intcmdcnt As Integer
        '**********************************************************

        Dim strres_cmdval1, strres_cmdval2, strres_cmdval3, strres_cmdval4 As String
        Dim sansstring
        '*********************************************************
        If gblnrevbutclk = True Or gblnResOpen = True Then
            ' The header line differs between review modes and the live Show Answer button.
            sansstring = "Correct command for this question is as follows"
        Else
            sansstring = "Commands"
        End If
        '*********************************************************

        cmd = New OleDbCommand("SELECT Index,Command,CmdPmt,DevName,Response FROM Simulator_commands WHERE QId = " & gintqid & _
                               " and Command<>" & "'NA'" & " ORDER BY Index  ", con)
        drcmd = cmd.ExecuteReader()
        While drcmd.Read()
            strcmd = ""
            ' Each command starts on a new line with the device name and prompt.
            sansstring = sansstring & vbCrLf & drcmd("DevName") & drcmd("cmdpmt")
            strcmdname = drcmd("Command")
            ' Tokens are split on spaces here, unlike checkforcmdtyped, which splits on "<".
            strCmdSplit = Split(strcmdname, " ", , CompareMethod.Binary)
            intcmdcnt = 0
            For i = 0 To UBound(strCmdSplit)
                '**********************************************************************
                If InStr(strCmdSplit(i), "<", CompareMethod.Binary) = 1 Then
                    strres_cmdval1 = ""
                    strres_cmdval2 = ""
                    strres_cmdval3 = ""
                    strres_cmdval4 = ""
                    cmdexa = New OleDbCommand("SELECT CmdVal1,CmdVal2,CmdVal3,CmdVal4 FROM Simulator_commands WHERE Index = " & drcmd("Index") & " and Qid=" & gintqid, con)
                    dr1 = cmdexa.ExecuteReader()
                    dr1.Read()
                    If dr1("CmdVal1") <> "NA" Then
                        strres_cmdval1 = dr1("CmdVal1")
                    End If
                    If dr1("CmdVal2") <> "NA" Then
                        strres_cmdval2 = dr1("CmdVal2")
                    End If
                    If dr1("CmdVal3") <> "NA" Then
                        strres_cmdval3 = dr1("CmdVal3")
                    End If
                    If dr1("CmdVal4") <> "NA" Then
                        strres_cmdval4 = dr1("CmdVal4")
                    End If
                    strcmd = strres_cmdval1 & " " & strres_cmdval2 & " " & strres_cmdval3 & " " & strres_cmdval4
                    dr1.Close()
                Else
                    ' Literal tokens are copied with a trailing space, e.g. "ip address <a> <m>"
                    ' with values x and y becomes "ip address x y  ".
                    sansstring = sansstring & strCmdSplit(i) & " "
                End If
            Next
            If strcmd <> "" Then
                sansstring = sansstring & strcmd    ' appends the properties of dynamic values between <> to the responses for validation
            End If
            ' A non-NA expected router response is placed on the line after its command.
            If drcmd("Response") <> "NA" Then
                sansstring = sansstring & vbCrLf & drcmd("Response")
            End If

        End While
        drcmd.Close()
        sansstring = Trim(sansstring)
        If gblnrevbutclk = True Or gblnResOpen = True Then
            ' In review modes the saved session text goes above the expected commands, so the
            ' user's input can be compared with the answer.
            sansstring = strrevtmp & vbCrLf & sansstring
        End If
        UserCtrlSim1.Dispshans(sansstring)

    End Sub
    ''' <summary>
    ''' Sets QuestIds.Attempted to Yes when at least one command for the question is flagged typed,
    ''' otherwise No.
    ''' </summary>
    Private Sub update_attemptedflag()
        Dim cmd As OleDbCommand = New OleDbCommand("SELECT count(*) FROM Simulator_commands where QId = " & gintqid & " and CmdTyped = yes ", con)
        Dim dr As OleDbDataReader
        dr = cmd.ExecuteReader()
        dr.Read()
        If dr(0) = 0 Then
            cmd = New OleDbCommand("update QuestIds set Attempted = No where Qid=" & gintqid, con)
            cmd.ExecuteNonQuery()
        Else
            cmd = New OleDbCommand("update QuestIds set Attempted = Yes where Qid=" & gintqid, con)
            cmd.ExecuteNonQuery()
        End If
        dr.Close()
    End Sub
    ''' <summary>
    ''' Clears the control's text, unflags every command for the question and then recomputes
    ''' Attempted, which therefore becomes No.
    ''' </summary>
    Private Sub procto_unchecksimulatorans()
        UserCtrlSim1.cleartextcontent()
        Dim cmd As OleDbCommand = New OleDbCommand("update Simulator_commands set CmdTyped = no where Qid=" & gintqid, con)
        cmd.ExecuteNonQuery()
        update_attemptedflag()
    End Sub
    ''' <summary>
    ''' Focus is taken on hover so the panel receives mouse wheel events without a click.
    ''' </summary>
    Private Sub panelsimuques_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles panelsimuques.MouseEnter
        panelsimuques.Focus()
    End Sub

    ''' <summary>
    ''' Scrolls by 2 units per wheel notch, clamped to the scroll range; a positive Delta means
    ''' wheel up, so the panel scrolls up.
    ''' </summary>
    Private Sub panelsimuques_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles panelsimuques.MouseWheel
        If e.Delta > 0 Then
            If panelsimuques.VerticalScroll.Value - 2 >= panelsimuques.VerticalScroll.Minimum Then
                panelsimuques.VerticalScroll.Value -= 2
            Else
                panelsimuques.VerticalScroll.Value = panelsimuques.VerticalScroll.Minimum
            End If
        Else
            If panelsimuques.VerticalScroll.Value + 2 <= panelsimuques.VerticalScroll.Maximum Then
                panelsimuques.VerticalScroll.Value += 2
            Else
                panelsimuques.VerticalScroll.Value = panelsimuques.VerticalScroll.Maximum
            End If
        End If
    End Sub


    ''' <summary>
    ''' Same hover focus rule as the question panel, for the instructions panel.
    ''' </summary>
    Private Sub panelsimdes_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles panelsimdes.MouseEnter
        panelsimdes.Focus()
    End Sub

    ''' <summary>
    ''' Same clamped 2-unit wheel scrolling as the question panel.
    ''' </summary>
    Private Sub panelsimdes_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles panelsimdes.MouseWheel
        If e.Delta > 0 Then
            If panelsimdes.VerticalScroll.Value - 2 >= panelsimdes.VerticalScroll.Minimum Then
                panelsimdes.VerticalScroll.Value -= 2
            Else
                panelsimdes.VerticalScroll.Value = panelsimdes.VerticalScroll.Minimum
            End If
        Else
            If panelsimdes.VerticalScroll.Value + 2 <= panelsimdes.VerticalScroll.Maximum Then
                panelsimdes.VerticalScroll.Value += 2
            Else
                panelsimdes.VerticalScroll.Value = panelsimdes.VerticalScroll.Maximum
            End If
        End If

    End Sub
    ''' <summary>
    ''' Both branches close the form; nothing is saved.
    ''' </summary>
    Public Sub butcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butcancel.Click
        If gblnResOpen = True Then
            Me.Close()
        Else
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' The button's back colour is its on/off state: the system Control colour means off, white
    ''' means on.
    ''' </summary>
    Private Sub butshowans_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butshowans.Click
        If butshowans.BackColor = Color.FromKnownColor(KnownColor.Control) Then ' assuming it is not checked
            butshowans.BackColor = Color.White
            show_simuquesans()
            UserCtrlSim1.Focus()
        ElseIf butshowans.BackColor = Color.White Then 'assuming it is checked
            butshowans.BackColor = Color.FromKnownColor(KnownColor.Control)
            ' Turning the toggle off clears the control's text, which also removes any session
            ' text shown in it.
            UserCtrlSim1.cleartextcontent()
            UserCtrlSim1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The toggle is turned off before the confirmation, so it ends off even when the user answers
    ''' No.
    ''' </summary>
    Private Sub butreset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butreset.Click
        If butshowans.BackColor = Color.White Then 'assuming it is checked
            butshowans.BackColor = Color.FromKnownColor(KnownColor.Control)
        End If
        If MsgBox("Do you want to reset the answer?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
            Exit Sub
        Else
            ' Clears the simulator text and resets all CmdTyped flags and the Attempted flag for
            ' this question.
            procto_unchecksimulatorans()
            UserCtrlSim1.Focus()
        End If
    End Sub

    Private Sub butexhibit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butexhibit.Click
        UserCtrlSim1.load_exhibit()

        UserCtrlSim1.Focus()
    End Sub

    ''' <summary>
    ''' Order matters: the old file and its stored name are removed first, then the new session is
    ''' written and graded before the form closes.
    ''' </summary>
    Private Sub butsave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butsave.Click
        DeleteSimufile()        'Deleting the simulated response file for the current simulator question
        saverestofile()

        Me.Close()     'Closing the activaity

    End Sub

    ''' <summary>
    ''' Deletes every non-NA session file recorded for the question, then sets the stored name to
    ''' "NA"; missing files are skipped.
    ''' </summary>
    Public Sub DeleteSimufile() 'delete the previously filled  folder
        Dim strfileindb As String
        Dim filename As String
        Dim cmd As OleDbCommand = New OleDbCommand("select Simuresfilename from Simulator_Confpath where Simuresfilename<>" & "'NA'" & " and Qid=" & gintqid, con)
        Dim dr As OleDbDataReader
        dr = cmd.ExecuteReader
        Do While dr.Read
            strfileindb = dr(0)
            filename = App_path() & "\Simures\" & strfileindb & ".txt"
            If File.Exists(filename) Then
                File.Delete(filename)
            End If
        Loop
        dr.Close()
        cmd = New OleDbCommand("update Simulator_Confpath set Simuresfilename = 'NA' where Qid=" & gintqid, con)
        cmd.ExecuteNonQuery()
    End Sub


    ''' <summary>
    ''' Normalises one session line by inserting a space between an interface type and its number,
    ''' e.g. "R1#interface s0/0" becomes "R1#interface s 0/0"; lines that don't fit the patterns are
    ''' returned unchanged.
    ''' </summary>
    Private Function functoret_interfacecombination(ByVal qrec As String) As String
        Dim qrecarr(), qrecarr1() As String
        Dim i, q As Integer
        Dim qrecread, strrec, strres As String
        qrecarr = Split(qrec, "#", , CompareMethod.Binary)  'take care while saving 
        'work on #*#
        If UBound(qrecarr) > 0 Then '**This condition identifies if it is a ietrfacecombination or some other command */
            qrecarr1 = Split(qrecarr(1), " ", , CompareMethod.Binary)
            ' Requires exactly two words after the first "#" with "interface" first.
            If UBound(qrecarr1) = 1 Then   'This condition extracts the Edit Distance Value
                If qrecarr1(0) = "interface" Then
                    qrecread = qrec
                    ' The split point is one character before the first "/", else before the first
                    ' ".", else before the last character; in "R1#interface s0/0" the "/" is at
                    ' position 16, so "0/0" is split off.
                    i = InStr(qrecread, "/")
                    q = InStr(qrecread, ".")
                    If i > 0 Then
                        strres = Mid(qrecread, i - 1)
                        strrec = Strings.Left(qrecread, Len(qrecread) - Len(strres))
                    ElseIf q > 0 Then
                        strres = Mid(qrecread, q - 1)
                        strrec = Strings.Left(qrecread, Len(qrecread) - Len(strres))
                    Else
                        ' With no "/" or ".", only the last character is split off: "R1#interface
                        ' s0" becomes "R1#interface s 0".
                        strrec = Strings.Left(qrecread, Len(qrecread) - 1)
                        strres = Strings.Right(qrecread, 1)
                    End If


                    strrec = strrec & " " & strres
                Else
                    strrec = qrec
                End If

            ElseIf UBound(qrecarr) = 2 Then
                If qrecarr(0) = "interface" And qrecarr(2) = "point-to-point" Then
                    qrecread = qrec
                    i = InStr(qrecread, "/")
                    q = InStr(qrecread, ".")
                    If i > 0 Then
                        strres = Mid(qrecread, i - 1)
                        strrec = Strings.Left(qrecread, Len(qrecread) - Len(strres))
                    ElseIf q > 0 Then
                        strres = Mid(qrecread, q - 1)
                        strrec = Strings.Left(qrecread, Len(qrecread) - Len(strres))
                    Else
                        strrec = Strings.Left(qrecread, Len(qrecread) - 1)
                        strres = Strings.Right(qrecread, 1)
                    End If
                    strrec = strrec & " " & strres
                ElseIf qrecarr(0) = "show" And qrecarr(1) = "interfaces" And qrecarr(2) <> "trunk" And UBound(qrecarr) = 2 Then
                    qrecread = qrec
                    i = InStr(qrecread, "/")
                    q = InStr(qrecread, ".")
                    If i > 0 Then
                        strres = Mid(qrecread, i - 1)
                        strrec = Strings.Left(qrecread, Len(qrecread) - Len(strres))
                    ElseIf q > 0 Then
                        strres = Mid(qrecread, q - 1)
                        strrec = Strings.Left(qrecread, Len(qrecread) - Len(strres))
                    Else
                        strrec = Strings.Left(qrecread, Len(qrecread) - 1)
                        strres = Strings.Right(qrecread, 1)
                    End If
                    strrec = strrec & " " & strres

                Else
                    strrec = qrec
                End If
            Else
                strrec = qrec
            End If
        Else
            strrec = qrec
        End If
        functoret_interfacecombination = strrec
    End Function



    ''' <summary>
    ''' Opens the explanation card as a modal dialog, then gives focus back to the simulator control
    ''' once it closes.
    ''' </summary>
    Private Sub butexpln_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butexpln.Click
        Dim simuflash As New frmhtmlflashcard

        simuflash.ShowDialog()
        simuflash.Text = "Flash Card"
        UserCtrlSim1.Focus()

    End Sub
End Class
