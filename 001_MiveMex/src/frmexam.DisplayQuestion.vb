' Loads one exam question into the form, sets the font color and screen mode, and clears earlier
' answers. procto_dispquesandansoption reads the question row by QId and stores its type in
' strQuestType. It then hands off to a populate routine for that type and, in result or review
' mode, marks the answers and shows a status label. The font-resize routines branch on that same
' strQuestType, so they only restyle the right controls after a question has been displayed. Every
' query runs on the shared OleDb connection con, which must be open, and shared globals such as
' gintqid carry state between the methods.
Imports System.IO
Imports System.Math

Partial Public Class frmexam
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Picks the toggle image by gstrfontcolor, then applies the screen mode. The image loaded is
    ''' the opposite of the current color: a "black" font loads togglewhite.jpg. An empty
    ''' gstrfontcolor is handled like "snow". Any other value leaves the image and colors untouched.
    ''' Tag records the path of the image just loaded.
    ''' </summary>
    Private Sub disp_screencoloranddisplaymode()
        If gstrfontcolor = "black" Then

            Me.pictogglecolor.Tag = My.Application.Info.DirectoryPath & "/togglewhite.jpg"
            Me.pictogglecolor.Load(My.Application.Info.DirectoryPath & "/togglewhite.jpg")
            Me.ToolTip1.SetToolTip(Me.pictogglecolor, "Toggle Font Color")
            changefrom_whitetoblack()

        ElseIf gstrfontcolor = "snow" Then
            Me.pictogglecolor.Tag = My.Application.Info.DirectoryPath & "/toggleblack.jpg"
            Me.pictogglecolor.Load(My.Application.Info.DirectoryPath & "/toggleblack.jpg")
            Me.ToolTip1.SetToolTip(Me.pictogglecolor, "Toggle Font Color")
            changefrom_blacktowhite()

        ElseIf gstrfontcolor = "" Then
            Me.pictogglecolor.Tag = My.Application.Info.DirectoryPath & "/toggleblack.jpg"
            Me.pictogglecolor.Load(My.Application.Info.DirectoryPath & "/toggleblack.jpg")
            Me.ToolTip1.SetToolTip(Me.pictogglecolor, "Toggle Font Color")
            changefrom_blacktowhite()

        End If
        '-- checking the value of gstrscreenmode for the user for screenmode.....normalscreen/fullscreen 
        If gstrscreenmode = "fullscreen" Then

            Me.picfullscreen.Tag = My.Application.Info.DirectoryPath & "/normalscreen.jpg"
            Me.picfullscreen.Load(My.Application.Info.DirectoryPath & "/normalscreen.jpg")
            ToolTip1.SetToolTip(Me.picfullscreen, "Normal Screen Mode")
            ' Only the full-screen branch copies the caption into simsubqtyp; the normal and empty
            ' branches leave it unchanged.
            simsubqtyp = Me.Text
            proctosetscreenforfullmode()

        ElseIf gstrscreenmode = "normalscreen" Then

            Me.picfullscreen.Tag = My.Application.Info.DirectoryPath & "/fullscreen.jpg"
            Me.picfullscreen.Load(My.Application.Info.DirectoryPath & "/fullscreen.jpg")

            ToolTip1.SetToolTip(Me.picfullscreen, "Full Screen Mode")
            proctosetdefvalues()

        ElseIf gstrscreenmode = "" Then
            Me.picfullscreen.Tag = My.Application.Info.DirectoryPath & "/fullscreen.jpg"
            Me.picfullscreen.Load(My.Application.Info.DirectoryPath & "/fullscreen.jpg")
            ToolTip1.SetToolTip(Me.picfullscreen, "Full Screen Mode")
            proctosetdefvalues()
        End If
    End Sub

    ''' <summary>
    ''' Gives the same result as disp_screencoloranddisplaymode for every color and screen-mode
    ''' value; only the order of the color tests differs.
    ''' </summary>
    Private Sub proctoset_screencoloranddisplaymode()

        If gstrfontcolor = "snow" Then
            Me.pictogglecolor.Tag = My.Application.Info.DirectoryPath & "/toggleblack.jpg"
            Me.pictogglecolor.Load(My.Application.Info.DirectoryPath & "/toggleblack.jpg")
            Me.ToolTip1.SetToolTip(Me.pictogglecolor, "Toggle Font Color")
            changefrom_blacktowhite()

        ElseIf gstrfontcolor = "black" Then
            Me.pictogglecolor.Tag = My.Application.Info.DirectoryPath & "/togglewhite.jpg"
            Me.pictogglecolor.Load(My.Application.Info.DirectoryPath & "/togglewhite.jpg")
            Me.ToolTip1.SetToolTip(Me.pictogglecolor, "Toggle Font Color")
            changefrom_whitetoblack()

        ElseIf gstrfontcolor = "" Then
            Me.pictogglecolor.Tag = My.Application.Info.DirectoryPath & "/toggleblack.jpg"
            Me.pictogglecolor.Load(My.Application.Info.DirectoryPath & "/toggleblack.jpg")
            Me.ToolTip1.SetToolTip(Me.pictogglecolor, "Toggle Font Color")
            changefrom_blacktowhite()
        End If
        '-- checking the value of gstrscreenmode for the user for screenmode.....normalscreen/fullscreen 
        If gstrscreenmode = "fullscreen" Then

            Me.picfullscreen.Tag = My.Application.Info.DirectoryPath & "/normalscreen.jpg"
            Me.picfullscreen.Load(My.Application.Info.DirectoryPath & "/normalscreen.jpg")
            ToolTip1.SetToolTip(Me.picfullscreen, "Normal Screen Mode")
            simsubqtyp = Me.Text
            proctosetscreenforfullmode()

        ElseIf gstrscreenmode = "normalscreen" Then

            Me.picfullscreen.Tag = My.Application.Info.DirectoryPath & "/fullscreen.jpg"
            Me.picfullscreen.Load(My.Application.Info.DirectoryPath & "/fullscreen.jpg")
            ToolTip1.SetToolTip(Me.picfullscreen, "Full Screen Mode")
            proctosetdefvalues()

        ElseIf gstrscreenmode = "" Then
            Me.picfullscreen.Tag = My.Application.Info.DirectoryPath & "/fullscreen.jpg"
            Me.picfullscreen.Load(My.Application.Info.DirectoryPath & "/fullscreen.jpg")
            ToolTip1.SetToolTip(Me.picfullscreen, "Full Screen Mode")
            proctosetdefvalues()
        End If

    End Sub

    ''' <summary>
    ''' Only the first column of the first row of user_font is used; any further rows are ignored.
    ''' </summary>
    Private Sub fetch_font_size()

        Dim com As New OleDb.OleDbCommand("select * from user_font", con)
        Dim dr As OleDb.OleDbDataReader = com.ExecuteReader
        If dr.HasRows Then
            dr.Read()
            intfontsize = dr(0)
        End If
        ' Runs even when user_font has no rows. intfontsize then keeps its earlier value (0 on first
        ' load), and that value becomes both the restore size and gintfontsize.
        intrestorefontsize = intfontsize
        '--- Assigning to gintfontsize constant for use in testletforms for selecting font size for testlets
        gintfontsize = intfontsize
        dr.Close()

    End Sub
    ''' <summary>
    ''' Reads the four feature switches from the AdminConfig row whose Index is 1. A value of 0
    ''' disables the matching control, and any other value leaves the control as it was, so this
    ''' method never re-enables anything. The row must exist, because reading a column with no
    ''' current row raises an exception.
    ''' </summary>
    Private Sub enabledisablenavigationbutt_onformload()

        Dim com As New OleDb.OleDbCommand("SELECT Previous,Review,BookmarkDef,Pausetimerdef FROM AdminConfig where [Index] = 1 ", con)
        Dim dr As OleDb.OleDbDataReader = com.ExecuteReader
        dr.Read()

        If dr(0) = 0 Then
            butprev.Enabled = False
            ' Besides disabling the button, this flag records that configuration turned Previous
            ' off.
            blnprevdisabled = True
        End If

        If dr(1) = 0 Then
            butreview.Enabled = False
        End If

        'Disabling Review mode for Dummy questions
        If gblndisreview = True Then
            ' Applied after the AdminConfig check, so it overrides a Review switch that is on.
            butreview.Enabled = False
        End If

        If dr(2) = 0 Then
            chkbookmarkques.Enabled = False

        End If

        If dr(3) = 0 Then
            butpausetime.Enabled = False
        End If

        dr.Close()

    End Sub

    ''' <summary>
    ''' Returns the QId of the row with the lowest Index in QuestIds and, as a side effect, stores
    ''' that Index in mintCurQuesInd for the "n of total" counter. An empty QuestIds table makes the
    ''' column reads fail.
    ''' </summary>
    Private Function fetchcurqidandindex() As Short
        Dim com As New OleDb.OleDbCommand("SELECT QId,Index FROM QuestIds ORDER BY Index ", con)
        Dim dr As OleDb.OleDbDataReader = com.ExecuteReader
        dr.Read()
        fetchcurqidandindex = dr(0)
        mintCurQuesInd = dr(1)
        dr.Close()

    End Function

    ''' <summary>
    ''' Acts only when intfontsize is exactly 10. For example, 10 becomes 12 and the fonts are
    ''' enlarged, and a second call then sees 12 and changes nothing. A size of 8 is also left
    ''' alone.
    ''' </summary>
    Private Sub setfontin_maximizemode()
        '-----Comperting Default font size is 10 and increased font size in maximize mode is 12.
        '-----If it's maximize mode intfontsize value will be 10.And if its restore mode intfontsize value will be 8.
        '-----If intfontsize value id 10 for Maximize 12 
        If intfontsize = 10 Then
            '-----Current font size is changing in maximize mode.
            intfontsize = 12

            '---- Resizing the controls for enlarged font in maximize mode
            Select Case strQuestType

                Case "S"
                    lblmcsaques.Font = New Font("Microsoft Sans Serif", 12, FontStyle.Regular)
                    ' UBound gives the last index, so these loops cover every element of the
                    ' array.
                    For intlop As Integer = 0 To UBound(rdomcsa)
                        rdomcsa(intlop).Font = New Font("Microsoft Sans Serif", 12, FontStyle.Regular)
                    Next

                    For intlop As Integer = 0 To UBound(lblmcsaans)
                        lblmcsaans(intlop).Font = New Font("Microsoft Sans Serif", 12, FontStyle.Regular)
                    Next

                Case "M"
                    lblmcsaques.Font = New Font("Microsoft Sans Serif", 12, FontStyle.Regular)
                    For intlop As Integer = 0 To UBound(chkmcma)
                        chkmcma(intlop).Font = New Font("Microsoft Sans Serif", 12, FontStyle.Regular)
                    Next

                    For intlop As Integer = 0 To UBound(lblmcsaans)
                        lblmcsaans(intlop).Font = New Font("Microsoft Sans Serif", 12, FontStyle.Regular)
                    Next

                Case "TL"

                    'these labels will display when testletques page executes.
                    lbltestletques.Font = New Font("Microsoft Sans Serif", 12, FontStyle.Regular)
                    lbltestletquesdes.Font = New Font("Microsoft Sans Serif", 12, FontStyle.Regular)
                    lbltestsimsubques.Font = New Font("Microsoft Sans Serif", 12, FontStyle.Regular)

                    ' This loop stops at UBound - 1, so the last button in buttestsimques keeps
                    ' its font. With five buttons (UBound 4), indices 0 to 3 are restyled.
                    For intlop As Integer = 0 To UBound(buttestsimques) - 1
                        buttestsimques(intlop).Font = New Font("Microsoft Sans Serif", 12, FontStyle.Regular)

                    Next

                    ' The sub-question type decides which testlet answer array is restyled; any
                    ' other value restyles neither.
                    If subqtype = "S" Then
                        For intlop As Integer = 0 To UBound(rdotestsim)
                            rdotestsim(intlop).Font = New Font("Microsoft Sans Serif", 12, FontStyle.Regular)
                        Next
                    ElseIf subqtype = "M" Then
                        For intlop As Integer = 0 To UBound(chktestsim)
                            chktestsim(intlop).Font = New Font("Microsoft Sans Serif", 12, FontStyle.Regular)
                        Next
                    End If

                ' For simulator and simlet questions only the question label is resized. DT1, DT2,
                ' DT3 and SIM1 match no case, so for them only intfontsize changes.
                Case "SIM", "SML"
                    lblmcsaques.Font = New Font("Microsoft Sans Serif", 12, FontStyle.Regular)

            End Select

        End If
    End Sub

    ''' <summary>
    ''' Unlike the maximize step, this applies intrestorefontsize whatever the stored size is. It also
    ''' rewrites fonts that were never enlarged.
    ''' </summary>
    Private Sub setfontin_restoremode()

        '-----Current font size is changing in restore mode.
        intfontsize = intrestorefontsize
        ' For example, with intrestorefontsize 8 the fonts and intfontsize both become 8, and a
        ' later maximize call does nothing because the size is not 10. If the restore size is 0,
        ' the Font constructor rejects it with an ArgumentException.
        Select Case strQuestType

            Case "S"

                lblmcsaques.Font = New Font("Microsoft Sans Serif", intrestorefontsize, FontStyle.Regular)

                For intlop As Integer = 0 To UBound(rdomcsa)
                    rdomcsa(intlop).Font = New Font("Microsoft Sans Serif", intrestorefontsize, FontStyle.Regular)
                Next

                For intlop As Integer = 0 To UBound(lblmcsaans)
                    lblmcsaans(intlop).Font = New Font("Microsoft Sans Serif", intrestorefontsize, FontStyle.Regular)
                Next


            Case "M"

                lblmcsaques.Font = New Font("Microsoft Sans Serif", intrestorefontsize, FontStyle.Regular)

                For intlop As Integer = 0 To UBound(chkmcma)
                    chkmcma(intlop).Font = New Font("Microsoft Sans Serif", intrestorefontsize, FontStyle.Regular)
                Next


                For intlop As Integer = 0 To UBound(lblmcsaans)
                    lblmcsaans(intlop).Font = New Font("Microsoft Sans Serif", intrestorefontsize, FontStyle.Regular)
                Next


            Case "TL"

                'these labels will display when testletques page executes.
                lbltestletques.Font = New Font("Microsoft Sans Serif", intrestorefontsize, FontStyle.Regular)
                lbltestletquesdes.Font = New Font("Microsoft Sans Serif", intrestorefontsize, FontStyle.Regular)
                lbltestsimsubques.Font = New Font("Microsoft Sans Serif", intrestorefontsize, FontStyle.Regular)

                ' As in the maximize step, the last element of buttestsimques is skipped.
                For intlop As Integer = 0 To UBound(buttestsimques) - 1
                    buttestsimques(intlop).Font = New Font("Microsoft Sans Serif", intrestorefontsize, FontStyle.Regular)
                Next
                If subqtype = "S" Then
                    For intlop As Integer = 0 To UBound(rdotestsim)
                        rdotestsim(intlop).Font = New Font("Microsoft Sans Serif", intrestorefontsize, FontStyle.Regular)
                    Next
                ElseIf subqtype = "M" Then
                    For intlop As Integer = 0 To UBound(chktestsim)
                        chktestsim(intlop).Font = New Font("Microsoft Sans Serif", intrestorefontsize, FontStyle.Regular)
                    Next
                End If

            Case "SIM", "SML"
                lblmcsaques.Font = New Font("Microsoft Sans Serif", intrestorefontsize, FontStyle.Regular)
        End Select

    End Sub

    ''' <summary>
    ''' Resets all recorded answers. AnsSelected and User_Notes lose their rows, and the selection
    ''' and score columns in the testlet, simulator, simlet and drag-and-drop tables go back to
    ''' zero. The commands run one by one with no enclosing transaction, so a failure partway leaves
    ''' the earlier tables already reset.
    ''' </summary>
    Private Sub delete_table_entry()

        'delete old records
        Dim com As New OleDb.OleDbCommand("DELETE * from AnsSelected", con)
        com.ExecuteNonQuery()

        com = New OleDb.OleDbCommand("delete * from User_Notes", con)
        com.ExecuteNonQuery()

        com = New OleDb.OleDbCommand("update Testlet_ScAns set AnsSel=0", con)
        com.ExecuteNonQuery()

        com = New OleDb.OleDbCommand("update Testlet_ScsubQus set score=0", con)
        com.ExecuteNonQuery()

        ' No, and yes further down, are Boolean literals of the Access SQL dialect that the DELETE
        ' * syntax also belongs to.
        com = New OleDb.OleDbCommand("UPDATE Simulator_commands SET CmdTyped  = No", con)
        com.ExecuteNonQuery()

        com = New OleDb.OleDbCommand("update Simlet_Ans set AnsSel=0", con)
        com.ExecuteNonQuery()

        com = New OleDb.OleDbCommand("update Simlet_SubQus set score=0", con)
        com.ExecuteNonQuery()


        com = New OleDb.OleDbCommand("UPDATE DragNDrop SET AnsRand  = 0,AnsSel = 0", con)
        com.ExecuteNonQuery()


        com = New OleDb.OleDbCommand("update DragDropType1 set AnsRnd=0,AnsSel=0", con)
        com.ExecuteNonQuery()


        ' Cleared to Null rather than 0; checkansfor_dragdroptype3ques turns Null into an empty
        ' string, so a cleared entry compares as "".
        com = New OleDb.OleDbCommand("update DragNDrop1 set AnsSel=Null", con)
        com.ExecuteNonQuery()

        DeleteSimufile()


    End Sub

    ''' <summary>
    ''' Deletes the result text file named by each Simulator_Confpath row that is not 'NA'. For a
    ''' name abc the path is App_path()\Simures\abc.txt, and a file that does not exist is skipped.
    ''' Afterwards every row is set to 'NA', so the next call finds nothing to delete.
    ''' </summary>
    Sub DeleteSimufile()
        '-- DELETE THE Simufile
        Dim co As New OleDb.OleDbCommand("select Simuresfilename from Simulator_Confpath where Simuresfilename<>'NA'", con)
        Dim dr As OleDb.OleDbDataReader = co.ExecuteReader()
        Dim strSimupath As String
        While (dr.Read())
            Dim strSimu As String = (dr(0))
            strSimupath = App_path() & "\Simures\" & strSimu & ".txt"
            If System.IO.File.Exists(strSimupath) = True Then
                System.IO.File.Delete(strSimupath)
            End If
        End While

        ' The reader must be closed before the UPDATE below, because an OleDb connection will not
        ' run another command while a DataReader is open on it.
        dr.Close()

        co = New OleDb.OleDbCommand("update Simulator_Confpath set Simuresfilename = 'NA'", con)
        co.ExecuteNonQuery()

    End Sub

    ''' <summary>
    ''' Counts the bookmark rows for gintqid, using BookMarkExam in exam mode and BookMark
    ''' otherwise. Only a count of exactly 1 ticks the box, so both 0 and duplicate rows leave it
    ''' unticked. gintqid must already hold the question shown.
    ''' </summary>
    Private Sub disp_bookmarkedques()

        Dim strsql As String
        strsql = "SELECT count(*) FROM " & IIf(gblnExamMode, "BookMarkExam", "BookMark") & " where QId = " & gintqid

        Dim com As New OleDb.OleDbCommand(strsql, con)
        Dim dr As OleDb.OleDbDataReader = com.ExecuteReader

        dr.Read()

        If dr(0) = 1 Then
            chkbookmarkques.CheckState = CheckState.Checked
        Else
            chkbookmarkques.CheckState = CheckState.Unchecked
        End If

        dr.Close()

    End Sub


    ''' <summary>
    ''' Main display step for one question. It clears the answer-option count, resets control
    ''' visibility and sets gintqid before anything else reads it. It then reads the question joined
    ''' to its category. A QId with no row, or a question whose CatInd matches no category, gives no
    ''' row, and the column reads then fail.
    ''' </summary>
    Private Sub procto_dispquesandansoption(ByVal shqid As Short)

        Dim strcurqtype As String
        Dim strquesexpln As String

        strcurqtype = ""
        strquesexpln = ""
        intansopt = 0

        visibilityof_controls()

        gintqid = shqid
        Dim com As New OleDb.OleDbCommand("SELECT Categories.CatName, Questions.QName, Questions.DiffLevel, Questions.QType,Questions.ExhibitPath,Questions.Expln FROM Categories INNER JOIN Questions ON Categories.Index = Questions.CatInd where Questions.QId = " & shqid, con)

        Dim dr As OleDb.OleDbDataReader = com.ExecuteReader


        dr.Read()


        ' The type stored here is what setfontin_maximizemode and setfontin_restoremode branch on
        ' later.
        strQuestType = dr(3)

        strcurqtype = strQuestType

        ' Both columns go straight into strings, so the code expects neither to be Null.
        strexhibitpath = dr("ExhibitPath")
        strquesexpln = dr("Expln")

        fetch_explnforques(strquesexpln)

        ' Unknown types populate nothing. SIM, DT1 and SIM1 share populatesimulatorques. SIM, SML,
        ' DT1 and SIM1 are all answered through butsimulator, whose caption names the tool, and
        ' all of them disable Show Answer.
        Select Case strcurqtype


            Case "S"
                poplatesingletypeans()

            Case "M"
                populatemultipletypeans()

            Case "TL"

                populatetestlettypequestions()

            Case "SIM"

                populatesimulatorques()
                butsimulator.Visible = True
                butsimulator.Text = "Simulator"
                butflashcard.Visible = False
                butreset.Visible = False
                butshowans.Enabled = False

            Case "SML"

                populatesimletques()
                butsimulator.Visible = True
                butsimulator.Text = "Simlet"
                butflashcard.Visible = False
                butshowans.Enabled = False
                butreset.Visible = False

            Case "DT1"

                populatesimulatorques()
                butsimulator.Visible = True
                ' In a WinForms caption a single & marks an access key, so && shows one ampersand.
                butsimulator.Text = "Drag && Drop"
                butflashcard.Visible = False
                butreset.Visible = False
                butshowans.Enabled = False

            Case "DT2"

                populatedragndropquesans()

            Case "DT3"

                populate_dragtype3ques()

            Case "SIM1"


                populatesimulatorques()
                butsimulator.Visible = True
                butsimulator.Text = "Simulator"
                butflashcard.Visible = False
                butreset.Visible = False
                butshowans.Enabled = False


        End Select

        lblqid.Text = gintqid
        ' In any review filter the counter shows the position within the review set, for example
        ' "3 of 7". Otherwise it shows the exam index against the exam total.
        If gblnrevbookmarkques = True Or gblnrevincorrectques = True Or gblnrevunans = True Or gblnrevbutclk = True Then
            lblqidslno.Text = mintrevquessno & " of " & inttotrevqus
        Else

            lblqidslno.Text = mintCurQuesInd & " of " & gintExTotQues

        End If

        dr.Close()

        '*********************************************************
        'When user is back in result mode the information of correct ans will be displayed
        If gblnResOpen = True Then

            procto_dispstatus()

            Select Case strcurqtype

                Case "S"

                    show_singletypeans()
                Case "M"

                    show_multipletypeans()
                Case "DT2"

                    ' Drag-and-drop answers are shown only when the user's arrangement was wrong.
                    ' Simulator and simlet types get only the status label.
                    If checkansfor_dragdroptype2ques() = False Then

                        show_dragtype2ansinresmode()

                    End If
                Case "DT3"

                    If checkansfor_dragdroptype3ques() = False Then

                        show_dragtype3ansinresmode()

                    End If
            End Select

            showansstatus_inrevresmode()

        ElseIf gblnrevbutclk = True Then

            'display all questions for revmode

            procto_dispbutstatus_inrevmode()

            Select Case strcurqtype

                Case "S"

                    show_singletypeans()
                Case "M"

                    show_multipletypeans()

                Case "DT2"

                    ' In review mode the drag-and-drop answers are shown whether or not the user
                    ' got them right.
                    show_dragtype2ansinrevmode()

                Case "DT3"

                    show_dragtype3ansinrevmode()

            End Select

            showansstatus_inrevresmode()
        End If
    End Sub

    ''' <summary>
    ''' Sets the status label from the Attempted and Incorrect flags. Attempted and incorrect gives
    ''' red "Incorrectly answered", attempted and correct gives green "Correctly answered", and not
    ''' attempted but incorrect gives gray "Un-answered". When neither flag is set, or the row is
    ''' missing so both stay False, the label keeps its earlier text.
    ''' </summary>
    Private Sub showansstatus_inrevresmode()

        Dim blnstatusattempt As Boolean
        Dim blnstatusincorrect As Boolean

        Dim com As New OleDb.OleDbCommand("select Attempted,Incorrect from QuestIds where Qid=" & gintqid, con)
        Dim dr As OleDb.OleDbDataReader = com.ExecuteReader()

        If dr.HasRows Then

            dr.Read()
            blnstatusattempt = dr(0)
            blnstatusincorrect = dr(1)

        End If

        dr.Close()

        If blnstatusattempt = True And blnstatusincorrect = True Then

            lblansstatus.Text = Space(5) & "Incorrectly answered" & Space(5)
            lblansstatus.BackColor = Color.FromArgb(255, 106, 106)


        ElseIf blnstatusattempt = True And blnstatusincorrect = False Then

            lblansstatus.Text = Space(5) & "Correctly answered" & Space(5)
            lblansstatus.BackColor = Color.PaleGreen


        ElseIf blnstatusattempt = False And blnstatusincorrect = True Then

            lblansstatus.Text = Space(5) & "Un-answered" & Space(5)
            lblansstatus.BackColor = Color.LightGray


        End If

    End Sub

    ''' <summary>
    ''' Checks only the correct rows (AnsCor = yes) for the question: each one's AnsSrno must equal
    ''' its AnsSel, and the first mismatch makes the result False. After delete_table_entry every
    ''' AnsSel is 0, so a row with AnsSrno 2 fails until 2 is selected. A question with no correct
    ''' rows returns True.
    ''' </summary>
    Private Function checkansfor_dragdroptype2ques() As Boolean

        Dim blnstatus As Boolean = True


        Dim com As New OleDb.OleDbCommand("select AnsSrno,AnsSel from DragNDrop where Qid=" & gintqid & " and AnsCor=yes", con)
        Dim dr As OleDb.OleDbDataReader = com.ExecuteReader()

        While dr.Read()

            If dr("AnsSrno") <> dr("AnsSel") Then
                blnstatus = False
                Exit While
            End If

        End While


        If blnstatus = True Then
            checkansfor_dragdroptype2ques = True
        Else
            checkansfor_dragdroptype2ques = False
        End If

        dr.Close()

    End Function

    ''' <summary>
    ''' Compares each expected answer, ordered by AnsInd and skipping 'NA' rows, with the user's
    ''' selection. Null on either side counts as an empty string, so an expected X against a cleared
    ''' Null selection fails. No rows returns True.
    ''' </summary>
    Private Function checkansfor_dragdroptype3ques() As Boolean

        Dim com As New OleDb.OleDbCommand("SELECT Answer,AnsSel FROM DragNDrop1 where QId = " & gintqid & " and Answer<>'NA' order by AnsInd", con)
        Dim dr As OleDb.OleDbDataReader = com.ExecuteReader

        Dim dragans As String
        Dim dragansel As String
        Dim blnstatus As Boolean

        blnstatus = True

        While dr.Read

            dragans = IIf(IsDBNull(dr("Answer")) = True, "", dr("Answer"))
            dragansel = IIf(IsDBNull(dr("AnsSel")) = True, "", dr("AnsSel"))

            If dragans <> dragansel Then

                blnstatus = False
                Exit While

            End If


        End While

        dr.Close()

        checkansfor_dragdroptype3ques = blnstatus

    End Function
End Class
