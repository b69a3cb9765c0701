''' <summary>
''' Lists saved exam results in a grid and lets the user open one in frmsavedres or send a text
''' report of it to a web endpoint. On load, the global gblnmuser chooses the data source:
''' ResultsBrief filtered by gstrsuser, or Muser_ResultsBrief filtered by gstrmuser, which adds an
''' email column and shows the send button. Opening a row copies its candidate name and id into
''' globals, sets gblncandres, shows frmsavedres and closes this form. Sending first writes a report
''' file under Reports from the database, then reads it back and posts it, with its file name and
''' the row's email, as URL-encoded form data, showing the server's reply.
''' </summary>
Public Class frmcandresults
    ''' <summary>
    ''' Email of the chosen row; set only in multi-user mode and sent as the email field of the
    ''' post.
    ''' </summary>
    Dim stremailid As String
    ''' <summary>
    ''' Report file name set by crtextfile_tosendrep and read afterwards by fetch_useremailid, so
    ''' the file must be written before this is used.
    ''' </summary>
    Dim strfname As String
    Private Sub getconn()
    End Sub
    
    Private Sub frmcandresults_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Only a UserClosing reason clears gblncandres1; other close reasons leave it unchanged.
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                gblncandres1 = False
        End Select
    End Sub

    Private Sub frmcandresults_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If gblnmuser Then
            butsendrep.Visible = True
            disp_muserdet()
        Else
            butsendrep.Visible = False
            disp_suserdet()
        End If

    End Sub

    Private Sub disp_suserdet()
        Dim strusrname As String = gstrsuser
        ' OLE DB parameters bind by position, so the single "?" takes the user name; a Nothing
        ' name becomes an empty string.
        Dim da1 As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter("SELECT Index,CandidateName FROM ResultsBrief where UserName = ? order by Index ", con)
        da1.SelectCommand.Parameters.AddWithValue("?", If(strusrname, ""))
        Dim ds As DataSet = New DataSet()
        da1.Fill(ds, "ResultsBrief")
        dgcandres.DataSource = ds.Tables("ResultsBrief")
        ' Column indexes follow the SELECT order: 0 is Index, 1 is CandidateName.
        dgcandres.Columns(0).HeaderText = "Candidate Id"
        dgcandres.Columns(0).Width = 120
        dgcandres.Columns(1).HeaderText = "Candidate Name"
        dgcandres.Columns(1).Width = 150
        dgcandres.ColumnHeadersDefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Regular)
        ' Selection colours equal the normal window colours, so selected rows look unselected.
        dgcandres.DefaultCellStyle.SelectionBackColor = Color.FromKnownColor(KnownColor.Window)
        dgcandres.DefaultCellStyle.SelectionForeColor = Color.FromKnownColor(KnownColor.ControlText)
        Dim i As Integer
        ' Runs zero times when the query returns no rows.
        For i = 0 To dgcandres.Rows.Count - 1
            dgcandres.Rows(i).DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Regular)
        Next
    End Sub

    Private Sub disp_muserdet()
        ' Unlike the single-user query there is no ORDER BY, so row order is whatever the provider
        ' returns.
        Dim da1 As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter("SELECT Index,CandidateName,Email_id FROM Muser_ResultsBrief where UserName=?", con)
        da1.SelectCommand.Parameters.AddWithValue("?", If(gstrmuser, ""))
        Dim ds As DataSet = New DataSet()
        da1.Fill(ds, "Muser_ResultsBrief")
        dgcandres.DataSource = ds.Tables("Muser_ResultsBrief")
        dgcandres.Columns(0).HeaderText = "Candidate Id"
        dgcandres.Columns(0).Width = 120
        dgcandres.Columns(1).HeaderText = "Candidate Name"
        dgcandres.Columns(1).Width = 150
        ' Column 2 exists only in this mode, which is why other methods read Cells(2) only when
        ' gblnmuser is set.
        dgcandres.Columns(2).HeaderText = "Email-Id"
        dgcandres.Columns(2).Width = 150
        dgcandres.ColumnHeadersDefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Regular)
        dgcandres.DefaultCellStyle.SelectionBackColor = Color.FromKnownColor(KnownColor.Window)
        dgcandres.DefaultCellStyle.SelectionForeColor = Color.FromKnownColor(KnownColor.ControlText)
        Dim i As Integer
        For i = 0 To dgcandres.Rows.Count - 1
            dgcandres.Rows(i).DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Regular)
        Next
    End Sub

    Private Sub butview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butview.Click
        viewreport()
    End Sub
    Private Sub viewreport()
        Dim ii, i As Integer
        Dim frmcersobj As frmsavedres
        If dgcandres.Rows.Count = 0 Then
            MsgBox("Results not found")
            Exit Sub
        End If
        ' -1 marks "no selected row found".
        i = -1

        ' The first selected row in grid order wins, e.g. with rows 1 and 3 selected, i becomes 1.
        For ii = 0 To dgcandres.Rows.Count - 1
            If dgcandres.Rows(ii).Selected = True Then
                i = ii
                Exit For
            End If
        Next
        If i = -1 Then
            MsgBox("Please select a row for view report")
            Exit Sub
        End If
        ' ii still equals i here because the loop left at the match.
        gstrcname = dgcandres.Rows(ii).Cells(1).Value
        gintcid = dgcandres.Rows(ii).Cells(0).Value
        If gblnmuser Then
            stremailid = dgcandres.Rows(ii).Cells(2).Value
        End If
        gblncandres = True
        frmcersobj = New frmsavedres
        frmcersobj.Show()
        Me.Close()
    End Sub

    Private Sub dgcandres_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgcandres.CellDoubleClick
        If dgcandres.Rows.Count = 0 Then
            MsgBox("Results not found")
            Exit Sub
        End If
        ' Uses the current row rather than the selection and does not set stremailid.
        gstrcname = dgcandres.CurrentRow.Cells(1).Value
        gintcid = dgcandres.CurrentRow.Cells(0).Value
        gblncandres = True
        Dim frmcersobj2 As New frmsavedres
        frmcersobj2.Show()
        Me.Close()
    End Sub

    Private Sub butsendrep_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butsendrep.Click
        fetch_useremailid()
    End Sub
    Private Sub fetch_useremailid()
        Dim ii, i As Integer
        If dgcandres.Rows.Count = 0 Then
            MsgBox("Results not found")
            Exit Sub
        End If
        i = -1

        For ii = 0 To dgcandres.Rows.Count - 1
            If dgcandres.Rows(ii).Selected = True Then
                i = ii
                Exit For
            End If
        Next
        If i = -1 Then
            MsgBox("Please select a row for view report")
            Exit Sub
        End If
        ' Outside multi-user mode the globals are not refreshed from the grid, so the report uses
        ' their existing values.
        If gblnmuser Then
            gstrcname = dgcandres.Rows(i).Cells(1).Value
            gintcid = dgcandres.Rows(i).Cells(0).Value
            stremailid = dgcandres.Rows(i).Cells(2).Value
        End If


        Dim strfln As String
        ' Must run before strfln is built because it sets strfname.
        crtextfile_tosendrep()

        Dim strresults As String = ""
        strfln = App_path() & "\Reports\" & strfname

        If IO.File.Exists(strfln) Then
            Dim fs As New IO.FileStream(strfln, IO.FileMode.Open, IO.FileAccess.Read)
            Dim sr As New IO.StreamReader(fs)
            ' ReadToEnd consumes the whole file on the first pass, so the body runs at most once;
            ' an empty file leaves strresults empty.
            Do While sr.Peek <> -1
                strresults = sr.ReadToEnd.ToString
            Loop
            sr.Close()
            Try
                ' This only checks that some network interface is up; failures during the request
                ' fall to the Catch.
                If Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                    Dim st As IO.Stream = Nothing
                    Dim sr1 As IO.StreamReader = Nothing
                    Dim uriadd As Uri = New Uri("http://www.reports.example/write.php")
                    Dim httpreq As Net.HttpWebRequest = Net.WebRequest.Create(uriadd)
                    Dim strreplyad As String = ""
                    strreplyad = stremailid
                    Dim strfn As String = ""
                    strfn = strfname & ".txt"
                    ' Each value is URL-encoded, so a space becomes "+", and the file name gets a
                    ' ".txt" suffix, e.g. "Ann12_rep.txt".
                    Dim senddata As String = "data=" & Net.WebUtility.UrlEncode(strresults) & "&filename=" & Net.WebUtility.UrlEncode(strfn) & "&email=" & Net.WebUtility.UrlEncode(strreplyad)
                    Dim data() As Byte = System.Text.Encoding.UTF8.GetBytes(senddata)
                    httpreq.Method = "POST"
                    httpreq.ContentType = "application/x-www-form-urlencoded"
                    st = httpreq.GetRequestStream()
                    st.Write(data, 0, data.Length)
                    st.Close()
                    Dim response As Net.WebResponse = httpreq.GetResponse()

                    st = response.GetResponseStream()
                    sr1 = New IO.StreamReader(st)
                    Dim strresult As String = sr1.ReadToEnd
                    sr1.Close()
                    st.Close()
                    ' The server's reply text is shown as is.
                    MsgBox(strresult)
                    response.Close()
                Else
                    MsgBox("You need internet to use this feature", MsgBoxStyle.Information, "No internet connection")
                End If
            Catch ex As Exception
                MsgBox("Unable to send report,please check internet connection", MsgBoxStyle.Information, "No internet connection")
            End Try
        End If
    End Sub
    Private Sub crtextfile_tosendrep()
        ' Parameters bind by position: first the candidate name, then the Index id. ExecuteReader
        ' needs con already open.
        Dim cmd As OleDb.OleDbCommand = New OleDb.OleDbCommand("SELECT CandidateName,ExamName,ExDate,ExTime,Score,PassScore,MaxScore,Percentage,Result,ExamNum FROM Muser_ResultsBrief where CandidateName=? and [Index]=?", con)
        cmd.Parameters.AddWithValue("?", If(gstrcname, ""))
        cmd.Parameters.AddWithValue("?", gintcid)
        Dim datr As OleDb.OleDbDataReader
        datr = cmd.ExecuteReader()
        ' The name is candidate name, id and "_rep", e.g. "Ann" and 12 give "Ann12_rep";
        ' GetFileName keeps only the part after the last directory separator.
        strfname = IO.Path.GetFileName(gstrcname & gintcid & "_rep")
        Dim fn As String = App_path() & "\Reports\" & strfname
        ' StreamWriter overwrites any existing file of that name.
        Dim sw As New IO.StreamWriter(fn)
        ' Only the first matching row is written; reader indexes follow the SELECT order, 0
        ' CandidateName to 9 ExamNum.
        datr.Read()
        sw.WriteLine("Candidate Name : " & datr(0) & "     Date :" & datr(2) & "    Time : " & datr(3))
        sw.WriteLine("Exam Details")
        sw.WriteLine(" Exam Title :" & datr(1))
        sw.WriteLine(" Exam Code :" & datr(9))
        sw.WriteLine(" Result :" & datr(8))
        sw.WriteLine("Score Details ")
        sw.WriteLine(" Max Score :" & datr(6))
        sw.WriteLine(" Pass Score :" & datr(5))
        sw.WriteLine(" Percentage :" & datr(7))
        sw.WriteLine(" Score obtained :" & datr(4))
        sw.Close()
        datr.Close()
    End Sub
    Private Sub butclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butclose.Click
        Me.Close()
    End Sub

End Class
