' Builds and updates the answer area of the exam form: the row of testlet sub-question buttons,
' the single- and multiple-choice question label and answer controls, and the explanation label.
' It also switches the form into its status view once a question is finished. Every database read
' uses the shared OleDb connection `con`, keyed by the current question id `gintqid`. Controls are
' appended in order, with `intansopt` counting the answers created so far. Layout and enabling
' depend on `strQuestType` and on the result-mode (`gblnResOpen`) and review-mode
' (`gblnrevbutclk`) flags.
Imports System.Data.OleDb
Imports System.Drawing.Imaging.PixelFormat
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Threading
Imports Microsoft.VisualBasic
Partial Public Class frmexam
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Creates five hidden, disabled buttons in `panelansoption` on the same row as
    ''' `lblselquesnum`. The first sits 10 px right of the label, and each later one 10 px right of
    ''' its predecessor's current width. Example: label Left 20 and Width 100 puts button 0 at 130,
    ''' and a 40 px button 0 puts button 1 at 180.
    ''' </summary>
    Private Sub createbuttonfortestsimques()
        Dim j, k As Integer

        ReDim buttestsimques(5)
        k = 205
        For j = 0 To 4
            buttestsimques(j) = New System.Windows.Forms.Button
            buttestsimques(j).Name = "buttestsimques" & j + 1

            buttestsimques(j).Visible = False
            buttestsimques(j).Enabled = False
            buttestsimques(j).Font = New System.Drawing.Font("Microsoft Sans Serif", intfontsize, System.Drawing.FontStyle.Regular)
            buttestsimques(j).Size = New Size(40, 27)
            buttestsimques(j).BackColor = System.Drawing.Color.FromKnownColor(KnownColor.Control)
            buttestsimques(j).AutoSize = True
            panelansoption.Controls.Add(buttestsimques(j))
            ' The handler is attached to MouseDown rather than Click, so it runs on the press of
            ' any mouse button.
            AddHandler buttestsimques(j).MouseDown, AddressOf butestsimques_click
            If j = 0 Then
                buttestsimques(j).Left = lblselquesnum.Left + lblselquesnum.Width + 10
                buttestsimques(j).Top = lblselquesnum.Top
            Else
                buttestsimques(j).Top = lblselquesnum.Top
                buttestsimques(j).Left = buttestsimques(j - 1).Left + buttestsimques(j - 1).Width + 10
            End If
        Next
    End Sub
    ''' <summary>
    ''' Handles a press on a testlet sub-question button, and only acts when the question type is
    ''' "TL". The button's Text is taken as the sub-question id, and the matching button is
    ''' highlighted PaleGreen.
    ''' </summary>
    Private Sub butestsimques_click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Compares the colour and then compares that result with True, so the default colour is
        ' restored only when the button is white.
        If butshowans.BackColor = System.Drawing.Color.White = True Then
            butshowans.BackColor = System.Drawing.Color.FromKnownColor(KnownColor.Control)
        End If
        Dim butclicked As System.Windows.Forms.Button = CType(sender, System.Windows.Forms.Button)
        Dim ind As Integer

        Select Case strQuestType
            Case "TL"
                ' Saves the current sub-question's answers before `cleartestsimansoption_controls`
                ' wipes them, except in review or result mode.
                If (gblnrevbutclk = False) And (gblnResOpen = False) Then
                    save_Testlettypequesans()
                End If
                cleartestsimansoption_controls()
                scsubqid = butclicked.Text
                ' Walks buttons 0 to `nooftestqus - 1`, so `nooftestqus` must not exceed the five
                ' buttons created.
                For ind = 0 To nooftestqus - 1
                    If scsubqid = buttestsimques(ind).Text = True Then
                        buttestsimques(ind).BackColor = System.Drawing.Color.PaleGreen
                        buttestsimques(ind).Font = New System.Drawing.Font("Microsoft Sans Serif", intfontsize, System.Drawing.FontStyle.Regular)
                    Else
                        buttestsimques(ind).BackColor = System.Drawing.Color.FromKnownColor(KnownColor.Control)
                        buttestsimques(ind).Font = New System.Drawing.Font("Microsoft Sans Serif", intfontsize, System.Drawing.FontStyle.Regular)
                    End If
                Next
                populatetestletsubquesandans(scsubqid)
                ' In result or review mode, the freshly built answer controls are disabled so they
                ' stay read-only.
                If gblnResOpen = True Or gblnrevbutclk = True Then
                    disabletest_simletctls()
                End If
                ' Newly built controls carry default colours, so the scheme matching the current
                ' panel colour is reapplied.
                If panelques.BackColor = Color.Black Then
                    changefrom_whitetoblack()
                ElseIf panelques.BackColor = Color.Snow Then
                    changefrom_blacktowhite()
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Resets per-question state before a new question is shown. It hides the panels, restores
    ''' `panelques` to 764 by 248, cuts the drag arrays to a single slot, zeroes the size trackers
    ''' and clears `expconf` and `strhtmlpath`.
    ''' </summary>
    Private Sub visibilityof_controls()
        butflashcard.Visible = False
        butsimulator.Visible = False 'disable simulator button
        pictestletques.Visible = False
        panelansoption.Visible = False
        panelques.Width = 764
        panelques.Height = 248
        panelques.Visible = False
        ReDim dragarrayname(0)
        ReDim dragarray(0)
        tmpmaxquslen = 0
        tmpmaxanslen = 0
        mxansht = 0
        mxanswt = 0
        mxquswt = 0
        mxqusht = 0
        butreset.Visible = True
        ' In exam mode the show-answer button stays disabled.
        If gblnExamMode Then
            butshowans.Enabled = False
        Else
            butshowans.Enabled = True
        End If
        panelincorstatus.Visible = False
        lblansstatus.Visible = False
        expconf = ""
        strhtmlpath = ""

    End Sub
    ''' <summary>
    ''' Switches the form to its read-only status view. It locks the navigation buttons and stops
    ''' the timer. It also disables the answer inputs for the current type, then loads the user's
    ''' notes flag and the question position.
    ''' </summary>
    Private Sub procto_dispstatus()
        Dim strnotes As String = "NA"
        ' The ampersand makes C the access key of the button.
        butexit.Text = "&Close"
        butreview.Enabled = False
        butshowans.Enabled = False
        butreset.Enabled = False

        If butflashcard.Visible = False Then
            butflashcard.Visible = True
        End If
        Dim expln As String
        expln = fetchexplnfromquestbl()

        ' The explanation button is enabled only when the explanation is neither empty nor "NA"
        ' and the type is not SIM, SML, DT1 or SIM1. Its text is "Explanation" in every branch.
        If expln <> "" And expln <> "NA" Then
            If strQuestType <> "SIM" And strQuestType <> "SML" And strQuestType <> "DT1" And strQuestType <> "SIM1" Then
                butflashcard.Enabled = True
                butflashcard.Text = "Explanation"
            Else
                butflashcard.Enabled = False
                butflashcard.Text = "Explanation"
            End If
        Else
            butflashcard.Enabled = False
            butflashcard.Text = "Explanation"
        End If
        chkbookmarkques.Visible = False
        panelincorstatus.Visible = True
        lblansstatus.Visible = True
        If strQuestType = "S" Then
            For lint As Integer = 0 To intansopt - 1
                rdomcsa(lint).Enabled = False
            Next
        ElseIf strQuestType = "M" Then
            For lint As Integer = 0 To intansopt - 1
                chkmcma(lint).Enabled = False
            Next
        ElseIf strQuestType = "TL" Then
            disabletest_simletctls()
        ElseIf (strQuestType = "DT2" Or strQuestType = "DT3") Then
            ' Indexes 0 to 9 directly, so both drag label arrays need at least ten elements.
            For lint As Integer = 0 To 9
                If lbldragtype2qus(lint).Visible = True Then
                    lbldragtype2qus(lint).Enabled = False
                End If
                If lbldragtype2ans(lint).Visible = True Then
                    lbldragtype2ans(lint).Enabled = False
                End If
            Next
        ElseIf strQuestType = "SML" Then
        End If
        tmrexamtime.Enabled = False
        lbltime.Visible = False
        butpausetime.Visible = False
        Dim com As New System.Data.OleDb.OleDbCommand("select notesfor_ques from User_Notes where Qid=" & CInt(gintqid), con)
        Dim mreader As System.Data.OleDb.OleDbDataReader
        mreader = com.ExecuteReader
        ' With no User_Notes row strnotes keeps "NA", so the notes button stays disabled. A Null
        ' notesfor_ques fails the conversion to String.
        If mreader.HasRows = True Then
            mreader.Read()
            strnotes = mreader.Item(0)
        End If
        ' The previous image is disposed only after the button holds its replacement, which
        ' releases its resources without leaving a disposed image on the button.
        Dim oldimg As Image = butnotes.Image
        If strnotes <> "NA" Then
            butnotes.Enabled = True
            ' `Image.FromFile` throws if correct.gif is absent from the application directory.
            butnotes.Image = Image.FromFile(My.Application.Info.DirectoryPath & "/correct.gif")
            butnotes.ImageAlign = ContentAlignment.MiddleRight
        Else
            butnotes.Enabled = False
            butnotes.Image = Nothing
        End If
        If oldimg IsNot Nothing Then oldimg.Dispose()
        mreader.Close()
        com = New OleDb.OleDbCommand("select count(*) from QuestIds", con)
        mreader = com.ExecuteReader
        mreader.Read()
        ' The integer is converted implicitly to the label's text.
        lblqid.Text = CInt(gintqid)
        ' Example: `mintCurQuesInd` 3 with 40 rows in QuestIds shows "3 of 40".
        lblqidslno.Text = mintCurQuesInd & " of " & mreader.Item(0)
        mreader.Close()


    End Sub
    ''' <summary>
    ''' Disables the testlet answer controls for "TL" only. It uses the radio array for sub-type "S"
    ''' and the checkbox array for "M". Every slot up to UBound must hold a control.
    ''' </summary>
    Private Sub disabletest_simletctls()
        Dim lint As Integer
        Select Case strQuestType
            Case "TL"
                If subqtype = "S" Then
                    For lint = 0 To UBound(rdotestsim)
                        rdotestsim(lint).Enabled = False
                    Next
                ElseIf subqtype = "M" Then
                    For lint = 0 To UBound(chktestsim)
                        chktestsim(lint).Enabled = False
                    Next
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Builds the question label first, then passes each AnsId with `gintqid` to
    ''' `create_radiobutton`, in the order of the answers' Index column.
    ''' </summary>
    Private Sub poplatesingletypeans()
        populateSandMques()
        'Pick the answer corresponding to the question and display it
        Dim comsa As New System.Data.OleDb.OleDbCommand("SELECT AnsId FROM AnsIds WHERE Qid = " & CInt(gintqid) & " Order by Index ", con)
        Dim drsa As System.Data.OleDb.OleDbDataReader
        drsa = comsa.ExecuteReader()
        Do While drsa.Read()
            ' `CShort` throws on AnsId values above 32767.
            create_radiobutton(CShort(drsa.Item(0)), gintqid)
        Loop
        drsa.Close()
    End Sub
    ''' <summary>
    ''' Same flow as the single-choice version, but each AnsId goes to `create_checkboxctls`, whose
    ''' Short parameters take the value by implicit conversion.
    ''' </summary>
    Private Sub populatemultipletypeans()
        populateSandMques()
        'Pick the answer corresponding to the question and display it
        Dim comsa As New System.Data.OleDb.OleDbCommand("SELECT AnsId FROM AnsIds WHERE Qid = " & CInt(gintqid) & " Order by Index ", con)
        Dim drsa As System.Data.OleDb.OleDbDataReader
        drsa = comsa.ExecuteReader()
        Do While drsa.Read()
            create_checkboxctls(drsa.Item(0), gintqid)
        Loop
        drsa.Close()
    End Sub

    ''' <summary>
    ''' Creates a new explanation label on each call. For S and M it goes 20 px below the last
    ''' answer label, so at least one answer must exist. For DT2 and DT3 it goes under the last
    ''' visible review label in review mode, or is placed by the result-mode arrangers. Otherwise it
    ''' keeps its default location.
    ''' </summary>
    Private Sub create_labelforexplninrevmode(ByVal tmpqtyp As String)
        Dim m, lblcnt As Integer
        m = 0
        lblcnt = 0
        Dim exprevmode As String = fetchexplnfromquestbl()
        Dim intexplnlen As Integer = Len(exprevmode)
        lblexplnrev = New System.Windows.Forms.Label()
        If tmpqtyp = "S" Then
            lblexplnrev.Top = lblmcsaans(intansopt - 1).Top + lblmcsaans(intansopt - 1).Height + 20
            lblexplnrev.Left = rdomcsa(intansopt - 1).Left
        ElseIf tmpqtyp = "M" Then
            lblexplnrev.Top = lblmcsaans(intansopt - 1).Top + lblmcsaans(intansopt - 1).Height + 20
            lblexplnrev.Left = chkmcma(intansopt - 1).Left
        ElseIf tmpqtyp = "DT2" Or tmpqtyp = "DT3" Then
            If gblnrevbutclk Then
                ' Counts visible review labels, skipping the last slot, and uses the count as an
                ' index. This assumes the visible labels come first, and a count of zero makes the
                ' index -1.
                For m = 0 To UBound(lbldragtype2qusrev) - 1
                    If lbldragtype2qusrev(m).Visible Then
                        lblcnt = lblcnt + 1
                    End If
                Next
                lblexplnrev.Top = lbldragtype2qusrev(lblcnt - 1).Top + lbldragtype2qusrev(lblcnt - 1).Height + 10
                lblexplnrev.Left = lbldragtype2qusrev(lblcnt - 1).Left
            ElseIf gblnResOpen Then
                If strQuestType = "DT2" Then
                    arrangedragtype2ctlsinresmode()
                ElseIf strQuestType = "DT3" Then
                    arrangedragtype3ctlsinresmode()
                End If
            End If
        End If
        ' For any other type the label is created but never added to the panel.
        If tmpqtyp = "S" Or tmpqtyp = "M" Or tmpqtyp = "DT2" Or tmpqtyp = "DT3" Then
            lblexplnrev.Size = New Size(intexplnlen, intexplnlen)
            lblexplnrev.AutoSize = True
            lblexplnrev.Font = New System.Drawing.Font("Microsoft Sans Serif", intfontsize, System.Drawing.FontStyle.Regular)
            lblexplnrev.Text = ""
            panelques.Controls.Add(lblexplnrev)
            If exprevmode <> "NA" And exprevmode <> "" Then
                lblexplnrev.Text = "Explanation" & vbNewLine & vbNewLine & exprevmode
            End If
            ' A height of 0 leaves the height unlimited, so AutoSize wraps the text at the panel
            ' width minus 50. Example: 764 gives 714.
            lblexplnrev.MaximumSize = New Size(panelques.Width - 50, 0)
        End If
    End Sub
    ''' <summary>
    ''' Places the explanation label in result mode for DT2. When the drag answer check fails, it
    ''' goes 10 px under the last visible review label. Otherwise it is left-aligned with the last
    ''' visible question label, below whichever column has strictly more visible labels. Example: 3
    ''' questions and 4 answers puts it under answer label 3, while equal counts put it under the
    ''' question labels, with no gap.
    ''' </summary>
    Private Sub arrangedragtype2ctlsinresmode()
        Dim lblcnt As Integer = 0
        Dim lblansdropcnt As Integer = 0
        Dim m, j, k As Integer
        If checkansfor_dragdroptype2ques() = False Then
            For m = 0 To UBound(lbldragtype2qusrev) - 1
                If lbldragtype2qusrev(m).Visible Then
                    lblcnt = lblcnt + 1
                End If
            Next
            lblexplnrev.Top = lbldragtype2qusrev(lblcnt - 1).Top + lbldragtype2qusrev(lblcnt - 1).Height + 10
            lblexplnrev.Left = lbldragtype2qusrev(lblcnt - 1).Left
        Else
            For j = 0 To UBound(lbldragtype2qus) - 1
                If lbldragtype2qus(j).Visible Then
                    lblcnt = lblcnt + 1
                End If
            Next
            For k = 0 To UBound(lbldragtype2ans) - 1
                If lbldragtype2ans(k).Visible Then
                    lblansdropcnt = lblansdropcnt + 1
                End If
            Next
            lblexplnrev.Left = lbldragtype2qus(lblcnt - 1).Left
            If lblansdropcnt > lblcnt Then
                lblexplnrev.Top = lbldragtype2ans(lblansdropcnt - 1).Top + lbldragtype2ans(lblansdropcnt - 1).Height
            Else
                lblexplnrev.Top = lbldragtype2qus(lblcnt - 1).Top + lbldragtype2qus(lblcnt - 1).Height
            End If
        End If
    End Sub
    ''' <summary>
    ''' Applies the same placement rules as the DT2 version on the same label arrays, but takes its
    ''' decision from the type-3 answer check.
    ''' </summary>
    Private Sub arrangedragtype3ctlsinresmode()
        Dim lblcnt As Integer = 0
        Dim lblansdropcnt As Integer = 0
        Dim m, j, k As Integer
        If checkansfor_dragdroptype3ques() = False Then
            For m = 0 To UBound(lbldragtype2qusrev) - 1
                If lbldragtype2qusrev(m).Visible Then
                    lblcnt = lblcnt + 1
                End If
            Next
            lblexplnrev.Top = lbldragtype2qusrev(lblcnt - 1).Top + lbldragtype2qusrev(lblcnt - 1).Height + 10
            lblexplnrev.Left = lbldragtype2qusrev(lblcnt - 1).Left
        Else
            For j = 0 To UBound(lbldragtype2qus) - 1
                If lbldragtype2qus(j).Visible Then
                    lblcnt = lblcnt + 1
                End If
            Next
            For k = 0 To UBound(lbldragtype2ans) - 1
                If lbldragtype2ans(k).Visible Then
                    lblansdropcnt = lblansdropcnt + 1
                End If
            Next
            lblexplnrev.Left = lbldragtype2qus(lblcnt - 1).Left
            If lblansdropcnt > lblcnt Then
                lblexplnrev.Top = lbldragtype2ans(lblansdropcnt - 1).Top + lbldragtype2ans(lblansdropcnt - 1).Height
            Else
                lblexplnrev.Top = lbldragtype2qus(lblcnt - 1).Top + lbldragtype2qus(lblcnt - 1).Height
            End If
        End If
    End Sub
    ''' <summary>
    ''' Shows `panelques` scrolled to the top and reads the question text through the
    ''' Categories-Questions join. It adds the wrapped question label at (17,19), collapses the
    ''' second table row and loads the exhibit. The result of `Read` is not checked, so a QId with
    ''' no row fails when reading the item.
    ''' </summary>
    Private Sub populateSandMques()
        Dim tmplblstysze As Short
        panelques.Visible = True
        panelques.VerticalScroll.Value = 0
        Dim comsa As New System.Data.OleDb.OleDbCommand("SELECT Categories.CatName, Questions.QName FROM Categories INNER JOIN Questions ON Categories.Index = Questions.CatInd where Questions.QId = " & CInt(gintqid), con)
        Dim drsa As System.Data.OleDb.OleDbDataReader
        drsa = comsa.ExecuteReader()
        drsa.Read()
        ' `CShort` overflows for question text longer than 32767 characters. The length is only an
        ' initial size, because AutoSize replaces it.
        tmplblstysze = CShort(Len(CStr(drsa.Item(1))))

        lblmcsaques = New System.Windows.Forms.Label
        lblmcsaques.Location = New Point(17, 19)
        lblmcsaques.Size = New Size(tmplblstysze, tmplblstysze)
        lblmcsaques.AutoSize = True
        lblmcsaques.Font = New System.Drawing.Font("Microsoft Sans Serif", intfontsize, System.Drawing.FontStyle.Regular)
        lblmcsaques.Text = ""
        lblmcsaques.Text = drsa.Item(1)
        panelques.Controls.Add(lblmcsaques)
        drsa.Close()
        lblmcsaques.MaximumSize = New Size(panelques.Width - 50, 0)
        proctoset_tablepanellayoutdef()

        fetchexhibitforsandmques()
    End Sub
    ''' <summary>
    ''' Gives row 0 of `TableLayoutPanel2` all the height, so row 1 collapses to zero.
    ''' </summary>
    Private Sub proctoset_tablepanellayoutdef()

        TableLayoutPanel2.RowStyles(0).SizeType = SizeType.Percent
        TableLayoutPanel2.RowStyles(0).Height = 100
        TableLayoutPanel2.RowStyles(1).SizeType = SizeType.Percent
        TableLayoutPanel2.RowStyles(1).Height = 0
    End Sub
    ''' <summary>
    ''' Appends one checkbox and label pair at index `intansopt`, growing both arrays with `ReDim
    ''' Preserve` and incrementing the counter at the end. The first pair goes under the testlet
    ''' picture when it is visible, or else under the question label. Each later pair goes 5 px
    ''' below the previous label. Example: previous label Top 50 and Height 16 gives Top 71, and the
    ''' checkbox sits at 73 when the font is not 12 or 14.
    ''' </summary>
    Private Sub create_checkboxctls(ByVal shansind As Short, ByVal shqqid As Short)
        Dim comsa As New System.Data.OleDb.OleDbCommand
        Dim reader, readerquery As System.Data.OleDb.OleDbDataReader
        Dim stranstext As String = ""
        comsa = New System.Data.OleDb.OleDbCommand("SELECT Answer,Index FROM Answers WHERE Index = " & CInt(shansind) & " and Qid=" & CInt(shqqid), con)

        reader = comsa.ExecuteReader()
        reader.Read()
        ReDim Preserve chkmcma(intansopt), lblmcsaans(intansopt)
        chkmcma(intansopt) = New System.Windows.Forms.CheckBox
        lblmcsaans(intansopt) = New System.Windows.Forms.Label
        chkmcma(intansopt).Size = New Size(15, 14)
        chkmcma(intansopt).AutoSize = True
        lblmcsaans(intansopt).AutoSize = True
        lblmcsaans(intansopt).Size = New Size(39, 13)
        chkmcma(intansopt).Font = New System.Drawing.Font("Microsoft Sans Serif", intfontsize, System.Drawing.FontStyle.Regular)
        lblmcsaans(intansopt).Font = New System.Drawing.Font("Microsoft Sans Serif", intfontsize, System.Drawing.FontStyle.Regular)
        chkmcma(intansopt).BackColor = Color.Snow
        If intansopt = 0 Then
            If pictestletques.Visible = True Then
                chkmcma(intansopt).Left = lblmcsaques.Left + 10
                lblmcsaans(intansopt).Top = pictestletques.Top + pictestletques.Height + 10
            Else
                chkmcma(intansopt).Left = lblmcsaques.Left + 10
                lblmcsaans(intansopt).Top = lblmcsaques.Top + lblmcsaques.Height + 10
            End If
            ' Larger fonts of 12 or 14 shift the checkbox 5 px down instead of 2, to line it up
            ' with the label text.
            If intfontsize = 12 Or intfontsize = 14 Then
                chkmcma(intansopt).Top = lblmcsaans(intansopt).Top + 5
            Else
                chkmcma(intansopt).Top = lblmcsaans(intansopt).Top + 2
            End If
            lblmcsaans(intansopt).Left = chkmcma(intansopt).Left + 20
        Else
            chkmcma(intansopt).Left = chkmcma(intansopt - 1).Left
            lblmcsaans(intansopt).Top = lblmcsaans(intansopt - 1).Top + lblmcsaans(intansopt - 1).Height + 5
            If intfontsize = 12 Or intfontsize = 14 Then
                chkmcma(intansopt).Top = lblmcsaans(intansopt).Top + 5
            Else
                chkmcma(intansopt).Top = lblmcsaans(intansopt).Top + 2
            End If
            lblmcsaans(intansopt).Left = chkmcma(intansopt).Left + 20
        End If
        stranstext = reader.Item(0)
        stranstext = Trim(stranstext)
        lblmcsaans(intansopt).Text = stranstext
        lblmcsaans(intansopt).MaximumSize = New Size(panelques.Width - 80, 0)
        ' The answer's Index is stored in Tag, and the same value is used below to look up saved
        ' selections.
        chkmcma(intansopt).Tag = reader.Item(1)
        chkmcma(intansopt).Name = "chkmcma" & intansopt
        panelques.Controls.Add(chkmcma(intansopt))
        panelques.Controls.Add(lblmcsaans(intansopt))
        comsa = New System.Data.OleDb.OleDbCommand("select count(*) from AnsSelected WHERE QId = " & CInt(gintqid) & " and Answer = " & reader.Item(1), con)
        readerquery = comsa.ExecuteReader()

        readerquery.Read()
        If readerquery.Item(0) <> 0 Then 'if 0 not there else exists
            chkmcma(intansopt).CheckState = CheckState.Checked
            ' In result mode a selected answer turns light red or PaleGreen depending on
            ' `checksingtypeansin_resmode`.
            If gblnResOpen Then
                If checksingtypeansin_resmode(reader.Item(1)) = False Then
                    lblmcsaans(intansopt).BackColor = Color.FromArgb(255, 106, 106)
                Else
                    lblmcsaans(intansopt).BackColor = Color.PaleGreen
                End If
            End If
            ' Review mode runs after the result-mode check, so when both flags are set the red
            ' colour wins.
            If gblnrevbutclk Then
                lblmcsaans(intansopt).BackColor = Color.FromArgb(255, 106, 106)
            End If
        End If
        intansopt = intansopt + 1
        readerquery.Close()
        reader.Close()
    End Sub
End Class
