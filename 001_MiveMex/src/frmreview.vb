' Lists each exam question recorded in QuestIds with its name, colors bookmarked rows, shows
' whether each question was attempted, and writes Bookmarked, Attempted and Incorrect flags back
' into QuestIds while doing so. On load, dispqueson_datagrdreview walks QuestIds in Index order.
' For each QID that has a row in the Questions/Categories join, it adds a grid row and then calls
' the bookmark, attempted and correctness helpers. Those helpers write to the row at m_selectedrow
' and run their queries over the shared connection con. The QType read from Questions decides
' which answer tables the helpers consult. Double-clicking a row or choosing a retake option hands
' control back to frmexam and closes this form, while the menu items open help topics or exit the
' application.
Option Strict Off
Option Explicit On
Imports System.Data
Imports System.Data.OleDb
Public Class frmreview
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Set for each row in dispqueson_datagrdreview from Questions.QType and passed to both
    ''' check_attemptedques and check_answercorrect, which dispatch on codes such as S, M, TL, SML,
    ''' SIM, DT1, DT2, DT3, SIM1 and SIM2; a code not listed there leaves the attempted cell empty
    ''' and the Incorrect flag unchanged.
    ''' </summary>
    Dim strqtype As String 'variable to store question type
    ''' <summary>
    ''' Index of the grid row that show_bookmarkquesincolor and the attempted-check helpers write
    ''' into; it is only meaningful while dispqueson_datagrdreview is filling the grid.
    ''' </summary>
    Dim m_selectedrow As Integer
    Sub butclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butclose.Click
        Me.Close()
    End Sub
    Private Sub getconn()
    End Sub
    ''' <summary>
    ''' The grid is filled before anything else, so every QuestIds flag update for this review is
    ''' done before the retake combo is offered. The candidate label takes gstrmuser when gblnmuser
    ''' is True and gstrsuser otherwise, while the exam name is the same in both branches.
    ''' </summary>
    Private Sub frmreview_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        dispqueson_datagrdreview()
        If gblnmuser = True Then
            lblcandname.Text = gstrmuser
            lblexamname.Text = gstrExamName
        Else
            lblcandname.Text = gstrsuser
            lblexamname.Text = gstrExamName
        End If
        fill_retakecombo()
    End Sub
    'procedure to fill the combo 
    Private Sub fill_retakecombo()
        cboretake.Items.Clear()
        ' In exam mode the "Incorrect Questions only" choice is left out, and outside exam mode
        ' all three are offered; the item texts must match the strings compared in
        ' cboretake_DropDownClosed exactly.
        If gblnExamMode = True Then
            cboretake.Items.Add("BookMarked Questions only")
            cboretake.Items.Add("Unanswered Questions only")
        Else
            cboretake.Items.Add("BookMarked Questions only")
            cboretake.Items.Add("Unanswered Questions only")
            cboretake.Items.Add("Incorrect Questions only")
        End If
        ' The placeholder text is excluded by the check in cboretake_DropDownClosed, so showing it
        ' never starts a retake.
        cboretake.Text = "[SELECT]"
    End Sub
    'this procedure populates the datagridview related to review screen
    Private Sub dispqueson_datagrdreview()
        Dim cmdget_qn, cmdget_qn1 As OleDbCommand
        Dim objreaderqn, objreaderqn1 As OleDbDataReader
        Dim i As Integer
        Dim shqqid As Int16
        Dim strsql As String
        ' The QuestIds reader stays open for the whole loop while the per-row queries and flag
        ' updates run on the same con.
        strsql = "SELECT * FROM QuestIds order by Index "
        cmdget_qn = New OleDbCommand(strsql, con)
        objreaderqn = cmdget_qn.ExecuteReader
        i = 0
        ' Both counters advance once per row added to the grid. The helpers write to Rows(m_selectedrow),
        ' so that value must equal the index of the row just added when they run.
        m_selectedrow = 0
        datagrdreview.Rows.Clear()
        While objreaderqn.Read
            shqqid = objreaderqn("QID")
            ' Because of the inner join with Categories, a QID whose question has no matching
            ' category returns no rows and gets no grid row; both counters then stay put. For
            ' example, with QIDs 5, 7 and 9 where 7 has no match, rows 0 and 1 hold 5 and 9.
            cmdget_qn1 = New OleDbCommand("select Questions.QName,Questions.QType FROM Categories INNER JOIN Questions ON Categories.Index = Questions.CatInd where Questions.QId =" & CInt(shqqid), con)
            objreaderqn1 = cmdget_qn1.ExecuteReader
            '       get the question name from the tables
            If objreaderqn1.HasRows = True Then
                objreaderqn1.Read()
                strqtype = objreaderqn1("QType")
                datagrdreview.Rows.Add()
                ' Column 0 keeps the QuestIds Index, which the double-click handler later passes
                ' to frmexam as the question position; column 1 keeps the QID and column 2 the
                ' question name.
                datagrdreview.Rows(i).Cells(0).Value = objreaderqn("Index")
                datagrdreview.Rows(i).Cells(1).Value = objreaderqn("QID")
                datagrdreview.Rows(i).Cells(2).Value = objreaderqn1("QName")

                datagrdreview.Rows(i).DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Regular)
                ' The three helpers run in this order while m_selectedrow still equals i, the row
                ' just added: bookmark coloring first, then the Yes/No attempted cell, then the
                ' Incorrect flag. The counters move on only after all three have run.
                show_bookmarkquesincolor(objreaderqn("QID"))
                check_attemptedques(objreaderqn("QID"), strqtype)
                check_answercorrect(objreaderqn("QID"), strqtype)
                i = i + 1
                'showing the selected row for displaying in the datagrid
                m_selectedrow = m_selectedrow + 1
            End If
            objreaderqn1.Close()
        End While
        objreaderqn.Close()
    End Sub
    'procedure to check the attempted ques and waitingques
    Private Sub check_attemptedques(ByVal shqqid As Int16, ByVal strquestype As String)
        Dim tmpcmd As OleDbCommand
        Dim AttmCellA2 As New DataGridViewImageCell
        Dim tmpread As OleDbDataReader
        Dim tmpcellstyle As New DataGridViewCellStyle
        tmpcellstyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Select Case strquestype
            Case "S", "M"
                ' For single and multiple choice questions, any AnsSelected row for the question
                ' counts as an attempt.
                tmpcmd = New OleDbCommand("SELECT count(*) FROM AnsSelected where QId = " & shqqid, con)
                tmpread = tmpcmd.ExecuteReader
                tmpread.Read()
                If tmpread.Item(0) = 0 Then
                    'sets the alignment of the datagridview column
                    datagrdreview.Columns(3).DefaultCellStyle = tmpcellstyle
                    datagrdreview.Rows(m_selectedrow).Cells(3).Value = "No"
                Else
                    datagrdreview.Columns(3).DefaultCellStyle = tmpcellstyle
                    datagrdreview.Rows(m_selectedrow).Cells(3).Value = "Yes"
                    update_attemptedflag(shqqid)
                End If
                tmpread.Close()
            Case "TL"
                ' A testlet counts as attempted when at least one Testlet_ScAns row for it has a
                ' non-zero AnsSel.
                tmpcmd = New OleDbCommand("select count(*) from Testlet_ScAns where Qid = " & shqqid & " and AnsSel<>0", con)
                tmpread = tmpcmd.ExecuteReader
                tmpread.Read()
                If tmpread.Item(0) = 0 Then
                    datagrdreview.Columns(3).DefaultCellStyle = tmpcellstyle
                    datagrdreview.Rows(m_selectedrow).Cells(3).Value = "No"
                Else
                    datagrdreview.Columns(3).DefaultCellStyle = tmpcellstyle
                    datagrdreview.Rows(m_selectedrow).Cells(3).Value = "Yes"
                    update_attemptedflag(shqqid)
                End If
                tmpread.Close()
            Case "SML"
                ' Simlets use the same rule as testlets, applied to Simlet_Ans.
                tmpcmd = New OleDbCommand("select count(*) from Simlet_Ans where Qid = " & shqqid & " and AnsSel<>0", con)
                tmpread = tmpcmd.ExecuteReader
                tmpread.Read()
                If tmpread.Item(0) = 0 Then
                    datagrdreview.Columns(3).DefaultCellStyle = tmpcellstyle
                    datagrdreview.Rows(m_selectedrow).Cells(3).Value = "No"
                Else
                    datagrdreview.Columns(3).DefaultCellStyle = tmpcellstyle
                    datagrdreview.Rows(m_selectedrow).Cells(3).Value = "Yes"
                    update_attemptedflag(shqqid)
                End If
                tmpread.Close()
            Case "SIM"
                ' A simulator question counts as attempted when at least one of its
                ' Simulator_commands rows has CmdTyped set.
                tmpcmd = New OleDbCommand("SELECT count(*) FROM Simulator_commands where QId = " & shqqid & " and CmdTyped = yes ", con)
                tmpread = tmpcmd.ExecuteReader
                tmpread.Read()
                If tmpread.Item(0) = 0 Then
                    datagrdreview.Columns(3).DefaultCellStyle = tmpcellstyle
                    datagrdreview.Rows(m_selectedrow).Cells(3).Value = "No"
                Else
                    datagrdreview.Columns(3).DefaultCellStyle = tmpcellstyle
                    datagrdreview.Rows(m_selectedrow).Cells(3).Value = "Yes"
                    update_attemptedflag(shqqid)
                End If
                tmpread.Close()
            ' The drag-and-drop types and SIM1 each read their own table, so the check is handed
            ' to a dedicated procedure for each.
            Case "DT2" 'drag and drop type2
                proctofnd_attempted_fordragtype2(shqqid)
            Case "DT1"
                proctofnd_attempted_fordragtype1ques(shqqid)
            Case "DT3"
                proctofnd_attempted_fordragtype3(shqqid)
            Case "SIM1"
                proctofind_attempted_forwaptypeques(shqqid)
            Case "SIM2"
                ' As in grading, the user's answer in column 6 of simulator1qus is "NA" until one is given.
                tmpcmd = New OleDbCommand("select * from simulator1qus where qid=?", con)
                tmpcmd.Parameters.AddWithValue("?", shqqid)
                tmpread = tmpcmd.ExecuteReader
                datagrdreview.Columns(3).DefaultCellStyle = tmpcellstyle
                If tmpread.Read() AndAlso tmpread(6) <> "NA" Then
                    datagrdreview.Rows(m_selectedrow).Cells(3).Value = "Yes"
                    update_attemptedflag(shqqid)
                Else
                    datagrdreview.Rows(m_selectedrow).Cells(3).Value = "No"
                End If
                tmpread.Close()
        End Select
    End Sub
    ''' <summary>
    ''' A DT2 question counts as attempted when any of its DragNDrop rows has a non-zero AnsSel.
    ''' </summary>
    Private Sub proctofnd_attempted_fordragtype2(ByVal shqid As Int16)
        Dim tmpcmd As OleDbCommand
        Dim tmpread As OleDbDataReader
        Dim tmpcellstyle As New DataGridViewCellStyle
        tmpcellstyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        tmpcmd = New OleDbCommand("SELECT count(*) FROM DragNDrop where QId = " & shqid & " and AnsSel <> 0 ", con)
        tmpread = tmpcmd.ExecuteReader
        tmpread.Read()
        If tmpread.Item(0) = 0 Then
            datagrdreview.Columns(3).DefaultCellStyle = tmpcellstyle
            datagrdreview.Rows(m_selectedrow).Cells(3).Value = "No"
        Else
            datagrdreview.Columns(3).DefaultCellStyle = tmpcellstyle
            datagrdreview.Rows(m_selectedrow).Cells(3).Value = "Yes"
            update_attemptedflag(shqid)
        End If
        tmpread.Close()
    End Sub
    ''' <summary>
    ''' Reads AnsSel for the non-"NA" answer slots of DragNDrop1 in AnsInd order, treating a null as
    ''' empty. Each empty slot writes "No", and the first filled slot writes "Yes" and stops the
    ''' loop. For example, AnsSel values null, then "B" give "No" followed by "Yes". With no
    ''' qualifying rows the cell is never written.
    ''' </summary>
    Private Sub proctofnd_attempted_fordragtype3(ByVal shqid As Int16)
        Dim tmpcmd As OleDbCommand
        Dim tmpread As OleDbDataReader
        Dim tmpcellstyle As DataGridViewCellStyle
        Dim TmpsAnsSel As String = ""
        tmpcellstyle = New DataGridViewCellStyle
        tmpcellstyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        '           this loop is used to find if any of the drop options has a anssel which is not "": checks if the answersel is not "" for any of the options
        tmpcmd = New OleDbCommand("SELECT AnsSel FROM DragNDrop1 where QId = " & shqid & " and Answer<>'NA'  order by AnsInd", con)
        tmpread = tmpcmd.ExecuteReader
        While tmpread.Read
            TmpsAnsSel = IIf(IsDBNull(tmpread.Item(0)) = True, "", tmpread.Item(0))
            If TmpsAnsSel = "" Then
                datagrdreview.Columns(3).DefaultCellStyle = tmpcellstyle
                datagrdreview.Rows(m_selectedrow).Cells(3).Value = "No"
            Else
                datagrdreview.Columns(3).DefaultCellStyle = tmpcellstyle
                datagrdreview.Rows(m_selectedrow).Cells(3).Value = "Yes"
                update_attemptedflag(shqid)
                Exit While
            End If
        End While
        tmpread.Close()
    End Sub
    ''' <summary>
    ''' A SIM1 question counts as attempted when any accpoint_wireless row for it has userstatus
    ''' set; the check only tests whether such a row exists.
    ''' </summary>
    Private Sub proctofind_attempted_forwaptypeques(ByVal shqid As Int16)
        Dim tmpcmd As OleDbCommand
        Dim tmpread As OleDbDataReader
        Dim tmpcellstyle As DataGridViewCellStyle
        tmpcellstyle = New DataGridViewCellStyle
        tmpcellstyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        tmpcmd = New OleDbCommand("select * from accpoint_wireless where qid=" & shqid & " and userstatus=yes", con)
        tmpread = tmpcmd.ExecuteReader
        If tmpread.HasRows = True Then
            datagrdreview.Columns(3).DefaultCellStyle = tmpcellstyle
            datagrdreview.Rows(m_selectedrow).Cells(3).Value = "Yes"
            update_attemptedflag(shqid)
        Else
            datagrdreview.Columns(3).DefaultCellStyle = tmpcellstyle
            datagrdreview.Rows(m_selectedrow).Cells(3).Value = "No"
        End If
        tmpread.Close()
    End Sub
    ''' <summary>
    ''' A DT1 question counts as attempted when any of its DragDropType1 rows has a non-zero AnsSel.
    ''' </summary>
    Private Sub proctofnd_attempted_fordragtype1ques(ByVal shqid As Int16)
        Dim tmpcmd As OleDbCommand
        Dim tmpread As OleDbDataReader
        Dim tmpcellstyle As New DataGridViewCellStyle
        tmpcellstyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        tmpcmd = New OleDbCommand("SELECT count(*) FROM DragDropType1 where QId = " & shqid & " and AnsSel <> 0 ", con)
        tmpread = tmpcmd.ExecuteReader
        tmpread.Read()
        If tmpread.Item(0) = 0 Then
            datagrdreview.Columns(3).DefaultCellStyle = tmpcellstyle
            datagrdreview.Rows(m_selectedrow).Cells(3).Value = "No"
        Else
            datagrdreview.Columns(3).DefaultCellStyle = tmpcellstyle
            datagrdreview.Rows(m_selectedrow).Cells(3).Value = "Yes"
            update_attemptedflag(shqid)
        End If
        tmpread.Close()
    End Sub
    ''' <summary>
    ''' Sends the question to the checker for its type. Each checker only writes Incorrect=No or
    ''' Incorrect=Yes to QuestIds and shows nothing in the grid. A type not listed here leaves
    ''' Incorrect as it was.
    ''' </summary>
    Private Sub check_answercorrect(ByVal shqqid As Int16, ByVal strquestype As String)
        Select Case strquestype
            Case "S"
                Call checkansfor_singletypeques(shqqid)
            Case "M"
                Call checkansfor_multipletypeques(shqqid)
            Case "TL"
                Call checkansfor_testlettypeques(shqqid)
            Case "SIM"
                Call checkansfor_simulatortypeques(shqqid)
            Case "SML"
                Call checkansfor_simlettypeques(shqqid)
            Case "DT2"
                Call checkansfor_dragdroptype2ques(shqqid)
            Case "DT1" 'drag and drop type 1
                Call checkansfor_dragdroptype1ques(shqqid)
            Case "DT3"
                Call checkansfor_dragdroptype3ques(shqqid)
            Case "SIM1"
                Call checkansfor_waptypeques(shqqid)
            Case "SIM2"
                Call checkansfor_simulator2typeques(shqqid)
        End Select
    End Sub
    ''' <summary>
    ''' Marks the question correct only when column 6 (the user's answer) is not "NA" and column 4
    ''' equals "yes". With no row, both values keep their initial value, column 4 cannot equal
    ''' "yes", and the question is marked incorrect.
    ''' </summary>
    Private Sub checkansfor_simulator2typeques(ByVal shqid As Int16)
        Dim tmpcmd As OleDbCommand
        Dim tmpread As OleDbDataReader
        Dim tmpuserans As String = ""
        Dim tmpresult As String = ""
        tmpcmd = New OleDbCommand("select * from simulator1qus where qid=" & shqid, con)
        tmpread = tmpcmd.ExecuteReader
        If tmpread.HasRows = True Then
            tmpread.Read()
            tmpuserans = tmpread(6)
            tmpresult = tmpread(4)
        End If
        tmpread.Close()
        If tmpuserans <> "NA" And tmpresult = "yes" Then
            tmpcmd = New OleDbCommand("update QuestIds set Incorrect = No where Qid=" & shqid, con)
            tmpcmd.ExecuteNonQuery()
        Else
            tmpcmd = New OleDbCommand("update QuestIds set Incorrect = Yes where Qid=" & shqid, con)
            tmpcmd.ExecuteNonQuery()
        End If
    End Sub
    ''' <summary>
    ''' Compares the Index of the first Answers row flagged CorrectAns with the first
    ''' AnsSelected.Answer for the question. A match gives Incorrect=No, a mismatch gives Yes, and
    ''' no selection at all also gives Yes.
    ''' </summary>
    Private Sub checkansfor_singletypeques(ByVal shqid As Int16)
        Dim tmpcmd As OleDbCommand
        Dim tmpreader1 As OleDbDataReader
        Dim tmpreader2 As OleDbDataReader
        tmpcmd = New OleDbCommand("SELECT Index FROM Answers where QId = " & shqid & " and CorrectAns = yes", con)
        tmpreader1 = tmpcmd.ExecuteReader()
        tmpreader1.Read()
        tmpcmd = New OleDbCommand("SELECT Answer FROM AnsSelected where QId = " & shqid, con)
        tmpreader2 = tmpcmd.ExecuteReader()
        If tmpreader2.HasRows = True Then
            tmpreader2.Read()
            If tmpreader1.Item(0) = tmpreader2.Item(0) Then
                tmpcmd = New OleDbCommand("update QuestIds set Incorrect=No where Qid=" & shqid, con)
                tmpcmd.ExecuteNonQuery()
            Else
                tmpcmd = New OleDbCommand("update QuestIds set Incorrect=Yes where Qid=" & shqid, con)
                tmpcmd.ExecuteNonQuery()
            End If
        Else
            tmpcmd = New OleDbCommand("update QuestIds set Incorrect=Yes where Qid=" & shqid, con)
            tmpcmd.ExecuteNonQuery()
        End If
        tmpreader1.Close()
        tmpreader2.Close()
    End Sub
    ''' <summary>
    ''' Correct only when the number of selected answers equals the number of correct ones and every
    ''' correct Index appears among the selections. For example, correct {2,4}: selected {2,4}
    ''' passes; {2,3} has the same count but 4 is missing, so it fails; {2} fails on the count
    ''' alone.
    ''' </summary>
    Private Sub checkansfor_multipletypeques(ByVal shqid As Int16)
        Dim answerchk As Boolean = True
        Dim tmpcmd As OleDbCommand
        Dim tmpread As OleDbDataReader
        Dim cntcorianswer, cntactansw As Integer
        tmpcmd = New OleDbCommand("select count(*) from Answers where Qid=" & shqid & " and CorrectAns=Yes", con)
        tmpread = tmpcmd.ExecuteReader
        If tmpread.HasRows = True Then
            tmpread.Read()
            cntcorianswer = CInt(tmpread.Item(0))
            tmpread.Close()
        End If
        tmpcmd = New OleDbCommand("select count(*) from AnsSelected where Qid=" & shqid, con)
        tmpread = tmpcmd.ExecuteReader
        If tmpread.HasRows = True Then
            tmpread.Read()
            cntactansw = CInt(tmpread.Item(0))
            tmpread.Close()
        End If
        If cntcorianswer <> cntactansw Then
            answerchk = False
        Else
            tmpcmd = New OleDbCommand("SELECT Index FROM Answers where QId = " & shqid & " and CorrectAns = yes", con)
            tmpread = tmpcmd.ExecuteReader()
            Dim tmpreader1 As OleDbDataReader
            While tmpread.Read()
                ' OleDb binds "?" placeholders by position, so the "@Answer" name given to the
                ' parameter does not affect the match.
                tmpcmd = New OleDbCommand("SELECT count(*) FROM AnsSelected where QId =" & shqid & " and Answer = ?", con)
                tmpcmd.Parameters.AddWithValue("@Answer", tmpread.Item(0))
                tmpreader1 = tmpcmd.ExecuteReader
                tmpreader1.Read()
                If tmpreader1.Item(0) = 0 Then
                    answerchk = False
                    tmpreader1.Close()
                    Exit While
                End If
                tmpreader1.Close()
            End While
        End If
        If answerchk = True Then
            tmpcmd = New OleDbCommand("update QuestIds set Incorrect=No where Qid=" & shqid, con)
            tmpcmd.ExecuteNonQuery()
        Else
            tmpcmd = New OleDbCommand("update QuestIds set Incorrect=Yes where Qid=" & shqid, con)
            tmpcmd.ExecuteNonQuery()
        End If
        tmpread.Close()
    End Sub
    ''' <summary>
    ''' A testlet is correct when the number of Testlet_ScSubQus rows with a non-zero score equals
    ''' NoofQus from Testlet_ScmQus. For example, NoofQus 3 with two scored sub-questions gives
    ''' Incorrect=Yes.
    ''' </summary>
    Private Sub checkansfor_testlettypeques(ByVal shqid As Int16)
        Dim tmpcmd As OleDbCommand
        Dim tmpread As OleDbDataReader
        tmpcmd = New OleDbCommand("select NoofQus from Testlet_ScmQus where Qid=" & shqid, con)
        tmpread = tmpcmd.ExecuteReader
        tmpread.Read()
        Dim noofsubques As Integer
        noofsubques = tmpread.Item(0)
        tmpread.Close()
        tmpcmd = New OleDbCommand("select count(score) from Testlet_ScSubQus where Qid =" & shqid & " and score<>0", con)
        tmpread = tmpcmd.ExecuteReader
        If tmpread.HasRows = True Then
            tmpread.Read()
            If tmpread.Item(0) = noofsubques Then
                tmpcmd = New OleDbCommand("update QuestIds set Incorrect=No where Qid=" & shqid, con)
                tmpcmd.ExecuteNonQuery()
            Else
                tmpcmd = New OleDbCommand("update QuestIds set Incorrect=Yes where Qid=" & shqid, con)
                tmpcmd.ExecuteNonQuery()
            End If
            tmpread.Close()
        Else
            tmpcmd = New OleDbCommand("update QuestIds set Incorrect=Yes where Qid=" & shqid, con)
            tmpcmd.ExecuteNonQuery()
        End If
    End Sub
    ''' <summary>
    ''' A simulator question is correct when every non-"NA" command row has CmdTyped set, found by
    ''' comparing two counts. For example, 4 commands with 4 typed gives Incorrect=No. A question
    ''' with no such rows gives 0 = 0 and is also marked correct.
    ''' </summary>
    Private Sub checkansfor_simulatortypeques(ByVal shqid As Int16)
        Dim tmpcmd As OleDbCommand
        Dim tmpread As OleDbDataReader
        tmpcmd = New OleDbCommand("select count(*) FROM Simulator_commands where QId = " & shqid & " and Command<>'NA'", con)
        tmpread = tmpcmd.ExecuteReader
        tmpread.Read()
        Dim noofqus As Integer = tmpread.Item(0)
        tmpread.Close()
        tmpcmd = New OleDbCommand("SELECT count(*) FROM Simulator_commands where QId = " & shqid & " and CmdTyped = yes and Command<>'NA'", con)
        tmpread = tmpcmd.ExecuteReader
        tmpread.Read()
        Dim noofqus_cmdtyped As Integer = tmpread.Item(0)
        tmpread.Close()
        If noofqus = noofqus_cmdtyped Then
            tmpcmd = New OleDbCommand("update QuestIds set Incorrect=No where Qid=" & shqid, con)
            tmpcmd.ExecuteNonQuery()
        Else
            tmpcmd = New OleDbCommand("update QuestIds set Incorrect=Yes where Qid=" & shqid, con)
            tmpcmd.ExecuteNonQuery()
        End If
    End Sub
    ''' <summary>
    ''' Applies the same rule as the testlet check to Simlet_Mqus.Noofqus and the scored
    ''' Simlet_SubQus rows.
    ''' </summary>
    Private Sub checkansfor_simlettypeques(ByVal shqid As Int16)
        Dim tmpcmd As OleDbCommand
        Dim tmpread As OleDbDataReader
        Dim noofsubques As Integer
        tmpcmd = New OleDbCommand("select Noofqus from Simlet_Mqus where Qid=" & shqid, con)
        tmpread = tmpcmd.ExecuteReader
        tmpread.Read()
        noofsubques = tmpread.Item(0)
        tmpread.Close()
        tmpcmd = New OleDbCommand("select count(score) from Simlet_SubQus where Qid =" & shqid & " and score<>0", con)
        tmpread = tmpcmd.ExecuteReader
        If tmpread.HasRows = True Then
            tmpread.Read()
            If tmpread.Item(0) = noofsubques Then
                tmpcmd = New OleDbCommand("update QuestIds set Incorrect=No where Qid=" & shqid, con)
                tmpcmd.ExecuteNonQuery()
            Else
                tmpcmd = New OleDbCommand("update QuestIds set Incorrect=Yes where Qid=" & shqid, con)
                tmpcmd.ExecuteNonQuery()
            End If
            tmpread.Close()
        Else
            tmpcmd = New OleDbCommand("update QuestIds set Incorrect=Yes where Qid=" & shqid, con)
            tmpcmd.ExecuteNonQuery()
        End If
    End Sub
    ''' <summary>
    ''' Every DragNDrop row flagged AnsCor must have AnsSel equal to its AnsSrno; the first mismatch
    ''' marks the question incorrect. With no flagged rows the question counts as correct.
    ''' </summary>
    Private Sub checkansfor_dragdroptype2ques(ByVal shqid As Int16)
        Dim tmpcmd As OleDbCommand
        Dim tmpread As OleDbDataReader
        Dim blnok As Boolean = True
        tmpcmd = New OleDbCommand("select AnsSrno,AnsSel from DragNDrop where Qid=" & shqid & " and AnsCor=yes", con)
        tmpread = tmpcmd.ExecuteReader
        While tmpread.Read()
            If tmpread.Item("AnsSrno") <> tmpread.Item("AnsSel") Then
                blnok = False
                Exit While
            End If
        End While
        If blnok = True Then
            tmpcmd = New OleDbCommand("update QuestIds set Incorrect=No where Qid=" & shqid, con)
            tmpcmd.ExecuteNonQuery()
        Else
            tmpcmd = New OleDbCommand("update QuestIds set Incorrect=Yes where Qid=" & shqid, con)
            tmpcmd.ExecuteNonQuery()
        End If
        tmpread.Close()
    End Sub
    ''' <summary>
    ''' Every DragDropType1 row with a non-zero dispcoranssrno must have AnsSel equal to that value;
    ''' rows with zero are not checked.
    ''' </summary>
    Private Sub checkansfor_dragdroptype1ques(ByVal shqid As Int16)
        Dim tmpcmd As OleDbCommand
        Dim tmpread As OleDbDataReader
        Dim blnok As Boolean = True
        tmpcmd = New OleDbCommand("SELECT dispcoranssrno,AnsSel FROM DragDropType1 where QId = " & shqid & " and dispcoranssrno<>0", con)
        tmpread = tmpcmd.ExecuteReader
        While tmpread.Read()
            If tmpread.Item("Dispcoranssrno") <> tmpread.Item("AnsSel") Then
                blnok = False
                Exit While
            End If
        End While
        If blnok = True Then
            tmpcmd = New OleDbCommand("update QuestIds set Incorrect=No where Qid=" & shqid, con)
            tmpcmd.ExecuteNonQuery()
        Else
            tmpcmd = New OleDbCommand("update QuestIds set Incorrect=Yes where Qid=" & shqid, con)
            tmpcmd.ExecuteNonQuery()
        End If
        tmpread.Close()
    End Sub
    ''' <summary>
    ''' Compares each non-"NA" Answer with its AnsSel, ignoring case, after turning a null AnsSel
    ''' into an empty string. An unfilled slot therefore never matches, and one mismatch marks the
    ''' question incorrect.
    ''' </summary>
    Private Sub checkansfor_dragdroptype3ques(ByVal shqid As Int16)
        Dim tmpcmd As OleDbCommand
        Dim tmpread As OleDbDataReader
        Dim blnok As Boolean = True
        Dim TmpsAnswer, TmpsAnsSel As String
        tmpcmd = New OleDbCommand("select Answer,AnsSel from DragNDrop1 where Qid=" & shqid & " and Answer<> 'NA'", con)
        tmpread = tmpcmd.ExecuteReader
        While tmpread.Read
            TmpsAnswer = tmpread.Item("Answer")
            TmpsAnsSel = IIf(IsDBNull(tmpread.Item("AnsSel")) = True, "", tmpread.Item("AnsSel"))
            If UCase(TmpsAnsSel) <> UCase(TmpsAnswer) Then
                blnok = False
                Exit While
            End If
        End While
        tmpread.Close()
        If blnok = True Then
            tmpcmd = New OleDbCommand("update QuestIds set Incorrect=No where Qid=" & shqid, con)
            tmpcmd.ExecuteNonQuery()
        Else
            tmpcmd = New OleDbCommand("update QuestIds set Incorrect=Yes where Qid=" & shqid, con)
            tmpcmd.ExecuteNonQuery()
        End If
    End Sub

    ''' <summary>
    ''' Compares the second and third columns of the question's waptypeques row. Equal values give
    ''' Incorrect=no. With no row, both strings keep their starting value and compare equal.
    ''' </summary>
    Private Sub checkansfor_waptypeques(ByVal shqid As Int16)
        Dim tmpcmd3 As OleDbCommand
        Dim tmpread As OleDbDataReader
        Dim strdispw, strans_w As String
        Dim tmpcansforwireless As String = ""
        'tmp "" - due to the error occurred in hist.user table(qid-97)
        strdispw = ""
        strans_w = ""
        tmpcmd3 = New OleDbCommand("select * from waptypeques where qid=" & shqid, con)
        tmpread = tmpcmd3.ExecuteReader
        If tmpread.HasRows = True Then
            tmpread.Read()
            strdispw = tmpread.Item(1)
            strans_w = tmpread.Item(2)
        End If
        tmpread.Close()
        If strdispw = strans_w Then
            tmpcmd3 = New OleDbCommand("update QuestIds set Incorrect=no where Qid=" & shqid, con)
            tmpcmd3.ExecuteNonQuery()
        Else
            tmpcmd3 = New OleDbCommand("update QuestIds set Incorrect=yes where Qid=" & shqid, con)
            tmpcmd3.ExecuteNonQuery()
        End If
    End Sub
    Private Function checkformacfilterlist(ByVal qqid As Int32) As Boolean
        Dim cmd As OleDbCommand
        Dim tmpreaderfilter As OleDbDataReader
        Dim i, tmpntrycnt, tmpntry As Int32
        Dim tmparr(0), tmparr1(0) As String
        checkformacfilterlist = False
        cmd = New OleDbCommand("select count(*) from accpoint_macfilter where qid=" & qqid & " and userstatus=No", con)
        tmpreaderfilter = cmd.ExecuteReader
        If tmpreaderfilter.HasRows = True Then
            tmpreaderfilter.Read()
            tmpntrycnt = CInt(tmpreaderfilter.Item(0))
        End If
        tmpreaderfilter.Close()

        cmd = New OleDbCommand("select count(*) from accpoint_macfilter where qid=" & qqid & " and userstatus=yes and clientmacaddr <>'NA'", con)
        tmpreaderfilter = cmd.ExecuteReader
        If tmpreaderfilter.HasRows = True Then
            tmpreaderfilter.Read()
            tmpntry = CInt(tmpreaderfilter.Item(0))
        End If
        tmpreaderfilter.Close()
        If tmpntrycnt = tmpntry Then
            cmd = New OleDbCommand("select * from accpoint_macfilter where qid=" & qqid & " and userstatus=No", con)
            tmpreaderfilter = cmd.ExecuteReader
            While tmpreaderfilter.Read
                tmparr(UBound(tmparr)) = tmpreaderfilter(1) & "#" & tmpreaderfilter(3) & "#" & tmpreaderfilter(4)
                ReDim Preserve tmparr(UBound(tmparr) + 1)
            End While
            tmpreaderfilter.Close()
            cmd = New OleDbCommand("select * from accpoint_macfilter where qid=" & qqid & " and userstatus=yes and clientmacaddr <>'NA'", con)
            tmpreaderfilter = cmd.ExecuteReader
            While tmpreaderfilter.Read
                tmparr1(UBound(tmparr1)) = tmpreaderfilter(1) & "#" & tmpreaderfilter(3) & "#" & tmpreaderfilter(4)
                ReDim Preserve tmparr1(UBound(tmparr1) + 1)
            End While
            tmpreaderfilter.Close()
            For i = 0 To UBound(tmparr) - 1
                If StrComp(tmparr(i), tmparr1(i), vbTextCompare) = 0 Then
                    checkformacfilterlist = True
                Else
                    checkformacfilterlist = False
                    Exit For
                End If
            Next
        Else
            checkformacfilterlist = False
        End If
    End Function
    'procedure to show the bookmarked ques in color
    Private Sub show_bookmarkquesincolor(ByVal shqqid As Int16)
        Dim tmpcmd As OleDbCommand
        Dim tmpread As OleDbDataReader
        ' The bookmark table depends on the mode: BookMarkExam in exam mode, BookMark otherwise.
        ' Only a count of exactly 1 colors the row and sets Bookmarked=Yes. Any other count, 0 or
        ' 2 for example, sets Bookmarked=No.
        tmpcmd = New OleDbCommand("SELECT count(*) FROM " & IIf(gblnExamMode, "BookMarkExam", "BookMark") & " where QId = " & shqqid, con)
        tmpread = tmpcmd.ExecuteReader
        tmpread.Read()
        If tmpread.Item(0) = 1 Then
            datagrdreview.Rows(m_selectedrow).DefaultCellStyle.BackColor = Color.MistyRose
            tmpcmd = New OleDbCommand("update QuestIds set Bookmarked=Yes where Qid=" & shqqid, con)
            tmpcmd.ExecuteNonQuery()
        Else
            tmpcmd = New OleDbCommand("update QuestIds set Bookmarked=No where Qid=" & shqqid, con)
            tmpcmd.ExecuteNonQuery()
        End If
        tmpread.Close()
    End Sub
    'procedire to get the values and call the procedure to rewrite the question
    Private Sub datagrdreview_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles datagrdreview.CellDoubleClick
        Dim shcrntinde As Integer
        ' Reads column 0 of the current row, the QuestIds Index stored when the grid was filled,
        ' so double-clicking any cell of a row picks that question.
        shcrntinde = datagrdreview.CurrentRow.Cells(0).Value
        ' mintCurQuesInd is set before procfor_datagrdreviewclk is called with the same index.
        frmexam.mintCurQuesInd = shcrntinde
        frmexam.procfor_datagrdreviewclk(shcrntinde)
        frmexam.Show()
        ' The review form is disposed after the exam form is shown, so a later review opens a new
        ' instance. Close first ends the dialog: Dispose alone leaves the exam window disabled on Mono.
        Me.Close()
        Me.Dispose()
    End Sub
    Private Sub butendexam_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Passes the exam form's exit button as the sender, so that form's own exit handling runs.
        frmexam.butexit_Click(frmexam.butexit, New System.EventArgs())
    End Sub
    'procedure for retaking the particular set of questions depending on the combo box value
    Private Sub cboretake_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboretake.DropDownClosed
        ' All three conditions must hold: an item is selected, it is not empty, and it is not the
        ' placeholder. Each branch below sets the global flag for its choice, calls the matching
        ' frmexam review routine, shows frmexam and closes this form.
        If (cboretake.SelectedIndex > -1) And (cboretake.SelectedItem <> String.Empty) And (cboretake.SelectedItem <> "[SELECT]") Then
            If cboretake.SelectedItem = "BookMarked Questions only" Then
                gblnrevbookmarkques = True
                frmexam.review_bookmarkquesonly()
                frmexam.Show()
                Me.Close()
            ElseIf cboretake.SelectedItem = "Unanswered Questions only" Then
                gblnrevunans = True
                frmexam.review_unansquesonly()
                frmexam.Show()
                Me.Close()
            ElseIf cboretake.SelectedItem = "Incorrect Questions only" Then
                gblnrevincorrectques = True
                frmexam.review_incorrectquesonly()
                frmexam.Show()
                Me.Close()
            End If
        End If
    End Sub
    Private Sub cboretake_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboretake.SelectedIndexChanged

    End Sub
    'procedure to close the application
    Private Sub mnurevexit_Click(sender As System.Object, e As System.EventArgs) Handles mnurevexit.Click
        Try
            ' When a network is available, posts strPid and this machine's DNS host name as
            ' form-urlencoded data to a registration service, then reads the reply and discards
            ' it. Any exception is caught and ignored, so the exit that follows always runs.
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then

                Dim what_to_send As System.IO.Stream = Nothing
                Dim url As New Uri("http://www.registration.example/myphp.php")
                Dim data As Byte()
                Dim Postdata As String

                'creates a new HttpWebRequest
                Dim request As System.Net.HttpWebRequest = System.Net.WebRequest.Create(url)
                Dim pid As String = strPid
                Dim hname As String = System.Net.Dns.GetHostName()
                Dim ipEntry As System.Net.IPHostEntry = System.Net.Dns.GetHostEntry(hname)
                ' IpStr holds the host name returned by the DNS lookup, not an address.
                Dim IpStr As String = ipEntry.HostName
                'sets the POST data
                Postdata = "productidvalue=" & pid & "&hname=" & IpStr


                'encodes the postdata
                data = System.Text.Encoding.UTF8.GetBytes(Postdata)

                'sets the method to POST
                request.Method = "POST"

                'something request must have
                request.ContentType = "application/x-www-form-urlencoded"

                'gets the Stream
                what_to_send = request.GetRequestStream()

                'sets the postdata to Stream
                what_to_send.Write(data, 0, data.Length)

                'closes the Stream
                what_to_send.Close()

                'gets the respond
                Dim respond As System.Net.WebResponse = request.GetResponse()

                'gets the stream so that we can retrieve the 
                what_to_send = respond.GetResponseStream()
                ' The reply is read to the end before the reader, the stream and the response are
                ' closed, in that order.
                Dim read As New System.IO.StreamReader(what_to_send)

                'gets the response from the server and saves it to a String
                Dim response As String = read.ReadToEnd()

                'closes the stream
                read.Close()

                'closes the stream
                what_to_send.Close()

                'closes the respond
                respond.Close()


            End If

        Catch excepp As System.Exception

        End Try


        ' Runs whether or not the post was made or succeeded.
        Application.Exit()
    End Sub
    'procedure to update attemptedflag
    Private Sub update_attemptedflag(ByVal shqqid As Int16)
        Dim tmpcmd As OleDbCommand
        tmpcmd = New OleDbCommand("update QuestIds set Attempted = Yes where Qid=" & shqqid, con)
        tmpcmd.ExecuteNonQuery()
    End Sub
    'procedure to show the about dialog box form
    Private Sub mnuabt_Click(sender As System.Object, e As System.EventArgs) Handles mnuabt.Click
        ' Opened modally, so the review form waits until the about box is closed.
        Dim frm As New frmabout
        frm.ShowDialog()
    End Sub
    'procedure to show the disclaimer help file
    Private Sub mnudiscl_Click(sender As System.Object, e As System.EventArgs) Handles mnudiscl.Click
        Dim tmpstring As String
        ' The help file is looked up next to the executable, and the disclaimer page is opened as
        ' a named topic.
        tmpstring = My.Application.Info.DirectoryPath & "\" & "Examsim.chm"
        System.Windows.Forms.Help.ShowHelp(Me.ParentForm, tmpstring, HelpNavigator.Topic, "software_license_agreement.htm")
    End Sub
    'procedure to show the registration help file
    Private Sub mnuregister_Click(sender As System.Object, e As System.EventArgs) Handles mnuregister.Click
        Dim tmpstring As String
        ' Uses the same help file and opens the registration page as a topic.
        tmpstring = My.Application.Info.DirectoryPath & "\" & "Examsim.chm"
        System.Windows.Forms.Help.ShowHelp(Me.ParentForm, tmpstring, HelpNavigator.Topic, "user_registration.htm")
    End Sub
    'procedure to show the contents help file
    Private Sub mnucontents_Click(sender As System.Object, e As System.EventArgs) Handles mnucontents.Click
        Dim tmpstring As String
        ' Opens the same help file at its table of contents instead of a single topic.
        tmpstring = My.Application.Info.DirectoryPath & "\" & "Examsim.chm"
        System.Windows.Forms.Help.ShowHelp(Me.ParentForm, tmpstring, HelpNavigator.TableOfContents)
    End Sub
End Class
