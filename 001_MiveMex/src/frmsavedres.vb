' Lists the current candidate's saved exam results in a grid. Double-clicking a row loads that
' attempt back into the working answer tables and opens frmgrade. gblnmuser picks the multi-user
' or single-user summary table, and gstrcname with gintcid filter every query. Opening a row reads
' its detail row, copies the name, exam, date and time into globals, and clears the working
' tables. It then reads the attempt's text file from the results folder line by line and sends
' each line to a handler according to its keyword prefix. The handlers depend on intQid and
' strQType set by earlier "qid" and "qtype" lines, so the order of lines in the file matters. The
' delete button removes the selected results' files and summary rows.
Imports System.IO
Imports System.Environment
Imports System.Data.OleDb

Public Class frmsavedres
    ''' <summary>
    ''' Grid row index captured on double-click. It is used as a row position in a freshly queried
    ''' DataTable, so that query must return rows in the same order as the grid.
    ''' </summary>
    Dim currowind As Integer

    ''' <summary>
    ''' Question type from the most recent "qtype" line. procto_insertansid and procto_insertanssel
    ''' only write when it is exactly "S" or "M".
    ''' </summary>
    Dim strQType As String
    ''' <summary>
    ''' Question id from the most recent "qid" line. Each later handler stamps its row with it, or
    ''' filters on it, until the next qid line replaces it.
    ''' </summary>
    Dim intQid As Short
    ''' <summary>
    ''' Running value for AnsIds.Index. It is incremented for every ansid line, including lines that
    ''' are not inserted because the type is not S or M.
    ''' </summary>
    Dim intansidind As Short
    ''' <summary>
    ''' Running value for QuestIds.Index, incremented once per qid line, so the first question read
    ''' gets 1.
    ''' </summary>
    Dim intQidInd As Short

    Private Sub getconn()

    End Sub

    ''' <summary>
    ''' Only a close reported as UserClosing clears gblncandres. Other close reasons, such as
    ''' Windows shutdown or application exit, leave the flag as it was.
    ''' </summary>
    Private Sub frmsavedres_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Select Case e.CloseReason
            Case CloseReason.UserClosing
                gblncandres = False
        End Select

    End Sub

    Private Sub frmsavedres_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        Call getconn()
        gblncandres = True ' WHEN RESULTS SCREEN OPENS UP
        ' Cleared on open so a file name from an earlier view does not linger until a row is
        ' actually opened.
        savedfile = ""
        Call load_results()


    End Sub

    ''' <summary>
    ''' Binds the summary grid. The candidate name goes in as a parameter, with Nothing turned into
    ''' an empty string, while gintcid is concatenated into the SQL as a number. Columns 0, 1, 4, 5
    ''' and 6 are addressed by position and match the SELECT list order. ExDate and ExTime
    ''' (positions 2 and 3) are addressed by name further down.
    ''' </summary>
    Private Sub load_results()
        Dim da As OleDbDataAdapter
        Dim ds As New DataSet


        Dim strname As String = gstrcname
        Dim intindex As Integer = gintcid
        If gblnmuser = True Then
            ' Only the multi-user query has an ORDER BY. The single-user query returns rows in
            ' whatever order the provider yields.
            da = New OleDbDataAdapter("SELECT CandidateName,ExamName,ExDate,ExTime,Score,Percentage,Result FROM Muser_ResultsBrief where UserName = ? and [Index]=" & intindex & " order by Index ", con)
            da.SelectCommand.Parameters.AddWithValue("?", If(strname, ""))
            da.Fill(ds, "Muser_ResultsBrief")
            dgsavedres.DataSource = ds.Tables("Muser_ResultsBrief")
        Else
            da = New OleDbDataAdapter("SELECT CandidateName,ExamName,ExDate,ExTime,Score,Percentage,Result FROM ResultsBrief where UserName = ? and [Index]= " & intindex, con)
            da.SelectCommand.Parameters.AddWithValue("?", If(strname, ""))
            da.Fill(ds, "ResultsBrief")
            dgsavedres.DataSource = ds.Tables("ResultsBrief")
        End If

        dgsavedres.Columns(0).HeaderText = "Candidate Name"
        dgsavedres.Columns(0).Width = 150
        dgsavedres.Columns(1).HeaderText = "Exam Name"
        dgsavedres.Columns(1).Width = 150
        dgsavedres.Columns(4).HeaderText = "Score"
        dgsavedres.Columns(5).HeaderText = "Percentage"
        dgsavedres.Columns(6).HeaderText = "Result"

        ' To change a single column format
        Dim exdatestyle As New DataGridViewCellStyle
        ' Day without a leading zero, abbreviated month name and four-digit year. A format string
        ' only affects cells holding DateTime values; text values are shown unchanged.
        exdatestyle.Format = "d MMM yyyy"
        dgsavedres.Columns("ExDate").HeaderCell.Value = "Date"
        dgsavedres.Columns("ExDate").DefaultCellStyle = exdatestyle

        Dim extimestyle As New DataGridViewCellStyle
        ' Hours on a 1–12 clock, with no leading zeros on any part, so 14:05:09 is displayed as
        ' 2:5:9.
        extimestyle.Format = "h:m:s"
        dgsavedres.Columns("ExTime").HeaderCell.Value = "Time"
        dgsavedres.Columns("ExTime").DefaultCellStyle = extimestyle

        ' Selection colours are set to the normal window colours, so a selected row is not visibly
        ' highlighted.
        dgsavedres.DefaultCellStyle.SelectionBackColor = Color.FromKnownColor(KnownColor.Window)
        dgsavedres.DefaultCellStyle.SelectionForeColor = Color.FromKnownColor(KnownColor.ControlText)

        dgsavedres.ColumnHeadersDefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 10, FontStyle.Regular)


    End Sub

    ''' <summary>
    ''' Disposes frmexam unless it is already disposed, creates and activates a new frmmode, then
    ''' closes and disposes this form.
    ''' </summary>
    Private Sub butclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butclose.Click
        If Not frmexam.IsDisposed Then frmexam.Dispose()
        Dim fmred As New frmmode
        fmred.Activate()
        Me.Close()
        Me.Dispose(False)

    End Sub

    Private Sub dgsavedres_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgsavedres.CellDoubleClick

        ' The row index is taken from CurrentRow, which the double-click has just moved, rather
        ' than from the event arguments.
        currowind = dgsavedres.CurrentRow.Index
        If gblnmuser = True Then
            Call view_muserdet()
        Else
            Call view_suserdet()
        End If

    End Sub

    ''' <summary>
    ''' Re-queries Muser_ResultsBrief for the full detail row, including PassScore, MaxScore and
    ''' FileName. It takes the row at currowind and publishes its name, exam, date and time into
    ''' globals. It then clears the working tables and replays the saved file.
    ''' </summary>
    Private Sub view_muserdet()

        Dim dasaveds As OleDbDataAdapter
        Dim dt1 As DataTable
        Dim strname As String = gstrcname
        Dim intindex As Integer = gintcid
        dasaveds = New OleDbDataAdapter("SELECT CandidateName,ExamName,ExDate,ExTime,Score,PassScore,MaxScore,Percentage,Result,FileName FROM Muser_ResultsBrief where CandidateName=? and [Index]=" & intindex, con)
        dasaveds.SelectCommand.Parameters.AddWithValue("?", If(strname, ""))
        dt1 = New DataTable
        dasaveds.Fill(dt1)
        ' With no rows, a message is shown and nothing else changes: savedfile, the globals and
        ' the working tables are left as they were.
        If dt1.Rows.Count = 0 Then
            MsgBox("No results found", MsgBoxStyle.Information, "Results")
            Exit Sub
        End If

        Dim strfilen As String = dt1.Rows.Item(currowind).Item("FileName")
        savedfile = strfilen

        gstrmuser = dt1.Rows.Item(currowind).Item("CandidateName")
        gstrExamName = dt1.Rows.Item(currowind).Item("ExamName")
        ' ParseExact with "M/d/yy" and a Nothing provider uses the current culture's date
        ' separator. The column value turned into text must match that pattern exactly, otherwise
        ' a FormatException is raised.
        gstrExamDate = Date.ParseExact(dt1.Rows.Item(currowind).Item("ExDate"), "M/d/yy", Nothing)
        gstrExamTime = dt1.Rows.Item(currowind).Item("ExTime")

        Dim sScore, sPassScore, sMaxScore, sPercent As Short
        Dim Result As String

        sScore = dt1.Rows.Item(currowind).Item("Score")
        sPassScore = dt1.Rows.Item(currowind).Item("PassScore")
        sMaxScore = dt1.Rows.Item(currowind).Item("MaxScore")
        sPercent = dt1.Rows.Item(currowind).Item("Percentage")
        Result = dt1.Rows.Item(currowind).Item("Result")

        ' The clear must come before the replay so that rows from a previously viewed attempt do
        ' not mix with this one.
        Call delete_tableentry()
        Call fetchfilecontent(strfilen)

    End Sub

    ''' <summary>
    ''' Same steps as view_muserdet, but reading ResultsBrief and writing the candidate name to
    ''' gstrsuser.
    ''' </summary>
    Private Sub view_suserdet()

        Dim dasaveds As OleDbDataAdapter
        Dim dt1 As DataTable
        Dim strname As String = gstrcname
        Dim intindex As Integer = gintcid
        dasaveds = New OleDbDataAdapter("SELECT CandidateName,ExamName,ExDate,ExTime,Score,PassScore,MaxScore,Percentage,Result,FileName FROM ResultsBrief where CandidateName=? and [Index]=" & intindex, con)
        dasaveds.SelectCommand.Parameters.AddWithValue("?", If(strname, ""))
        dt1 = New DataTable
        dasaveds.Fill(dt1)
        If dt1.Rows.Count = 0 Then
            MsgBox("No results found", MsgBoxStyle.Information, "Results")
            Exit Sub
        End If

        Dim strfilen As String = dt1.Rows.Item(currowind).Item("FileName")
        savedfile = strfilen

        gstrsuser = dt1.Rows.Item(currowind).Item("CandidateName")
        gstrExamName = dt1.Rows.Item(currowind).Item("ExamName")
        gstrExamDate = Date.ParseExact(dt1.Rows.Item(currowind).Item("ExDate"), "M/d/yy", Nothing)
        gstrExamTime = dt1.Rows.Item(currowind).Item("ExTime")

        Dim sScore, sPassScore, sMaxScore, sPercent As Short
        Dim Result As String

        sScore = dt1.Rows.Item(currowind).Item("Score")
        sPassScore = dt1.Rows.Item(currowind).Item("PassScore")
        sMaxScore = dt1.Rows.Item(currowind).Item("MaxScore")
        sPercent = dt1.Rows.Item(currowind).Item("Percentage")
        Result = dt1.Rows.Item(currowind).Item("Result")

        Call delete_tableentry()
        Call fetchfilecontent(strfilen)

    End Sub

    ''' <summary>
    ''' Builds the path App_path()\results\&lt;name&gt;. If the file is missing, parsing is skipped
    ''' but frmgrade still opens. Each trimmed line is matched by a case-sensitive check that its
    ''' keyword starts at position 1 (InStr is 1-based). Lines with no known keyword are ignored.
    ''' </summary>
    Private Sub fetchfilecontent(ByVal strfname As String)
        Dim mypath As String
        mypath = App_path() & "\results\" & strfname
        If File.Exists(mypath) Then
            Dim strnline As String
            Dim strsplitW() As String
            Dim fin As New FileStream(mypath, FileMode.Open, FileAccess.Read)
            Dim sr As New StreamReader(fin)
            ' Peek returns -1 once the stream is exhausted, which ends the loop.
            Do While sr.Peek() <> -1
                strnline = sr.ReadLine()

                strnline = Trim(strnline)
                If InStr(strnline, "qid", CompareMethod.Binary) = 1 Then
                    Call procto_insertqid(strnline)
                ElseIf InStr(strnline, "qtype", CompareMethod.Binary) = 1 Then
                    ' Only the text between the first and second colon is kept. A qtype line with
                    ' no colon makes index 1 out of range.
                    strsplitW = Split(strnline, ":")
                    strQType = strsplitW(1)
                    strQType = Trim(strQType)
                ElseIf InStr(strnline, "unotes", CompareMethod.Binary) = 1 Then
                    Call procto_insertunotes(strnline)
                ElseIf InStr(strnline, "ansid", CompareMethod.Binary) = 1 Then
                    Call procto_insertansid(strnline)
                ElseIf InStr(strnline, "selansid", CompareMethod.Binary) = 1 Then
                    Call procto_insertanssel(strnline)
                ElseIf InStr(strnline, "testansid", CompareMethod.Binary) = 1 Then
                    Call procto_inserttestletanssel(strnline)
                ElseIf InStr(strnline, "simucmdind", CompareMethod.Binary) = 1 Then
                    Call procto_insertsimucmdtyped(strnline)
                ElseIf InStr(strnline, "simletansid", CompareMethod.Binary) = 1 Then
                    Call procto_insertsimletanssel(strnline)
                ElseIf InStr(strnline, "dtanssno", CompareMethod.Binary) = 1 Then
                    Call proctoinsert_dragdroptype2table(strnline)
                ElseIf InStr(strnline, "dt1ansSno", CompareMethod.Binary) = 1 Then
                    Call proctoinsert_dragdroptype1table(strnline)
                ElseIf InStr(strnline, "dt3ansind", CompareMethod.Binary) = 1 Then
                    Call proctoinsert_dragdroptype3table(strnline)
                ElseIf InStr(strnline, "sim1field1", CompareMethod.Binary) = 1 Then
                    Call proctoinsert_waptypetable(strnline)
                ElseIf InStr(strnline, "sim1macdet", CompareMethod.Binary) = 1 Then
                    Call proctoinsert_macaddfiltertable(strnline)

                End If
            Loop
            sr.Close()

        End If

        ' Sets gblnResOpen and shows a new frmgrade, then closes and disposes this form. The grade
        ' form opens whether or not the file existed.
        gblnResOpen = True
        Dim fmgrade As New frmgrade
        fmgrade.Show()
        Me.Close()
        Me.Dispose()

    End Sub

    ''' <summary>
    ''' Stores the text after the first colon as the note for the current intQid. A second colon in
    ''' the note cuts it off at that point, because only split element 1 is used.
    ''' </summary>
    Private Sub procto_insertunotes(ByVal strnline As String)
        '    ======================================================================================================
        Dim cmd As OleDbCommand
        Dim strs() As String
        strs = Split(strnline, ":")
        strs(1) = Trim(strs(1))

        Dim strunotes As String
        strunotes = strs(1)
        If IsDBNull(strunotes) Then strunotes = "NA"
        cmd = New OleDbCommand("INSERT INTO User_Notes(notesfor_ques,Qid)VALUES (?," & intQid & ")", con)
        cmd.Parameters.AddWithValue("?", strunotes)
        cmd.ExecuteNonQuery()
        ' ======================================================================================================
    End Sub

    ''' <summary>
    ''' Must come before the other lines of its question, because it sets the intQid those lines
    ''' use. The value is converted to Short, so ids above 32767 fail conversion.
    ''' </summary>
    Private Sub procto_insertqid(ByVal strnline As String)
        Dim cmd As OleDbCommand
        Dim strs() As String
        strs = Split(strnline, ":")
        strs(1) = Trim(strs(1))
        intQid = CType(strs(1), Short)
        intQidInd = intQidInd + 1
        cmd = New OleDbCommand("INSERT INTO QuestIds ([Index],QId) VALUES (" & intQidInd & "," & intQid & ")", con)
        cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' The counter is advanced before the type check, so AnsIds.Index values skip numbers for
    ''' non-S/M questions. For example, an ansid under an "S" question after one under another type
    ''' gets Index 2.
    ''' </summary>
    Private Sub procto_insertansid(ByVal strnline As String)
        Dim cmd As OleDbCommand
        Dim intans As Short
        Dim strs() As String
        strs = Split(strnline, ":")
        strs(1) = Trim(strs(1))
        intans = CType(strs(1), Short)
        intansidind = intansidind + 1
        '        ======================================================================================================
        If strQType = "S" Or strQType = "M" Then
            cmd = New OleDbCommand("INSERT INTO AnsIds ([Index],AnsId,Qid) VALUES (" & intansidind & "," & intans & "," & intQid & ")", con)
            cmd.ExecuteNonQuery()
        End If
        '        ======================================================================================================
    End Sub

    ''' <summary>
    ''' Records a chosen answer id for the current question, but only for types S and M. No index
    ''' counter is used here.
    ''' </summary>
    Private Sub procto_insertanssel(ByVal strnline As String)
        ' ======================================================================================================
        Dim cmd As OleDbCommand
        Dim intans As Short
        Dim strs() As String
        strs = Split(strnline, ":")
        strs(1) = Trim(strs(1))
        intans = CType(strs(1), Short)
        If strQType = "S" Or strQType = "M" Then
            cmd = New OleDbCommand("INSERT INTO AnsSelected (QId,Answer) VALUES (" & intQid & "," & intans & ")", con)
            cmd.ExecuteNonQuery()
        End If
        ' ====================================================================================================================
    End Sub

    ''' <summary>
    ''' Expects three '#'-separated "key:value" parts: the first value is AnsId, the second SubQid
    ''' and the third AnsSel. For example, "testansid:3#x:2#y:1" sets AnsSel=1 where Qid=intQid,
    ''' SubQid=2 and AnsId=3. Fewer than three parts causes an index error.
    ''' </summary>
    Private Sub procto_inserttestletanssel(ByVal strnline As String)
        '    =================================================================================================================
        Dim cmd As OleDbCommand
        Dim intans As Short
        Dim intans2 As Short
        Dim intans3 As Short
        Dim strans1 As String
        Dim strans2 As String
        Dim strs, strs1, strs2 As String
        Dim strssplit(), strssplit1(), strssplit2() As String
        strssplit = Split(strnline, "#")
        strans2 = strssplit(0)
        strans1 = strssplit(1)
        strs = strssplit(2)

        strssplit = Split(strans2, ":")
        strssplit(1) = Trim(strssplit(1))
        intans = CType(strssplit(1), Short)

        strssplit1 = Split(strans1, ":")
        strssplit1(1) = Trim(strssplit1(1))
        intans2 = CType(strssplit1(1), Short)

        strssplit2 = Split(strs, ":")
        strssplit2(1) = Trim(strssplit2(1))
        intans3 = CType(strssplit2(1), Short)


        ' This is an UPDATE, so it only affects rows already in Testlet_ScAns. delete_tableentry
        ' has just reset every AnsSel there to 0.
        cmd = New OleDbCommand("update Testlet_ScAns set AnsSel=" & intans3 & " where Qid=" & intQid & " and SubQid=" & intans2 & " and AnsId=" & intans, con)
        cmd.ExecuteNonQuery()

        '===================================================================================
    End Sub

    ''' <summary>
    ''' Same three-part layout as the testlet handler (AnsId, SubQid, AnsSel), applied to
    ''' Simlet_Ans, whose AnsSel was reset to 0 beforehand.
    ''' </summary>
    Private Sub procto_insertsimletanssel(ByVal strnline As String)
        '    =================================================================================================================
        Dim cmd As OleDbCommand
        Dim intans As Short
        Dim intans2 As Short
        Dim intans3 As Short
        Dim strans1 As String
        Dim strans2 As String
        Dim strs, strs1, strs2 As String
        Dim strssplit(), strssplit1(), strssplit2() As String
        strssplit = Split(strnline, "#")
        strans2 = strssplit(0)
        strans1 = strssplit(1)
        strs = strssplit(2)

        strssplit = Split(strans2, ":")
        strssplit(1) = Trim(strssplit(1))
        intans = CType(strssplit(1), Short)

        strssplit1 = Split(strans1, ":")
        strssplit1(1) = Trim(strssplit1(1))
        intans2 = CType(strssplit1(1), Short)

        strssplit2 = Split(strs, ":")
        strssplit2(1) = Trim(strssplit2(1))
        intans3 = CType(strssplit2(1), Short)


        cmd = New OleDbCommand("update Simlet_Ans set AnsSel=" & intans3 & " where Qid=" & intQid & " and SubQid=" & intans2 & " and AnsId=" & intans, con)
        cmd.ExecuteNonQuery()

        '===================================================================================
    End Sub

    ''' <summary>
    ''' Marks the command at that Index for the current question as typed. delete_tableentry set
    ''' every CmdTyped to No before the replay began.
    ''' </summary>
    Private Sub procto_insertsimucmdtyped(ByVal strnline As String)
        '    ======================================================================================================
        Dim cmd As OleDbCommand
        Dim intid As Short
        Dim strs() As String
        strs = Split(strnline, ":")
        strs(1) = Trim(strs(1))
        intid = CType(strs(1), Short)


        cmd = New OleDbCommand("UPDATE Simulator_Commands SET CmdTyped  = yes where QId = " & intQid & " and Index = " & intid, con)
        cmd.ExecuteNonQuery()
        '    ======================================================================================================
    End Sub

    ''' <summary>
    ''' Three '#'-separated parts: the first value selects the row by AnsSrno, the second becomes
    ''' AnsSel and the third AnsRand, all for the current intQid in DragNDrop.
    ''' </summary>
    Private Sub proctoinsert_dragdroptype2table(ByVal strnline As String)
        ' ====================================================================================================================
        Dim cmd As OleDbCommand
        Dim intans As Short
        Dim intans1 As Short
        Dim intans2 As Short
        Dim strans1 As String
        Dim strans2 As String
        Dim strs As String
        Dim strssplit(), strssplit1(), strssplit2() As String

        strssplit = Split(strnline, "#")
        strans2 = strssplit(0)
        strans1 = strssplit(1)
        strs = strssplit(2)

        strssplit = Split(strans2, ":")
        strssplit(1) = Trim(strssplit(1))
        intans = CType(strssplit(1), Short)

        strssplit1 = Split(strans1, ":")
        strssplit1(1) = Trim(strssplit1(1))
        intans1 = CType(strssplit1(1), Short)

        strssplit2 = Split(strs, ":")
        strssplit2(1) = Trim(strssplit2(1))
        intans2 = CType(strssplit2(1), Short)

        cmd = New OleDbCommand("update DragNDrop set AnsSel=" & intans1 & ",AnsRand=" & intans2 & " where Qid=" & intQid & " and AnsSrno=" & intans, con)
        cmd.ExecuteNonQuery()
        ' ====================================================================================================================
    End Sub

    ''' <summary>
    ''' Same three-part layout as the DragNDrop handler, writing AnsSel and AnsRnd in DragDropType1,
    ''' matched on AnsSrNo.
    ''' </summary>
    Private Sub proctoinsert_dragdroptype1table(ByVal strnline As String)
        ' ====================================================================================================================
        Dim cmd As OleDbCommand
        Dim intans As Short
        Dim intans1 As Short
        Dim intans2 As Short
        Dim strans1 As String
        Dim strans2 As String
        Dim strs As String
        Dim strssplit(), strssplit1(), strssplit2() As String

        strssplit = Split(strnline, "#")
        strans2 = strssplit(0)
        strans1 = strssplit(1)
        strs = strssplit(2)

        strssplit = Split(strans2, ":")
        strssplit(1) = Trim(strssplit(1))
        intans = CType(strssplit(1), Short)

        strssplit1 = Split(strans1, ":")
        strssplit1(1) = Trim(strssplit1(1))
        intans1 = CType(strssplit1(1), Short)

        strssplit2 = Split(strs, ":")
        strssplit2(1) = Trim(strssplit2(1))
        intans2 = CType(strssplit2(1), Short)

        cmd = New OleDbCommand("update DragDropType1 set AnsSel=" & intans1 & ",AnsRnd=" & intans2 & " where Qid=" & intQid & " and AnsSrNo=" & intans, con)
        cmd.ExecuteNonQuery()
        ' =======================================================================================================
    End Sub

    ''' <summary>
    ''' Two '#'-separated parts. The first value is numeric and picks the row by AnsInd. The second
    ''' is kept as text and passed as a parameter into AnsSel, which was reset to null before the
    ''' replay.
    ''' </summary>
    Private Sub proctoinsert_dragdroptype3table(ByVal strnline As String)
        ' ===================================================================================================================
        Dim cmd As OleDbCommand
        Dim intans1 As Short
        Dim strans1 As String
        Dim strs As String
        Dim strssplit(), strssplit1() As String

        strssplit = Split(strnline, "#")
        strans1 = strssplit(0)
        strs = strssplit(1)

        strssplit = Split(strans1, ":")
        strssplit(1) = Trim(strssplit(1))
        intans1 = CType(strssplit(1), Short)

        strssplit1 = Split(strs, ":")
        strssplit1(1) = Trim(strssplit1(1))
        strs = strssplit1(1)

        cmd = New OleDbCommand("update DragNDrop1 set AnsSel=? where Qid=" & intQid & " and AnsInd=" & intans1, con)
        cmd.Parameters.AddWithValue("?", strs)
        cmd.ExecuteNonQuery()
        ' ===================================================================================================================
    End Sub

    ''' <summary>
    ''' The text after the first colon is split on '#' into nine values, bound in the listed column
    ''' order. There must be at least nine parts, or an index error occurs. A line without a colon
    ''' inserts nothing. True is concatenated into the SQL as the text True for userstatus.
    ''' </summary>
    Private Sub proctoinsert_waptypetable(ByVal strnline As String)
        '    ====================================================================================
        Dim cmd As OleDbCommand
        Dim strnansels As String = ""
        Dim strsplit(), strs() As String
        strsplit = Split(strnline, ":")
        Dim intcnt As Integer

        If UBound(strsplit) > 0 Then

            strnansels = Trim(strsplit(1))

            strs = Split(strnansels, "#")
            cmd = New OleDbCommand("insert into accpoint_wireless(wireless_conf,wireless_netmode,wireless_netname," _
            & "wireless_channel,wireless_broadcast,wireless_secmode,wireless_macfilter,hostname,wireless_secpass,qid,userstatus) " _
            & "values(?,?,?,?,?,?,?,?,?," & intQid & "," & True & ")", con)
            For intcnt = 0 To 8
                cmd.Parameters.AddWithValue("?", strs(intcnt))
            Next
            cmd.ExecuteNonQuery()
        End If
        '    ====================================================================================
    End Sub

    ''' <summary>
    ''' Splits on '#' and skips the first part (the keyword) and the last part. Each middle part is
    ''' "mac-permit-deny", split on '-' into one row with devname AP1. For example,
    ''' "sim1macdet#A-1-0#B-0-1#" gives i=3 and inserts two rows.
    ''' </summary>
    Private Sub proctoinsert_macaddfiltertable(ByVal strnline As String)
        '    ====================================================================================
        Dim cmd As OleDbCommand
        Dim strsplit(), strsplit1() As String
        Dim strnansels As String = ""
        Dim intcnt, i As Integer
        Dim strclient, straddstrs() As String
        i = 0
        intcnt = 0
        strclient = "AP1"

        ReDim straddstrs(0)
        strsplit = Split(strnline, "#")
        i = UBound(strsplit)
        For intcnt = 1 To i - 1
            straddstrs(UBound(straddstrs)) = strsplit(intcnt)
            ' The array grows after each copy, so it always ends with one unused empty slot. That
            ' is why the next loop stops at UBound - 1.
            ReDim Preserve straddstrs(UBound(straddstrs) + 1)
        Next
        ' With one '#' or none, the first loop does not run, UBound stays 0 and no rows are
        ' inserted. Each part needs at least three '-' pieces.
        For intcnt = 0 To UBound(straddstrs) - 1
            strsplit1 = Split(straddstrs(intcnt), "-")
            cmd = New OleDbCommand("insert into accpoint_macfilter(devname,clientmacaddr,permit,deny,qid,userstatus) " _
            & "values(?,?,?,?," & intQid & "," & True & ")", con)
            cmd.Parameters.AddWithValue("?", strclient)
            cmd.Parameters.AddWithValue("?", strsplit1(0))
            cmd.Parameters.AddWithValue("?", strsplit1(1))
            cmd.Parameters.AddWithValue("?", strsplit1(2))
            cmd.ExecuteNonQuery()
        Next

        '===================================================================================
    End Sub

    ''' <summary>
    ''' Empties the per-attempt tables (QuestIds, AnsIds, AnsSelected, User_Notes). It also resets
    ''' the selection columns of the question tables to 0, No or null, so the file replay starts
    ''' from a clean state. It ends by calling delete_wirelesstabledet.
    ''' </summary>
    Private Sub delete_tableentry()
        '==============================================================================
        Dim cmd As OleDbCommand
        cmd = New OleDbCommand("DELETE * from QuestIds", con)
        cmd.ExecuteNonQuery()

        cmd = New OleDbCommand("DELETE * from AnsIds", con)
        cmd.ExecuteNonQuery()

        cmd = New OleDbCommand("DELETE * from AnsSelected", con)
        cmd.ExecuteNonQuery()

        cmd = New OleDbCommand("delete * from User_Notes", con)
        cmd.ExecuteNonQuery()

        cmd = New OleDbCommand("update Testlet_ScAns set AnsSel=0", con)
        cmd.ExecuteNonQuery()

        cmd = New OleDbCommand("update Simulator_commands set CmdTyped=No", con)
        cmd.ExecuteNonQuery()

        cmd = New OleDbCommand("update Simlet_Ans set AnsSel=0", con)
        cmd.ExecuteNonQuery()

        cmd = New OleDbCommand("update DragNDrop set AnsSel=0", con)
        cmd.ExecuteNonQuery()

        cmd = New OleDbCommand("update DragNDrop1 set AnsSel=null", con)
        cmd.ExecuteNonQuery()

        cmd = New OleDbCommand("update DragDropType1 set AnsSel=0", con)
        cmd.ExecuteNonQuery()

        delete_wirelesstabledet()
        '==============================================================================
    End Sub

    ''' <summary>
    ''' For each selected grid row: looks up its FileName, deletes the file in the results folder,
    ''' deletes the matching summary row and removes the grid row. rowindex stays -1 when no row is
    ''' selected, which triggers the prompt at the end.
    ''' </summary>
    Private Sub butdelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butdelete.Click
        Dim cmd As OleDbCommand
        Dim i, rowindex As Integer
        Dim dr As OleDbDataReader
        Dim strFname As String
        rowindex = -1
        If dgsavedres.Rows.Count = 0 Then
            MsgBox("No results to delete")
            Exit Sub
        Else
            If MsgBox("Do you want to delete a row", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                Exit Sub
            Else
                For i = 0 To dgsavedres.Rows.Count - 1
                    ' The For bound is fixed when the loop starts, while RemoveAt shrinks
                    ' Rows.Count. This check stops the loop from indexing past the end.
                    If i < dgsavedres.Rows.Count Then
                        If dgsavedres.Rows(i).Selected = True Then
                            rowindex = dgsavedres.CurrentRow.Index
                            rowindex = i
                            Dim strfpath As String
                            If gblnmuser = True Then
                                cmd = New OleDbCommand("select FileName FROM Muser_ResultsBrief where CandidateName=? and [Index]=" & gintcid, con)
                            Else
                                cmd = New OleDbCommand("select FileName FROM ResultsBrief where CandidateName=? and [Index]=" & gintcid, con)
                            End If
                            cmd.Parameters.AddWithValue("?", If(gstrcname, ""))
                            dr = cmd.ExecuteReader
                            ' Calls Read i+1 times so the reader sits on row i. This assumes the
                            ' query returns rows in the grid's order.
                            For intskip As Integer = 0 To i
                                dr.Read()
                            Next
                            strFname = dr.Item("FileName")
                            dr.Close()
                            strfpath = App_path() & "\results\" & strFname
                            If File.Exists(strfpath) Then
                                File.Delete(strfpath)
                            End If

                            If gblnmuser = True Then
                                ' The delete matches on FileName, so every summary row sharing
                                ' that file name is removed together.
                                cmd = New OleDbCommand("DELETE from Muser_ResultsBrief where FileName = ? ", con)
                                cmd.Parameters.AddWithValue("?", strFname)
                                cmd.ExecuteNonQuery()
                            Else
                                cmd = New OleDbCommand("DELETE from ResultsBrief where FileName = ? ", con)
                                cmd.Parameters.AddWithValue("?", strFname)
                                cmd.ExecuteNonQuery()
                            End If

                            dgsavedres.Rows.RemoveAt(i)
                        End If
                    End If
                Next
            End If

            If rowindex = -1 Then
                MsgBox("Please select a row to delete")
                Exit Sub
            End If
        End If

    End Sub

End Class
