' Builds six random question sets in tbl_qusset over the shared connection con. procto_addqusset
' clears tbl_qusset and copies every question id from Questions into QuestIds as a draw pool. It
' then fills columns q_set1 to q_set6 in order. The ids drawn for one set are deleted from the
' pool, so later sets only get ids not used earlier, and the pool is emptied at the end.
Imports System.Data.OleDb
Module modqusset
    Public Sub procto_addqusset()

        Dim tcmd As New OleDbCommand("delete from tbl_qusset", con)
        tcmd.ExecuteNonQuery()
        proctoinsert_qidtable()
        For I As Integer = 1 To 6
            procto_randomizequs("q_set" & I)
        Next

        tcmd = New OleDbCommand("delete from QuestIds", con)
        tcmd.ExecuteNonQuery()
    End Sub
    Private Sub proctoinsert_qidtable()
        Dim tcmd As New OleDbCommand("select * from Questions", con)
        Dim treader As OleDbDataReader = tcmd.ExecuteReader
        Dim tintqid As Int16
        While treader.Read
            tintqid = treader.Item(0)
            tcmd = New OleDbCommand("insert into QuestIds(Qid) values(" & tintqid & ")", con)
            tcmd.ExecuteNonQuery()
        End While
        treader.Close()
    End Sub
    Private Sub procto_randomizequs(ByVal strfieldname As String)
        ' On an empty pool the count is 0, so the draw loop below never runs.
        Dim tcmd As New OleDbCommand("select min(Qid),max(Qid),count(Qid) from QuestIds", con)
        Dim treader As OleDbDataReader = tcmd.ExecuteReader
        Dim tintminqid As Int16
        Dim tintmaxqid, tintnewqid, intcnt As Int16
        Dim tintqidarr(0) As Integer
        Dim tintpoolcnt As Integer
        If treader.HasRows Then
            treader.Read()
            tintpoolcnt = treader.Item(2)
            If tintpoolcnt > 0 Then
                tintminqid = treader.Item(0)
                tintmaxqid = treader.Item(1)
            End If
        End If
        treader.Close()
        Do While intcnt < tintpoolcnt
            Randomize()
            ' Picks a whole number from min to max inclusive. With min 3 and max 7, Rnd in [0,1)
            ' times 5 plus 3 truncates to 3..7. Ids in that range that are already gone from the
            ' pool fail the next lookup, and the loop draws again.
            tintnewqid = Int(((tintmaxqid - tintminqid) + 1) * Rnd() + tintminqid)
            tcmd = New OleDbCommand("select * from QuestIds where QId=" & tintnewqid, con)
            treader = tcmd.ExecuteReader
            If treader.HasRows Then
                Dim tcmd2 As New OleDbCommand("select * from tbl_qusset where " & strfieldname & " = " & tintnewqid, con)
                Dim treader2 As OleDbDataReader = tcmd2.ExecuteReader
                If Not treader2.HasRows Then
                    Dim tcnmd As New OleDbCommand("INSERT INTO tbl_qusset (" & strfieldname & ") VALUES (" & tintnewqid & ")", con)
                    tcnmd.ExecuteNonQuery()
                    ' The array always keeps one unused slot at its end, which is why
                    ' proctodelete_qids stops one short of UBound.
                    tintqidarr(UBound(tintqidarr)) = tintnewqid
                    ReDim Preserve tintqidarr(UBound(tintqidarr) + 1)
                    intcnt = intcnt + 1
                End If
                treader2.Close()
            End If
            treader.Close()
            ' Caps a set at gintExTotQues picks even when the pool holds more ids.
            If intcnt >= gintExTotQues Then Exit Do
        Loop
        proctodelete_qids(tintqidarr)
    End Sub
    Private Sub proctodelete_qids(ByVal intqidarr() As Integer)
        For I As Integer = 0 To UBound(intqidarr) - 1
            Dim tcmd As New OleDbCommand("delete * from QuestIds where Qid=" & intqidarr(I), con)
            tcmd.ExecuteNonQuery()
        Next
    End Sub

End Module
