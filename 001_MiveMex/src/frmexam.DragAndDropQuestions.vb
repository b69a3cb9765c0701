' Builds the exam form's answer area at run time for single-choice and drag-and-drop questions. It
' reads question, answer and saved-selection rows for the current question gintqid and creates
' labels and radio buttons inside panelques. For the DT2 kind, populatedragndropquesans shows the
' question text and may shuffle the visible items, writing that order to AnsRand. It then creates
' draggable question labels and drop-target answer labels, restores saved matches and colours them
' when the review or result flag is set. The type 3 path reads DragNDrop1 instead but reuses the
' same form-level label arrays, which is why the question labels must exist before checkforcaption
' runs and the answer labels before saved answers are shown.
Option Explicit On

Imports System.Data.OleDb
Partial Public Class frmexam
    Inherits System.Windows.Forms.Form

    'Variables used by Drag N Drop 
    Private Sub create_radiobutton(ByVal shansind As Int16, ByVal shqqid As Int16)
        ' Adds one radio button and its caption label for the answer with index shansind of
        ' question shqqid, placing them in slot intansopt of rdomcsa and lblmcsaans. Because
        ' intansopt is only increased here and the layout treats slot 0 as the first option, it
        ' must be zero when a new question's options start.
        Dim cmd As New OleDbCommand
        Dim rskansmcsa, rslt As OleDbDataReader

        Dim strans As String, strInd As Integer

        strans = ""
        cmd = New OleDbCommand("SELECT Answer,Index FROM Answers WHERE Index = " & shansind & " and Qid=" & shqqid, con)

        rskansmcsa = cmd.ExecuteReader

        ' Only the first row returned is used: its Answer text becomes the label caption and its
        ' Index becomes the button's Tag.
        rskansmcsa.Read()

        ' Each call grows both arrays by one element while keeping the controls already created,
        ' so intansopt is always the newest slot.
        ReDim Preserve rdomcsa(intansopt)
        ReDim Preserve lblmcsaans(intansopt)
        rdomcsa(intansopt) = New RadioButton
        lblmcsaans(intansopt) = New Label

        rdomcsa(intansopt).AutoSize = True
        rdomcsa(intansopt).BackColor = Color.Snow

        lblmcsaans(intansopt).AutoSize = True
        lblmcsaans(intansopt).Size = New Size(39, 13)

        rdomcsa(intansopt).Size = New Size(14, 13)
        rdomcsa(intansopt).Font = New Font("Microsoft Sans Serif", intfontsize, FontStyle.Regular)
        lblmcsaans(intansopt).Font = New Font("Microsoft Sans Serif", intfontsize, FontStyle.Regular)

        ' The first option is anchored 10 pixels below the testlet picture when it is showing,
        ' otherwise below the question label. Later options stack 5 pixels under the previous
        ' label; for example, a previous label at Top 100 with Height 20 puts the next one at 125.
        If intansopt = 0 Then
            If pictestletques.Visible = True Then
                rdomcsa(intansopt).Left = lblmcsaques.Left + 10
                lblmcsaans(intansopt).Top = pictestletques.Top + pictestletques.Height + 10
            Else
                rdomcsa(intansopt).Left = lblmcsaques.Left + 10
                lblmcsaans(intansopt).Top = lblmcsaques.Top + lblmcsaques.Height + 10
            End If

            ' The button is lowered 5 pixels for font sizes 12 and 14 and 2 pixels for other sizes
            ' so it lines up with the label text, and the label sits 20 pixels to its right.
            If intfontsize = 12 Or intfontsize = 14 Then
                rdomcsa(intansopt).Top = lblmcsaans(intansopt).Top + 5
            Else
                rdomcsa(intansopt).Top = lblmcsaans(intansopt).Top + 2
            End If

            lblmcsaans(intansopt).Left = rdomcsa(intansopt).Left + 20

        Else

            rdomcsa(intansopt).Left = rdomcsa(intansopt - 1).Left
            lblmcsaans(intansopt).Top = lblmcsaans(intansopt - 1).Top + lblmcsaans(intansopt - 1).Height + 5
            If intfontsize = 12 Or intfontsize = 14 Then
                rdomcsa(intansopt).Top = lblmcsaans(intansopt).Top + 5
            Else
                rdomcsa(intansopt).Top = lblmcsaans(intansopt).Top + 2
            End If
            lblmcsaans(intansopt).Left = rdomcsa(intansopt).Left + 20
        End If


        rdomcsa(intansopt).Text = ""
        strans = rskansmcsa(0)
        strans = Trim(strans)
        lblmcsaans(intansopt).Text = strans
        ' A maximum width of the panel width minus 80 with height 0 makes the auto-sized label
        ' wrap long answers onto more lines with no height limit.
        lblmcsaans(intansopt).MaximumSize = New System.Drawing.Size(panelques.Width - 80, 0)
        rdomcsa(intansopt).Tag = rskansmcsa(1)
        strInd = rskansmcsa(1)
        rdomcsa(intansopt).Name = "rdomcsa" & intansopt

        panelques.Controls.Add(rdomcsa(intansopt))
        panelques.Controls.Add(lblmcsaans(intansopt))

        ' A nonzero count of AnsSelected rows for this answer index, under the current gintqid,
        ' restores the earlier choice by checking the button.
        cmd = New OleDbCommand("select count(*) from AnsSelected WHERE QId = " & gintqid &
                                " and Answer = " & rskansmcsa(1), con)
        rslt = cmd.ExecuteReader
        rslt.Read()
        If rslt(0) <> 0 Then
            rdomcsa(intansopt).Checked = True
            ' In result mode the label turns light red when checksingtypeansin_resmode returns
            ' False and pale green otherwise. The review-flag check comes after this and sets red
            ' regardless.
            If gblnResOpen = True Then
                If checksingtypeansin_resmode(rskansmcsa(1)) = False Then
                    lblmcsaans(intansopt).BackColor = Color.FromArgb(255, 106, 106)

                Else
                    lblmcsaans(intansopt).BackColor = Color.PaleGreen
                End If
            End If
            If gblnrevbutclk = True Then
                lblmcsaans(intansopt).BackColor = Color.FromArgb(255, 106, 106)
            End If
        End If
        ' The counter moves on only after both arrays hold the new controls, so the next call lays
        ' out below this option.
        intansopt = intansopt + 1
        rslt.Close()
        rskansmcsa.Close()

    End Sub
    Private Sub populatedragndropquesans()
        ' Shows the question text from the Questions row joined to its category, then builds the
        ' DT2 matching controls.
        panelques.Visible = True
        Dim cmd As New OleDbCommand
        Dim rslt As OleDbDataReader
        cmd = New OleDbCommand("SELECT Categories.CatName, Questions.QName FROM Categories INNER JOIN " &
                                         "Questions ON Categories.Index = Questions.CatInd where Questions.QId = " & gintqid, con)
        rslt = cmd.ExecuteReader
        rslt.Read()
        Dim strques As String
        Dim intqueslen As Int16 = 0
        strques = rslt(1)
        intqueslen = Len(strques)
        lblmcsaques = New System.Windows.Forms.Label
        lblmcsaques.Location = New System.Drawing.Point(15, 19)
        lblmcsaques.Size = New System.Drawing.Size(intqueslen, intqueslen)
        lblmcsaques.AutoSize = True
        lblmcsaques.Font = New System.Drawing.Font("Microsoft Sans Serif", intfontsize, FontStyle.Regular)

        lblmcsaques.Text = ""
        lblmcsaques.Text = rslt(1)
        panelques.Controls.Add(lblmcsaques)
        rslt.Close()
        ' AutoSize sizes the label to its text, and this cap at the panel width minus 50 makes
        ' long questions wrap instead of running past the panel.
        lblmcsaques.MaximumSize = New System.Drawing.Size(panelques.Width - 50, 0)

        ' The order matters. Shuffling also creates the question labels, and the saved answers are
        ' written into answer labels created by the previous step. Sizing and table layout then
        ' position the finished controls, and tooltips are set last.
        randomizedragtype2_questionoptions()
        '-------------------------------
        create_ctlfordragtype2ansoption()
        '-------------------------------
        dispdragtype2ansselected()
        assignwidthandheight_todragtype2ctls()
        '-------------
        proctoset_tablepanellayoutdef()
        settooltipfordragtypeanswers()
    End Sub
    Private Sub randomizedragtype2_questionoptions()
        ' intarr holds the shuffled serial numbers already used. It starts all zero, so unfilled
        ' slots cannot clash with a draw when the smallest AnsSrno is 1 or more.
        Dim intarr(12) As Int16
        Dim cmd As OleDbCommand
        Dim rstrand As OleDbDataReader
        Dim rndno As Int16
        ' The range of serial numbers among visible items bounds the random draw.
        cmd = New OleDbCommand("select min(AnsSrno),max(AnsSrno) from DragNDrop where QID=" & gintqid & " and Quesctlvisible=yes", con)
        rstrand = cmd.ExecuteReader
        rstrand.Read()
        Dim intoptmin As Int16 = rstrand(0)
        Dim intoptmax As Int16 = rstrand(1)
        Dim intRCnt As Int16
        Dim int1 As Int16
        rstrand.Close()
        cmd = New OleDbCommand("select * from DragNDrop where QID=" & gintqid & " and Quesctlvisible=yes", con)
        rstrand = cmd.ExecuteReader
        If rstrand.HasRows = True Then
            rstrand.Read()
            ' A shuffle only happens when the first visible row has no AnsRand, meaning null or 0.
            ' A stored order is reused, so revisiting the question shows the same arrangement.
            If IIf(IsDBNull(rstrand("AnsRand")) = True, 0, rstrand("AnsRand")) = 0 Then

                For int1 = 0 To intoptmax - 1
                    'Randomize the last selected Ques Index.
