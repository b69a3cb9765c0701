Imports System.Data.OleDb
''' <summary>
''' The simlet question window (question type "SML") for gintqid: the scenario from Questions.QName,
''' one button per Simlet_SubQus row and the options of the chosen sub-question from Simlet_Ans.
''' Selections are stored in Simlet_Ans.AnsSel (the AnsId of a selected option, 0 otherwise) and
''' Simlet_SubQus.score is set to 1 or 0, which frmgrade, frmreview and the results file read.
''' </summary>
Public Class frmsimlet1
    ' SubQid of each sub-question in SubQid order; button i shows mintsubqids(i).
    Dim mintsubqids As New List(Of Integer)
    Dim butsubques() As Button
    ' Options of the sub-question on screen, radio buttons for "S" and check boxes for "M". Each
    ' Tag holds the AnsId; mblncorrect(i) is CorrectAns of option i.
    Dim ctlansopt As New List(Of ButtonBase)
    Dim mblncorrect As New List(Of Boolean)
    Dim mintsubqid As Integer = -1
    Dim mstrsubqtyp As String = ""
    Dim mblnreadonly As Boolean
    Dim mblnansshown As Boolean
    Dim msngsize As Single

    ''' <summary>
    ''' Everything is read here, so each showing of the default instance frmsimlet1 reads the
    ''' current gintqid. The closed dialog is not disposed: the exam clock may close it from its
    ''' own message loop and then open frmgrade, which Mono ties to that dialog's window.
    ''' </summary>
    Private Sub frmsimlet1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Review and results show the correct answers and store nothing.
        mblnreadonly = (gblnrevbutclk = True Or gblnResOpen = True)
        If gintfontsize > 0 Then
            msngsize = gintfontsize
        Else
            msngsize = 10
        End If
        lblsimqid.Text = gintqid
        ' Show Answer is for learn mode only.
        butshowans.Visible = (gblnExamMode = False And mblnreadonly = False)
        ' The exam clock is stopped when results are open.
        If gblnResOpen = True Then
            lbltime.Visible = False
        End If

        populate_simletques()
        createbuttonfor_simletsubques()
        proctoapply_theme()
        If mintsubqids.Count > 0 Then
            populate_simletsubques(0)
        End If
        setformcontrolsfor_windowstatechange()
    End Sub

    Private Sub populate_simletques()
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        Dim intnoofqus As Integer = 0

        cmd = New OleDbCommand("select QName,Expln from Questions where QId=?", con)
        cmd.Parameters.AddWithValue("?", gintqid)
        dr = cmd.ExecuteReader
        If dr.Read() Then
            If Not IsDBNull(dr(0)) Then lblsimletques.Text = dr(0)
            ' As frmsimulator's fetch_explanation: the Flash Card is for learn mode, when there is an explanation.
            butexpln.Visible = (gblnExamMode = False And dr(1) <> "NA")
        End If
        dr.Close()

        ' Noofqus is the number of sub-questions that frmgrade divides the score by.
        cmd = New OleDbCommand("select Noofqus from Simlet_Mqus where Qid=?", con)
        cmd.Parameters.AddWithValue("?", gintqid)
        dr = cmd.ExecuteReader
        If dr.Read() Then
            If Not IsDBNull(dr(0)) Then intnoofqus = dr(0)
        End If
        dr.Close()

        lblsimletdes.Text = "This task involves a simlet. It consists of the scenario below and " & intnoofqus & " questions based on it. Click a question number to show that question."
        lblsimletdes.Font = New Font("Microsoft Sans Serif", msngsize, FontStyle.Italic)
        lblsimletques.Font = New Font("Microsoft Sans Serif", msngsize, FontStyle.Regular)
        lblsubques.Font = New Font("Microsoft Sans Serif", msngsize, FontStyle.Regular)
    End Sub

    Private Sub createbuttonfor_simletsubques()
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        Dim j As Integer

        mintsubqids.Clear()
        mintsubqid = -1
        ' The buttons of the simlet shown last time go first.
        If butsubques IsNot Nothing Then
            For j = 0 To UBound(butsubques)
                panelsubques.Controls.Remove(butsubques(j))
            Next
        End If
        cmd = New OleDbCommand("select SubQid from Simlet_SubQus where Qid=? order by SubQid", con)
        cmd.Parameters.AddWithValue("?", gintqid)
        dr = cmd.ExecuteReader
        While dr.Read()
            mintsubqids.Add(CInt(dr(0)))
        End While
        dr.Close()

        ReDim butsubques(mintsubqids.Count - 1)
        For j = 0 To mintsubqids.Count - 1
            butsubques(j) = New Button
            butsubques(j).Name = "butsubques" & j + 1
            butsubques(j).Text = j + 1
            butsubques(j).Tag = j
            butsubques(j).AutoSize = True
            butsubques(j).Size = New Size(40, 27)
            butsubques(j).Font = New Font("Microsoft Sans Serif", msngsize, FontStyle.Regular)
            butsubques(j).BackColor = SystemColors.Control
            butsubques(j).UseVisualStyleBackColor = False
            AddHandler butsubques(j).Click, AddressOf butsubques_Click
            panelsubques.Controls.Add(butsubques(j))
        Next
    End Sub

    Private Sub butsubques_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ind As Integer = CInt(CType(sender, Button).Tag)
        If mintsubqids(ind) = mintsubqid Then Exit Sub
        ' The answers of the sub-question being left are stored first.
        save_simletans()
        populate_simletsubques(ind)
    End Sub

    ''' <summary>
    ''' Shows sub-question ind (0-based) and its options in AnsId order, checking the options whose
    ''' AnsSel is not 0. In review and results the correct options are shown instead, read-only.
    ''' </summary>
    Private Sub populate_simletsubques(ByVal ind As Integer)
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        Dim opt As ButtonBase
        Dim j As Integer

        mintsubqid = mintsubqids(ind)
        ' PaleGreen marks the button of the sub-question on screen.
        For j = 0 To UBound(butsubques)
            If j = ind Then
                butsubques(j).BackColor = Color.PaleGreen
            Else
                butsubques(j).BackColor = SystemColors.Control
            End If
        Next
        mblnansshown = False
        butshowans.BackColor = SystemColors.Control

        For Each opt In ctlansopt
            panelansoption.Controls.Remove(opt)
            opt.Dispose()
        Next
        ctlansopt.Clear()
        mblncorrect.Clear()

        lblsubques.Text = ""
        mstrsubqtyp = ""
        cmd = New OleDbCommand("select SubQname,SQtype from Simlet_SubQus where Qid=? and SubQid=?", con)
        cmd.Parameters.AddWithValue("?", gintqid)
        cmd.Parameters.AddWithValue("?", mintsubqid)
        dr = cmd.ExecuteReader
        If dr.Read() Then
            If Not IsDBNull(dr(0)) Then lblsubques.Text = dr(0)
            If Not IsDBNull(dr(1)) Then mstrsubqtyp = UCase(Trim(dr(1)))
        End If
        dr.Close()

        cmd = New OleDbCommand("select AnsId,Answer,CorrectAns,AnsSel from Simlet_Ans where Qid=? and SubQid=? order by AnsId", con)
        cmd.Parameters.AddWithValue("?", gintqid)
        cmd.Parameters.AddWithValue("?", mintsubqid)
        dr = cmd.ExecuteReader
        While dr.Read()
            If mstrsubqtyp = "M" Then
                opt = New CheckBox
            Else
                opt = New RadioButton
            End If
            opt.AutoSize = True
            opt.Font = New Font("Microsoft Sans Serif", msngsize, FontStyle.Regular)
            opt.Margin = New Padding(20, 3, 3, 3)
            opt.Text = IIf(IsDBNull(dr(1)), "", dr(1))
            opt.Tag = CInt(dr(0))
            panelansoption.Controls.Add(opt)
            ctlansopt.Add(opt)
            mblncorrect.Add(CBool(dr(2)))
            setans_checked(opt, CInt(dr(3)) <> 0)
        End While
        dr.Close()

        proctoapply_theme()
        If mblnreadonly = True Then
            show_simletans()
            For Each opt In ctlansopt
                opt.Enabled = False
            Next
        End If
        panelansoption.VerticalScroll.Value = 0
    End Sub

    Private Function isans_checked(ByVal opt As ButtonBase) As Boolean
        If TypeOf opt Is CheckBox Then
            Return CType(opt, CheckBox).Checked
        End If
        Return CType(opt, RadioButton).Checked
    End Function

    Private Sub setans_checked(ByVal opt As ButtonBase, ByVal blnchecked As Boolean)
        If TypeOf opt Is CheckBox Then
            CType(opt, CheckBox).Checked = blnchecked
        Else
            CType(opt, RadioButton).Checked = blnchecked
        End If
    End Sub

    ''' <summary>
    ''' Checks the correct options and colours them PaleGreen, as frmexam's show_simlettypequesans:
    ''' a single-answer sub-question shows its first correct option only.
    ''' </summary>
    Private Sub show_simletans()
        Dim i As Integer
        For i = 0 To ctlansopt.Count - 1
            If mblncorrect(i) = True Then
                setans_checked(ctlansopt(i), True)
                ctlansopt(i).BackColor = Color.PaleGreen
                ctlansopt(i).ForeColor = Color.Black
                If mstrsubqtyp <> "M" Then Exit For
            Else
                setans_checked(ctlansopt(i), False)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Stores the selection of the sub-question on screen: AnsSel = AnsId for each selected option
    ''' and 0 for the others, then scores it. Nothing is written in review or results.
    ''' </summary>
    Private Sub save_simletans()
        Dim cmd As OleDbCommand
        Dim i As Integer
        If mblnreadonly = True Or mintsubqid = -1 Then Exit Sub

        cmd = New OleDbCommand("update Simlet_Ans set AnsSel=0 where Qid=? and SubQid=?", con)
        cmd.Parameters.AddWithValue("?", gintqid)
        cmd.Parameters.AddWithValue("?", mintsubqid)
        cmd.ExecuteNonQuery()
        For i = 0 To ctlansopt.Count - 1
            If isans_checked(ctlansopt(i)) Then
                cmd = New OleDbCommand("update Simlet_Ans set AnsSel=? where Qid=? and SubQid=? and AnsId=?", con)
                cmd.Parameters.AddWithValue("?", CInt(ctlansopt(i).Tag))
                cmd.Parameters.AddWithValue("?", gintqid)
                cmd.Parameters.AddWithValue("?", mintsubqid)
                cmd.Parameters.AddWithValue("?", CInt(ctlansopt(i).Tag))
                cmd.ExecuteNonQuery()
            End If
        Next
        ' Scoring reads the AnsSel values just stored.
        calculate_simletscore()
    End Sub

    ''' <summary>
    ''' The rule of frmexam's calculate_simletscore. Single answer: 1 when the first correct option's
    ''' AnsSel equals its AnsId. Multiple answer: 1 when every correct option is selected and no
    ''' other one.
    ''' </summary>
    Private Sub calculate_simletscore()
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        Dim intscore As Integer = 0

        cmd = New OleDbCommand("select AnsId,AnsSel from Simlet_Ans where Qid=? and SubQid=? and CorrectAns=Yes order by AnsId", con)
        cmd.Parameters.AddWithValue("?", gintqid)
        cmd.Parameters.AddWithValue("?", mintsubqid)
        dr = cmd.ExecuteReader
        If mstrsubqtyp = "M" Then
            intscore = 1
            While dr.Read()
                If CInt(dr(1)) = 0 Then
                    intscore = 0
                    Exit While
                End If
            End While
            dr.Close()
            cmd = New OleDbCommand("select count(*) from Simlet_Ans where Qid=? and SubQid=? and CorrectAns=No and AnsSel<>0", con)
            cmd.Parameters.AddWithValue("?", gintqid)
            cmd.Parameters.AddWithValue("?", mintsubqid)
            dr = cmd.ExecuteReader
            dr.Read()
            If CInt(dr(0)) <> 0 Then intscore = 0
        Else
            If dr.Read() Then
                If CInt(dr(0)) = CInt(dr(1)) Then intscore = 1
            End If
        End If
        dr.Close()

        cmd = New OleDbCommand("update Simlet_SubQus set score=? where Qid=? and SubQid=?", con)
        cmd.Parameters.AddWithValue("?", intscore)
        cmd.Parameters.AddWithValue("?", gintqid)
        cmd.Parameters.AddWithValue("?", mintsubqid)
        cmd.ExecuteNonQuery()
    End Sub

    Private Sub butexpln_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butexpln.Click
        Dim simletflash As New frmsimletflashcard
        simletflash.ShowDialog()
    End Sub

    Private Sub butshowans_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butshowans.Click
        Dim opt As ButtonBase
        ' White while the answer is shown. Hiding it clears the options of this sub-question.
        If mblnansshown = False Then
            mblnansshown = True
            butshowans.BackColor = Color.White
            show_simletans()
        Else
            mblnansshown = False
            butshowans.BackColor = SystemColors.Control
            For Each opt In ctlansopt
                setans_checked(opt, False)
            Next
            proctoapply_theme()
        End If
    End Sub

    ''' <summary>
    ''' Colours from gstrfontcolor ("snow" or "black"); any other value keeps the panels' colours.
    ''' The options take the colours of their panel.
    ''' </summary>
    Private Sub proctoapply_theme()
        Dim opt As ButtonBase
        If gstrfontcolor = "black" Then
            proctochange_controlcolor(Color.Black, Color.White)
        ElseIf gstrfontcolor = "snow" Then
            proctochange_controlcolor(Color.Snow, Color.Black)
        End If
        For Each opt In ctlansopt
            opt.BackColor = panelansoption.BackColor
            opt.ForeColor = lblsubques.ForeColor
        Next
    End Sub

    Private Sub proctochange_controlcolor(ByVal clrback As Color, ByVal clrfore As Color)
        panelsimletques.BackColor = clrback
        lblsimletdes.BackColor = clrback
        lblsimletdes.ForeColor = clrfore
        lblsimletques.BackColor = clrback
        lblsimletques.ForeColor = clrfore
        panelansoption.BackColor = clrback
        lblsubques.BackColor = clrback
        lblsubques.ForeColor = clrfore
    End Sub

    ''' <summary>
    ''' Wraps the texts at the panel width; a height of 0 lets them grow and the panel scrolls.
    ''' </summary>
    Private Sub setformcontrolsfor_windowstatechange()
        lblsimletdes.MaximumSize = New Size(Math.Max(panelsimletques.ClientSize.Width - 40, 100), 0)
        lblsimletques.MaximumSize = New Size(Math.Max(panelsimletques.ClientSize.Width - 40, 100), 0)
        lblsubques.MaximumSize = New Size(Math.Max(panelansoption.ClientSize.Width - 40, 100), 0)
    End Sub

    Private Sub panelsimletques_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles panelsimletques.Resize, panelansoption.Resize
        setformcontrolsfor_windowstatechange()
    End Sub

    ''' <summary>
    ''' Closes the window; FormClosing stores the answers. The exam clock calls this at time-up.
    ''' </summary>
    Public Sub butclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butclose.Click
        Me.Close()
    End Sub

    Private Sub frmsimlet1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        save_simletans()
    End Sub
End Class
