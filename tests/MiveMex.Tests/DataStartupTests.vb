Imports MiveMex

''' <summary>The start-up routines of modcon on the installed sample database.</summary>
Public Class DataStartupTests
    ''' <summary>
    ''' Emptying both queue tables first means each test's assertions see only what its own fetch
    ''' call queued.
    ''' </summary>
    Public Sub New()
        OpenProgramDb()
        Exec("delete from QuestIds")
        Exec("delete from AnsIds")
    End Sub

    <Fact>
    Public Sub AccDatabase_OpensTheSampleDatabase()
        Assert.Equal(Data.ConnectionState.Open, modcon.con.State)
        ' Reading a known product code confirms the connection reached the installed sample data.
        Assert.Equal("CCNA125-0001", Scalar("select Product_Code from CodeInfo where Product_Name='EXAMSIM'"))
    End Sub

    <Fact>
    Public Sub FetchQuest_InOrder_QueuesTheExamSliceAndItsAnswers()
        ' Asking for 7 questions from QId 8 queues QIds 8 through 14, numbered 1 through 7 in
        ' queue order.
        modcon.FetchQuest("Questions", 7, False, False, 8)
        Assert.Equal(New List(Of Long) From {8, 9, 10, 11, 12, 13, 14}, Column("select QId from QuestIds order by [Index]"))
        Assert.Equal(New List(Of Long) From {1, 2, 3, 4, 5, 6, 7}, Column("select [Index] from QuestIds order by [Index]"))
        ' Answers keep their stored order without random answers.
        Assert.Equal(Column("select [Index] from Answers where QId=8 order by [Index]"), Column("select AnsId from AnsIds where Qid=8 order by rowid"))
    End Sub

    <Fact>
    Public Sub FetchQuest_Random_QueuesEachQuestionOfTheSliceOnce()
        ' Question 2's answer indexes run 1, 2, 3, 9.
        Exec("update Answers set [Index]=9 where QId=2 and [Index]=4")
        ' Moving answer index 4 to 9 leaves indexes 1, 2, 3, 9, so the check below shows stored
        ' indexes are queued; Finally restores the row even if the fetch throws.
        Try
            modcon.FetchQuest("Questions", 7, True, True, 1)
        Finally
            Exec("update Answers set [Index]=4 where QId=2 and [Index]=9")
        End Try
        Dim ids = Column("select QId from QuestIds order by QId")
        Assert.Equal(New List(Of Long) From {1, 2, 3, 4, 5, 6, 7}, ids)
        ' Random answers still queue every answer of a question exactly once.
        Assert.Equal(New List(Of Long) From {1, 2, 3, 9}, Column("select AnsId from AnsIds where Qid=2 order by AnsId"))
        ' A slice that holds fewer questions than asked for (13 to 15 holds two) queues those.
        Exec("delete from QuestIds")
        ' The 30-second Wait makes a fetch that does not return fail the test instead of hanging
        ' the run.
        Assert.True(Task.Run(Sub() modcon.FetchQuest("Questions", 3, True, False, 13)).Wait(30000))
        Assert.Equal(New List(Of Long) From {13, 14}, Column("select QId from QuestIds order by QId"))
    End Sub

    <Fact>
    Public Sub FetchCustQuest_QueuesTheQuestionsOfTheTable()
        Exec("delete from BookMarkExam")
        Exec("insert into BookMarkExam (QId) values (2)")
        Exec("insert into BookMarkExam (QId) values (9)")
        ' Unshuffled, the table's QIds 2 and 9 keep its order; the shuffled run below is compared
        ' as a set, sorted by QId.
        modcon.fetch_custquest("BookMarkExam", 2, False, False)
        Assert.Equal(New List(Of Long) From {2, 9}, Column("select QId from QuestIds order by [Index]"))
        Exec("delete from QuestIds")
        modcon.fetch_custquest("BookMarkExam", 2, True, False)
        Assert.Equal(New List(Of Long) From {2, 9}, Column("select QId from QuestIds order by QId"))
        ' The inserted bookmarks are removed so later tests reading BookMarkExam start empty.
        Exec("delete from BookMarkExam")
    End Sub
End Class