Retry:
                    Randomize()
                    ' Draws an integer from intoptmin to intoptmax inclusive. For example, with
                    ' min 1 and max 4 and Rnd returning 0.6, Int(4 * 0.6 + 1) = Int(3.4) = 3.
                    rndno = Int((intoptmax - intoptmin + 1) * Rnd() + intoptmin)
                    For intRCnt = 0 To intoptmax - 1
                        ' A number already placed in intarr sends control back to Retry for a
                        ' fresh draw. Each position therefore gets a distinct serial number, and
                        ' Randomize reseeds from the timer before each draw.
                        If rndno = intarr(intRCnt) Then GoTo Retry
                    Next intRCnt
                    intarr(int1) = rndno
                    Try
                        ' Position int1 corresponds to the row with AnsSrno int1 + 1, which stores
                        ' the serial number of the item to show in that position. A failed update
                        ' only shows a message box, and the loop continues with the next position.
                        cmd = New OleDbCommand("Update DragNDrop set AnsRand =" & intarr(int1) & " where QID=" & gintqid & " and AnsSrno=" & int1 + 1 & "and Quesctlvisible=yes", con)
                        cmd.ExecuteNonQuery()
                    Catch ex As Exception
                        MsgBox("Error in opening the recorset objct")
                    End Try
                Next
            End If
        End If
        rstrand.Close()
        ' The question labels are rebuilt from AnsRand whether or not a shuffle happened above.
        create_labelctlfor_dragtype2ques()
    End Sub
    Private Sub create_labelctlfor_dragtype2ques()
        '--------Update  lbldragtype2qus with the Question disp value ----------
        create_labeltodispques()
        Dim rsquesorder As OleDbDataReader
        Dim cmdorder, cmdquestion As OleDbCommand
        Dim rsquestion As OleDbDataReader
        Dim intansind As Int16
        Dim intctlinc As Int16 = 0
        ' For each visible row, AnsRand names the row whose Question text goes into the next
        ' visible label. The label's Tag keeps that row's AnsSrno.
        cmdorder = New OleDbCommand("select * from DragNDrop where Qid=" & gintqid & " and Quesctlvisible=yes", con)
        rsquesorder = cmdorder.ExecuteReader
        While rsquesorder.Read()
            intansind = rsquesorder("AnsRand")
            cmdquestion = New OleDbCommand("select AnsSrno,Question from DragNDrop where AnsSrno=" & intansind & "and QID=" & gintqid & " and Quesctlvisible=yes", con)
            rsquestion = cmdquestion.ExecuteReader()
            rsquestion.Read()
            ' A question text already shown on an earlier label is skipped, and intctlinc advances
            ' only for labels that are shown, so visible labels stay contiguous from index 0.
            If checkforcaption(rsquestion(1)) = False Then
                lbldragtype2qus(intctlinc).Visible = True

                lbldragtype2qus(intctlinc).Text = rsquestion("Question")
                lbldragtype2qus(intctlinc).Tag = rsquestion("AnsSrno")
                intctlinc = intctlinc + 1

            Else
                lbldragtype2qus(intctlinc).Visible = False
            End If
            rsquestion.Close()
        End While
        rsquesorder.Close()

    End Sub
    ''' <summary>
    ''' Returns True when the trimmed text of any label in slots 0 to UBound - 1 equals strcaption.
    ''' For any question type other than DT2 the function returns its default False, so callers show
    ''' every caption.
    ''' </summary>
    Private Function checkforcaption(ByRef strcaption As String) As Boolean
        Dim intq As Int16
        If strQuestType = "DT2" Then
            Dim strqus As String = lbldragtype2qus(0).Text
            checkforcaption = False
            ' ReDim lbldragtype2qus(12) gives UBound 12, so this checks slots 0 to 11, which are
            ' exactly the labels that create_labeltodispques fills.
            For intq = 0 To UBound(lbldragtype2qus) - 1
                If Trim(lbldragtype2qus(intq).Text) = strcaption Then
                    checkforcaption = True
                    Exit For
                End If
            Next
        End If
    End Function
    Private Sub create_labeltodispques()
        ' ReDim without Preserve replaces the array with 13 empty slots, but the loop creates
        ' labels only for slots 0 to 11.
        ReDim lbldragtype2qus(12)
        Dim intctl As Int16 = 0
        Do
            lbldragtype2qus(intctl) = New System.Windows.Forms.Label
            lbldragtype2qus(intctl).Name = "lbldragtype2qus" & intctl + 1
            lbldragtype2qus(intctl).Visible = False
            lbldragtype2qus(intctl).BorderStyle = BorderStyle.FixedSingle
            lbldragtype2qus(intctl).AutoSize = True
            lbldragtype2qus(intctl).Font = New Font("Microsoft Sans Serif", intfontsize, FontStyle.Regular)
            lbldragtype2qus(intctl).BackColor = Color.LightGray

            panelques.Controls.Add(lbldragtype2qus(intctl))

            ' Dragging from a question label is handled by lbldragtype2qus_mousedown and
            ' lbldragtype2qus_givefeedback.
            AddHandler lbldragtype2qus(intctl).MouseDown, AddressOf lbldragtype2qus_mousedown
            AddHandler lbldragtype2qus(intctl).GiveFeedback, AddressOf lbldragtype2qus_givefeedback
            intctl = intctl + 1
        Loop Until intctl = 12

    End Sub
    ''' <summary>
    ''' Creates 12 hidden drop-target answer labels with AllowDrop set and the DT2 drag handlers
    ''' attached, then fills one label per visible answer row.
    ''' </summary>
    Private Sub create_ctlfordragtype2ansoption()
        Dim intctl As Int16
        ReDim lbldragtype2ans(12)

        intctl = 0
        Do
            lbldragtype2ans(intctl) = New System.Windows.Forms.Label
            lbldragtype2ans(intctl).Name = "lbldragtype2ans" & intctl + 1

            lbldragtype2ans(intctl).Visible = False
            lbldragtype2ans(intctl).BorderStyle = BorderStyle.FixedSingle
            lbldragtype2ans(intctl).AutoSize = True
            lbldragtype2ans(intctl).Font = New Font("Microsoft Sans Serif", intfontsize, FontStyle.Regular)
            lbldragtype2ans(intctl).BackColor = Color.LightGray
            lbldragtype2ans(intctl).AllowDrop = True

            panelques.Controls.Add(lbldragtype2ans(intctl))

            AddHandler lbldragtype2ans(intctl).DragDrop, AddressOf lbldragtype2ans_dragdrop
            AddHandler lbldragtype2ans(intctl).DragEnter, AddressOf lbldragtype2ans_dragenter
            AddHandler lbldragtype2ans(intctl).DragOver, AddressOf lbldragtype2ans_dragover
            AddHandler lbldragtype2ans(intctl).DragLeave, AddressOf lbldragtype2ans_dragleave
            AddHandler lbldragtype2ans(intctl).MouseDown, AddressOf lbldragtype2ans_mousedown
            AddHandler lbldragtype2ans(intctl).MouseUp, AddressOf lbldragtype2ans_mouseup

            intctl = intctl + 1
        Loop Until intctl = 12

        Dim rsans As OleDbDataReader
        Dim cmdans As OleDbCommand
        Dim stransd As String

        ' Rows are read in AnsSrno order, so label i holds serial number i + 1 when the numbers
        ' run from 1 without gaps. dispdragtype2ansselected relies on this when it indexes labels
        ' by AnsSrNo - 1.
        cmdans = New OleDbCommand("select * from DragNDrop where Qid=" & gintqid & " and Ansctlvisible=yes" & " order by AnsSrno", con)
        rsans = cmdans.ExecuteReader
        intctl = 0
        While rsans.Read()
            stransd = rsans("Answer")
            lbldragtype2ans(intctl).Visible = True
            lbldragtype2ans(intctl).Text = stransd
            dragarray(intctl) = stransd
            dragarrayname(intctl) = lbldragtype2ans(intctl).Name
            ' After each write, both arrays grow by one so the next row's index already exists.
            ReDim Preserve dragarray(UBound(dragarray) + 1)
            ReDim Preserve dragarrayname(UBound(dragarrayname) + 1)
            '--------add array for intial arrangment for expconf------
            intctl = intctl + 1
        End While
        rsans.Close()

    End Sub

    Private Sub dispdragtype2ansselected()
        '------------Disp selected answer---------
        Dim cmdansconfig As OleDbCommand
        Dim rsansconfig As OleDbDataReader
        ' AnsSel holds the AnsSrNo of the item dropped onto row AnsSrNo, and 0 means nothing was
        ' dropped there.
        cmdansconfig = New OleDbCommand("select AnsSrNo,Question,AnsSel from DragNDrop where QID=" & gintqid & "and AnsSel<>0 order by AnsSrNo", con)
        rsansconfig = cmdansconfig.ExecuteReader
        While rsansconfig.Read()
            '------ this is to avoid the disp of ans for the option which are not visible--
            cmdansconfig = New OleDbCommand("select Question from DragNDrop where QID=" & gintqid & "and AnsSrNo= " & rsansconfig(2), con)
            Dim drdraggedques As OleDbDataReader = cmdansconfig.ExecuteReader
            If drdraggedques.HasRows = True Then
                drdraggedques.Read()
                lbldragtype2ans(rsansconfig(0) - 1).Text = drdraggedques("Question")
                lbldragtype2ans(rsansconfig(0) - 1).Tag = rsansconfig(2)
                lbldragtype2ans(rsansconfig(0) - 1).BackColor = Color.AliceBlue
                ToolTip1.SetToolTip(lbldragtype2ans(rsansconfig(0) - 1), "Please click to view the original content")
            End If
            drdraggedques.Close()
        End While
        rsansconfig.Close()

        '-------------------------------
        If gblnrevbutclk = True Or gblnResOpen = True Then
            dispdragtype2ansselected_inrevmode()
        End If
    End Sub

    ''' <summary>
    ''' Marks each answer label against its own row. The label turns light green when AnsSrNo equals
    ''' AnsSel and light red otherwise, so AnsSel 2 on row 2 is green and AnsSel 4 on row 2 is red.
    ''' It covers all rows of the question, not only rows with Ansctlvisible set.
    ''' </summary>
    Private Sub dispdragtype2ansselected_inrevmode()
        Dim cmdansconfig As OleDbCommand
        Dim rsansconfig As OleDbDataReader
        cmdansconfig = New OleDbCommand("select AnsSrNo,Question,AnsSel from DragNDrop where QID=" & gintqid & " order by AnsSrNo", con)
        rsansconfig = cmdansconfig.ExecuteReader
        While rsansconfig.Read()
            '------ this is to avoid the disp of ans for the option which are not visible--
            cmdansconfig = New OleDbCommand("select Question from DragNDrop where QID=" & gintqid & "and AnsSrNo= " & rsansconfig(2), con)
            Dim drdraggedques As OleDbDataReader = cmdansconfig.ExecuteReader
            If drdraggedques.HasRows = True Then
                drdraggedques.Read()
                If rsansconfig(0) = rsansconfig(2) Then
                    lbldragtype2ans(rsansconfig(0) - 1).BackColor = Color.LightGreen
                Else
                    lbldragtype2ans(rsansconfig(0) - 1).BackColor = Color.FromArgb(255, 106, 106)
                End If
            Else
                '-----if user has not selected any ans----
                lbldragtype2ans(rsansconfig(0) - 1).BackColor = Color.FromArgb(255, 106, 106)
            End If
            drdraggedques.Close()
        End While
        rsansconfig.Close()
    End Sub
    '--------------Coding for Drag & Drop Type 3------------------------------


    Private Sub populate_dragtype3ques()
        ' Shows the question text the same way as the DT2 path. It then sets the table layout
        ' before creating any controls and never shuffles, taking the DragNDrop1 rows in AnsInd
        ' order.
        panelques.Visible = True
        Dim cmd As New OleDbCommand
        Dim rslt As OleDbDataReader
        cmd = New OleDbCommand("SELECT Categories.CatName, Questions.QName FROM Categories INNER JOIN " &
                                         "Questions ON Categories.Index = Questions.CatInd where Questions.QId = " & gintqid, con)
        rslt = cmd.ExecuteReader
        rslt.Read()
        Dim strques As String
        Dim intqueslen As Int16 = 0
        strques = rslt(1)
        intqueslen = Len(strques)
        lblmcsaques = New System.Windows.Forms.Label
        lblmcsaques.Location = New System.Drawing.Point(15, 19)
        lblmcsaques.Size = New System.Drawing.Size(intqueslen, intqueslen)
        lblmcsaques.AutoSize = True
        lblmcsaques.Font = New System.Drawing.Font("Microsoft Sans Serif", intfontsize, FontStyle.Regular)

        lblmcsaques.Text = ""
        lblmcsaques.Text = rslt(1)
        panelques.Controls.Add(lblmcsaques)
        rslt.Close()
        lblmcsaques.MaximumSize = New System.Drawing.Size(panelques.Width - 50, 0)

        proctoset_tablepanellayoutdef()
        '------disp Questions
        dispdragtype3ques()
        '--disp Answers
        dispdragtype3ans()
        '-----disp ans selected------
        dispansselectedfordragtype3ques()
        '--------define size of cls
        assignwidthandheight_todragtype2ctls()

    End Sub
    ''' <summary>
    ''' Fills the question labels from DragNDrop1 rows whose Question is not 'NA', in AnsInd order,
    ''' showing the row's second column.
    ''' </summary>
    Private Sub dispdragtype3ques()
        Dim cmdorder As OleDbCommand
        Dim rsansorder As OleDbDataReader
        Dim intctlinc As Int16 = 0
        '-----Disp question-----
        create_labeltodispques()
        cmdorder = New OleDbCommand("select * from DragNDrop1 where Qid=" & gintqid & " and Question<>'NA'  order by AnsInd", con)
        rsansorder = cmdorder.ExecuteReader
        If rsansorder.HasRows = True Then
            While rsansorder.Read()
                ' For types other than DT2, checkforcaption returns False, so every such row gets
                ' the next label.
                If checkforcaption(rsansorder(1)) = False Then
                    lbldragtype2qus(intctlinc).Visible = True
                    lbldragtype2qus(intctlinc).Text = rsansorder(1)
                    intctlinc = intctlinc + 1
                Else
                    lbldragtype2ans(intctlinc).Visible = False
                End If
            End While
        End If
        rsansorder.Close()
    End Sub
    ''' <summary>
    ''' Creates the same 12 drop-target labels as the DT2 path, but DragLeave is routed to
    ''' lbldragtype3ans_dragleave. One label is made visible for each DragNDrop1 row whose Answer is
    ''' not 'NA', and their texts stay empty until saved answers are restored.
    ''' </summary>
    Private Sub dispdragtype3ans()
        '----to set the grag prop -----
        Dim intctl As Int16
        Dim rskanssel As OleDbDataReader
        Dim cmdkanssel As OleDbCommand
        ReDim lbldragtype2ans(12)
        '---------------This is to fill the  AnsSel---------------------------------------
        intctl = 0
        Do
            lbldragtype2ans(intctl) = New System.Windows.Forms.Label
            lbldragtype2ans(intctl).Name = "lbldragtype2ans" & intctl + 1

            lbldragtype2ans(intctl).Visible = False
            lbldragtype2ans(intctl).BorderStyle = BorderStyle.FixedSingle
            lbldragtype2ans(intctl).AutoSize = True
            lbldragtype2ans(intctl).Font = New Font("Microsoft Sans Serif", intfontsize, FontStyle.Regular)
            lbldragtype2ans(intctl).BackColor = Color.LightGray
            lbldragtype2ans(intctl).AllowDrop = True
            panelques.Controls.Add(lbldragtype2ans(intctl))

            AddHandler lbldragtype2ans(intctl).DragDrop, AddressOf lbldragtype2ans_dragdrop
            AddHandler lbldragtype2ans(intctl).DragEnter, AddressOf lbldragtype2ans_dragenter
            AddHandler lbldragtype2ans(intctl).DragOver, AddressOf lbldragtype2ans_dragover
            AddHandler lbldragtype2ans(intctl).DragLeave, AddressOf lbldragtype3ans_dragleave
            AddHandler lbldragtype2ans(intctl).MouseDown, AddressOf lbldragtype2ans_mousedown
            AddHandler lbldragtype2ans(intctl).MouseUp, AddressOf lbldragtype2ans_mouseup
            intctl = intctl + 1
        Loop Until intctl = 12
        cmdkanssel = New OleDbCommand("select * from DragNDrop1 where Qid=" & gintqid & " and Answer<>'NA' order by AnsInd", con)
        rskanssel = cmdkanssel.ExecuteReader
        intctl = 0
        While rskanssel.Read()
            lbldragtype2ans(intctl).Visible = True
            intctl = intctl + 1
        End While
        rskanssel.Close()
    End Sub
    Private Sub dispansselectedfordragtype3ques()
        Dim rskanssel As OleDbDataReader
        Dim cmdkanssel As OleDbCommand
        Dim intctl As Int16
        Dim stransel As String = ""
        ' Reads every row of the question in AnsInd order and places each saved AnsSel text, or an
        ' empty string for null, into the label at the same position.
        cmdkanssel = New OleDbCommand("select AnsSel from DragNDrop1 where Qid=" & gintqid & " order by AnsInd", con)
        rskanssel = cmdkanssel.ExecuteReader
        intctl = 0
        While rskanssel.Read()
            stransel = IIf(IsDBNull(rskanssel("AnsSel")) = True, "", rskanssel("AnsSel"))
            lbldragtype2ans(intctl).Text = IIf(IsDBNull(rskanssel("AnsSel")) = True, "", rskanssel("AnsSel"))
            ' Only labels that received a saved answer get the AliceBlue background.
            If stransel <> "" Then
                lbldragtype2ans(intctl).BackColor = Color.AliceBlue
            End If
            intctl = intctl + 1
        End While
        rskanssel.Close()
        ' Correctness colouring is left to dispdragtype3ansselected_inrevmode, and it runs only
        ' when the review or result flag is set.
        If gblnrevbutclk = True Or gblnResOpen = True Then
            dispdragtype3ansselected_inrevmode()
        End If
        ' expconf takes the first answer label's text after the saved answers have been restored.
        expconf = lbldragtype2ans(0).Text

    End Sub
End Class
