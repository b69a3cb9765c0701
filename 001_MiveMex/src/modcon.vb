''' <summary>
''' Holds the shared state of an exam simulator and the routines that load its settings and build
''' each session's question and answer order in an Access database, all through the single OleDb
''' connection con. procto_accdatabase opens con and then syncs advopt.xml into the advanceopt_det
''' table, from which the global flags are reloaded. FetchQuest and fetch_custquest fill QuestIds
''' with question ids, either drawn at random or in QId order, and each ends by calling RandAns,
''' which fills AnsIds with the answers of every queued question in the same two modes. Callers need
''' con set by procto_accdatabase first, and the order of questions and answers is carried by the
''' Index columns of QuestIds and AnsIds.
''' </summary>
Module modcon
    Function App_path() As Object
        ' Builds the folder under the machine-wide application data directory that holds both the
        ' database file and advopt.xml; it is typed As Object, so callers join it into paths with
        ' &.
        Return Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) + "\QuadeRen.com\ITESetup\200-125(CCNA)\ExamSim"
    End Function
    Function App_path_profile() As Object
        ' Unlike App_path, this is the folder of the running executable.
        Return My.Application.Info.DirectoryPath
    End Function
    Public mywindowstate As String = ""
    Public StrPid As String = ""
    Public con As System.Data.OleDb.OleDbConnection
    Public gstrsuser As String ' to holds the name of currently logged in user
    Public gstrmuser As String ' to holds the name of currently logged in master user
    Public gintqid As Short ' to hold the uniq questid for question
    Public gblnResOpen As Boolean
    ''' <summary>
    ''' These flags, from gblnmuser down to gblndisexconf, are filled by procto_disploginscreen from
    ''' columns 1 to 9 of the advanceopt_det row; gblnmuser also picks the results table read in
    ''' fetch_prevexamreport.
    ''' </summary>
    Public gblnmuser As Boolean
    Public gblncruser As Boolean
    Public gblnedituser As Boolean
    Public gblndislmode As Boolean
    Public gblnenafexam As Boolean
    Public gblndisares As Boolean
    Public gblndisreview As Boolean
    Public gblnemailrep As Boolean
    Public gblndisexconf As Boolean
    Public gintfontsize As Integer = 0
    'exam code related variables
    Public gstrExamName As String
    Public gstrexamcode As String
    Public gintExTotQues As Short
    Public gstrExamDate, gstrExamTime As Object
    Public gblnFullExam As Boolean
    Public gblnExamMode As Boolean
    Public gintDerMaxScore As Short
    Public gintScoreObt As Short
    Public gintExamTime As Short
    Public lblmcsaques As Label
    Public lblmcsaans() As Label
    Public lbltestletques As Label
    Public lbltestletquesdes As Label
    Public lbltestsimsubques As Label
    Public rdomcsa() As RadioButton
    Public chkmcma() As CheckBox
    Public rdotestsim() As RadioButton
    Public chktestsim() As CheckBox
    Public buttestsimques() As Button
    Public gstremailid As String
    Public gstrcname As String
    Public gintcid As Integer
    Public gblnrevbookmarkques, gblnrevunans, gblnrevincorrectques As Boolean
    Public stredcr, savedfile As String
    Public gblnrevbutclk As Boolean
    Public lblexplnrev As Label
    Public lbldragtype2qus(), lbldragtype2ans(), lbldragtype2qusrev(), lbldragtype2ansrev() As Label
    Public lblcoransrev As Label
    Public gblncandres, gblncandres1 As Boolean 'gblncandres1 is used to make difference between discard and save
    Public gstrfontcolor As String
    Public gstrscreenmode As String

    ''' <summary>
    ''' Opens the shared connection to the exam database in the App_path folder and then syncs the
    ''' advanced options, so every later routine in this module works on the con set here.
    ''' </summary>
    Public Sub procto_accdatabase()
        Try

            con = New  _
             System.Data.OleDb.OleDbConnection("provider=microsoft.jet.oledb.4.0;Data Source=" & App_path() & "\CCNA-Exsim.mdb;Persist Security Info=True;Jet OLEDB:Database Password=YOUR_DB_PASSWORD")
            con.Open()
            ' Runs only after Open has succeeded, since the XML sync issues delete, insert and
            ' select commands on con.
            fetchadvoptfrom_xmlfile()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Copies the first advanceopt_det row into the global flags by column position, skipping
    ''' column 0, which holds examnum. The positions 1 to 9 follow the column list that
    ''' insertupdate_advopttable inserts. When the table has no row, every flag keeps its earlier
    ''' value.
    ''' </summary>
    Private Sub procto_disploginscreen()
        Dim dc As System.Data.OleDb.OleDbCommand
        Dim dr As System.Data.OleDb.OleDbDataReader
        dc = New System.Data.OleDb.OleDbCommand("select * from advanceopt_det", con)

        dr = dc.ExecuteReader()
        If dr.HasRows Then
            dr.Read()
            gblnmuser = dr(1) 'multiuser
            gblncruser = dr(2) 'create user
            gblnedituser = dr(3) 'edit user
            gblndislmode = dr(4) 'display login screen
            gblnenafexam = dr(5) 'enable final exam
            gblndisexconf = dr(6) 'enable confirmation
            gblndisares = dr(7) 'display answers
            gblnemailrep = dr(8) 'send results by email
            gblndisreview = dr(9) 'display review
        End If
        dr.Close()

    End Sub

    ''' <summary>
    ''' Reads advopt.xml and, for each ExamDetails element, takes its first ten child nodes by
    ''' position, joins their trimmed texts with "#" and passes the string to
    ''' insertupdate_advopttable, then reloads the flags from the table. Without the file it only
    ''' empties advanceopt_det, and the flags other than gblnmuser are not reloaded.
    ''' </summary>
    Private Sub fetchadvoptfrom_xmlfile()
        Dim strmultuse, stredituserac, strenafinalexam, strcruserac, strdislm As String
        Dim strdisereview, stremailrep, strdisaexamconf, strdisaexamresview, strdisbr As String
        Dim examnum As String
        Dim i As Integer
        Dim XML_Doc As New System.Xml.XmlDataDocument()
        ' With no resolver the loader does not fetch external resources, such as a DTD, that the
        ' file refers to.
        XML_Doc.XmlResolver = Nothing
        Dim stradvopt As String
        ' Reset before the file check, so that a missing file leaves multi-user mode off.
        gblnmuser = False
        If System.IO.File.Exists(App_path() & "\advopt.xml") = True Then
            Dim objFileStream As New System.IO.FileStream(App_path() & "\advopt.xml", System.IO.FileMode.Open, System.IO.FileAccess.Read)
            XML_Doc.Load(objFileStream)
            Dim xmlexamdetails As System.Xml.XmlNodeList = XML_Doc.GetElementsByTagName("ExamDetails")

            ' Each call below clears the table before inserting, so after this loop only the last
            ' ExamDetails element's settings remain.
            For i = 0 To xmlexamdetails.Count - 1
                xmlexamdetails.Item(i).ChildNodes.Item(0).InnerText.Trim()
                examnum = xmlexamdetails.Item(i).ChildNodes.Item(0).InnerText.Trim()
                strmultuse = xmlexamdetails.Item(i).ChildNodes.Item(1).InnerText.Trim()
                strcruserac = xmlexamdetails.Item(i).ChildNodes.Item(2).InnerText.Trim()
                stredituserac = xmlexamdetails.Item(i).ChildNodes.Item(3).InnerText.Trim()
                strdislm = xmlexamdetails.Item(i).ChildNodes.Item(4).InnerText.Trim()
                strenafinalexam = xmlexamdetails.Item(i).ChildNodes.Item(5).InnerText.Trim()
                strdisaexamconf = xmlexamdetails.Item(i).ChildNodes.Item(6).InnerText.Trim()
                strdisaexamresview = xmlexamdetails.Item(i).ChildNodes.Item(7).InnerText.Trim()
                stremailrep = xmlexamdetails.Item(i).ChildNodes.Item(8).InnerText.Trim()
                strdisbr = xmlexamdetails.Item(i).ChildNodes.Item(9).InnerText.Trim()
                ' Produces one string of ten fields, for example "E1#yes#enabled#disabled#...". A
                ' "#" inside any child text would shift every later field when it is split again.
                stradvopt = examnum & "#" & strmultuse & "#" & strcruserac & "#" & stredituserac & "#" & strdislm & "#" & strenafinalexam & "#" & strdisaexamconf & "#" & strdisaexamresview & "#" & stremailrep & "#" & strdisbr
                insertupdate_advopttable(stradvopt)
            Next

            ' Reloads the flags only after every element has been written, so they reflect the row
            ' that survives.
            procto_disploginscreen()
        Else
            Dim cmd As New System.Data.OleDb.OleDbCommand("delete from advanceopt_det", con)
            cmd.ExecuteNonQuery()
        End If
    End Sub

    ''' <summary>
    ''' Splits the "#" string back into ten fields, turns fields 1 to 9 into Booleans by exact,
    ''' case-sensitive comparison with fixed words, and replaces the whole of advanceopt_det with a
    ''' single row. A string with no "#" gives UBound 0, so examnum stays "" and every flag False,
    ''' yet the table is still cleared and that row inserted. With more than one field, all ten must
    ''' be present.
    ''' </summary>
    Private Sub insertupdate_advopttable(ByVal stradvopt As String)
        Dim blnenafinalexam As Boolean
        Dim blndisaexamresview As Boolean
        Dim blncruserac As Boolean
        Dim blnedituserac As Boolean
        Dim disdisplreview As Boolean
        Dim blndisalmode As Boolean
        Dim blndisaexamconf As Boolean
        Dim blnemailrep As Boolean
        Dim examnum As String = ""
        Dim blndisaexamreview As Boolean
        Dim cmd As System.Data.OleDb.OleDbCommand
        Dim strspl() As String = Split(stradvopt, "#")
        Dim blnmultiuser As Boolean

        If UBound(strspl) > 0 Then
            examnum = strspl(0)
            ' Only field 1 is tested against "yes"; "Yes" or "enabled" both give False.
            If strspl(1) = "yes" Then
                blnmultiuser = True
            Else
                blnmultiuser = False
            End If
            ' Fields 2 and 3 are inverted: "enabled" stores False for cruserac and edituserac,
            ' while fields 4 to 9 store True on "enabled".
            If strspl(2) = "enabled" Then
                blncruserac = False
            Else
                blncruserac = True
            End If
            If strspl(3) = "enabled" Then
                blnedituserac = False
            Else
                blnedituserac = True
            End If
            If strspl(4) = "enabled" Then
                blndisalmode = True
            Else
                blndisalmode = False
            End If
            If strspl(5) = "enabled" Then
                blnenafinalexam = True
            Else
                blnenafinalexam = False
            End If
            If strspl(6) = "enabled" Then
                blndisaexamconf = True
            Else
                blndisaexamconf = False
            End If
            If strspl(7) = "enabled" Then
                blndisaexamresview = True
            Else
                blndisaexamresview = False
            End If
            If strspl(8) = "enabled" Then
                blnemailrep = True
            Else
                blnemailrep = False
            End If
            If strspl(9) = "enabled" Then
                blndisaexamreview = True
            Else
                blndisaexamreview = False
            End If
        End If
        ' Clearing first keeps advanceopt_det at no more than one row, which
        ' procto_disploginscreen then reads.
        cmd = New System.Data.OleDb.OleDbCommand("delete from advanceopt_det", con)
        cmd.ExecuteNonQuery()

        cmd = New  _
        System.Data.OleDb.OleDbCommand("insert into advanceopt_det(examnum,multiuser,cruserac,edituserac,disalmode,enafinalexam,disaexamconf,disaexamresview,emailrep,disaexamreview) values (?," & blnmultiuser & "," & blncruserac & "," & blnedituserac & "," & blndisalmode & "," & blnenafinalexam & "," & blndisaexamconf & "," & blndisaexamresview & "," & blnemailrep & "," & blndisaexamreview & ")", con)
        ' OleDb binds ? placeholders by position, so the parameter name plays no part in matching.
        cmd.Parameters.AddWithValue("@examnum", examnum)
        cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Queues up to intMaxQuests question ids from strTblName, starting at QID intStartInd, into
    ''' QuestIds and then builds the answer order. In random mode it draws ids between the smallest
    ''' and largest QID of the window and skips any that strTblName lacks or QuestIds already holds.
    ''' Each new id gets an Index one above the current highest nonzero Index.
    ''' </summary>
    Public Sub FetchQuest(ByVal strTblName As String, ByVal intMaxQuests As Short, ByVal blnRandQuest As _
     Boolean, ByVal blnRandAns As Boolean, ByVal intStartInd As Short)
        Dim cmd As System.Data.OleDb.OleDbCommand
        Dim dr_chkques, drinx, drmaxqid, drminqid As System.Data.OleDb.OleDbDataReader
        Dim intMaxIndex, intMaxqID, intMinqId, intRanQID As Short
        Dim intCntQs As Short

        ' Reopens con if it was closed, for callers that run after a close.
        If con.State = ConnectionState.Closed Then
            con.Open()
        End If

        If blnRandQuest Then
            ' The window is intStartInd to intStartInd + intMaxQuests - 1; start 101 with 50
            ' questions reads QIDs 101 to 150.
            cmd = New System.Data.OleDb.OleDbCommand("SELECT min(QId),max(QID),count(QId) FROM " & strTblName & " where QID between " & intStartInd & " and " & intStartInd + intMaxQuests - 1, con)
            drminqid = cmd.ExecuteReader()
            If drminqid.HasRows Then
                drminqid.Read()
                ' With an empty window, min and max fall back to 0 and the count below caps
                ' intMaxQuests at 0, so the loop ends after its first pass.
                intMinqId = IIf(IsDBNull(drminqid(0)), 0, drminqid(0))
                intMaxqID = IIf(IsDBNull(drminqid(1)), 0, drminqid(1))
                ' Ids missing from the range leave fewer questions than asked for, and only those can be queued.
                If drminqid(2) < intMaxQuests Then intMaxQuests = drminqid(2)

                drminqid.Close()
            End If
            ' This loop exits only after intMaxQuests new QuestIds rows have been added. The callers
            ' empty QuestIds first, so the range holds that many questions not already in it.
            Do
                Randomize()
                ' Rnd returns a value in [0, 1), so with min 101 and max 150 the product plus 101
                ' lies in [101, 151), and Int yields each whole id from 101 to 150.
                intRanQID = Int((intMaxqID - intMinqId + 1) * Rnd() + intMinqId)


                cmd = New System.Data.OleDb.OleDbCommand("select * from " & strTblName & " where QId=" & intRanQID, con)

                dr_chkques = cmd.ExecuteReader
                If dr_chkques.HasRows Then

                    cmd = New System.Data.OleDb.OleDbCommand("select * from QuestIds where QId = " & intRanQID, con)
                    drmaxqid = cmd.ExecuteReader()

                    If Not drmaxqid.HasRows Then
                        'thereference of any quesid will be inserted 
                        'query max index from the table

                        cmd = New System.Data.OleDb.OleDbCommand("select max(Index) from QuestIds where [Index]<>0", con)
                        drinx = cmd.ExecuteReader()

                        If drinx.HasRows Then
                            drinx.Read()
                            intMaxIndex = IIf(IsDBNull(drinx(0)), 0, drinx(0))
                        End If
                        drinx.Close()
                        intMaxIndex = intMaxIndex + 1

                        'insert the next max index value in quesids table
                        cmd = New System.Data.OleDb.OleDbCommand("INSERT INTO QuestIds ([Index],QId) VALUES (" & intMaxIndex & "," & intRanQID & ")", con)
                        cmd.ExecuteNonQuery()

                        intCntQs = intCntQs + 1

                    End If

                    drmaxqid.Close()
                End If
                ' The count is checked after every draw, including draws that found no new
                ' question, so the loop stops as soon as the target count is reached.
                If intCntQs >= intMaxQuests Then
                    Exit Do
                End If
                dr_chkques.Close()
            Loop

        Else
            ' The ordered path uses a window one id wider; see proctodisp_quesinnormalorder.
            proctodisp_quesinnormalorder(strTblName, intMaxQuests, intStartInd)

        End If

        ' RandAns reads whatever QuestIds now holds, so the answer order follows the question
        ' order just written.
        RandAns(blnRandAns)
    End Sub

    ''' <summary>
    ''' Works like FetchQuest but draws from the whole of strtbl with no start index and no cap from
    ''' a row count, so the random loop ends only after intMaxQuests distinct QIds of strtbl have
    ''' been queued. In ordered mode every row of strtbl is queued and intMaxQuests is not used.
    ''' </summary>
    Public Sub fetch_custquest(ByVal strtbl As String, ByVal intMaxQuests As Short, ByVal blnRandQuest As _
    Boolean, ByVal blnRandAns As Boolean)
        Dim cmd As System.Data.OleDb.OleDbCommand
        Dim dr_chkques, drinx, drmaxqid, drminqid As System.Data.OleDb.OleDbDataReader
        Dim intMaxIndex, intMaxqID, intMinqId, intRanQID As Short
        Dim intCntQs As Short
        If con.State = ConnectionState.Closed Then
            con.Open()
        End If
        If blnRandQuest Then
            cmd = New System.Data.OleDb.OleDbCommand("select min(Qid),max(Qid) from " & strtbl, con)
            drminqid = cmd.ExecuteReader()
            If drminqid.HasRows Then
                drminqid.Read()
                intMinqId = drminqid(0)
                intMaxqID = drminqid(1)

            End If
            drminqid.Close()
            Do
                Randomize()
                intRanQID = Int((intMaxqID - intMinqId + 1) * Rnd() + intMinqId)


                cmd = New System.Data.OleDb.OleDbCommand("select * from " & strtbl & " where QId=" & intRanQID, con)

                dr_chkques = cmd.ExecuteReader
                If dr_chkques.HasRows Then
                    cmd = New System.Data.OleDb.OleDbCommand("select * from QuestIds where QId = " & intRanQID, con)
                    drmaxqid = cmd.ExecuteReader()
                    If Not drmaxqid.HasRows Then
                        cmd = New System.Data.OleDb.OleDbCommand("select max(Index) from QuestIds where [Index]<>0", con)
                        drinx = cmd.ExecuteReader()
                        If drinx.HasRows Then
                            drinx.Read()
                            intMaxIndex = IIf(IsDBNull(drinx(0)), 0, drinx(0))
                        End If
                        drinx.Close()
                        intMaxIndex = intMaxIndex + 1
                        cmd = New System.Data.OleDb.OleDbCommand("INSERT INTO QuestIds ([Index],QId) VALUES (" & intMaxIndex & "," & intRanQID & ")", con)
                        cmd.ExecuteNonQuery()
                        intCntQs = intCntQs + 1
                    End If
                    drmaxqid.Close()
                End If
                If intCntQs >= intMaxQuests Then
                    Exit Do
                End If
                dr_chkques.Close()
            Loop
        Else
            ' Queues all of strtbl in Qid order.
            procto_dispcustquesinnormalorder(strtbl)
        End If
       
      
        RandAns(blnRandAns)
    End Sub

    ''' <summary>
    ''' Inserts every Qid of strtbl in ascending order with Index 1, 2, 3 and so on, always starting
    ''' at 1 whatever QuestIds already holds.
    ''' </summary>
    Private Sub procto_dispcustquesinnormalorder(ByVal strtbl As String)
        Dim cmd As System.Data.OleDb.OleDbCommand
        Dim dr As System.Data.OleDb.OleDbDataReader
        cmd = New System.Data.OleDb.OleDbCommand("select Qid from " & strtbl & " order by Qid ", con)
        dr = cmd.ExecuteReader
        If dr.HasRows Then

            Dim intinx As Short
            Dim intqid As Short
            ' Moves intinx from its default 0 to 1 before the first insert.
            intinx = intinx + 1
            While dr.Read
                intqid = dr(0)
                cmd = New System.Data.OleDb.OleDbCommand("INSERT INTO QuestIds ([Index],QId) VALUES (" & intinx & "," & intqid & ")", con)
                cmd.ExecuteNonQuery()
                intinx = intinx + 1
            End While
        End If
        dr.Close()
    End Sub

    ''' <summary>
    ''' Queues QIDs in ascending order from intstques, numbering Index from 1 and stopping after
    ''' intmaxques rows. The BETWEEN bound is intstques + intmaxques, one id wider than the random
    ''' window: start 101 with 50 selects 101 to 151, and 151 is queued only when some id in 101 to
    ''' 150 is absent.
    ''' </summary>
    Private Sub proctodisp_quesinnormalorder(ByVal strtbl As String, ByVal intmaxques As Short, ByVal  _
        intstques As Short)
        Dim cmd As System.Data.OleDb.OleDbCommand
        Dim dr As System.Data.OleDb.OleDbDataReader

        Dim intinx As Short
        Dim intqid As Short
        Dim cnt As Short

        cmd = New System.Data.OleDb.OleDbCommand("select QID from " & strtbl & " where QID between " & intstques & " and " & intstques + intmaxques & " order by Qid ", con)
        dr = cmd.ExecuteReader

        While dr.Read


            intqid = dr(0)
            intinx = intinx + 1

            cmd = New System.Data.OleDb.OleDbCommand("INSERT INTO QuestIds ([Index],QId) VALUES (" & intinx & "," & intqid & ")", con)
            cmd.ExecuteNonQuery()

            cnt = cnt + 1
            ' The count is checked after the insert, so an intmaxques of 0 still queues the first
            ' row.
            If cnt >= intmaxques Then
                Exit While
            End If

        End While
        dr.Close()
    End Sub

    ''' <summary>
    ''' For each question in QuestIds, taken by Index, writes its answers into AnsIds. In random
    ''' mode it reads the smallest, largest and count of Answers.Index for the question and draws
    ''' indexes in that range until count new rows exist for it. AnsIds.Index continues from the
    ''' highest existing Index, giving one running sequence across all questions.
    ''' </summary>
    Public Sub RandAns(ByVal blnRandAns As Boolean)
        Dim cmd As System.Data.OleDb.OleDbCommand
        Dim drques As System.Data.OleDb.OleDbDataReader
        Dim dr_chkans, drmaxansid, drminansid As System.Data.OleDb.OleDbDataReader
        Dim intMaxansId, intMinansId, intRanAIID, intmaxinx, intCntA, intNumAns, intMaxAnsInx As Short
        Dim intquesid As Short
        

        If blnRandAns Then
            cmd = New System.Data.OleDb.OleDbCommand("SELECT QId FROM QuestIds order by Index", con)
            drques = cmd.ExecuteReader
            While drques.Read
                intquesid = drques("QID")

                ' A question with no answers gives null min and max, which become 0, and a count
                ' of 0, so the post-tested loop makes one draw and stops.
                cmd = New System.Data.OleDb.OleDbCommand("SELECT min([Index]),max([Index]),count([Index]) FROM Answers where QId = " & intquesid, con)
                drminansid = cmd.ExecuteReader
                If drminansid.HasRows Then
                    drminansid.Read()
                    intMinansId = IIf(IsDBNull(drminansid(0)), 0, drminansid(0))
                    intMaxansId = IIf(IsDBNull(drminansid(1)), 0, drminansid(1))

                    ' The loop target is the row count, so Index values must be distinct within a
                    ' question for the loop to be able to reach it.
                    intMaxAnsInx = drminansid(2)
                    drminansid.Close()
                End If
                ' Reset for each question, since the target is per question.
                intCntA = 0

                Do
                    Randomize()
                    intRanAIID = Int((intMaxansId - intMinansId + 1) * Rnd() + intMinansId)


                    ' An index that the question's answers lack returns no row and is drawn again.
                    cmd = New System.Data.OleDb.OleDbCommand("SELECT * FROM Answers where [Index] = " & intRanAIID & " and QId = " & intquesid, con)

                    dr_chkans = cmd.ExecuteReader()
                    If dr_chkans.HasRows Then
                        ' AnsId stores the Answers.Index value, paired with Qid, so the same index
                        ' may appear once for each question.
                        cmd = New System.Data.OleDb.OleDbCommand("SELECT * FROM AnsIds where AnsId = " & intRanAIID & " and QId = " & intquesid, con)
                        drmaxansid = cmd.ExecuteReader()
                        If Not drmaxansid.HasRows Then
                            ' Reads every Index in ascending order and keeps the last one, which
                            ' is the largest. On an empty table intmaxinx keeps its previous
                            ' value, 0 at first, so the first row gets Index 1.
                            cmd = New System.Data.OleDb.OleDbCommand("SELECT Index FROM AnsIds order by Index ", con)
                            Dim dr As System.Data.OleDb.OleDbDataReader = cmd.ExecuteReader
                            If dr.HasRows Then
                                While dr.Read
                                    intmaxinx = dr(0)
                                End While
                                dr.Close()
                            End If
                            intmaxinx = intmaxinx + 1

                            cmd = New System.Data.OleDb.OleDbCommand("INSERT INTO AnsIds ([Index],AnsId,Qid) VALUES (" & intmaxinx & "," & intRanAIID & "," & intquesid & ")", con)
                            cmd.ExecuteNonQuery()
                            intCntA = intCntA + 1

                        End If
                        drmaxansid.Close()
                    End If
                    dr_chkans.Close()

                Loop While intCntA < intMaxAnsInx

            End While

            drques.Close()
        Else
            ' Keeps each question's answers in stored order.
            procetodisp_ansinnormalorder()

        End If

    End Sub

    ''' <summary>
    ''' For each queued question, taken in Index order, inserts its answers in ascending
    ''' Answers.Index. One counter numbers AnsIds.Index across all questions: questions with 3 and 4
    ''' answers get Index 1 to 3 and then 4 to 7.
    ''' </summary>
    Private Sub procetodisp_ansinnormalorder()
        Dim cmd As System.Data.OleDb.OleDbCommand
        Dim drques, drans As System.Data.OleDb.OleDbDataReader
        cmd = New System.Data.OleDb.OleDbCommand("SELECT QId FROM QuestIds order by Index ", con)
        drques = cmd.ExecuteReader
        Dim intqid As Short
        Dim intInx As Short
        While drques.Read
            intqid = drques(0)
            cmd = New System.Data.OleDb.OleDbCommand("SELECT Index FROM Answers where QId = " & intqid & " order by Index", con)
            drans = cmd.ExecuteReader

            While drans.Read
                intInx = intInx + 1
                cmd = New System.Data.OleDb.OleDbCommand("INSERT INTO AnsIds ([Index],AnsId,Qid) VALUES (" & intInx & "," & drans(0) & "," & intqid & ")", con)
                cmd.ExecuteNonQuery()
            End While
            drans.Close()
        End While
        drques.Close()
    End Sub

    ''' <summary>
    ''' Looks up the results summary row whose FileName equals strfname, in Muser_ResultsBrief when
    ''' gblnmuser is set and otherwise in ResultsBrief, and copies its scores and result text onto
    ''' frmgrade. With no matching row, frmgrade keeps its current values.
    ''' </summary>
    Public Sub fetch_prevexamreport(ByVal strfname As String)
        Dim cmd As System.Data.OleDb.OleDbCommand
        Dim dr As System.Data.OleDb.OleDbDataReader

        If gblnmuser Then
            cmd = New System.Data.OleDb.OleDbCommand("SELECT Score,PassScore,MaxScore,Percentage,Result,FileName FROM Muser_ResultsBrief where FileName=?", con)

        Else
            cmd = New System.Data.OleDb.OleDbCommand("SELECT Score,PassScore,MaxScore,Percentage,Result,FileName FROM ResultsBrief where FileName=?", con)

        End If
        ' A null strfname is sent as an empty string.
        cmd.Parameters.AddWithValue("@FileName", If(strfname, ""))
        dr = cmd.ExecuteReader()
        If dr.HasRows Then
            dr.Read()
            frmgrade.mintMaxScore = dr("MaxScore")
            frmgrade.mintPassScore = dr("PassScore")
            frmgrade.mintScoreObt = dr("Score")

            frmgrade.mintPerObt = dr("Percentage")
            Dim intscore As Integer = dr("Percentage")
            frmgrade.lblresult.Text = dr("Result")
        End If
        dr.Close()
    End Sub

    ''' <summary>
    ''' Removes only the rows whose userstatus is yes from each of the four access-point tables, and
    ''' keeps all other rows.
    ''' </summary>
    Public Sub delete_wirelesstabledet()
        Dim cmd As System.Data.OleDb.OleDbCommand
        cmd = New System.Data.OleDb.OleDbCommand("delete * from accpoint_setup_autoconfdhcp where userstatus=yes", con)
        cmd.ExecuteNonQuery()
        cmd = New System.Data.OleDb.OleDbCommand("delete * from accpoint_setup_staticip where userstatus=yes", con)
        cmd.ExecuteNonQuery()
        cmd = New System.Data.OleDb.OleDbCommand("delete * from accpoint_wireless where userstatus=yes", con)
        cmd.ExecuteNonQuery()
        cmd = New System.Data.OleDb.OleDbCommand("delete * from accpoint_macfilter where userstatus=yes", con)
        cmd.ExecuteNonQuery()
    End Sub


End Module
