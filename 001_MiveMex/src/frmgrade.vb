' Grades a finished practice or exam session as soon as the form loads, fills a per-category score
' grid and works out the overall score, pass score, percentage and Pass/Fail result; the user can
' then save, print, review or send it. Loading drives one chain: catwisescore_griddisplay walks
' every question in category order and hands each one to a per-type checker. Each checker adds to
' the shared counters CorAnswers and CatCorAns and writes the Incorrect and Attempted flags and
' the incorrect-question bank. calculate_scoreobt then turns the counters into scores and calls
' the date/name and bar display routines. Saving writes a per-question answer file through the
' shared objwriter field and then a summary row whose FileName matches that file. The module-level
' flags gblnResOpen, gblnExamMode and gblnmuser choose the formulas, the tables used and the form
' that opens on close.
Imports System.Data.OleDb
Imports System.IO
Imports System.Drawing.Printing
Imports System.DateTime
Imports System.Net

Public Class frmgrade
    ''' <summary>
    ''' Running total of correct answers across all graded questions. It is a Single so that testlet
    ''' and simlet questions can add partial credit such as 0.75.
    ''' </summary>
    Dim CorAnswers As Single
    ''' <summary>
    ''' Correct answers within the category being accumulated, reset to 0 each time the category
    ''' changes. It is a Short, so fractional credit added to it is rounded on assignment.
    ''' </summary>
    Dim CatCorAns As Short
    ''' <summary>
    ''' Final score on the MaxScore scale, set by calculate_scoreobt and later shown, saved and
    ''' reported.
    ''' </summary>
    Public mintScoreObt As Integer
    ''' <summary>
    ''' Pass percentage read from AdminConfig; display_percentagescale uses it to place the pass
    ''' marker on the bar.
    ''' </summary>
    Dim mintpasspercentage As Integer
    ''' <summary>
    ''' Percentage, maximum and pass score shown on the labels and written into the summary row by
    ''' saveresto_resbrieftable; all are set by calculate_scoreobt.
    ''' </summary>
    Public mintPerObt, mintMaxScore, mintPassScore As Short
    ''' <summary>
    ''' Number of question rows graded in catwisescore_griddisplay; the practice-mode percentage
    ''' divides by it.
    ''' </summary>
    Dim TotalQues As Short
    ''' <summary>
    ''' Holds "Pass" or "Fail" once calculate_scoreobt has run; it chooses the bar colour and is
    ''' stored in the summary row and the report.
    ''' </summary>
    Dim mstres As String
    ''' <summary>
    ''' Result file name built by saveres_tofile; saveresto_resbrieftable reuses it as FileName so
    ''' the summary row points at the written file.
    ''' </summary>
    Dim strfilename As String
    ''' <summary>
    ''' Writer for the per-question result file. saveres_tofile opens it and fetch_usernotes and
    ''' every fetchans helper write through it, so those helpers must only run while it is open.
    ''' </summary>
    Dim objwriter As StreamWriter

    Private Sub getconn()

    End Sub

    ''' <summary>
    ''' Grading happens on every load, because catwisescore_griddisplay scores all questions,
    ''' updates the flags and ends by filling the score labels.
    ''' </summary>
    Private Sub frmgrade_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        catwisescore_griddisplay()
        ' When a saved result is being shown, the save button becomes a review button
        ' (butsaveres_Click branches on the same flag) and review of incorrect questions is
        ' hidden.
        If gblnResOpen = True Then
            butsaveres.Text = "&Review Questions"
            butrevincorques.Visible = False
        End If
        ' Cleared here so that a later review opens only through butrevincorques_Click, which sets
        ' the flag again.
        gblnrevbutclk = False
    End Sub

    ''' <summary>
    ''' Leaving the grade form. A saved-result view returns to frmsavedres; otherwise the exam and
    ''' review forms are disposed if still alive and a new mode-selection form opens. Exam mode is
    ''' cleared first in both cases.
    ''' </summary>
    Private Sub butclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butclose.Click
        gblnExamMode = False
        If gblnResOpen Then
            gblnResOpen = False
            frmsavedres.Show()
            Me.Dispose()
            Exit Sub
        End If
        ' Only default instances that are still alive are disposed, so returning to mode selection
        ' leaves no exam or review window behind.
        If frmexam.IsDisposed = False Then
            frmexam.Dispose()
        End If


        If frmreview.IsDisposed = False Then
            frmreview.Dispose()
        End If

        Dim objNewmode As New frmmode

        objNewmode.Show()
        Me.Dispose()


    End Sub

    ''' <summary>
    ''' Writes a plain-text summary of the result to the Reports folder as &lt;user&gt;_report and
    ''' reads the whole file back into rp. When a network is available it posts the text as a form
    ''' body with a .txt file name and the user's email address, then shows the server's reply. With
    ''' no network the user is told and nothing is sent; any exception during the post is reported
    ''' as a connection problem.
    ''' </summary>
    Private Sub proctosend_report()
        Dim strfile, strfilepath, strwritepath As String
        Dim objsw As StreamWriter
        Dim objmsg As New Mail.MailMessage

        Dim strseparator As String = "#"

        ' The file on disk has no extension; ".txt" is added only to the name sent to the server.
        Dim strtitle As String = gstrmuser + "_" + "report"

        'If the report file already exists, it is removed.
        If File.Exists(App_path() & "\Reports\" & strtitle) Then
            File.Delete(App_path() & "\Reports\" & strtitle)
        End If
        strwritepath = App_path() & "\Reports\" & strtitle

        objsw = New StreamWriter(strwritepath)

        ' Date and time are the globals as already reformatted by dispdatetimecandname during
        ' load.
        objsw.WriteLine("Candidate Name : " & gstrmuser & "     Date :" & gstrExamDate & "    Time : " & gstrExamTime)
        objsw.WriteLine("Exam Details")
        objsw.WriteLine(" Exam Title :" + gstrExamName)
        objsw.WriteLine(" Exam Code :" + gstrexamcode)
        objsw.WriteLine(" Result :" + mstres)
        objsw.WriteLine("Score Details ")
        objsw.WriteLine(" Max Score :" + CStr(mintMaxScore))


        objsw.WriteLine(" Pass Score :" + CStr(mintPassScore))
        objsw.WriteLine(" Percentage :" + CStr(mintPerObt))
        objsw.WriteLine(" Score obtained :" + CStr(mintScoreObt))

        objsw.Close()
        Dim rp As String = ""
        strfile = (App_path() & "\Reports\" & strtitle)
        If File.Exists(strfile) Then

            Dim strmreader As FileStream = New FileStream(strfile, FileMode.Open, FileAccess.Read)
            Dim dreader As StreamReader = New StreamReader(strmreader)
            ' ReadToEnd consumes the whole file on the first pass, so the loop body runs at most
            ' once; an empty file leaves rp empty.
            Do While dreader.Peek() <> -1
                rp = dreader.ReadToEnd()
            Loop

            Try
                ' The request is attempted only when some network interface reports being up;
                ' otherwise the else branch shows a message.
                If True = Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                    Dim reqstream As IO.Stream = Nothing
                    Dim myurl As New Uri("http://www.registration.example/write.php")
                    Dim myhttpobj As HttpWebRequest = HttpWebRequest.Create(myurl)
                    Dim re As String = ""
                    re = gstremailid
                    Dim fname As String = ""
                    fname = strtitle + ".txt"
                    ' Three form fields: data carries the report text, filename the name with
                    ' ".txt", and email the global address.
                    Dim infoDB As String = "data=" & rp & "&filename=" & fname & "&email=" & re
                    Dim arrb() As Byte = System.Text.Encoding.UTF8.GetBytes(infoDB)
                    myhttpobj.Method = "POST"
                    myhttpobj.ContentType = "application/x-www-form-urlencoded"
                    ' Writing the body before GetResponse is required: the request is sent only
                    ' when the response is asked for.
                    reqstream = myhttpobj.GetRequestStream()
                    reqstream.Write(arrb, 0, arrb.Length)
                    reqstream.Close()
                    Dim resp As WebResponse = myhttpobj.GetResponse()
                    reqstream = resp.GetResponseStream()
                    Dim sr As New IO.StreamReader(reqstream)
                    Dim output As String = sr.ReadToEnd
                    sr.Close()
                    reqstream.Close()
                    ' The server's reply text is shown to the user as it is.
                    MsgBox(output)
                    resp.Close()
                Else
                    MsgBox("You need internet to use this feature", MsgBoxStyle.Information, "No internet connection")
                End If
            Catch ex As Exception
                MsgBox("Unable to send report,please check internet connection", MsgBoxStyle.Information, "No internet connection")

            End Try


        End If

    End Sub

    ''' <summary>
    ''' Grades every question and builds the category grid in one pass. Questions come ordered by
    ''' CatInd, so each category forms one run. When CatInd changes, the finished category's row is
    ''' added with its percentage and the counters are reset. Example: categories 1,1,2 where the
    ''' first question is right and the second wrong add the row "1, &lt;name&gt;, 50" at the
    ''' change; the last category's row is added after the loop. calculate_scoreobt is called at the
    ''' end, so the labels depend on this method.
    ''' </summary>
    Private Sub catwisescore_griddisplay()

        Dim tstrcatname As String


        Dim RowIndex, RowCnt As Integer
        RowIndex = 0
        Dim tshcatind, tqnum, tansid, tanssel As Short
        Dim objOleDbCmd3, objOleDbCmd As OleDbCommand
        Dim tobjOleDbDr3, tobjOleDbDr As OleDbDataReader
        Dim tshpercentage As Short


        ' This first read fetches only the lowest CatInd, so the first category's name can be
        ' loaded before the loop. The reader is then closed and the same query runs again.
        objOleDbCmd = New OleDbCommand("SELECT [Questions].[QType],[Questions].[CatInd],[QuestIds].[QId] FROM QuestIds INNER JOIN Questions ON [QuestIds].[QId]=[Questions].[QId] ORDER BY [Questions].[CatInd] ", con)
        tobjOleDbDr3 = objOleDbCmd.ExecuteReader()

        tobjOleDbDr3.Read()
        Dim shstart As Short = tobjOleDbDr3(1)
        tobjOleDbDr3.Close()

        ' The category name is looked up by its Index; the first column of the first row is taken
        ' as the name.
        objOleDbCmd = New OleDbCommand("SELECT CatName FROM Categories where Index = " & shstart & " ", con)
        tobjOleDbDr = objOleDbCmd.ExecuteReader()
        tobjOleDbDr.Read()
        tstrcatname = CStr(tobjOleDbDr(0))
        ' RowCnt becomes 1 here and is the number shown in the grid's first column. It rises by
        ' one per category, so it stays one ahead of RowIndex.
        RowCnt = RowCnt + 1
        tobjOleDbDr.Close()

        'Getting question type into tstrqtype
        objOleDbCmd = New OleDbCommand("SELECT [Questions].[QType],[Questions].[CatInd],[QuestIds].[QId] FROM QuestIds INNER JOIN Questions ON [QuestIds].[QId]=[Questions].[QId] ORDER BY [Questions].[CatInd] ", con)
        tobjOleDbDr3 = objOleDbCmd.ExecuteReader()
        While tobjOleDbDr3.Read()
            ' Every question row is counted, answered or not, because TotalQues is the divisor of
            ' the practice-mode percentage.
            TotalQues = TotalQues + 1

            tshcatind = tobjOleDbDr3("CatInd")

            Dim tstrqtype As String
            tstrqtype = tobjOleDbDr3("QType")
            ' A change of CatInd closes the previous category. Because rows are sorted by CatInd,
            ' each category triggers this at most once.
            If shstart <> tshcatind Then
                ' Percentage of the category just finished: for example 2 correct out of 3 gives
                ' 66.67, stored as 67 in the Short. Any testlet fraction has already been rounded
                ' into CatCorAns.
                tshpercentage = (CatCorAns / tqnum) * 100
                CatCorAns = 0
                tqnum = 0
                dgcatwisescore.Rows.Add()
                dgcatwisescore.Rows(RowIndex).Cells(0).Value = RowCnt
                dgcatwisescore.Rows(RowIndex).Cells(1).Value = tstrcatname
                dgcatwisescore.Rows(RowIndex).Cells(2).Value = tshpercentage
                RowIndex += 1

                ' Loads the new category's name. Its grid row is written only at the next change
                ' or after the loop.
                objOleDbCmd3 = New OleDbCommand("SELECT CatName FROM Categories where Index = " & tshcatind & " ", con)
                tobjOleDbDr = objOleDbCmd3.ExecuteReader()
                tobjOleDbDr.Read()

                tstrcatname = CStr(tobjOleDbDr(0))
                RowCnt = RowCnt + 1
                tobjOleDbDr.Close()

                shstart = tshcatind
            End If
            ' The question is counted after any flush, so it belongs to the category it starts or
            ' continues.
            tqnum = tqnum + 1

            ' Each checker receives the QId and adds to CatCorAns and CorAnswers itself. A QType
            ' not listed here is still counted in TotalQues and tqnum but earns nothing, which
            ' lowers the percentages.
            Select Case tstrqtype
                Case "S"
                    'CALL FOR SINGLE TYPE QUESTION
                    checkansfor_singletypeques(tobjOleDbDr3("QID"))
                Case "M"
                    checkansfor_multipletypeques(tobjOleDbDr3("QID"))
                Case "TL"
                    checkansfor_testlettypeques(tobjOleDbDr3("QID"))
                Case "SIM"
                    checkansfor_simulatortypeques(tobjOleDbDr3("QID"))
                Case "SML"
                    checkansfor_simlettypeques(tobjOleDbDr3("QID"))
                Case "DT2"
                    checkansfor_dragdroptype2ques(tobjOleDbDr3("QID"))
                Case "DT1"
                    checkansfor_dragdroptype1ques(tobjOleDbDr3("QID"))
                Case "DT3"
                    checkansfor_dragdroptype3ques(tobjOleDbDr3("QID"))
                Case "SIM1"
                    checkansfor_waptypeques(tobjOleDbDr3("QID"))
                Case "SIM2"
                    checkansfor_simulator2typeques(tobjOleDbDr3("QID"))

            End Select
        End While

        ' The last category has no following change, so its row is written after the loop from the
        ' counters left over.
        tshpercentage = (CatCorAns / tqnum) * 100

        dgcatwisescore.Rows.Add()
        dgcatwisescore.Rows(RowIndex).Cells(0).Value = RowCnt
        dgcatwisescore.Rows(RowIndex).Cells(1).Value = tstrcatname
        dgcatwisescore.Rows(RowIndex).Cells(2).Value = tshpercentage

        tobjOleDbDr3.Close()


        calculate_scoreobt()

    End Sub

    ''' <summary>
    ''' Turns the counters into the displayed figures using one of three branches chosen by the mode
    ''' flags. It then decides Pass or Fail by comparing mintPerObt with PassPercentage and calls
    ''' the date/name and bar routines. The labels are appended to, so their designer text serves as
    ''' the caption before each value. The AdminConfig reader stays open for the whole method
    ''' because the final comparison reads from it again.
    ''' </summary>
    Private Sub calculate_scoreobt()
        Dim objOleDbCmd1 As OleDbCommand
        Dim tobjOleDbDr1 As OleDbDataReader
        Dim tintmaxscore As Integer


        ' Only the AdminConfig row with Index 1 supplies MaxScore and PassPercentage.
        objOleDbCmd1 = New OleDbCommand("SELECT MaxScore,PassPercentage FROM AdminConfig where Index = 1", con)
        tobjOleDbDr1 = objOleDbCmd1.ExecuteReader()
        tobjOleDbDr1.Read()

        mintpasspercentage = tobjOleDbDr1("PassPercentage")

        'If in ExamMode display Score Obtained in Exam ie gintscoreobt      
        If gblnExamMode = True And gblnResOpen = False Then
            gintScoreObt = CorAnswers
            ' The cap keeps the scaled score at or below MaxScore, and the percentage at or below
            ' 100.
            If gintScoreObt > gintDerMaxScore Then
                gintScoreObt = gintDerMaxScore
            End If

            tintmaxscore = tobjOleDbDr1(0)


            mintScoreObt = tobjOleDbDr1("MaxScore") / gintDerMaxScore * gintScoreObt
            lblscoreobt.Text = lblscoreobt.Text + CStr(mintScoreObt)
            mintPassScore = tobjOleDbDr1("PassPercentage") / 100 * tobjOleDbDr1("MaxScore")
            lblpassscore.Text = lblpassscore.Text + CStr(mintPassScore)
            mintMaxScore = tobjOleDbDr1("MaxScore")
            lblmaxscore.Text = lblmaxscore.Text + CStr(mintMaxScore)

            ' The percentage comes from the capped raw count, not from the scaled score, so both
            ' agree on the same fraction.
            mintPerObt = (gintScoreObt / gintDerMaxScore) * 100

        ElseIf gblnResOpen = False Then
            mintPerObt = CShort(CorAnswers / TotalQues * 100)
            mintScoreObt = mintPerObt * 10
            lblscoreobt.Text = lblscoreobt.Text + CStr(mintScoreObt)
            mintPassScore = tobjOleDbDr1("PassPercentage") * 10
            lblpassscore.Text = lblpassscore.Text + CStr(mintPassScore)
            mintMaxScore = 1000
            lblmaxscore.Text = lblmaxscore.Text + CStr(mintMaxScore)
        ElseIf gblnResOpen Then
            'display result from database

            Dim objOleDbCmd As OleDbCommand
            ' Saved result: the figures come from the summary row whose FileName equals savedfile,
            ' in the multi-user or the single-user table. If no row matches, the fields keep their
            ' earlier values.
            If gblnmuser = True Then
                objOleDbCmd = New OleDbCommand("SELECT Score,PassScore,MaxScore,Percentage,Result,FileName FROM Muser_ResultsBrief where FileName=?", con)
            Else
                objOleDbCmd = New OleDbCommand("SELECT Score,PassScore,MaxScore,Percentage,Result,FileName FROM ResultsBrief where FileName=?", con)
            End If
            objOleDbCmd.Parameters.AddWithValue("?", If(savedfile, ""))


            Dim tobjOleDbDr As OleDbDataReader
            tobjOleDbDr = objOleDbCmd.ExecuteReader()
            If tobjOleDbDr.HasRows = True Then
                tobjOleDbDr.Read()
                mintMaxScore = tobjOleDbDr("MaxScore")
                mintPassScore = tobjOleDbDr("PassScore")
                mintScoreObt = tobjOleDbDr("Score")
                mintPerObt = tobjOleDbDr("Percentage")
                Dim tps As Integer = tobjOleDbDr("Percentage")

                ' This stored result text is replaced just below, because Pass or Fail is always
                ' recomputed from the percentage.
                lblresult.Text = tobjOleDbDr("Result")
            End If
            tobjOleDbDr.Close()

            lblscoreobt.Text = lblscoreobt.Text + CStr(mintScoreObt)
            lblpassscore.Text = lblpassscore.Text + CStr(mintPassScore)
            lblmaxscore.Text = lblmaxscore.Text + CStr(mintMaxScore)

        End If

        ' Pass when the percentage reaches the pass percentage: 70 against 70 passes, 69 fails.
        ' The same decision sets mstres, which fixes the bar colour and is saved with the result.
        If mintPerObt < tobjOleDbDr1("PassPercentage") Then
            lblresult.Text = "Fail"
            mstres = "Fail"
            lblresult.ForeColor = Color.FromArgb(255, 106, 106)
        Else
            lblresult.Text = "Pass"
            mstres = "Pass"
            lblresult.ForeColor = Color.Green

        End If

        tobjOleDbDr1.Close()
        ' dispdatetimecandname rewrites the exam date and time globals, which saveres_tofile and
        ' saveresto_resbrieftable later parse again.
        dispdatetimecandname()

        display_percentagescale()

    End Sub

    ''' <summary>
    ''' Sizes the result bar rtxtres at three pixels per percent inside rtxtscale and places the
    ''' pass marker on the same scale. A 72 percent result gives a width of 10 + 216 - 9 = 217, and
    ''' a pass percentage of 70 puts txtpassscale at left 6 + 210 - 1 = 215. Zero becomes a 5-pixel
    ''' stub at the scale's left edge; 100 becomes the scale width less 15.
    ''' </summary>
    Private Sub display_percentagescale()
        If mintPerObt = 0 Then
            rtxtres.Left = rtxtscale.Left
            rtxtres.Width = 5
        ElseIf mintPerObt = 100 Then
            rtxtres.Width = rtxtscale.Width - 15
        Else
            rtxtres.Width = 10 + (mintPerObt * 3) - 9
        End If
        ' The colour follows mstres, so calculate_scoreobt must set it before this routine runs.
        If mstres = "Pass" Then
            rtxtres.BackColor = Color.Green
        ElseIf mstres = "Fail" Then
            rtxtres.BackColor = Color.FromArgb(255, 106, 106)

        End If

        txtpassscale.Left = 6 + (mintpasspercentage * 3) - 1

    End Sub
    ''' <summary>
    ''' Reformats the exam date to day, abbreviated month and four-digit year, and the time to
    ''' 24-hour HH:mm:ss. Both are written back into the globals before the date, time, candidate,
    ''' title and code labels are filled. The candidate is the multi-user or single-user name
    ''' depending on gblnmuser.
    ''' </summary>
    Private Sub dispdatetimecandname()
        ' The global is parsed and replaced in place, so all later code sees this format rather
        ' than the one it had before.
        gstrExamDate = CType(gstrExamDate, Date).ToString("d MMM yyyy")

        Dim tstr_ftime As String = "HH:mm:ss"
        ' "HH" is the 24-hour clock, so 14:05:30 stays 14:05:30.
        gstrExamTime = CType(gstrExamTime, Date).ToString(tstr_ftime)

        lbldate.Text = CStr(gstrExamDate)
        lbltime.Text = CStr(gstrExamTime)

        If gblnmuser = True Then
            lblcname.Text = gstrmuser
        Else

            lblcname.Text = gstrsuser
        End If

        lblexamtitle.Text = functo_retexamtit()
        lblexamcode.Text = gstrexamcode

    End Sub

    ''' <summary>
    ''' Keeps the exam name up to the first '-' and appends " Practice Tests": "ABC-101" becomes
    ''' "ABC Practice Tests", and a name without '-' is used whole.
    ''' </summary>
    Private Function functo_retexamtit() As String
        Dim tstrexamname As String
        tstrexamname = ""
        tstrexamname = gstrExamName
        Dim tstrarr() As String
        Dim tstrtestname, tstrpracttests As String
        tstrarr = Split(tstrexamname, "-")
        tstrtestname = tstrarr(0)
        tstrpracttests = tstrtestname + " " + "Practice Tests"
        functo_retexamtit = tstrpracttests
    End Function

    ''' <summary>
    ''' Single-answer grading: the Index of the answer marked correct is compared with the first
    ''' AnsSelected row for the question. A match counts as one correct answer and removes the
    ''' question from the incorrect bank. A mismatch or a missing selection sets Incorrect=yes and
    ''' adds the question to the bank. Attempted is set only when a selection exists.
    ''' </summary>
    Private Sub checkansfor_singletypeques(ByVal shqid As Short)

        Dim objOleDbCmd As OleDbCommand
        Dim tobjOleDbDr, tobjOleDbDr1 As OleDbDataReader


        objOleDbCmd = New OleDbCommand("SELECT Index FROM Answers where QId = " & shqid & " and CorrectAns = yes", con)
        tobjOleDbDr = objOleDbCmd.ExecuteReader()
        ' The correct-answer reader stays open until the end of the method while the selection is
        ' read on the same connection.
        tobjOleDbDr.Read()

        'Fetching Useranswer
        objOleDbCmd = New OleDbCommand("SELECT Answer FROM AnsSelected where QId = " & shqid, con)
        tobjOleDbDr1 = objOleDbCmd.ExecuteReader()

        If tobjOleDbDr1.HasRows = True Then

            tobjOleDbDr1.Read()
            ' Only the first selected row is compared, even if several exist.
            If tobjOleDbDr(0) = tobjOleDbDr1(0) Then
                CatCorAns = CatCorAns + 1
                CorAnswers = CorAnswers + 1

                'update Question bank table
                objOleDbCmd = New OleDbCommand("update QuestIds set Incorrect=No where Qid=" & shqid, con)
                objOleDbCmd.ExecuteNonQuery()
                update_incorrectquestbl(shqid, "d")

            Else
                objOleDbCmd = New OleDbCommand("update QuestIds set Incorrect=yes where Qid=" & shqid, con)
                objOleDbCmd.ExecuteNonQuery()

                update_incorrectquestbl(shqid, "i")

            End If

            'Update Attempted field
            update_attemptedflag(shqid)
        Else
            objOleDbCmd = New OleDbCommand("update QuestIds set Incorrect=yes where Qid=" & shqid, con)
            objOleDbCmd.ExecuteNonQuery()
            update_incorrectquestbl(shqid, "i")

        End If


        tobjOleDbDr.Close()
        tobjOleDbDr1.Close()


    End Sub

    ''' <summary>
    ''' All-or-nothing grading for multi-answer questions: the number of selections must equal the
    ''' number of correct answers, and each correct answer must be among the selections. Example:
    ''' correct {2,4} with selections {2,4} scores 1. Selections {2,3} have the right count but lack
    ''' 4 and score 0. Selections {2,3,4} fail on the count alone.
    ''' </summary>
    Private Sub checkansfor_multipletypeques(ByVal shqid As Short)

        Dim tobjOleDbCmd, objOleDbCmd As OleDbCommand
        Dim tobjOleDbDr, tobjOleDbDr1 As OleDbDataReader
        Dim tblncorrect As Boolean
        tblncorrect = True

        tobjOleDbCmd = New OleDbCommand("select count(*) from Answers where Qid=" & shqid & " and CorrectAns=Yes", con)
        tobjOleDbDr = tobjOleDbCmd.ExecuteReader()
        Dim tintnum, tbankanscount As Integer
        If tobjOleDbDr.HasRows = True Then
            tobjOleDbDr.Read()
            tbankanscount = tobjOleDbDr(0)
            tobjOleDbDr.Close()
        End If

        tobjOleDbCmd = New OleDbCommand("select count(*) from AnsSelected where Qid=" & shqid, con)
        tobjOleDbDr = tobjOleDbCmd.ExecuteReader()

        If tobjOleDbDr.HasRows = True Then

            tobjOleDbDr.Read()


            tintnum = tobjOleDbDr(0)
            tobjOleDbDr.Close()
            'Mark the question as attempted when the user selected at least one answer
            If tintnum <> 0 Then
                update_attemptedflag(shqid)
            End If


        End If

        ' The count check comes first, and the per-answer lookups run only when the counts agree.
        ' Equal counts plus every correct answer present means no wrong answer was picked.
        If tbankanscount <> tintnum Then
            tblncorrect = False
        Else


            tobjOleDbCmd = New OleDbCommand("SELECT Index FROM Answers where QId = " & shqid & " and CorrectAns = yes", con)
            tobjOleDbDr = tobjOleDbCmd.ExecuteReader()

            While tobjOleDbDr.Read

                ' One count query per correct answer; the loop stops at the first correct answer
                ' the user did not select.
                tobjOleDbCmd = New OleDbCommand("SELECT count(*) FROM AnsSelected where QId =" & shqid & " and Answer = " & tobjOleDbDr(0), con)
                tobjOleDbDr1 = tobjOleDbCmd.ExecuteReader()
                tobjOleDbDr1.Read()
                If tobjOleDbDr1(0) = 0 Then

                    tblncorrect = False
                    tobjOleDbDr1.Close()
                    Exit While
                End If
                tobjOleDbDr1.Close()


            End While

        End If


        If tblncorrect Then
            CatCorAns = CatCorAns + 1
            CorAnswers = CorAnswers + 1
            'Updating the table
            objOleDbCmd = New OleDbCommand("update QuestIds set Incorrect=No where Qid=" & shqid, con)
            objOleDbCmd.ExecuteNonQuery()
            update_incorrectquestbl(shqid, "d")

        Else
            objOleDbCmd = New OleDbCommand("update QuestIds set Incorrect=yes where Qid=" & shqid, con)
            objOleDbCmd.ExecuteNonQuery()
            update_incorrectquestbl(shqid, "i")

        End If


        tobjOleDbDr.Close()


    End Sub

    ''' <summary>
    ''' Testlet questions earn partial credit. The maximum is NoofQus from Testlet_ScmQus, and the
    ''' earned score is the sum of the non-zero scores in Testlet_ScSubQus. Only a full score clears
    ''' the incorrect flag and the bank entry, but the fraction earned is always added. Example: 3
    ''' of 4 adds 0.75 to CorAnswers, while CatCorAns, a Short, rounds 0 + 0.75 to 1.
    ''' </summary>
    Private Sub checkansfor_testlettypeques(ByVal shqid As Short)
        Dim tobjOleDbCmd As OleDbCommand
        Dim tobjOleDbDr As OleDbDataReader
        Dim tshmaxscore, tsggscore, tsranscore As Integer


        '1.Fetching maximum score corresponding to the QuestionId from TestLetTbl
        tobjOleDbCmd = New OleDbCommand("select NoofQus from Testlet_ScmQus where Qid=" & shqid, con)

        tobjOleDbDr = tobjOleDbCmd.ExecuteReader()
        If tobjOleDbDr.HasRows = True Then
            tobjOleDbDr.Read()


            tshmaxscore = tobjOleDbDr(0)


        End If

        tobjOleDbDr.Close()

        '2.Fetching scores corresponding to gstrqid from TestletScoretbl
        tobjOleDbCmd = New OleDbCommand("select score from Testlet_ScSubQus where Qid =" & shqid & " and score <> 0", con)
        tobjOleDbDr = tobjOleDbCmd.ExecuteReader()

        'if the answer is correct then score field should be equal to 1.

        While tobjOleDbDr.Read()

            tsggscore = tobjOleDbDr(0)
            tsranscore = tsranscore + tsggscore

        End While

        tobjOleDbDr.Close()

        'check for the number of correct answers
        If tsranscore = tshmaxscore Then
            'Updating the table
            tobjOleDbCmd = New OleDbCommand("update QuestIds set Incorrect=No where Qid=" & shqid, con)
            tobjOleDbCmd.ExecuteNonQuery()
            update_incorrectquestbl(shqid, "d")

        Else

            tobjOleDbCmd = New OleDbCommand("update QuestIds set Incorrect=Yes where Qid=" & shqid, con)
            tobjOleDbCmd.ExecuteNonQuery()

            update_incorrectquestbl(shqid, "i")

        End If
        ' Credit is added after the flag decision, so a partly right testlet is flagged incorrect
        ' yet still earns its fraction.
        CatCorAns = CatCorAns + tsranscore / tshmaxscore
        CorAnswers = CorAnswers + (tsranscore / tshmaxscore)
        'Update Attempted field
        tobjOleDbCmd = New OleDbCommand("select count(*) from Testlet_ScAns where Qid = " & shqid & " and AnsSel<>0", con)
        tobjOleDbDr = tobjOleDbCmd.ExecuteReader()
        tobjOleDbDr.Read()
        ' Any answer row with a non-zero AnsSel counts the testlet as attempted, even when the
        ' score is zero.
        If tobjOleDbDr(0) <> 0 Then
            update_attemptedflag(shqid)
        End If
        tobjOleDbDr.Close()

    End Sub

    ''' <summary>
    ''' Simulator questions are correct when every command other than 'NA' has CmdTyped = yes, that
    ''' is, when the typed count equals the total count. Example: 3 commands with 3 typed score 1;
    ''' with 2 typed they score 0. A question with no such commands compares 0 with 0 and is scored
    ''' correct. Attempted is set when at least one command was typed.
    ''' </summary>
    Private Sub checkansfor_simulatortypeques(ByVal shqid As Short)

        Dim objOleDbCmd As OleDbCommand
        Dim tobjOleDbDr, tobjOleDbDr1 As OleDbDataReader
        Dim tintnum, tbankanscount As Integer

        objOleDbCmd = New OleDbCommand("SELECT count(*) FROM Simulator_commands where QId = " & shqid & " and Command<>'NA'", con)
        tobjOleDbDr = objOleDbCmd.ExecuteReader()
        tobjOleDbDr.Read()
        tintnum = tobjOleDbDr(0)
        tobjOleDbDr.Close()

        objOleDbCmd = New OleDbCommand("SELECT count(*) FROM Simulator_commands where QId = " & shqid & " and CmdTyped = yes and Command<>'NA'", con)
        tobjOleDbDr1 = objOleDbCmd.ExecuteReader()
        tobjOleDbDr1.Read()
        tbankanscount = tobjOleDbDr1(0)
        If tbankanscount <> 0 Then
            update_attemptedflag(shqid)
        End If
        tobjOleDbDr1.Close()

        '	Fetching Useranswer and checking whether user answer is proper 
        If tintnum = tbankanscount Then
            CatCorAns = CatCorAns + 1
            CorAnswers = CorAnswers + 1
            'Updating the table
            objOleDbCmd = New OleDbCommand("update QuestIds set Incorrect=no where Qid=" & shqid, con)
            objOleDbCmd.ExecuteNonQuery()

            update_incorrectquestbl(shqid, "d")

        Else
            objOleDbCmd = New OleDbCommand("update QuestIds set Incorrect=yes where Qid=" & shqid, con)
            objOleDbCmd.ExecuteNonQuery()

            update_incorrectquestbl(shqid, "i")

        End If


    End Sub

    ''' <summary>
    ''' Uses the same partial-credit scheme as the testlet checker, reading the maximum from
    ''' Simlet_Mqus, the earned scores from Simlet_SubQus and the attempts from Simlet_Ans.
    ''' </summary>
    Private Sub checkansfor_simlettypeques(ByVal shqid As Short)

        Dim tobjOleDbCmd As OleDbCommand
        Dim tobjOleDbDr As OleDbDataReader
        Dim tshmaxscore, tsggscore, tsranscore As Integer


        '1.Fetching maximum score corresponding to the QuestionId from simletMqusTbl
        tobjOleDbCmd = New OleDbCommand("select NoofQus from Simlet_Mqus where Qid=" & shqid, con)

        tobjOleDbDr = tobjOleDbCmd.ExecuteReader()
        If tobjOleDbDr.HasRows = True Then
            tobjOleDbDr.Read()


            tshmaxscore = tobjOleDbDr(0)


        End If
        tobjOleDbDr.Close()

        '2.Fetching scores corresponding to gstrqid from simletsubquestbl
        tobjOleDbCmd = New OleDbCommand("select score from Simlet_SubQus where Qid =" & shqid & " and score <> 0", con)
        tobjOleDbDr = tobjOleDbCmd.ExecuteReader()

        'if the answer is correct then score field should be equal to 1.

        While tobjOleDbDr.Read()

            tsggscore = tobjOleDbDr(0)
            tsranscore = tsranscore + tsggscore

        End While

        tobjOleDbDr.Close()


        'check for the number of correct answers
        If tsranscore = tshmaxscore Then
            'Updating the table
            tobjOleDbCmd = New OleDbCommand("update QuestIds set Incorrect=no where Qid=" & shqid, con)
            tobjOleDbCmd.ExecuteNonQuery()

            update_incorrectquestbl(shqid, "d")

        Else

            tobjOleDbCmd = New OleDbCommand("update QuestIds set Incorrect=yes where Qid=" & shqid, con)
            tobjOleDbCmd.ExecuteNonQuery()

            update_incorrectquestbl(shqid, "i")

        End If
        ' As with testlets, CorAnswers receives the exact fraction while CatCorAns receives it
        ' rounded to a whole number.
        CatCorAns = CatCorAns + tsranscore / tshmaxscore
        CorAnswers = CorAnswers + tsranscore / tshmaxscore

        'Update Attempted field
        tobjOleDbCmd = New OleDbCommand("select count(*) from Simlet_Ans where Qid = " & shqid & " and AnsSel<>0", con)
        tobjOleDbDr = tobjOleDbCmd.ExecuteReader()
        tobjOleDbDr.Read()
        If tobjOleDbDr(0) <> 0 Then


            update_attemptedflag(shqid)
        End If
        tobjOleDbDr.Close()


    End Sub

    ''' <summary>
    ''' Drag-and-drop type 2: every row marked AnsCor=yes must have its dropped answer AnsSel equal
    ''' to its AnsSrno, and the first mismatch ends the check. With no such rows the question stays
    ''' correct, because tblncorrect starts True. Attempted is set when any row of the question has
    ''' a non-zero AnsSel, including rows not marked correct.
    ''' </summary>
    Private Sub checkansfor_dragdroptype2ques(ByVal shqid As Short)

        Dim tobjOleDbCmd As OleDbCommand
        Dim tobjOleDbDr As OleDbDataReader
        Dim tblncorrect As Boolean
        tblncorrect = True
        'Fetching correct answer   
        tobjOleDbCmd = New OleDbCommand("select AnsSrno,AnsSel from DragNDrop where Qid=" & shqid & " and AnsCor=yes", con)
        tobjOleDbDr = tobjOleDbCmd.ExecuteReader()

        While tobjOleDbDr.Read()

            If tobjOleDbDr("AnsSrno") <> tobjOleDbDr("Anssel") Then
                tblncorrect = False
                Exit While

            End If

        End While
        tobjOleDbDr.Close()

        If tblncorrect = True Then
            CatCorAns = CatCorAns + 1
            CorAnswers = CorAnswers + 1
            'Updating the table
            tobjOleDbCmd = New OleDbCommand("update QuestIds set Incorrect=No where Qid=" & shqid, con)
            tobjOleDbCmd.ExecuteNonQuery()
            update_incorrectquestbl(shqid, "d")
        Else

            tobjOleDbCmd = New OleDbCommand("update QuestIds set Incorrect=yes where Qid=" & shqid, con)
            tobjOleDbCmd.ExecuteNonQuery()

            update_incorrectquestbl(shqid, "i")

        End If


        'Update Attempted field

        tobjOleDbCmd = New OleDbCommand("SELECT count(*) FROM DragNDrop where QId = " & shqid & " and AnsSel <> 0 ", con)
        tobjOleDbDr = tobjOleDbCmd.ExecuteReader()

        tobjOleDbDr.Read()
        If tobjOleDbDr(0) <> 0 Then
            update_attemptedflag(shqid)
        End If
        tobjOleDbDr.Close()


    End Sub

    ''' <summary>
    ''' Drag-and-drop type 1 works the same way, but the expected slot is dispcoranssrno, and rows
    ''' whose dispcoranssrno is 0 are left out of the check.
    ''' </summary>
    Private Sub checkansfor_dragdroptype1ques(ByVal shqid As Short)

        Dim tobjOleDbCmd As OleDbCommand
        Dim tobjOleDbDr As OleDbDataReader
        Dim tblncorrect As Boolean
        tblncorrect = True
        'Fetching correct answer   
        tobjOleDbCmd = New OleDbCommand("SELECT dispcoranssrno,AnsSel FROM DragDropType1 where QId = " & shqid & " and dispcoranssrno<>0", con)
        tobjOleDbDr = tobjOleDbCmd.ExecuteReader()

        While tobjOleDbDr.Read()

            If tobjOleDbDr("Dispcoranssrno") <> tobjOleDbDr("AnsSel") Then
                tblncorrect = False
                Exit While

            End If

        End While
        tobjOleDbDr.Close()

        If tblncorrect = True Then
            CatCorAns = CatCorAns + 1
            CorAnswers = CorAnswers + 1
            'Updating the table
            tobjOleDbCmd = New OleDbCommand("update QuestIds set Incorrect=No where Qid=" & shqid, con)
            tobjOleDbCmd.ExecuteNonQuery()
            update_incorrectquestbl(shqid, "d")
        Else

            tobjOleDbCmd = New OleDbCommand("update QuestIds set Incorrect=yes where Qid=" & shqid, con)
            tobjOleDbCmd.ExecuteNonQuery()

            update_incorrectquestbl(shqid, "i")

        End If


        'Update Attempted field

        tobjOleDbCmd = New OleDbCommand("SELECT count(*) FROM DragDropType1 where QId = " & shqid & " and AnsSel <> 0 ", con)
        tobjOleDbDr = tobjOleDbCmd.ExecuteReader()

        tobjOleDbDr.Read()
        If tobjOleDbDr(0) <> 0 Then
            update_attemptedflag(shqid)
        End If
        tobjOleDbDr.Close()


    End Sub

    ''' <summary>
    ''' Drag-and-drop type 3 compares typed text: each row with an Answer other than 'NA' must have
    ''' AnsSel equal to Answer, ignoring case, with a null AnsSel read as empty. Example: Answer
    ''' "Router" and AnsSel "router" match, while an empty AnsSel fails. With no matching rows the
    ''' question stays correct.
    ''' </summary>
    Private Sub checkansfor_dragdroptype3ques(ByVal shqid As Short)

        Dim tobjOleDbCmd As OleDbCommand
        Dim tobjOleDbDr As OleDbDataReader
        Dim tchrcorans, tchrusrans As String
        Dim tblncorrect As Boolean
        tblncorrect = True
        'Fetching correct answer
        'HERE ORDER BY INDEX AS SUCH NOT GIVEN FOR DRAG DROP TYPE3 QUESTIONS BECAUSE FOR EACH INDEX IN DRAGNDROP1 TABLE THERE CAN BE MORE THAN ONE ANSWER
        tobjOleDbCmd = New OleDbCommand("select Answer,AnsSel from DragNDrop1 where Qid=" & shqid & " and Answer<> 'NA'", con)
        tobjOleDbDr = tobjOleDbCmd.ExecuteReader()
        If tobjOleDbDr.HasRows = True Then


            While tobjOleDbDr.Read()


                tchrcorans = CStr(tobjOleDbDr("Answer"))
                tchrusrans = CStr(IIf(IsDBNull(tobjOleDbDr("AnsSel")), "", tobjOleDbDr("AnsSel")))
                ' Attempted is set per non-empty row before the comparison, and a mismatch does
                ' not end the loop, so every row is checked for it.
                If tchrusrans <> "" Then
                    update_attemptedflag(shqid)
                End If
                ' UCase on both sides makes the comparison case-insensitive; the loop keeps going
                ' after a mismatch.
                If UCase(tchrusrans) <> UCase(tchrcorans) Then

                    tblncorrect = False
                End If
            End While


        End If
        tobjOleDbDr.Close()
        If tblncorrect = True Then
            CatCorAns = CatCorAns + 1
            CorAnswers = CorAnswers + 1
            tobjOleDbCmd = New OleDbCommand("update QuestIds set Incorrect=No where Qid=" & shqid, con)
            tobjOleDbCmd.ExecuteNonQuery()
            update_incorrectquestbl(shqid, "d")
        Else
            tobjOleDbCmd = New OleDbCommand("update QuestIds set Incorrect=yes where Qid=" & shqid, con)
            tobjOleDbCmd.ExecuteNonQuery()
            update_incorrectquestbl(shqid, "i")
        End If


    End Sub

    ''' <summary>
    ''' Access-point questions of type SIM1. When a saved result is open, save_useransto_waptable
    ''' first rebuilds the user's settings into waptypeques. The stored correct answer is then
    ''' compared with the stored user answer as whole strings. "UA" as the user answer means
    ''' unanswered and keeps the attempted flag off. With no row, both strings stay empty and
    ''' compare equal.
    ''' </summary>
    Private Sub checkansfor_waptypeques(ByVal shqid As Short)

        Dim tobjOleDbCmd As OleDbCommand
        Dim tobjOleDbDr As OleDbDataReader
        Dim tstrcorans, tstrusrans As String
        Dim tstrcandans, tstrstategvalue As String
        tstrcorans = ""
        tstrstategvalue = ""
        tstrcandans = ""
        If gblnResOpen Then
            save_useransto_waptable(shqid)
        End If

        'HERE ORDER BY INDEX AS SUCH NOT GIVEN FOR WAP1 TYPE QUESTIONS BECAUSE THE TABLE STILL STORED EACH FIELD WITH THEIR INDEX AND WE ARE EVALUATING THEM
        'BASED ON THE INDEX
        tobjOleDbCmd = New OleDbCommand("select * from waptypeques where qid=" & shqid, con)
        tobjOleDbDr = tobjOleDbCmd.ExecuteReader()
        If tobjOleDbDr.HasRows Then
            tobjOleDbDr.Read()
            ' Columns are read by position from select *, so column 1 must hold the correct answer
            ' and column 2 the user answer.
            tstrcorans = tobjOleDbDr(1)
            tstrcandans = tobjOleDbDr(2)

            If tstrcandans <> "UA" Then
                update_attemptedflag(shqid)

            End If


        End If
        tobjOleDbDr.Close()

        If tstrcorans = tstrcandans Then
            CatCorAns = CatCorAns + 1
            CorAnswers = CorAnswers + 1
            tobjOleDbCmd = New OleDbCommand("update QuestIds set Incorrect=no where Qid=" & shqid, con)
            tobjOleDbCmd.ExecuteNonQuery()
            update_incorrectquestbl(shqid, "d")

        Else
            tobjOleDbCmd = New OleDbCommand("update QuestIds set Incorrect=yes where Qid=" & shqid, con)
            tobjOleDbCmd.ExecuteNonQuery()
            update_incorrectquestbl(shqid, "i")

        End If

    End Sub

    'Evaluation procedure for simulator II type of questions
    Private Sub checkansfor_simulator2typeques(ByVal shqid As Short)
        ' Simulator II questions read the first row of simulator1qus by position: column 6 is the
        ' user answer, and column 4 must be the text "yes" for a correct result. An answer other
        ' than "NA" together with "yes" in column 4 scores 1; any other combination marks the
        ' question incorrect.
        Dim tobjOleDbCmd As OleDbCommand
        Dim tobjOleDbDr As OleDbDataReader
        Dim tstrcorans, tstrusrans As String
        tstrcorans = ""
        tstrusrans = ""
        'HERE ORDER BY INDEX AS SUCH NOT GIVEN FOR SIMULATOR II TYPE QUESTIONS BECAUSE THE TABLE STILL STORED FOR EACH FIELD WITH THEIR INDEX AND WE ARE EVALUATING
        'THEM BASED ON THE INDEX
        tobjOleDbCmd = New OleDbCommand("select * from simulator1qus where qid=" & shqid, con)
        tobjOleDbDr = tobjOleDbCmd.ExecuteReader()
        If tobjOleDbDr.HasRows Then
            tobjOleDbDr.Read()
            tstrusrans = tobjOleDbDr(6)
            tstrcorans = tobjOleDbDr(4)

        End If
        tobjOleDbDr.Close()
        If tstrusrans <> "NA" And tstrcorans = "yes" Then
            CatCorAns = CatCorAns + 1
            CorAnswers = CorAnswers + 1
            tobjOleDbCmd = New OleDbCommand("update QuestIds set Incorrect=No where Qid=" & shqid, con)
            tobjOleDbCmd.ExecuteNonQuery()
            update_incorrectquestbl(shqid, "d")
        Else
            tobjOleDbCmd = New OleDbCommand("update QuestIds set Incorrect=Yes where Qid=" & shqid, con)
            tobjOleDbCmd.ExecuteNonQuery()
            update_incorrectquestbl(shqid, "i")
        End If

        ' With no row the user answer stays empty, which is not "NA", so the question is still
        ' flagged attempted.
        If tstrusrans <> "NA" Then
            update_attemptedflag(shqid)

        End If

    End Sub


    ''' <summary>
    ''' Rebuilds the user answer for an access-point question from the configuration tables and
    ''' writes it to waptypeques.userans. It uses the same '#'-joined shape as the stored correct
    ''' answer, so checkansfor_waptypeques can compare whole strings. Column 3 of waptypeques
    ''' chooses the screen (accwireless or accmacfilter) and column 4 the setting under test. The
    ''' user's data is the accpoint_wireless or accpoint_macfilter row with userstatus=yes and
    ''' AnsCor=No.
    ''' </summary>
    Private Sub save_useransto_waptable(ByVal shqid As Short)
        Dim tobjOleDbCmd As OleDbCommand
        Dim tobjOleDbDr As OleDbDataReader
        Dim tstrwaptype, tstrqid, tstrqtitlevalue, tstrstategvalue As String
        Dim strwirelesslanvalue, strssidnamevalue, strmacfiltervalue As String
        Dim tclientmacaddr, tmacaddrstatus As String
        Dim tbooleanmacaddrstatus As Boolean
        tstrwaptype = ""
        tstrstategvalue = ""
        tstrqtitlevalue = ""
        strwirelesslanvalue = ""
        strssidnamevalue = ""
        strmacfiltervalue = ""
        tclientmacaddr = ""
        tmacaddrstatus = ""
        tbooleanmacaddrstatus = False


        'Save the user answers to the WAPTYPEQUES table
        '1.FETCHING USER ANS OF QTITLE VALUE AND USER ANS OF STATEGY VALUE FROM WAPTYPEQUES TABLE WHERE QTITLE VALUE SIGNIFIES WAPTYPE.

        tobjOleDbCmd = New OleDbCommand("select * from waptypeques where qid=" & shqid, con)
        tobjOleDbDr = tobjOleDbCmd.ExecuteReader()
        If tobjOleDbDr.HasRows Then
            tobjOleDbDr.Read()
            tstrqtitlevalue = tobjOleDbDr(3)
            tstrstategvalue = tobjOleDbDr(4)
            tstrqid = tobjOleDbDr(1)

        End If
        tobjOleDbDr.Close()

        ' Wireless settings: ssidname takes column 2 and ssidbr column 4; secmode joins columns 5
        ' and 8 as "mode#phrase"; swb joins columns 2, 4, 5 and 8 with '#'. Parts are trimmed and
        ' an empty result is stored as "UA". Any other title or strategy writes nothing, leaving
        ' userans unchanged.
        If tstrqtitlevalue = "accwireless" Then

            If tstrstategvalue = "ssidname" Then
                tobjOleDbCmd = New OleDbCommand("select * from accpoint_wireless where qid=" & shqid & " and userstatus=yes  and AnsCor =No", con)
                tobjOleDbDr = tobjOleDbCmd.ExecuteReader()
                If tobjOleDbDr.HasRows = True Then
                    tobjOleDbDr.Read()
                    strssidnamevalue = tobjOleDbDr(2)
                End If
                tobjOleDbDr.Close()

                strssidnamevalue = Trim(strssidnamevalue)
                If strssidnamevalue = "" Then
                    strssidnamevalue = "UA"
                End If


                tobjOleDbCmd = New OleDbCommand("update waptypeques set userans=? where qid=" & shqid, con)
                tobjOleDbCmd.Parameters.AddWithValue("?", strssidnamevalue)
                tobjOleDbCmd.ExecuteNonQuery()
            ElseIf tstrstategvalue = "ssidbr" Then
                tobjOleDbCmd = New OleDbCommand("select * from accpoint_wireless where qid=" & shqid & " and userstatus=yes  and AnsCor =No", con)
                tobjOleDbDr = tobjOleDbCmd.ExecuteReader()
                If tobjOleDbDr.HasRows = True Then
                    tobjOleDbDr.Read()
                    strssidnamevalue = tobjOleDbDr(4)
                End If
                tobjOleDbDr.Close()

                strssidnamevalue = Trim(strssidnamevalue)
                If strssidnamevalue = "" Then
                    strssidnamevalue = "UA"
                End If

                tobjOleDbCmd = New OleDbCommand("update waptypeques set userans=? where qid=" & shqid, con)
                tobjOleDbCmd.Parameters.AddWithValue("?", strssidnamevalue)
                tobjOleDbCmd.ExecuteNonQuery()

            ElseIf tstrstategvalue = "secmode" Then
                Dim tstrsecmode, tstrpassphrase As String
                tobjOleDbCmd = New OleDbCommand("select * from accpoint_wireless where qid=" & shqid & " and userstatus=yes  and AnsCor =No", con)
                tobjOleDbDr = tobjOleDbCmd.ExecuteReader()
                If tobjOleDbDr.HasRows = True Then
                    tobjOleDbDr.Read()
                    tstrsecmode = tobjOleDbDr(5)
                    tstrsecmode = Trim(tstrsecmode)
                    tstrpassphrase = tobjOleDbDr(8)
                    tstrpassphrase = Trim(tstrpassphrase)
                    ' With a row present, the '#' makes the value non-empty even when both parts
                    ' are blank, so "UA" is written only when no row is found.
                    strssidnamevalue = tstrsecmode + "#" + tstrpassphrase

                End If
                tobjOleDbDr.Close()
                If strssidnamevalue = "" Then
                    strssidnamevalue = "UA"
                End If

                tobjOleDbCmd = New OleDbCommand("update waptypeques set userans=? where qid=" & shqid, con)
                tobjOleDbCmd.Parameters.AddWithValue("?", strssidnamevalue)
                tobjOleDbCmd.ExecuteNonQuery()


            ElseIf tstrstategvalue = "swb" Then
                Dim tstrvlanid, tstrssid, tstrsecmode, tstrpassphrase As String
                tobjOleDbCmd = New OleDbCommand("select * from accpoint_wireless where qid=" & shqid & " and userstatus=yes  and AnsCor =No", con)
                tobjOleDbDr = tobjOleDbCmd.ExecuteReader()
                If tobjOleDbDr.HasRows = True Then
                    tobjOleDbDr.Read()
                    tstrvlanid = tobjOleDbDr(2)
                    tstrvlanid = Trim(tstrvlanid)
                    tstrssid = tobjOleDbDr(4)
                    tstrssid = Trim(tstrssid)
                    tstrsecmode = tobjOleDbDr(5)
                    tstrsecmode = Trim(tstrsecmode)
                    tstrpassphrase = tobjOleDbDr(8)
                    tstrpassphrase = Trim(tstrpassphrase)

                    ' The same holds here: blank parts still leave "###", so "UA" is stored only
                    ' when the user has no matching row.
                    strssidnamevalue = tstrvlanid + "#" + tstrssid + "#" + tstrsecmode + "#" + tstrpassphrase
                End If
                tobjOleDbDr.Close()

                strssidnamevalue = Trim(strssidnamevalue)
                If strssidnamevalue = "" Then
                    strssidnamevalue = "UA"
                End If

                tobjOleDbCmd = New OleDbCommand("update waptypeques set userans=? where qid=" & shqid, con)
                tobjOleDbCmd.Parameters.AddWithValue("?", strssidnamevalue)
                tobjOleDbCmd.ExecuteNonQuery()

            End If



        ElseIf tstrqtitlevalue = "accmacfilter" Then
            ' MAC filter: each user MAC row adds "address#yes" or "address#no" according to its
            ' column 3 flag, joined with '#'. Example: rows (m1, True) and (m2, False) build
            ' "m1#yes#m2#no#", and the last '#' is cut off to give "m1#yes#m2#no". With no rows,
            ' userans is left as it was.
            If tstrstategvalue = "macadd" Then
                tobjOleDbCmd = New OleDbCommand("select * from accpoint_macfilter where qid=" & shqid & " and userstatus=yes  and AnsCor =No and clientmacaddr<>'NA'", con)
                tobjOleDbDr = tobjOleDbCmd.ExecuteReader()
                While tobjOleDbDr.Read()

                    tclientmacaddr = tobjOleDbDr(1)

                    tclientmacaddr = Trim(tclientmacaddr)

                    tbooleanmacaddrstatus = tobjOleDbDr(3)
                    If tbooleanmacaddrstatus = True Then
                        tmacaddrstatus = "yes"
                    Else
                        tmacaddrstatus = "no"
                    End If
                    strmacfiltervalue = strmacfiltervalue & tclientmacaddr & "#" & tmacaddrstatus & "#"

                End While
                tobjOleDbDr.Close()
                If strmacfiltervalue <> "" Then
                    strmacfiltervalue = Trim(strmacfiltervalue)
                    ' Removes the separator added after the last pair, so the string matches the
                    ' joined form of the correct answer.
                    strmacfiltervalue = Microsoft.VisualBasic.Left(strmacfiltervalue, Len(strmacfiltervalue) - 1)

                    tobjOleDbCmd = New OleDbCommand("update waptypeques set userans=? where qid=" & shqid, con)
                    tobjOleDbCmd.Parameters.AddWithValue("?", strmacfiltervalue)
                    tobjOleDbCmd.ExecuteNonQuery()
                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' Compares the answer-key MAC rows (userstatus=No) with the user's rows (userstatus=yes,
    ''' address not 'NA'). The counts must match first. Each side's rows are then formatted as
    ''' "col1#col3#col4" and compared in pairs in reader order, ignoring case; the first difference
    ''' returns False. Two empty lists also return False, because the loop never runs and tstrb
    ''' stays False.
    ''' </summary>
    Private Function checkformacfilterlist(ByVal qqid As Integer) As Boolean

        Dim tmacdetans(0), tmacdetusr(0) As String
        Dim tintcnt, tintuacount, tintaccount As Integer
        Dim tstrb As Boolean
        Dim tobjOleDbCmd As OleDbCommand
        Dim tobjOleDbDr As OleDbDataReader

        tstrb = False
        tobjOleDbCmd = New OleDbCommand("select count(*) from accpoint_macfilter where qid=" & qqid & " and userstatus=No", con)
        tobjOleDbDr = tobjOleDbCmd.ExecuteReader()
        If tobjOleDbDr.HasRows = True Then
            tobjOleDbDr.Read()
            tintaccount = tobjOleDbDr(0)
        End If
        tobjOleDbDr.Close()
        tobjOleDbCmd = New OleDbCommand("select count(*) from accpoint_macfilter where qid=" & qqid & " and userstatus=yes and clientmacaddr <>'NA'", con)
        tobjOleDbDr = tobjOleDbCmd.ExecuteReader()
        If tobjOleDbDr.HasRows = True Then
            tobjOleDbDr.Read()
            tintuacount = tobjOleDbDr(0)
        End If
        tobjOleDbDr.Close()

        If tintaccount = tintuacount Then
            tobjOleDbCmd = New OleDbCommand("select * from accpoint_macfilter where qid=" & qqid & " and userstatus=No", con)
            tobjOleDbDr = tobjOleDbCmd.ExecuteReader()
            While tobjOleDbDr.Read()

                ' Each row fills the last slot and then grows the array by one, so the array
                ' always ends with an empty slot. The comparison loop stops at UBound - 1 to skip
                ' it.
                tmacdetans(UBound(tmacdetans)) = tobjOleDbDr(1) & "#" & tobjOleDbDr(3) & "#" & tobjOleDbDr(4)
                ReDim Preserve tmacdetans(UBound(tmacdetans) + 1)

            End While
            tobjOleDbDr.Close()
            tobjOleDbCmd = New OleDbCommand("select * from accpoint_macfilter where qid=" & qqid & " and userstatus=yes and clientmacaddr <>'NA'", con)
            tobjOleDbDr = tobjOleDbCmd.ExecuteReader()
            While tobjOleDbDr.Read()

                tmacdetusr(UBound(tmacdetusr)) = tobjOleDbDr(1) & "#" & tobjOleDbDr(3) & "#" & tobjOleDbDr(4)
                ReDim Preserve tmacdetusr(UBound(tmacdetusr) + 1)

            End While
            tobjOleDbDr.Close()
            For tintcnt = 0 To UBound(tmacdetans) - 1
                ' vbTextCompare ignores case, so "AB#True#x" and "ab#true#X" count as the same
                ' row.
                If StrComp(tmacdetans(tintcnt), tmacdetusr(tintcnt), vbTextCompare) = 0 Then
                    tstrb = True

                Else

                    tstrb = False
                    Exit For
                End If
            Next
        Else
            tstrb = False
        End If
        checkformacfilterlist = tstrb
    End Function


    ''' <summary>
    ''' In saved-result mode this button carries the "Review Questions" caption and opens a new exam
    ''' form, matching the window state, for review. Otherwise it saves the result.
    ''' </summary>
    Private Sub butsaveres_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butsaveres.Click

        If gblnResOpen Then
            Dim objfrmexam As New frmexam
            objfrmexam.WindowState = Me.WindowState
            objfrmexam.Show()
            Me.Dispose()
            Exit Sub

        End If
        saveres_tofile()
    End Sub

    ''' <summary>
    ''' Saves the session as a text file in the results folder plus a summary row. The file name
    ''' joins the user name, the exam date as M/d/yy without slashes, and the exam time without
    ''' colons or seconds. If a summary row with that name already exists, the save stops with a
    ''' message before anything is written. Otherwise each question, in QuestIds Index order, gets
    ''' qid, qtype and notes lines and then type-specific answer lines; saveresto_resbrieftable runs
    ''' last.
    ''' </summary>
    Private Sub saveres_tofile()
        Dim objOleDbCmd As OleDbCommand
        Dim tstrfilepath, tstrreadfrom, tstrwriteto As String
        Dim tstrnewfilename As String
        Dim tblnexist, tblnexist1 As Boolean

        Dim tobjOleDbDr As OleDbDataReader

        ' The date global is parsed back from the format dispdatetimecandname gave it during load.
        Dim tddate As Date = CType(gstrExamDate, Date)

        Dim strfiledate As String
        strfiledate = Format(tddate, "M/d/yy")
        strfiledate = Replace(strfiledate, "/", "")

        Dim tstrttime As String = Replace(CStr(gstrExamTime), ":", "")
        ' Drops the last two characters, the seconds: "14:30:05" becomes "143005" and then "1430".
        ' This relies on the HH:mm:ss form set by dispdatetimecandname.
        tstrttime = LSet(tstrttime, Len(tstrttime) - 2)

        If gblnmuser = True Then


            strfilename = gstrmuser + "_" + strfiledate + "_" + tstrttime
        Else


            strfilename = gstrsuser + "_" + strfiledate + "_" + tstrttime

        End If


        If gblnmuser = True Then
            objOleDbCmd = New OleDbCommand("SELECT count(*) FROM Muser_ResultsBrief where FileName = ? ", con)
        Else
            objOleDbCmd = New OleDbCommand("SELECT count(*) FROM ResultsBrief where FileName = ? ", con)
        End If
        objOleDbCmd.Parameters.AddWithValue("?", If(strfilename, ""))
        tobjOleDbDr = objOleDbCmd.ExecuteReader()
        tobjOleDbDr.Read()
        ' A matching FileName means this session was already saved, so a second click only reports
        ' that.
        If tobjOleDbDr(0) <> 0 Then
            MsgBox("Result already saved", MsgBoxStyle.OkOnly, "Result")
            tobjOleDbDr.Close()
            Exit Sub
        End If
        tobjOleDbDr.Close()

        Dim strpath As String
        strpath = App_path() & "\results\" & strfilename

        ' Creating the writer here, before the question loop, is what lets fetch_usernotes and the
        ' fetchans helpers write into the same file.
        objwriter = New StreamWriter(strpath)

        Dim qtype As String
        objOleDbCmd = New OleDbCommand("SELECT [QuestIds].[QId],[Questions].[QType] FROM QuestIds INNER JOIN Questions ON [QuestIds].[QId]=[Questions].[QId] ORDER BY [QuestIds].[Index]", con)
        tobjOleDbDr = objOleDbCmd.ExecuteReader
        While tobjOleDbDr.Read()
            qtype = tobjOleDbDr(1)
            objwriter.WriteLine("qid : " & tobjOleDbDr(0))
            objwriter.WriteLine("qtype : " & tobjOleDbDr(1))

            fetch_usernotes(tobjOleDbDr(0))
            ' SIM2 questions have no case here, so only their qid, qtype and notes lines are
            ' written.
            Select Case qtype

                Case "S", "M"
                    fetchansidanssel(tobjOleDbDr(0))

                Case "TL"
                    fetchansfortestlet_typeques(tobjOleDbDr(0))
                Case "SIM"
                    fetchansforsimulator_typeques(tobjOleDbDr(0))
                Case "SML"
                    fetchansforsimlet_typeques(tobjOleDbDr(0))
                Case "DT2"
                    fetchansfordragtype2ques(tobjOleDbDr(0))
                Case "DT1"
                    fetchansfordragtype1ques(tobjOleDbDr(0))

                Case "DT3"
                    fetchansfordragtype3ques(tobjOleDbDr(0))

                Case "SIM1"
                    fetchansforWAPtypeques(tobjOleDbDr(0))
            End Select
        End While
        objwriter.Close()
        tobjOleDbDr.Close()
        ' The summary row is inserted only after the file is closed, and it reuses strfilename set
        ' above.
        saveresto_resbrieftable()

    End Sub

    ''' <summary>
    ''' Seeds the generator from the current time of day and builds a two-character string from two
    ''' zerotonine calls.
    ''' </summary>
    Private Function createrandnum() As String
        Dim i As Integer
        Dim tdate As Date = Microsoft.VisualBasic.DateAndTime.TimeOfDay()
        Dim numstr As String = ""
        Randomize(tdate.ToOADate)
        For i = 0 To 1

            numstr = numstr + zerotonine()

        Next

        createrandnum = numstr
    End Function
    ''' <summary>
    ''' Adds the remainder of a scaled Rnd value divided by 10 to character code 48, the code of
    ''' '0'.
    ''' </summary>
    Private Function zerotonine() As String

        zerotonine = Chr(48 + ((Rnd() * 862150000.0F) Mod 10))
    End Function

    ''' <summary>
    ''' Writes the user's note for the question as "unotes : &lt;text&gt;", or "unotes : NA" when
    ''' there is no row, a null note or an empty note.
    ''' </summary>
    Private Sub fetch_usernotes(ByVal shqid As Short)
        Dim objOleDbCmd As OleDbCommand
        Dim tobjOleDbDr As OleDbDataReader
        Dim notesfor_ques As String = ""
        objOleDbCmd = New OleDbCommand("select notesfor_ques from User_Notes where Qid=" & shqid, con)
        tobjOleDbDr = objOleDbCmd.ExecuteReader()
        If tobjOleDbDr.HasRows Then
            tobjOleDbDr.Read()
            notesfor_ques = IIf(IsDBNull(tobjOleDbDr(0)), "", tobjOleDbDr(0))

        End If
        tobjOleDbDr.Close()
        If notesfor_ques = "" Then
            objwriter.WriteLine("unotes : NA")
        Else
            objwriter.WriteLine("unotes : " & notesfor_ques)
        End If


    End Sub

    ''' <summary>
    ''' Inserts the summary row for the saved file, with an Index one above the current maximum.
    ''' OleDb parameters are positional, so the AddWithValue calls must stay in the order of the
    ''' column list. The multi-user table has one extra column for the email address. The date is
    ''' stored as M/d/yy and the time with a leading space.
    ''' </summary>
    Private Sub saveresto_resbrieftable()
        Dim objOleDbCmd As OleDbCommand
        Dim strsep As String = "#"
        Dim tobjOleDbDr As OleDbDataReader
        Dim thighind As Short

        If gblnmuser Then
            objOleDbCmd = New OleDbCommand("select max([Index]) FROM Muser_ResultsBrief ", con)

        Else
            objOleDbCmd = New OleDbCommand("select max([Index]) FROM ResultsBrief ", con)
        End If

        tobjOleDbDr = objOleDbCmd.ExecuteReader()
        tobjOleDbDr.Read()
        If tobjOleDbDr.HasRows Then
            ' max() on an empty table returns one null row; it maps to 0 here, so the first row
            ' gets Index 1.
            thighind = IIf(IsDBNull(tobjOleDbDr(0)), 0, tobjOleDbDr(0))

        End If
        thighind = thighind + 1
        tobjOleDbDr.Close()

        Dim ddate As Date = CType(gstrExamDate, Date)
        Dim strexdate As String
        strexdate = Format(ddate, "M/d/yy")
        Dim strextime As String = CStr(gstrExamTime)
        If gblnmuser Then
            objOleDbCmd = New OleDbCommand("INSERT INTO Muser_ResultsBrief ([Index],CandidateName,UserName,ExamName,ExDate,ExTime,Score,PassScore,MaxScore,Percentage,Result,FileName,ExamNum,Email_id) " & _
                       "VALUES (?,?,?,?,?,?,?,?,?,?,?,?,?,?)", con)
            objOleDbCmd.Parameters.AddWithValue("?", thighind)
            objOleDbCmd.Parameters.AddWithValue("?", If(gstrmuser, ""))
            objOleDbCmd.Parameters.AddWithValue("?", If(gstrmuser, ""))
            objOleDbCmd.Parameters.AddWithValue("?", If(gstrExamName, ""))
            objOleDbCmd.Parameters.AddWithValue("?", strexdate)
            objOleDbCmd.Parameters.AddWithValue("?", " " & strextime)
            objOleDbCmd.Parameters.AddWithValue("?", mintScoreObt)
            objOleDbCmd.Parameters.AddWithValue("?", mintPassScore)
            objOleDbCmd.Parameters.AddWithValue("?", mintMaxScore)
            objOleDbCmd.Parameters.AddWithValue("?", mintPerObt)
            objOleDbCmd.Parameters.AddWithValue("?", If(mstres, ""))
            objOleDbCmd.Parameters.AddWithValue("?", If(strfilename, ""))
            objOleDbCmd.Parameters.AddWithValue("?", If(gstrexamcode, ""))
            objOleDbCmd.Parameters.AddWithValue("?", If(gstremailid, ""))

        Else
            objOleDbCmd = New OleDbCommand("INSERT INTO ResultsBrief ([Index],CandidateName,UserName,ExamName,ExDate,ExTime,Score,PassScore,MaxScore,Percentage,Result,FileName,ExamNum) " & _
                        "VALUES (?,?,?,?,?,?,?,?,?,?,?,?,?)", con)
            objOleDbCmd.Parameters.AddWithValue("?", thighind)
            objOleDbCmd.Parameters.AddWithValue("?", If(gstrsuser, ""))
            objOleDbCmd.Parameters.AddWithValue("?", If(gstrsuser, ""))
            objOleDbCmd.Parameters.AddWithValue("?", If(gstrExamName, ""))
            objOleDbCmd.Parameters.AddWithValue("?", strexdate)
            objOleDbCmd.Parameters.AddWithValue("?", " " & strextime)
            objOleDbCmd.Parameters.AddWithValue("?", mintScoreObt)
            objOleDbCmd.Parameters.AddWithValue("?", mintPassScore)
            objOleDbCmd.Parameters.AddWithValue("?", mintMaxScore)
            objOleDbCmd.Parameters.AddWithValue("?", mintPerObt)
            objOleDbCmd.Parameters.AddWithValue("?", If(mstres, ""))
            objOleDbCmd.Parameters.AddWithValue("?", If(strfilename, ""))
            objOleDbCmd.Parameters.AddWithValue("?", If(gstrexamcode, ""))


        End If

        objOleDbCmd.ExecuteNonQuery()
        MsgBox("Result Saved", MsgBoxStyle.OkOnly, "Results")

    End Sub

    ''' <summary>
    ''' Writes one "ansid" line per answer in display order, then one "selansid" line per answer the
    ''' user selected.
    ''' </summary>
    Private Sub fetchansidanssel(ByVal shqid As Short)

        Dim tansid, tanssel As Short

        Dim objOleDbCmd As OleDbCommand
        Dim tobjOleDbDr As OleDbDataReader
        'HERE ORDER BY INDEX AS SUCH NUMBER HAS BEEN GIVEN FOR THIS TYPE OF QUESTION
        objOleDbCmd = New OleDbCommand("SELECT AnsId FROM AnsIds where QId = " & shqid & " ORDER BY Index ", con)
        tobjOleDbDr = objOleDbCmd.ExecuteReader

        While tobjOleDbDr.Read()
            tansid = tobjOleDbDr(0)
            objwriter.WriteLine("ansid : " & CStr(tansid))


        End While
        tobjOleDbDr.Close()
        'HERE ORDER BY INDEX AS SUCH NOT GIVEN IN THE CODE UNLIKE OTHER CODE TO FETCH USERANSWER FOR MULTI TYPE QUESTIONS BECAUSE THE DBTABLE DOES NOT CONTAIN QID
        'FIELD AS A RESULT OF DYNAMIC CREATION OF EXAMS (JUST COPY THE ANSID IN ANSSELECTED TABLE FOR CORRECT ANSWERS AND USER ANSWERS)
        objOleDbCmd = New OleDbCommand("SELECT Answer FROM AnsSelected where QId = " & shqid, con)
        tobjOleDbDr = objOleDbCmd.ExecuteReader()

        While tobjOleDbDr.Read()
            tanssel = tobjOleDbDr(0)
            objwriter.WriteLine("selansid : " & tobjOleDbDr(0))

        End While
        tobjOleDbDr.Close()

    End Sub

    ''' <summary>
    ''' Writes one line per Testlet_ScAns row with the answer id, sub-question id and selection,
    ''' joined with '#'.
    ''' </summary>
    Private Sub fetchansfortestlet_typeques(ByVal shqid As Short)

        Dim tansid, tsqid, tanssel As Integer
        Dim tobjOleDbCmd As OleDbCommand
        Dim tobjOleDbDr As OleDbDataReader
        'HERE ORDER BY INDEX AS SUCH NOT GIVEN FOR THIS TYPE OF QUESTION BECAUSE SELECTED PROPERTY IS STORED SPECIFICALLY AS "SELECTED"

        tobjOleDbCmd = New OleDbCommand("select AnsId,SubQid,AnsSel from Testlet_ScAns where Qid=" & shqid, con)
        tobjOleDbDr = tobjOleDbCmd.ExecuteReader
        While tobjOleDbDr.Read

            tansid = tobjOleDbDr(0)
            tsqid = tobjOleDbDr(1)
            tanssel = tobjOleDbDr(2)
            objwriter.WriteLine("testansid : " & CStr(tansid) & "#" & "testsubqid : " & CStr(tsqid) & "#" & "testanssel : " & CStr(tanssel))

        End While
        tobjOleDbDr.Close()

    End Sub

    ''' <summary>
    ''' Writes the Index of each command the user typed, in Index order.
    ''' </summary>
    Private Sub fetchansforsimulator_typeques(ByVal shqid As Short)

        Dim tsimucmdind As Integer
        Dim tobjOleDbCmd As OleDbCommand
        Dim tobjOleDbDr As OleDbDataReader
        'HERE ORDER BY INDEX AS SUCH NUMBER GIVEN FOR SIMULATOR TYPE QUESTION IN IMPLEMENTATION OF DISPLAY OF QUESTIONS (QUESTIONS. VB)

        tobjOleDbCmd = New OleDbCommand("SELECT [Index] FROM Simulator_commands where QId = " & shqid & " and CmdTyped = yes ORDER BY Index ", con)
        tobjOleDbDr = tobjOleDbCmd.ExecuteReader()
        While tobjOleDbDr.Read()

            tsimucmdind = tobjOleDbDr(0)
            objwriter.WriteLine("simucmdind : " & CStr(tsimucmdind))


        End While
        tobjOleDbDr.Close()
    End Sub

    ''' <summary>
    ''' Writes one line per Simlet_Ans row with the answer id, sub-question id and selection, joined
    ''' with '#'.
    ''' </summary>
    Private Sub fetchansforsimlet_typeques(ByVal shqid As Short)

        Dim tansid, tsqid, tanssel As Integer
        Dim tobjOleDbCmd As OleDbCommand
        Dim tobjOleDbDr As OleDbDataReader
        'HERE ORDER BY INDEX AS SUCH NOT GIVEN FOR THIS TYPE OF QUESTION BECAUSE SELECTED PROPERTY IS STORED SPECIFICALLY AS "SELECTED"

        tobjOleDbCmd = New OleDbCommand("select AnsId,SubQid,AnsSel from Simlet_Ans where Qid=" & shqid, con)
        tobjOleDbDr = tobjOleDbCmd.ExecuteReader
        While tobjOleDbDr.Read

            tansid = tobjOleDbDr(0)
            tsqid = tobjOleDbDr(1)
            tanssel = tobjOleDbDr(2)
            objwriter.WriteLine("simletansid : " & CStr(tansid) & "#" & "simletsubqid : " & CStr(tsqid) & "#" & "simletanssel : " & CStr(tanssel))
        End While
        tobjOleDbDr.Close()
    End Sub

    ''' <summary>
    ''' For each visible drop target in AnsSrno order, writes its serial number, the dropped answer
    ''' and its AnsRand value.
    ''' </summary>
    Private Sub fetchansfordragtype2ques(ByVal shqid As Short)

        Dim tansno, tanssel, tshoffset As Integer
        Dim tobjOleDbCmd As OleDbCommand
        Dim tobjOleDbDr As OleDbDataReader

        'HERE ORDER BY INDEX AS SUCH NOT GIVEN FOR DRAG DROPTYPE2 QUESTIONS BECAUSE ORDER BY INDEX IS DONE IN DROP CONTRL CLASS
        tobjOleDbCmd = New OleDbCommand("select AnsSrno,AnsSel,AnsRand from DragNDrop where Qid=" & shqid & " and AnsCtlvisible=yes order by AnsSrno", con)
        tobjOleDbDr = tobjOleDbCmd.ExecuteReader()


        While tobjOleDbDr.Read

            tansno = tobjOleDbDr(0)
            tanssel = tobjOleDbDr(1)
            tshoffset = tobjOleDbDr(2)
            objwriter.WriteLine("dtanssno : " & CStr(tansno) & "#" & "dtanssel : " & CStr(tanssel) & "#" & "dtansrand : " & CStr(tshoffset))
        End While
        tobjOleDbDr.Close()

    End Sub

    ''' <summary>
    ''' Writes each text slot's AnsInd with the typed text, in AnsInd order; null text is written as
    ''' empty.
    ''' </summary>
    Private Sub fetchansfordragtype3ques(ByVal shqid As Short)

        Dim tansind As Integer
        Dim tobjOleDbCmd As OleDbCommand
        Dim tobjOleDbDr As OleDbDataReader
        Dim tstrusertext As String = ""
        'HERE ORDER BY INDEX IS NOT AS GIVEN FOR DRAGTYPE 1 QUESTIONS BECAUSE EACH INDEX IN DRAGNDROP1 TABLE FOR AN ANSWER MAY CONTAIN MORE THAN ONE 
        'ANSWER.CHECK FOR IT IN NEW QUESTION INSERTION FORM(INDEX IS SAME BUT IF THE SUBINDEX IS DIFFERENT THEN ANSWER AND ANSSEL IS DIFFERENT AND IF 
        'ANSSEL IS NA THEN MORE THAN ONE ANSWER MAY EXIST FOR THAT PARTICULAR INDEX SO HENCE IT'S CORRECT ANSWER WILL BE STORED IN CORANS TABLE FIELD OF
        'DRAGNDROP1 TABLE AND FURTHER COMBINED INTO USER RESULT PAGES)
        tobjOleDbCmd = New OleDbCommand("select AnsInd,Answer,AnsSel from DragNDrop1 where Qid=" & shqid & " and Answer<>'NA' order by AnsInd", con)

        tobjOleDbDr = tobjOleDbCmd.ExecuteReader()
        While tobjOleDbDr.Read

            tansind = tobjOleDbDr(0)

            tstrusertext = IIf(IsDBNull(tobjOleDbDr(2)), "", tobjOleDbDr(2))

            objwriter.WriteLine("dt3ansind : " & CStr(tansind) & "#" & "dt3anssel : " & tstrusertext)
        End While
        tobjOleDbDr.Close()
    End Sub

    ''' <summary>
    ''' Writes the user's access-point row as columns 0 to 8 joined by '#'. When column 6 reads
    ''' "Enable", a second line follows with the MAC filter details from functo_retmacfilterdet.
    ''' Nothing is written when the user has no row.
    ''' </summary>
    Private Sub fetchansforWAPtypeques(ByVal shqid As Short)
        Dim tobjOleDbCmd As OleDbCommand
        Dim tobjOleDbDr As OleDbDataReader
        Dim tstrmacfilterstate As String = ""
        Dim tstrmacfilterdet As String = ""

        'implementation for wireless lan configuration
        tobjOleDbCmd = New OleDbCommand("select * from accpoint_wireless where qid=" & shqid & " and userstatus=yes", con)
        tobjOleDbDr = tobjOleDbCmd.ExecuteReader()
        If tobjOleDbDr.HasRows Then
            tobjOleDbDr.Read()
            tstrmacfilterstate = tobjOleDbDr(6)


            If tstrmacfilterstate = "Enable" Then
                tstrmacfilterdet = functo_retmacfilterdet(shqid)
                objwriter.WriteLine("sim1field1 :" & tobjOleDbDr(0) & "#" & tobjOleDbDr(1) & "#" & tobjOleDbDr(2) & "#" & tobjOleDbDr(3) & "#" & tobjOleDbDr(4) & "#" & tobjOleDbDr(5) & "#" & tobjOleDbDr(6) & "#" & tobjOleDbDr(7) & "#" & tobjOleDbDr(8) _
                                    & vbCrLf & "sim1macdet " & "#" & tstrmacfilterdet)

            Else

                objwriter.WriteLine("sim1field1 :" & tobjOleDbDr(0) & "#" & tobjOleDbDr(1) & "#" & tobjOleDbDr(2) & "#" & tobjOleDbDr(3) & "#" & tobjOleDbDr(4) & "#" & tobjOleDbDr(5) & "#" & tobjOleDbDr(6) & "#" & tobjOleDbDr(7) & "#" & tobjOleDbDr(8))

            End If
        End If
        tobjOleDbDr.Close()


    End Sub

    ''' <summary>
    ''' Joins the user's MAC filter rows as "col1-col3-col4#" each; two rows give "a-b-c#d-e-f#",
    ''' and no rows give an empty string.
    ''' </summary>
    Private Function functo_retmacfilterdet(ByVal shqid As Short) As String
        Dim tstrmacaddr As String = ""
        Dim tobjOleDbCmd As OleDbCommand
        Dim tobjOleDbDr As OleDbDataReader

        tobjOleDbCmd = New OleDbCommand("select * from accpoint_macfilter where qid=" & shqid & " and userstatus=yes", con)
        tobjOleDbDr = tobjOleDbCmd.ExecuteReader()
        If tobjOleDbDr.HasRows Then

            While tobjOleDbDr.Read()
                tstrmacaddr = tstrmacaddr & tobjOleDbDr(1) & "-" & tobjOleDbDr(3) & "-" & tobjOleDbDr(4) & "#"
            End While

        End If
        tobjOleDbDr.Close()
        functo_retmacfilterdet = tstrmacaddr


    End Function

    ''' <summary>
    ''' Same layout as the type 2 writer, read from DragDropType1 with its AnsRnd column as the
    ''' third value.
    ''' </summary>
    Private Sub fetchansfordragtype1ques(ByVal shqid As Short)

        Dim tansno, tanssel, tshoffset As Integer
        Dim tobjOleDbCmd As OleDbCommand
        Dim tobjOleDbDr As OleDbDataReader

        'HERE ORDER BY INDEX AS SUCH NOT GIVEN FOR DRAG DROPTYPE1 QUESTIONS BECAUSE ORDER BY INDEX IS DONE IN DROP CONTROL CLASS
        tobjOleDbCmd = New OleDbCommand("select AnsSrNo,AnsSel,AnsRnd from DragDropType1 where QID=" & shqid & " and AnsCtlVisible=Yes order by AnsSrNo", con)
        tobjOleDbDr = tobjOleDbCmd.ExecuteReader()


        While tobjOleDbDr.Read

            tansno = tobjOleDbDr(0)
            tanssel = tobjOleDbDr(1)
            tshoffset = tobjOleDbDr(2)
            objwriter.WriteLine("dt1ansSno : " & CStr(tansno) & "#" & "dt1anssel : " & CStr(tanssel) & "#" & "dt1ansrand : " & CStr(tshoffset))
        End While
        tobjOleDbDr.Close()
    End Sub

    ''' <summary>
    ''' Prints the form's client area on the chosen printer. The first A4 paper size found becomes
    ''' the default, set to landscape; if there is no A4, the printer's default paper stays. The
    ''' print dialog starts from these settings and its result is copied back. The 100-unit margins,
    ''' in hundredths of an inch, are applied only when the user confirms.
    ''' </summary>
    Private Sub butprint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butprint.Click

        Dim i As Integer
        Dim myprintdlg As New PrintDialog
        Dim tdiaresult As DialogResult


        With PrintForm1

            .PrintAction = Printing.PrintAction.PrintToPrinter
            For i = 0 To .PrinterSettings.PaperSizes.Count - 1
                If .PrinterSettings.PaperSizes(i).Kind = PaperKind.A4 Then
                    Dim myPaper As PaperSize
                    myPaper = .PrinterSettings.PaperSizes(i)
                    .PrinterSettings.DefaultPageSettings.PaperSize = myPaper
                    .PrinterSettings.DefaultPageSettings.Landscape = True
                    Exit For
                End If
            Next
            Dim m As New Margins
            With m
                .Left = 100
                .Right = 100
                .Top = 100
                .Bottom = 100

            End With

            myprintdlg.PrinterSettings = .PrinterSettings
            tdiaresult = myprintdlg.ShowDialog()
            ' Copying the dialog's settings back keeps any printer or paper the user picked.
            .PrinterSettings = myprintdlg.PrinterSettings
            If tdiaresult = Windows.Forms.DialogResult.OK Then

                .PrinterSettings.DefaultPageSettings.Margins = m
                .Print(Me, Microsoft.VisualBasic.PowerPacks.Printing.PrintForm.PrintOption.ClientAreaOnly)
            End If

        End With
    End Sub

    ''' <summary>
    ''' Only a user-initiated close opens the next form, either the saved results list or mode
    ''' selection; other close reasons only clear exam mode.
    ''' </summary>
    Private Sub frmgrade_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        gblnExamMode = False

        Select Case e.CloseReason
            Case CloseReason.UserClosing

                If gblnResOpen Then
                    gblnResOpen = False
                    Dim objsaveres As New frmsavedres
                    objsaveres.Show()

                Else
                    Dim objNewmode As New frmmode

                    objNewmode.Show()

                End If

                Me.Dispose()

        End Select

    End Sub

    ''' <summary>
    ''' Asks for confirmation before ending the application.
    ''' </summary>
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If MsgBox("Do you want to exit?", MsgBoxStyle.YesNo, "Exit") = MsgBoxResult.Yes Then

            Application.Exit()
        End If
    End Sub

    ''' <summary>
    ''' Runs the same printing as the print button.
    ''' </summary>
    Private Sub mnuprint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        butprint_Click(butprint, New System.EventArgs)

    End Sub

    ''' <summary>
    ''' Before exiting, and only when a network is available, posts the product id value and this
    ''' machine's host name as a form body, then reads the reply without showing it. Any exception
    ''' is swallowed, and Application.Exit runs in every case.
    ''' </summary>
    Private Sub mnuexit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuexit.Click

        Try
            If True = Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                Dim reqstream As IO.Stream = Nothing
                Dim myurl As New Uri("http://www.registration.example/myphp.php")
                Dim myhttpobj As HttpWebRequest = HttpWebRequest.Create(myurl)
                Dim re As String = ""
                re = StrPid
                Dim hostname As String = Net.Dns.GetHostName()
                Dim ipentry As Net.IPHostEntry = Net.Dns.GetHostEntry(hostname)

                Dim namehost As String = ipentry.HostName
                Dim infoDB As String = "productidvalue=" & re & "&hname=" & namehost
                Dim arrb() As Byte = System.Text.Encoding.UTF8.GetBytes(infoDB)
                myhttpobj.Method = "POST"
                myhttpobj.ContentType = "application/x-www-form-urlencoded"
                reqstream = myhttpobj.GetRequestStream()
                reqstream.Write(arrb, 0, arrb.Length)
                reqstream.Close()
                Dim resp As WebResponse = myhttpobj.GetResponse()
                reqstream = resp.GetResponseStream()
                Dim sr As New IO.StreamReader(reqstream)
                Dim output As String = sr.ReadToEnd
                sr.Close()
                reqstream.Close()
                resp.Close()
            End If

        Catch ex As Exception
        End Try

        Application.Exit()

    End Sub

    ''' <summary>
    ''' The menu's print entry runs the same printing as the button.
    ''' </summary>
    Private Sub mnuprint_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuprint.Click
        butprint_Click(butprint, New System.EventArgs)

    End Sub

    ''' <summary>
    ''' Opens a new exam form for reviewing wrongly answered questions when any QuestIds row has
    ''' Incorrect=Yes, setting gblnrevbutclk before the form opens. When there are none, the flag is
    ''' cleared and a message is shown.
    ''' </summary>
    Private Sub butrevincorques_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butrevincorques.Click
        Dim tobjOleDbCmd As OleDbCommand
        Dim tobjOleDbDr As OleDbDataReader
        Dim tshinclen As Integer = 0
        tobjOleDbCmd = New OleDbCommand("select count(*) from QuestIds where Incorrect=Yes", con)
        tobjOleDbDr = tobjOleDbCmd.ExecuteReader
        If tobjOleDbDr.HasRows Then
            tobjOleDbDr.Read()
            tshinclen = tobjOleDbDr(0)
            tobjOleDbDr.Close()
        End If
        If tshinclen = 0 Then
            gblnrevbutclk = False
            MsgBox("Incorrectly answered questions are not available")
        Else
            gblnrevbutclk = True
            Dim review As New frmexam
            review.WindowState = Me.WindowState
            review.Show()
            Me.Dispose()

        End If
    End Sub

    ''' <summary>
    ''' Marks the question as attempted. This routine only ever sets the flag to Yes, so grading
    ''' never clears an attempt recorded earlier.
    ''' </summary>
    Private Sub update_attemptedflag(ByVal shqid As Short)
        Dim tobjOleDbCmd As OleDbCommand
        tobjOleDbCmd = New OleDbCommand("update QuestIds set Attempted = Yes where Qid=" & shqid, con)
        tobjOleDbCmd.ExecuteNonQuery()


    End Sub

    ''' <summary>
    ''' Keeps the incorrect-question bank in step with grading. Exam mode uses incorrectquesexam and
    ''' practice uses incorrectques. State "i" inserts the QId only if it is not already there, so
    ''' repeated wrong answers leave one row. State "d" deletes it, and any other state does
    ''' nothing.
    ''' </summary>
    Private Sub update_incorrectquestbl(ByVal shqid As Short, ByVal strstate As String)

        Dim tobjOleDbCmd As OleDbCommand
        Dim tstrquesbank As String = ""
        Dim tobjOleDbDr As OleDbDataReader
        If gblnExamMode Then
            tstrquesbank = "incorrectquesexam"
        Else
            tstrquesbank = "incorrectques"
        End If
        'To insert incorrectly answered questions into incorrectques DbTable
        If strstate = "i" Then
            tobjOleDbCmd = New OleDbCommand("select count(*) from " & tstrquesbank & " where qid=" & shqid, con)
            tobjOleDbDr = tobjOleDbCmd.ExecuteReader
            tobjOleDbDr.Read()
            If tobjOleDbDr(0) = 0 Then


                tobjOleDbCmd = New OleDbCommand("insert into " & tstrquesbank & "(Qid) values(" & shqid & ")", con)
                tobjOleDbCmd.ExecuteNonQuery()
            End If
            tobjOleDbDr.Close()
            'To delete from the incorrect bank table if the user answered the question left incorrectly the 2nd time and also in the case of review button click in the exam mode for reviewing incorrectly answered questions
        ElseIf strstate = "d" Then
            tobjOleDbCmd = New OleDbCommand("delete * from " & tstrquesbank & " where Qid=" & shqid, con)
            tobjOleDbCmd.ExecuteNonQuery()

        End If

    End Sub

    ''' <summary>
    ''' Shows the about box modally.
    ''' </summary>
    Private Sub mnuabout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuabout.Click
        Dim objabout As New frmabout()

        objabout.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens the table of contents of the compiled help file in the application directory.
    ''' </summary>
    Private Sub mnucont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnucont.Click
        Dim HelpFile As String = My.Application.Info.DirectoryPath & "\" & "Examsim.chm"
        Call Help.ShowHelp(Me.ParentForm, HelpFile, HelpNavigator.TableOfContents)
    End Sub

    ''' <summary>
    ''' Opens the license agreement topic of the same help file.
    ''' </summary>
    Private Sub mnudiscl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnudiscl.Click
        Dim HelpFile As String = My.Application.Info.DirectoryPath & "\" & "Examsim.chm"
        Call Help.ShowHelp(Me.ParentForm, _
        HelpFile, _
        HelpNavigator.Topic, "software_license_agreement.htm")
    End Sub

    ''' <summary>
    ''' Opens the user registration topic of the same help file.
    ''' </summary>
    Private Sub mnureg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnureg.Click
        Dim HelpFile As String = My.Application.Info.DirectoryPath & "\" & "Examsim.chm"
        Call Help.ShowHelp(Me.ParentForm, _
        HelpFile, _
        HelpNavigator.Topic, "user_registration.htm")
    End Sub

End Class
