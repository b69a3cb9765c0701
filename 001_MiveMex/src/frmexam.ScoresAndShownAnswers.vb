' Grades testlet and simlet subquestions, saves drag-and-drop answers and bookmarks, and shows the
' correct answers on the form's control arrays. Every query keys on form-level state set
' elsewhere: the connection con, the question id gintqid, the subquestion ids scsubqid or
' simsubqid, and their types subqtype or simsubqtyp, where "S" is single-answer and "M" is
' multiple-answer. An answer row counts as selected when its AnsSel is nonzero, and a single
' choice is right when AnsSel equals the row's AnsId. save_Simlettypequesans writes those AnsSel
' values and then calls calculate_simletscore, so the score is computed from what was just stored.
' The show methods map query rows onto controls by position, so row order decides which control is
' marked.
Partial Public Class frmexam
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stores 1 or 0 in Testlet_ScsubQus.score for the current testlet subquestion; a type other
    ''' than "S" or "M" writes nothing.
    ''' </summary>
    Private Sub calculate_testletscore()
        Dim cmd, cmd1, cmd2 As OleDb.OleDbCommand
        Dim rs1, rs2, rs3 As OleDb.OleDbDataReader
        Dim intscore As Integer = 0
        Dim intcorcnt As Integer = 0
        Dim intselcnt As Integer = 0
        Dim corrans, ansselnum As Integer
        If subqtype = "S" Then
            ' Only the first row flagged correct is read; if there is none, intscore stays 0 and 0
            ' is still written below.
            cmd = New OleDb.OleDbCommand("select AnsId,AnsSel from Testlet_ScAns where Qid=" & gintqid & " and SubQid=" & scsubqid & " and CorrectAns =Yes", con)
            rs1 = cmd.ExecuteReader
            If rs1.HasRows Then
                rs1.Read()
                corrans = rs1.Item(0)
                ansselnum = rs1.Item(1)
                ' The selection is stored as the chosen AnsId, so equality means the correct
                ' option was picked; for example AnsId 3 with AnsSel 3 scores 1, and AnsSel 0
                ' scores 0.
                If corrans = ansselnum Then
                    intscore = 1
                Else
                    intscore = 0
                End If
            End If
            cmd = New OleDb.OleDbCommand("update Testlet_ScsubQus set score=" & intscore & " where Qid=" & gintqid & " and SubQid=" & scsubqid, con)
            cmd.ExecuteNonQuery()
            rs1.Close()
        ElseIf subqtype = "M" Then
            ' Starts at full marks, and either check below can clear it.
            intscore = 1
            cmd = New OleDb.OleDbCommand("select count(*) from Testlet_ScAns where Qid=" & gintqid & " and SubQid=" & scsubqid & " and CorrectAns=Yes", con)
            rs1 = cmd.ExecuteReader
            If rs1.HasRows Then
                rs1.Read()
                intcorcnt = rs1.Item(0)
            End If
            rs1.Close()
            cmd = New OleDb.OleDbCommand("select count(*) from Testlet_ScAns where Qid=" & gintqid & " and SubQid=" & scsubqid & " and AnsSel<>0", con)
            rs1 = cmd.ExecuteReader
            If rs1.HasRows Then
                rs1.Read()
                intselcnt = rs1.Item(0)
            End If
            rs1.Close()
            ' If as many options are selected as are correct, and every correct one is selected,
            ' no wrong option can also be selected. For example, with 2 correct options, picking 3
            ' fails here, while picking 2 with one wrong fails in the loop below.
            If intcorcnt <> intselcnt Then
                intscore = 0
            Else
                cmd = New OleDb.OleDbCommand("select AnsId,AnsSel from Testlet_ScAns where Qid=" & gintqid & " and SubQid=" & scsubqid & " and CorrectAns =Yes", con)
                rs1 = cmd.ExecuteReader
                While rs1.Read()
                    corrans = rs1.Item(0)
                    ' A zero count for this correct AnsId means a correct option was left
                    ' unselected.
                    cmd = New OleDb.OleDbCommand("select count(*) from Testlet_ScAns where Qid=" & gintqid & " and SubQid=" & scsubqid & " and AnsId= " & corrans & " and AnsSel<>0", con)
                    rs2 = cmd.ExecuteReader()
                    rs2.Read()
                    If rs2.Item(0) = 0 Then
                        intscore = 0
                        Exit While
                    End If
                    rs2.Close()
                End While
            End If
            rs1.Close()
            cmd = New OleDb.OleDbCommand("update Testlet_ScsubQus set score=" & intscore & " where Qid=" & gintqid & " and SubQid=" & scsubqid, con)
            cmd.ExecuteNonQuery()
        End If
    End Sub

    ''' <summary>
    ''' Writes each checked option's Tag into AnsSel of the Simlet_Ans row whose AnsId equals that
    ''' Tag, then rescores; rows of unchecked options keep whatever AnsSel they already had.
    ''' </summary>
    Private Sub save_Simlettypequesans()
        Dim cmdinsertsimans As OleDb.OleDbCommand
        Dim blncorrans As Boolean = False
        Dim i, rdoansselval As Integer
        If simsubqtyp = "S" Then
            For i = 0 To UBound(rdotestsim)
                If rdotestsim(i).Checked = True Then
                    ' Val turns the Tag into the option's AnsId; a Tag that does not start with a
                    ' number gives 0.
                    rdoansselval = Val(rdotestsim(i).Tag)
                    cmdinsertsimans = New OleDb.OleDbCommand("update Simlet_Ans set AnsSel =" & rdoansselval & " where Qid=" & gintqid & " and SubQid = " & simsubqid & " and AnsId=" & rdoansselval, con)
                    cmdinsertsimans.ExecuteNonQuery()
                End If
            Next
        ElseIf simsubqtyp = "M" Then
            For i = 0 To UBound(chktestsim)
                If chktestsim(i).CheckState = CheckState.Checked Then
                    rdoansselval = Val(chktestsim(i).Tag)
                    cmdinsertsimans = New OleDb.OleDbCommand("update Simlet_Ans set AnsSel =" & rdoansselval & " where Qid=" & gintqid & " and SubQid = " & simsubqid & " and AnsId=" & rdoansselval, con)
                    cmdinsertsimans.ExecuteNonQuery()
                    blncorrans = True
                End If
            Next
        End If
        ' Runs after either branch, so the score reflects the values just written.
        calculate_simletscore()
    End Sub
    ''' <summary>
    ''' Scores like calculate_testletscore but on Simlet_Ans and Simlet_SubQus; the multiple-answer
    ''' case looks for wrong selections instead of comparing counts.
    ''' </summary>
    Private Sub calculate_simletscore()
        Dim cmd, cmd1 As OleDb.OleDbCommand
        Dim rs1, rs2, rs3 As OleDb.OleDbDataReader
        Dim intscore As Integer = 0


        Dim corrans, ansselnum As Integer
        If simsubqtyp = "S" Then
            ' Only the first correct row is compared; without one, 0 is written.
            cmd = New OleDb.OleDbCommand("select AnsId,AnsSel from Simlet_Ans where Qid=" & gintqid & " and SubQid=" & simsubqid & " and CorrectAns =Yes", con)
            rs1 = cmd.ExecuteReader
            If rs1.HasRows Then
                rs1.Read()
                corrans = rs1.Item(0)
                ansselnum = rs1.Item(1)
                If corrans = ansselnum Then
                    intscore = 1
                Else
                    intscore = 0
                End If
            End If
            cmd = New OleDb.OleDbCommand("update Simlet_SubQus set score=" & intscore & " where Qid=" & gintqid & " and SubQid=" & simsubqid, con)
            cmd.ExecuteNonQuery()
            rs1.Close()
        ElseIf simsubqtyp = "M" Then
            ' Multiple-answer simlet scoring checks that every correct option is selected and that
            ' no other option is.
            cmd = New OleDb.OleDbCommand("select AnsId,AnsSel from Simlet_Ans where Qid=" & gintqid & " and SubQid=" & simsubqid & " and CorrectAns =Yes", con)
            rs1 = cmd.ExecuteReader
            intscore = 1
            While rs1.Read
                cmd1 = New OleDb.OleDbCommand("select count(*) from Simlet_Ans where Qid=" & gintqid & "and SubQid=" & simsubqid & " and AnsId= " & rs1.Item(0) & " and AnsSel<>0", con)
                rs2 = cmd1.ExecuteReader()
                rs2.Read()
                If rs2.Item(0) = 0 Then
                    intscore = 0
                    Exit While
                End If
                rs2.Close()
            End While
            ' OleDb binds ? placeholders by position, not by name, so the two AddWithValue calls
            ' must stay in Qid, SubQid order.
            cmd1 = New OleDb.OleDbCommand("select count(*) from Simlet_Ans where Qid=? and SubQid=? and CorrectAns=No and AnsSel<>0", con)
            cmd1.Parameters.AddWithValue("?", gintqid)
            cmd1.Parameters.AddWithValue("?", simsubqid)
            rs3 = cmd1.ExecuteReader()
            rs3.Read()
            If rs3.Item(0) <> 0 Then intscore = 0
            rs3.Close()
            cmd = New OleDb.OleDbCommand("update Simlet_SubQus set score=" & intscore & " where Qid=" & gintqid & " and SubQid=" & simsubqid, con)
            cmd.ExecuteNonQuery()
            rs1.Close()
        End If
    End Sub

    ''' <summary>
    ''' Walks the visible question rows in reader order, pairing row i with label lbldragtype2ans(i)
    ''' and with the row whose AnsSrno is i+1.
    ''' </summary>
    Private Sub save_dragtype2ans()
        Dim cmd As OleDb.OleDbCommand
        Dim rs As OleDb.OleDbDataReader
        Dim i As Short = 0, l As Short, ansselnum As Integer
        Dim quesname, lblquesname As String
        cmd = New OleDb.OleDbCommand("Select AnsSrno,Question from DragNDrop where QID=" & gintqid & " and Quesctlvisible=yes", con)
        rs = cmd.ExecuteReader
        If rs.HasRows Then
            While rs.Read
                l = Val(lbldragtype2ans(i).Tag)
                lblquesname = Trim(lbldragtype2ans(i).Text)
                quesname = rs.Item("Question")
                quesname = Trim(quesname)
                ' A label whose trimmed caption matches the row's question text stores that row's
                ' AnsSrno; any other label stores its Tag, which dispdefaultansfor_dragtype2ques
                ' resets to 0.
                If lblquesname = quesname Then
                    cmd = New OleDb.OleDbCommand("update DragNDrop set AnsSel=" & rs.Item("AnsSrno") & " where QID=" & gintqid & " and AnsSrno=" & i + 1, con)
                    cmd.ExecuteNonQuery()
                ElseIf lblquesname <> rs.Item("Question") Then
                    cmd = New OleDb.OleDbCommand("update DragNDrop set AnsSel=" & l & " where QID=" & gintqid & " and AnsSrno=" & i + 1, con)
                    cmd.ExecuteNonQuery()
                End If
                i = i + 1
            End While
            rs.Close()
        End If
    End Sub

    ''' <summary>
    ''' Saves the caption of each visible slot among labels 0 to 9 into DragNDrop1.Anssel, slot i
    ''' going to AnsInd i+1.
    ''' </summary>
    Private Sub save_dragtype3ans()
        Dim cmd As OleDb.OleDbCommand
        Dim i As Integer = 0
        Dim lblcaption As String
        Do While i <= 9
            If lbldragtype2ans(i).Visible = True Then
                lblcaption = lbldragtype2ans(i).Text
                ' Empty slots are saved empty too, so a Reset answer does not come back.
                cmd = New OleDb.OleDbCommand("update DragNDrop1 set Anssel=? where Qid=" & gintqid & " and AnsInd=" & i + 1, con)
                ' The ? is bound by position, so the parameter name is never matched against the
                ' query.
                cmd.Parameters.AddWithValue("@Anssel", lblcaption)
                cmd.ExecuteNonQuery()
            End If
            i = i + 1
        Loop
    End Sub

    ''' <summary>
    ''' Makes the bookmark table match the check box: checked adds a row for gintqid, unchecked
    ''' deletes its rows, and the indeterminate state changes nothing.
    ''' </summary>
    Private Sub insert_bookmarktable()
        Dim cmd As OleDb.OleDbCommand
        ' Exam mode keeps its bookmarks in BookMarkExam, learn mode in BookMark.
        Dim strtbl As String = IIf(gblnExamMode, "BookMarkExam", "BookMark")
        If chkbookmarkques.CheckState = CheckState.Checked Then
            cmd = New OleDb.OleDbCommand("SELECT count(*) FROM " & strtbl & " where QId = " & gintqid, con)
            Dim rs As OleDb.OleDbDataReader = cmd.ExecuteReader()
            rs.Read()
            ' The count check keeps a repeated checked save from adding a duplicate row.
            If rs.Item(0) = 0 Then
                cmd = New OleDb.OleDbCommand("INSERT INTO " & strtbl & " (QId) VALUES (" & gintqid & ")", con)
                cmd.ExecuteNonQuery()
                rs.Close()
            End If
        ElseIf chkbookmarkques.CheckState = CheckState.Unchecked Then
            cmd = New OleDb.OleDbCommand("Delete from " & strtbl & " where QId = " & gintqid, con)
            cmd.ExecuteNonQuery()
            chkbookmarkques.CheckState = CheckState.Unchecked
        End If
    End Sub

    ''' <summary>
    ''' Reloads the answer captions in AnsSrno order into the labels, shows any hidden slot, gives
    ''' each Tag 0 and a grey back colour, then sets AnsSel to 0 in the database so the stored
    ''' answer matches the reset labels.
    ''' </summary>
    Private Sub dispdefaultansfor_dragtype2ques()
        Dim cmd As OleDb.OleDbCommand
        Dim rs As OleDb.OleDbDataReader
        Dim lblans As String
        Dim i As Integer = 0
        cmd = New OleDb.OleDbCommand("select * from DragNDrop where Qid=" & gintqid & " and Ansctlvisible=yes order by AnsSrno", con)
        rs = cmd.ExecuteReader
        While rs.Read
            lblans = rs.Item("Answer")
            If lbldragtype2ans(i).Visible = False Then
                lbldragtype2ans(i).Visible = True
                lbldragtype2ans(i).Text = ""
            End If
            lbldragtype2ans(i).Text = lblans
            lbldragtype2ans(i).Tag = 0
            lbldragtype2ans(i).BackColor = Color.LightGray
            i = i + 1
        End While
        rs.Close()
        cmd = New OleDb.OleDbCommand("update DragnDrop set AnsSel=0 where Qid=" & gintqid & " and Ansctlvisible=yes", con)
        cmd.ExecuteNonQuery()
        settooltipfordragtypeanswers()
    End Sub

    ''' <summary>
    ''' Clears only the visible slots and does not touch the database. save_dragtype3ans then stores
    ''' the blank captions.
    ''' </summary>
    Private Sub dispdefaultansfor_dragtype3ques()
        Dim cmd As OleDb.OleDbCommand
        Dim rs As OleDb.OleDbDataReader
        Dim lblans As String
        Dim i As Integer = 0
        ' The 0 to 9 range matches save_dragtype3ans, so each cleared slot is saved to the same
        ' AnsInd.
        Do While i <= 9
            If lbldragtype2ans(i).Visible = True Then
                lbldragtype2ans(i).Text = ""
                lbldragtype2ans(i).BackColor = Color.LightGray
            End If
            i = i + 1
        Loop
    End Sub

    ''' <summary>
    ''' Takes the first correct Index, then walks AnsIds for the question, counting positions until
    ''' an AnsId matches; the radio at that position is checked and its label turned green.
    ''' </summary>
    Private Sub show_singletypeans()
        Dim cmd As OleDb.OleDbCommand
        Dim cmd1 As OleDb.OleDbCommand
        Dim rs As OleDb.OleDbDataReader
        Dim rs1 As OleDb.OleDbDataReader
        Dim corrans As Integer

        cmd = New OleDb.OleDbCommand("SELECT [Index] FROM Answers WHERE QId = " & gintqid & " and CorrectAns = yes ", con)
        rs = cmd.ExecuteReader()
        Dim i As Integer = 0
        ' For example, if AnsIds are read as 7, 3, 5 and the correct Index is 5, i ends at 2, so
        ' rdomcsa(2) is marked.
        While rs.Read
            cmd1 = New OleDb.OleDbCommand("select AnsId FROM AnsIds WHERE Qid = " & gintqid, con)
            rs1 = cmd1.ExecuteReader()
            While rs1.Read
                If rs1.Item(0) = rs.Item(0) Then
                    rdomcsa(i).Checked = True
                    lblmcsaans(i).BackColor = Color.PaleGreen
                    ' Outside result mode and review, the panel scrolls to its end when the marked
                    ' option lies below the visible height; both branches stop the search at the
                    ' first match.
                    If gblnResOpen = False And gblnrevbutclk = False Then
                        If rdomcsa(i).Top + rdomcsa(i).Height > panelques.Height Then
                            panelques.VerticalScroll.Value = panelques.VerticalScroll.Maximum
                        End If
                        Exit While
                    ElseIf gblnResOpen = True Or gblnrevbutclk = True Then
                        Exit While
                    End If
                Else
                    i = i + 1
                End If
            End While
            rs1.Close()
            ' Leaves after the first correct row, so only one answer is marked.
            Exit While
        End While
        rs.Close()
    End Sub

    ''' <summary>
    ''' Returns True when anssel equals the first correct Index read for the question.
    ''' </summary>
    Private Function checksingtypeansin_resmode(ByVal anssel As Integer) As Boolean
        Dim cmd As OleDb.OleDbCommand
        Dim rs As OleDb.OleDbDataReader
        cmd = New OleDb.OleDbCommand("SELECT Index FROM Answers where QId = " & gintqid & " and CorrectAns = yes", con)
        rs = cmd.ExecuteReader
        rs.Read()
        If rs.Item(0) = anssel Then
            checksingtypeansin_resmode = True
        Else
            checksingtypeansin_resmode = False
        End If
        rs.Close()
    End Function

    ''' <summary>
    ''' Returns True when anssel is one of the question's correct Indexes, and False when no such
    ''' row is found.
    ''' </summary>
    Private Function checkmultipletypeansin_resmode(ByVal anssel As Integer) As Boolean
        Dim cmd As OleDb.OleDbCommand
        Dim rs As OleDb.OleDbDataReader
        cmd = New OleDb.OleDbCommand("SELECT Index FROM Answers where QId = " & gintqid & " and CorrectAns = yes and Index=" & anssel, con)
        rs = cmd.ExecuteReader
        If rs.HasRows Then
            checkmultipletypeansin_resmode = True
        Else
            checkmultipletypeansin_resmode = False
        End If
        rs.Close()
    End Function

    ''' <summary>
    ''' Works like show_singletypeans but for check boxes, and it marks every correct answer instead
    ''' of only the first.
    ''' </summary>
    Private Sub show_multipletypeans()
        Dim cmd As OleDb.OleDbCommand
        Dim cmd1 As OleDb.OleDbCommand
        Dim rs As OleDb.OleDbDataReader
        Dim rs1 As OleDb.OleDbDataReader
        Dim corrans, i As Integer

        ' Clears all boxes first so that only correct options end up checked.
        For i = 0 To UBound(chkmcma)
            chkmcma(i).CheckState = CheckState.Unchecked
        Next
        cmd = New OleDb.OleDbCommand("SELECT [Index] FROM Answers WHERE QId = " & gintqid & " and CorrectAns = yes ", con)
        rs = cmd.ExecuteReader()
        While rs.Read
            ' Position restarts at 0 for each correct Index because AnsIds is read again from its
            ' start.
            i = 0
            cmd1 = New OleDb.OleDbCommand("select AnsId FROM AnsIds WHERE Qid = " & gintqid, con)
            rs1 = cmd1.ExecuteReader()
            While rs1.Read
                If rs1.Item(0) = rs.Item(0) Then
                    chkmcma(i).CheckState = CheckState.Checked
                    lblmcsaans(i).BackColor = Color.PaleGreen
                    If gblnResOpen = False And gblnrevbutclk = False Then
                        If chkmcma(i).Top + chkmcma(i).Height > panelques.Height Then
                            panelques.VerticalScroll.Value = panelques.VerticalScroll.Maximum
                        End If
                        Exit While
                    ElseIf gblnResOpen = True Or gblnrevbutclk = True Then
                        Exit While
                    End If
                Else
                    i += 1
                End If
            End While
            rs1.Close()
        End While
        rs.Close()
    End Sub

    ''' <summary>
    ''' Shows the correct answers of the current testlet subquestion, pairing the i-th Testlet_ScAns
    ''' row with control i.
    ''' </summary>
    Private Sub show_testlettypequesans()
        Dim cmd As OleDb.OleDbCommand
        Dim rs As OleDb.OleDbDataReader
        Dim i As Integer
        Dim corrans As Boolean

        i = 0
        cmd = New OleDb.OleDbCommand("select * from Testlet_ScAns where Qid=" & gintqid & " and SubQid=" & scsubqid, con)
        rs = cmd.ExecuteReader()
        While rs.Read()
            If subqtype = "S" Then
                ' A single-answer subquestion stops at the first correct row, so radios after it
                ' are left as they were; the panel scrolls only outside result mode and review.
                rdotestsim(i).Checked = IIf(rs.Item("CorrectAns") = True, True, False)
                If rdotestsim(i).Checked = True Then
                    rdotestsim(i).BackColor = Color.PaleGreen
                    If gblnResOpen = False And gblnrevbutclk = False Then
                        If rdotestsim(i).Top + rdotestsim(i).Height > panelansoption.Height Then
                            panelansoption.VerticalScroll.Value = panelansoption.VerticalScroll.Maximum
                        End If
                    ElseIf gblnResOpen = True Or gblnrevbutclk = True Then
                        Exit While
                    End If
                    Exit While
                End If
            ElseIf subqtype = "M" Then
                ' Multiple-answer rows are all read; each box is set from CorrectAns and the
                ' correct ones are turned green.
                chktestsim(i).Checked = IIf(rs.Item("CorrectAns") = True, True, False)
                If chktestsim(i).Checked = True Then
                    chktestsim(i).BackColor = Color.PaleGreen
                    If gblnResOpen = False And gblnrevbutclk = False Then
                        If chktestsim(i).Top + chktestsim(i).Height > panelansoption.Height Then
                            panelansoption.VerticalScroll.Value = panelansoption.VerticalScroll.Maximum
                        End If
                    End If
                End If
            End If
            i = i + 1
        End While
        rs.Close()
    End Sub

    ''' <summary>
    ''' Uses the same row-to-control mapping as show_testlettypequesans, but over Simlet_Ans and
    ''' without scrolling.
    ''' </summary>
    Private Sub show_simlettypequesans()
        Dim cmd As OleDb.OleDbCommand
        Dim rs As OleDb.OleDbDataReader
        Dim i As Integer
        Dim corrans As Boolean

        i = 0
        cmd = New OleDb.OleDbCommand("select * from Simlet_Ans where Qid=" & gintqid & " and SubQid=" & simsubqid, con)
        rs = cmd.ExecuteReader()
        While rs.Read()
            If simsubqtyp = "S" Then
                rdotestsim(i).Checked = IIf(rs.Item("CorrectAns") = True, True, False)
                If rdotestsim(i).Checked = True Then
                    rdotestsim(i).BackColor = Color.PaleGreen
                    Exit While
                End If
            ElseIf simsubqtyp = "M" Then
                chktestsim(i).Checked = IIf(rs.Item("CorrectAns") = True, True, False)
                If chktestsim(i).Checked = True Then
                    chktestsim(i).BackColor = Color.PaleGreen
                End If
            End If
            i = i + 1
        End While
        rs.Close()
    End Sub
End Class
