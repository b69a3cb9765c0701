' Grades the current question, identified by the shared gintqid, against the answers stored
' through the shared connection con, with one method per question type. Each method decides right
' or wrong in its own way, then updates the table named by strtblname in the same way: if correct,
' any rows for that Qid are deleted; if not, a row holding only the Qid is inserted unless one is
' already there. The table therefore ends up listing the questions the candidate got wrong or left
' unanswered, and a question drops off once it is answered correctly. Every method reads gintqid
' and needs con to be open, and the candidate's answers must already be saved before it is called.
Partial Public Class frmexam
    Inherits System.Windows.Forms.Form

#Region "Save candidate answer selection option"
    ''' <summary>
    ''' Only the first correct row of Answers and the first AnsSelected row for the question are
    ''' read, so one Index is compared with one selected Answer. Both readers stay open until the
    ''' end of the method, while the count query below runs on the same connection.
    ''' </summary>
    Private Sub checkansfor_singletypeques(ByVal strtblname As String)
        Dim dr As OleDb.OleDbDataReader
        Dim cmdval As OleDb.OleDbCommand

        '----- Select correct answer to compare with candidate's answer selection------
        cmdval = New OleDb.OleDbCommand("SELECT Index FROM Answers where QId = " & gintqid & " and CorrectAns = yes", con)
        Dim drans As OleDb.OleDbDataReader = cmdval.ExecuteReader()
        drans.Read()

        '---	Retrieve the candidate's answer selection from database
        cmdval = New OleDb.OleDbCommand("SELECT Answer FROM AnsSelected where QId = " & gintqid, con)
        Dim dranssel As OleDb.OleDbDataReader = cmdval.ExecuteReader()

        Dim strqry As String()
        If dranssel.HasRows = True Then
            dranssel.Read()
            ' The two fields are compared as Object values under late binding. For example, a
            ' correct Index of 3 with a selected Answer of 3 deletes the row, while a selected
            ' Answer of 2 takes the insert path.
            If drans(0) = dranssel(0) Then
                cmdval = New OleDb.OleDbCommand("delete * from " & strtblname & " where Qid=" & gintqid, con)
                cmdval.ExecuteNonQuery()
            Else

                ' Counting first keeps this code from adding a second row for a Qid that is
                ' already listed when the question is got wrong again.
                cmdval = New OleDb.OleDbCommand("select count(*) from " & strtblname & " where qid=" & gintqid, con)
                dr = cmdval.ExecuteReader

                dr.Read()
                If dr(0) = 0 Then
                    ' The pieces are joined into one statement, with gintqid turned into text. For
                    ' a table T and gintqid 17 this gives "insert into T(Qid) values(17)", so the
                    ' other columns of the new row take their defaults.
                    strqry = {"insert into ", strtblname, "(Qid) values(", gintqid, ")"}
                    cmdval = New OleDb.OleDbCommand(String.Concat(strqry), con)
                    cmdval.ExecuteNonQuery()
                End If

                dr.Close()
            End If
        Else
            ' No AnsSelected row means the candidate picked nothing, which is recorded the same
            ' way as a wrong answer.
            cmdval = New OleDb.OleDbCommand("select count(*) from " & strtblname & " where qid=" & gintqid, con)
            dr = cmdval.ExecuteReader

            dr.Read()
            If dr(0) = 0 Then
                strqry = {"insert into ", strtblname, "(Qid) values(", gintqid, ")"}
                cmdval = New OleDb.OleDbCommand(String.Concat(strqry), con)
                cmdval.ExecuteNonQuery()
            End If
            dr.Close()
        End If

        drans.Close()
        dranssel.Close()

    End Sub

    ''' <summary>
    ''' The answer counts as correct only when the number of selections equals the number of correct
    ''' answers and every correct Index is found among the selections. Taken together, these mean
    ''' the selections are exactly the correct set, provided AnsSelected holds no repeated Answer
    ''' for the question. For example, with correct answers {1,3}, the selection {1,3} passes, {1,2}
    ''' fails the lookup for 3, and {1,2,3} fails the count check (3 against 2).
    ''' </summary>
    Private Sub checkansfor_multipletypeques(ByVal strtblname As String)
        Dim dr As OleDb.OleDbDataReader
        Dim drans1 As OleDb.OleDbDataReader
        Dim cmdval As OleDb.OleDbCommand
        ' bolcorr starts as True and is only ever set to False, so any single failed check marks
        ' the question wrong.
        Dim bolcorr As Boolean = True
        Dim intanscorrect, intanssel As Integer


        '----- Select correct answer to compare with candidate's answer selection------
        cmdval = New OleDb.OleDbCommand("select count(*) from Answers where Qid=" & gintqid & " and CorrectAns=Yes", con)
        dr = cmdval.ExecuteReader
        'Store the total no. of correct answers
        If dr.HasRows = True Then
            dr.Read()
            intanscorrect = CInt(dr(0))
            dr.Close()
        End If

        cmdval = New OleDb.OleDbCommand("select count(*) from AnsSelected where Qid=" & gintqid, con)
        dr = cmdval.ExecuteReader
        'Store the total no. of answers selected by the candidate
        If dr.HasRows = True Then
            dr.Read()
            intanssel = CInt(dr(0))
            dr.Close()
        End If

        ' If the counts differ, the answer is already wrong, so the loop over each correct answer
        ' is skipped.
        If (intanscorrect <> intanssel) Then
            bolcorr = False
        Else

            '----- Select correct answer to compare with candidate's answer selection------
            cmdval = New OleDb.OleDbCommand("SELECT Index FROM Answers where QId = " & gintqid & " and CorrectAns = yes", con)
            dr = cmdval.ExecuteReader()

            ' For each correct Index, a second reader counts the matching selections while dr is
            ' still open. The loop stops at the first correct answer the candidate did not select.
            While dr.Read()
                '	Retrieve the candidate's answer selection from database
                cmdval = New OleDb.OleDbCommand("SELECT count(*) FROM AnsSelected where QId =" & gintqid & " and Answer = " & dr(0), con)
                drans1 = cmdval.ExecuteReader()
                drans1.Read()
                If drans1(0) = 0 Then
                    bolcorr = False
                    drans1.Close()
                    Exit While
                End If
                drans1.Close()

            End While

        End If

        If bolcorr = True Then
            cmdval = New OleDb.OleDbCommand("delete * from " & strtblname & " where Qid=" & gintqid, con)
            cmdval.ExecuteNonQuery()
        Else

            cmdval = New OleDb.OleDbCommand("select count(*) from " & strtblname & " where qid=" & gintqid, con)
            drans1 = cmdval.ExecuteReader

            drans1.Read()

            If drans1(0) = 0 Then
                Dim strqry As String() = {"insert into ", strtblname, "(Qid) values(", gintqid, ")"}
                cmdval = New OleDb.OleDbCommand(String.Concat(strqry), con)
                cmdval.ExecuteNonQuery()
            End If

            drans1.Close()
        End If

        dr.Close()

    End Sub

    ''' <summary>
    ''' A testlet counts as correct only when the number of its subquestions with a nonzero score
    ''' equals NoofQus from Testlet_ScmQus. For example, if NoofQus is 4 and three subquestions
    ''' scored, 3 ≠ 4 and the question is recorded as wrong.
    ''' </summary>
    Private Sub checkansfor_testlettypeques(ByVal strtblname As String)
        '---	Retrieve the number of questions to be answered
        Dim cmdval As OleDb.OleDbCommand
        cmdval = New OleDb.OleDbCommand("select NoofQus from Testlet_ScmQus where Qid=" & gintqid, con)
        Dim dr As OleDb.OleDbDataReader = cmdval.ExecuteReader()
        dr.Read()
        Dim intsubcount As Integer = dr.Item(0)
        dr.close

        '---	Retrieve the subquestion score for the question selected.
        cmdval = New OleDb.OleDbCommand("select count(score) from Testlet_ScSubQus where Qid =" & gintqid & " and score<>0", con)
        Dim drs As OleDb.OleDbDataReader = cmdval.ExecuteReader

        ' The branch with no rows is handled like an incorrect answer, and both branches share the
        ' same guarded insert.
        If drs.HasRows = True Then
            drs.Read()
            If drs(0) = intsubcount Then
                'This item is answered and correct
                '-------------To handle frequently missed questions-------------
                cmdval = New OleDb.OleDbCommand("delete * from " & strtblname & " where Qid=" & gintqid, con)
                cmdval.ExecuteNonQuery()
            Else
                'Check whether question id exist in table
                'If not exists, create with defaults
                'This item is either not answered or answered incorrectly
                cmdval = New OleDb.OleDbCommand("select count(*) from " & strtblname & " where qid=" & gintqid, con)
                dr = cmdval.ExecuteReader
                dr.Read()
                If dr.Item(0) = 0 Then
                    Dim strqry As String() = {"insert into ", strtblname, "(Qid) values(", gintqid, ")"}

                    cmdval = New OleDb.OleDbCommand(String.Concat(strqry), con)
                    cmdval.ExecuteNonQuery()
                End If
                dr.Close()
            End If
            drs.Close()
        Else
            'Check whether question id exist in table
            'If not exists, create with defaults
            'This item is either not answered or answered incorrectly
            cmdval = New OleDb.OleDbCommand("select count(*) from " & strtblname & " where qid=" & gintqid, con)
            dr = cmdval.ExecuteReader
            dr.Read()
            If dr.Item(0) = 0 Then
                Dim strqry As String() = {"insert into ", strtblname, "(Qid) values(", gintqid, ")"}
                cmdval = New OleDb.OleDbCommand(String.Concat(strqry), con)
                cmdval.ExecuteNonQuery()
            End If
            dr.close
        End If
    End Sub

    ''' <summary>
    ''' Counts the commands that are not 'NA', then how many of them are marked as typed. Only when
    ''' every such command was typed, for example 5 of 5, is the question treated as correct. A
    ''' question with no such commands gives 0 = 0 and so also takes the delete path.
    ''' </summary>
    Private Sub checkansfor_simulatortypeques(ByVal strtblname As String)
        '------------Retrieve number of criteria-----------------
        Dim cmdval As OleDb.OleDbCommand
        cmdval = New OleDb.OleDbCommand("select count(*) FROM Simulator_commands where QId = " & gintqid & " and Command<>'NA'", con)
        Dim dr As OleDb.OleDbDataReader = cmdval.ExecuteReader
        dr.Read()
        Dim intcount As Integer = CInt(dr(0))
        dr.Close()

        cmdval = New OleDb.OleDbCommand("SELECT count(*) FROM Simulator_commands where QId = " & gintqid & " and CmdTyped = yes and Command<>'NA'", con)
        Dim dr1 As OleDb.OleDbDataReader = cmdval.ExecuteReader
        dr1.Read()
        Dim intanswercount As Integer = CInt(dr1(0))

        dr1.Close()

        If (intcount = intanswercount) Then
            cmdval = New OleDb.OleDbCommand("delete * from " & strtblname & " where Qid=" & gintqid, con)
            cmdval.ExecuteNonQuery()
        Else
            cmdval = New OleDb.OleDbCommand("select count(*) from " & strtblname & " where qid=" & gintqid, con)
            dr1 = cmdval.ExecuteReader

            dr1.Read()
            If dr1(0) = 0 Then
                Dim strqry As String() = {"insert into ", strtblname, "(Qid) values(", gintqid, ")"}
                cmdval = New OleDb.OleDbCommand(String.Concat(strqry), con)
                cmdval.ExecuteNonQuery()
            End If

            dr1.Close()
        End If

    End Sub

    ''' <summary>
    ''' Follows the same rule as the testlet check, but uses the Simlet tables. If Noofqus is 2 and
    ''' both subquestions in Simlet_SubQus scored, the question is removed from the table.
    ''' </summary>
    Private Sub checkansfor_simlettypeques(ByVal strtblname As String)
        '---	Retrieve the number of questions to be answered
        Dim cmdval As OleDb.OleDbCommand
        cmdval = New OleDb.OleDbCommand("select Noofqus from Simlet_Mqus where Qid=" & gintqid, con)
        Dim dr As OleDb.OleDbDataReader = cmdval.ExecuteReader()
        dr.Read()
        Dim intsubcount As Integer = dr.Item(0)
        dr.close

        '---	Retrieve the subquestion score for the question selected.
        cmdval = New OleDb.OleDbCommand("select count(score) from Simlet_SubQus where Qid =" & gintqid & " and score<>0", con)
        Dim drs As OleDb.OleDbDataReader = cmdval.ExecuteReader

        If drs.HasRows = True Then
            drs.Read()
            If drs(0) = intsubcount Then
                'This item is answered and correct
                '-------------To handle frequently missed questions-------------
                cmdval = New OleDb.OleDbCommand("delete * from " & strtblname & " where Qid=" & gintqid, con)
                cmdval.ExecuteNonQuery()
            Else
                'Check whether question id exist in table
                'If not exists, create with defaults
                'This item is either not answered or answered incorrectly
                cmdval = New OleDb.OleDbCommand("select count(*) from " & strtblname & " where qid=" & gintqid, con)
                dr = cmdval.ExecuteReader
                dr.Read()
                If dr.Item(0) = 0 Then
                    Dim strqry As String() = {"insert into ", strtblname, "(Qid) values(", gintqid, ")"}

                    cmdval = New OleDb.OleDbCommand(String.Concat(strqry), con)
                    cmdval.ExecuteNonQuery()
                End If
                dr.Close()
            End If
            drs.Close()
        Else
            'Check whether question id exist in table
            'If not exists, create with defaults
            'This item is either not answered or answered incorrectly
            cmdval = New OleDb.OleDbCommand("select count(*) from " & strtblname & " where qid=" & gintqid, con)
            dr = cmdval.ExecuteReader
            dr.Read()
            If dr.Item(0) = 0 Then
                Dim strqry As String() = {"insert into ", strtblname, "(Qid) values(", gintqid, ")"}

                cmdval = New OleDb.OleDbCommand(String.Concat(strqry), con)
                cmdval.ExecuteNonQuery()
            End If
            dr.Close()
        End If
    End Sub


    ''' <summary>
    ''' Only the correct items (AnsCor = yes) are checked, and each one's AnsSrno must equal the
    ''' AnsSel recorded for it. The first mismatch ends the scan. If a question has no correct rows,
    ''' it passes.
    ''' </summary>
    Private Sub checkansfor_dragdroptype2ques_inrev(ByVal strtblname As String)
        'check whether correct ans dropped into the appropriate position

        Dim bolcorr As Boolean = True
        Dim drandsel As OleDb.OleDbDataReader
        Dim cmdval As OleDb.OleDbCommand = New OleDb.OleDbCommand("select AnsSrno,AnsSel from DragNDrop where Qid=" & gintqid & " and AnsCor=yes", con)
        drandsel = cmdval.executereader
        While drandsel.read
            If drandsel.Item("AnsSrno") <> drandsel.Item("AnsSel") Then
                bolcorr = False
                Exit While
            End If
        End While
        Drandsel.close()

        If bolcorr = True Then
            cmdval = New OleDb.OleDbCommand("delete * from " & strtblname & " where Qid=" & gintqid, con)
            cmdval.ExecuteNonQuery()
        Else
            cmdval = New OleDb.OleDbCommand("select count(*) from " & strtblname & " where qid=" & gintqid, con)
            Drandsel = cmdval.ExecuteReader
            Drandsel.Read()
            If Drandsel.Item(0) = 0 Then
                Dim strqry As String() = {"insert into ", strtblname, "(Qid) values(", gintqid, ")"}
                cmdval = New OleDb.OleDbCommand(String.Concat(strqry), con)
                cmdval.ExecuteNonQuery()
            End If
            Drandsel.close()
        End If

    End Sub

    ''' <summary>
    ''' Slots are read in AnsInd order, leaving out those whose Answer is 'NA'. A null AnsSel is
    ''' turned into an empty string before the comparison, so an empty slot whose expected Answer
    ''' is, say, "A" gives "" ≠ "A" and marks the question wrong instead of comparing against
    ''' DBNull.
    ''' </summary>
    Private Sub checkansfor_dragdroptype3ques_inrev(ByVal strtblname As String)
        Dim bolcorr As Boolean
        Dim cmdval As OleDb.OleDbCommand
        '---------Retrieve the answer
        cmdval = New OleDb.OleDbCommand("SELECT Answer,AnsSel FROM DragNDrop1 where QId = " & gintqid & " and Answer<>'NA' order by AnsInd", con)
        Dim drans As OleDb.OleDbDataReader = cmdval.ExecuteReader()
        Dim strcorr, strcomp As String
        bolcorr = True
        While drans.Read()
            strcorr = CStr(drans.Item("Answer"))
            strcomp = IIf(IsDBNull(drans.Item("AnsSel")), "", drans.Item("AnsSel"))
            If strcorr <> strcomp Then
                bolcorr = False
                Exit While
            End If
        End While
        drans.Close()
        If bolcorr Then
            cmdval = New OleDb.OleDbCommand("delete * from " & strtblname & " where Qid=" & gintqid, con)
            cmdval.ExecuteNonQuery()
        Else
            cmdval = New OleDb.OleDbCommand("select count(*) from " & strtblname & " where qid=" & gintqid, con)
            drans = cmdval.ExecuteReader
            drans.Read()
            If drans.Item(0) = 0 Then
                Dim strqry As String() = {"insert into ", strtblname, "(Qid) values(", gintqid, ")"}
                cmdval = New OleDb.OleDbCommand(String.Concat(strqry), con)
                cmdval.ExecuteNonQuery()
            End If
            drans.Close()
        End If

    End Sub

    ''' <summary>
    ''' Only rows with a nonzero dispcoranssrno are checked, and each must have AnsSel equal to that
    ''' number. As in the other drag-and-drop checks, the first mismatch is enough to mark the
    ''' question wrong.
    ''' </summary>
    Private Sub checkansfor_dragdroptype1ques(ByVal strtblname As String)
        'Retrieve whether the drop position is correct
        'check whether correct ans dropped into the appropriate position

        Dim drans As OleDb.OleDbDataReader
        Dim cmdval As OleDb.OleDbCommand
        Dim bolcorr As Boolean = True
        cmdval = New OleDb.OleDbCommand("SELECT dispcoranssrno,AnsSel FROM DragDropType1 where QId = " & gintqid & " and dispcoranssrno<>0", con)
        drans = cmdval.ExecuteReader()
        While drans.read
            If drans.Item("Dispcoranssrno") <> drans.item("AnsSel") Then
                bolcorr = False
                Exit While
            End If
        End While
        drans.close()

        If bolcorr Then
            'delete the record because the answer is correct
            cmdval = New OleDb.OleDbCommand("delete * from " & strtblname & " where Qid=" & gintqid, con)
            cmdval.ExecuteNonQuery()
        Else
            'Check whether the Question already exists before adding could be pagebasedcmdtype where the question already created
            cmdval = New OleDb.OleDbCommand("select count(*) from " & strtblname & " where qid=" & gintqid, con)
            drans = cmdval.executereader
            drans.Read()
            If drans.Item(0) = 0 Then
                Dim strqry As String() = {"insert into ", strtblname, "(Qid) values(", gintqid, ")"}
                cmdval = New OleDb.OleDbCommand(String.Concat(strqry), con)
                cmdval.ExecuteNonQuery()
            End If
            drans.close()
        End If
    End Sub

    ''' <summary>
    ''' The candidate's answer and the correct answer are read by column position, 1 and 2, from the
    ''' first waptypeques row for the question. If there is no such row, both stay "" and compare
    ''' equal, so the delete path is taken.
    ''' </summary>
    Private Sub checkansfor_waptypeques(ByVal strtblname As String)
        Dim cmdval As OleDb.OleDbCommand
        Dim dranssel As OleDb.OleDbDataReader
        Dim stranssel As String = ""
        Dim strcorrans As String = ""
        Dim strans As String = ""
        'Retrieve answer selected by the candidate
        cmdval = New OleDb.OleDbCommand("select * from waptypeques where qid=" & gintqid, con)
        dranssel = cmdval.ExecuteReader
        If (dranssel.HasRows = True) Then
            dranssel.Read()
            stranssel = CStr(dranssel.Item(1))
            strcorrans = CStr(dranssel.Item(2))
        End If
        dranssel.Close()

        ' The answers are compared as whole strings, so any difference in the text, such as an
        ' extra space, counts as wrong.
        If stranssel = strcorrans Then
            cmdval = New OleDb.OleDbCommand("delete * from " & strtblname & " where Qid=" & gintqid, con)
            cmdval.ExecuteNonQuery()
        Else
            cmdval = New OleDb.OleDbCommand("select count(*) from " & strtblname & " where qid=" & gintqid, con)
            dranssel = cmdval.ExecuteReader
            dranssel.Read()
            If dranssel.Item(0) = 0 Then
                Dim strqry As String() = {"insert into ", strtblname, "(Qid) values(", gintqid, ")"}
                cmdval = New OleDb.OleDbCommand(String.Concat(strqry), con)
                cmdval.ExecuteNonQuery()
            End If
            dranssel.Close()
        End If
    End Sub


    ''' <summary>
    ''' The result is read by column position from simulator1qus: column 6 holds the answer and
    ''' column 4 the result text. The question counts as correct only when column 6 is not "NA" and
    ''' column 4 equals "yes".
    ''' </summary>
    Private Sub checkansfor_simulator2typeques(ByVal strtblname As String)
        Dim dranssel As OleDb.OleDbDataReader
        Dim cmdval As OleDb.OleDbCommand
        Dim strans As String = ""
        Dim sres As String = ""
        cmdval = New OleDb.OleDbCommand("select * from simulator1qus where qid=" & gintqid, con)
        dranssel = cmdval.executereader
        If dranssel.HasRows Then
            dranssel.Read()
            strans = CStr(dranssel.Item(6))
            sres = CStr(dranssel.Item(4))
        End If
        dranssel.close()

        ' Because And evaluates both sides, the two values are always compared. With no row,
        ' strans is "" and sres is "", so the sres test fails and the question is recorded as
        ' wrong.
        If strans <> "NA" And sres = "yes" Then
            cmdval = New OleDb.OleDbCommand("delete * from " & strtblname & " where Qid=" & gintqid, con)
            cmdval.ExecuteNonQuery()
        Else
            'Check whether the Question already exists before adding could be pagebasedcmdtype where the question already created
            cmdval = New OleDb.OleDbCommand("select count(*) from " & strtblname & " where qid=" & gintqid, con)
            dranssel = cmdval.executereader
            dranssel.Read()
            ' A count of 0 means the Qid is not in the table yet, so exactly one row is added for
            ' it. A Qid that is already listed is left as it is.
            If dranssel.Item(0) = 0 Then
                Dim strqry As String() = {"insert into ", strtblname, "(Qid) values(", gintqid, ")"}
                cmdval = New OleDb.OleDbCommand(String.Concat(strqry), con)
                cmdval.ExecuteNonQuery()
            End If
            dranssel.close()
        End If

    End Sub

#End Region

End Class
