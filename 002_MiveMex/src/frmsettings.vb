' Lets the user choose which questions a practice exam uses, check the choice, and then hand off
' to the exam form. On load it reads the question total from AdminConfig into intTotalQuest. Four
' radio buttons then pick a source: all questions, bookmarked questions, a count plus a starting
' number, or a customised set. Each button's CheckedChanged handler fills the start box, the count
' box and the total label, and locks or unlocks the two boxes. butnext_Click runs validate_data,
' clears QuestIds and AnsIds, fetches questions from the chosen table, flags bookmarked ones and
' opens frmexam. Every query runs on the shared connection con.
Imports System.Net
Imports System.IO
Imports System.Data.OleDb

Public Class frmsettings
    ''' <summary>
    ''' Number of questions available for all-questions and count modes, read once on load from
    ''' AdminConfig; zero means none exist, and the handlers then show a start of 0.
    ''' </summary>
    Dim intTotalQuest As Int16

    Private Sub getconn()
    End Sub

    ''' <summary>
    ''' Returns to frmmode and disposes this form without saving any selections.
    ''' </summary>
    Private Sub butback_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butback.Click
        Dim frmmode1 As New frmmode
        frmmode1.Show()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Sets up the defaults: start 1, count equal to the configured total, both boxes locked, and a
    ''' 30-minute duration.
    ''' </summary>
    Private Sub frmsettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        getconn()
        txtstartfrom.Text = 1
        Dim cmdtotquest As OleDbCommand
        ' Only the first row of AdminConfig is read, and only its first column is used.
        cmdtotquest = New OleDbCommand("SELECT TrailVersionQuests FROM AdminConfig ", con)
        Dim drdtotques As OleDbDataReader
        drdtotques = cmdtotquest.ExecuteReader
        drdtotques.Read()
        ' The value is narrowed to Int16, so the configured total must fit in that range.
        intTotalQuest = drdtotques.Item(0)
        drdtotques.Close()
        lbltotalques.Text = intTotalQuest.ToString()
        txtnoofques.Text = intTotalQuest.ToString()
        ' With no questions, 0/0 is shown instead of 1/0, so validate_data's "Questions are not
        ' available" check can recognise the empty case.
        If intTotalQuest = 0 Then
            txtstartfrom.Text = 0
            txtnoofques.Text = 0
        End If
        txtnoofques.ReadOnly = True
        txtstartfrom.ReadOnly = True
        ' Checking this button raises rdoselallques_CheckedChanged, which puts the start back to 1
        ' (or 0 when there are no questions) and the count to intTotalQuest.
        rdoselallques.Checked = True
        ' 30 is also the largest duration validate_data accepts.
        txtexamduration.Text = 30
    End Sub

    ''' <summary>
    ''' Only acts when this button becomes checked, so losing the selection to another button leaves
    ''' the boxes as that button's handler sets them.
    ''' </summary>
    Private Sub rdoselallques_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoselallques.CheckedChanged
        If rdoselallques.Checked = True Then
            txtstartfrom.Text = 1
            If intTotalQuest = 0 Then txtstartfrom.Text = 0
            txtnoofques.Text = intTotalQuest
            lbltotalques.Text = intTotalQuest
            txtnoofques.ReadOnly = True
            txtstartfrom.ReadOnly = True
        End If
    End Sub

    ''' <summary>
    ''' CheckedChanged fires on both check and uncheck, so the start box is reset to 1 even when
    ''' another mode takes over.
    ''' </summary>
    Private Sub rdobookmarkques_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdobookmarkques.CheckedChanged
        txtstartfrom.Text = 1
        If rdobookmarkques.Checked = True Then
            Dim cmdtotbookmarkques As OleDbCommand
            ' The row count of BookMark becomes both the total and the count. For example, 4
            ' bookmarks give start 1 and count 4, and 0 bookmarks give start 0 and count 0.
            cmdtotbookmarkques = New OleDbCommand("SELECT Count (*) FROM BookMark", con)
            Dim drdbookmarkcount As OleDbDataReader
            drdbookmarkcount = cmdtotbookmarkques.ExecuteReader
            drdbookmarkcount.Read()
            lbltotalques.Text = drdbookmarkcount.Item(0)
            txtnoofques.Text = drdbookmarkcount.Item(0)
            If Val(lbltotalques.Text) = 0 Then
                txtstartfrom.Text = 0
            End If
            drdbookmarkcount.Close()
            txtnoofques.ReadOnly = True
            txtstartfrom.ReadOnly = True
        End If
    End Sub

    ''' <summary>
    ''' The only mode that unlocks both boxes; it resets them to the full range (start 1, count
    ''' intTotalQuest) each time it becomes checked.
    ''' </summary>
    Private Sub rdoselectnoofques_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoselectnoofques.CheckedChanged
        If rdoselectnoofques.Checked = True Then
            txtnoofques.ReadOnly = False
            txtstartfrom.ReadOnly = False
            txtnoofques.Text = intTotalQuest
            txtstartfrom.Text = 1
            lbltotalques.Text = intTotalQuest
        End If
    End Sub

    ''' <summary>
    ''' Focusing either box switches to count mode. If another mode was active, its values are
    ''' replaced by 1 and the full total before the user types.
    ''' </summary>
    Private Sub txtnoofques_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtnoofques.Enter
        If Not rdoselectnoofques.Checked = True Then
            rdoselectnoofques.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Blocks any key that is not a digit or a control key such as Backspace, and shows a warning.
    ''' Pasted text is not filtered here, so validate_data still checks the values.
    ''' </summary>
    Private Sub txtnoofques_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtnoofques.KeyPress
        If Not Char.IsDigit(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
            MsgBox("Please enter valid number ")
            Exit Sub
        End If
    End Sub

    Private Sub txtstartfrom_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtstartfrom.Enter
        If Not rdoselectnoofques.Checked = True Then
            rdoselectnoofques.Checked = True
        End If
    End Sub
    ''' <summary>
    ''' Same digit-only filter as the count box, applied to the starting number.
    ''' </summary>
    Private Sub txtstartfrom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtstartfrom.KeyPress
        If Not Char.IsDigit(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
            MsgBox("Please enter valid number ")
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Opens frmcustomizeques modally and, once it closes, counts the rows in Cust_Ques. Like the
    ''' bookmark handler, it resets the start box on uncheck too.
    ''' </summary>
    Private Sub rdocustques_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdocustques.CheckedChanged
        Dim frmcustomizeques1 As New frmcustomizeques
        Dim cmdcustqtotal As OleDbCommand
        Dim drdcuquestotal As OleDbDataReader
        txtstartfrom.Text = 1
        If rdocustques.Checked = True Then
            ' ShowDialog blocks, so the count below reflects whatever the dialog left in
            ' Cust_Ques.
            frmcustomizeques1.ShowDialog()
            txtstartfrom.ReadOnly = True
            txtnoofques.ReadOnly = True
            cmdcustqtotal = New OleDbCommand("select count(Qid) from Cust_Ques", con)
            drdcuquestotal = cmdcustqtotal.ExecuteReader()
            If drdcuquestotal.HasRows Then
                drdcuquestotal.Read()
                txtnoofques.Text = drdcuquestotal.Item(0)
                lbltotalques.Text = drdcuquestotal.Item(0)
            End If
            drdcuquestotal.Close()
        End If
        ' Runs whether the button was checked or unchecked; a zero count forces the start to 0 to
        ' match the other empty cases.
        If Val(txtnoofques.Text) = 0 Then
            txtstartfrom.Text = 0
        End If
    End Sub

    ''' <summary>
    ''' Returns False at the first blank field found. Otherwise it checks zero values, the range for
    ''' the selected mode and the duration, focusing the offending box. On success it stores the
    ''' duration in gintExamTime.
    ''' </summary>
    Private Function validate_data() As Boolean
        Dim intLen As Integer
        Dim strChar As String
        Dim strtemp As String
        Dim blnValidateData As Boolean = True
        If txtnoofques.Text = "" Then
            MsgBox("Please Enter the number of Questions", MsgBoxStyle.Information, "Exam Questions")
            blnValidateData = False
            txtnoofques.Focus()
        ElseIf txtstartfrom.Text = "" Then
            MsgBox("Please Enter the starting Question number", MsgBoxStyle.Information, "Exam Questions")
            blnValidateData = False
            txtstartfrom.Focus()
        ElseIf txtexamduration.Text = "" Then
            MsgBox("Duration of the exam cannot be blank", MsgBoxStyle.Information, "Exam Questions")
            blnValidateData = False
            txtexamduration.Focus()
        Else
            ' Zero checks are skipped when no questions are configured, and also when the label
            ' total is 0, so an empty source does not fall into these messages.
            If intTotalQuest <> 0 Then
                If txtnoofques.Text = 0 And lbltotalques.Text <> 0 Then
                    MsgBox("Number of Questions cannot be zero", MsgBoxStyle.Information, "Number of Questions")
                    blnValidateData = False
                    txtnoofques.Text = ""
                    txtnoofques.Focus()
                    Exit Function
                End If
                ' Unlike the other failures, this one does not exit, so the range and duration
                ' checks below still run and may show more messages.
                If txtstartfrom.Text = 0 And lbltotalques.Text <> 0 Then
                    MsgBox("Starting Question Number cannot be zero", MsgBoxStyle.Information)
                    blnValidateData = False
                    txtstartfrom.Text = ""
                    txtstartfrom.Focus()
                End If
            End If
            If Me.rdobookmarkques.Checked Then
                If intTotalQuest <> 0 Then
                    ' The last question used is start + count - 1, and it must not exceed the
                    ' bookmark total. For example, a total of 5, start 3 and count 4 give 6 > 5,
                    ' so the check fails.
                    If (Val(txtnoofques.Text) + (Val(txtstartfrom.Text) - 1)) > Val(lbltotalques.Text) Then
                        MsgBox("Sufficient Questions not available", MsgBoxStyle.Information, "Exam Questions")
                        blnValidateData = False
                        txtnoofques.Focus()
                        Exit Function
                    End If
                    ' 0/0 is what the bookmark handler sets when BookMark is empty.
                    If Val(txtnoofques.Text) = 0 And Val(txtstartfrom.Text) = 0 Then
                        MsgBox("BookMarked questions are not available", MsgBoxStyle.Information)
                        blnValidateData = False
                        Exit Function
                    End If
                End If
            ElseIf Me.rdoselallques.Checked Then
                ' Same range rule against intTotalQuest. For example, a total of 50, start 45 and
                ' count 10 give 54 > 50, so the check fails. No range check is done for the
                ' customised-set mode.
                If (Val(txtnoofques.Text) + Val(txtstartfrom.Text) - 1) > intTotalQuest Then
                    MsgBox("Sufficient Questions not avialable", MsgBoxStyle.Information, "Exam Questions")
                    blnValidateData = False
                    txtnoofques.Focus()
                    Exit Function
                End If
                If Val(txtnoofques.Text) = 0 And Val(txtstartfrom.Text) = 0 Then
                    MsgBox("Questions are not available", MsgBoxStyle.Information)
                    blnValidateData = False
                    Exit Function
                End If
            ElseIf rdoselectnoofques.Checked Then
                If (Val(txtnoofques.Text) + Val(txtstartfrom.Text.ToString()) - 1) > intTotalQuest Then
                    MsgBox("Sufficient Questions not available", MsgBoxStyle.Information, "Exam Questions")
                    blnValidateData = False
                    txtnoofques.Focus()
                    Exit Function
                End If
            End If
            ' Checks each character in turn: it takes the first character of strtemp, requires an
            ' ASCII code from 48 to 57 (a digit), then drops that character with Right.
            strtemp = txtexamduration.Text
            For intLen = 1 To Len(txtexamduration.Text)
                strChar = strtemp.Substring(0, 1)
                If Asc(strChar) < 48 Or Asc(strChar) > 57 Then
                    MsgBox("Please Specify the Time Properly", MsgBoxStyle.Information, "Exam TIme")
                    blnValidateData = False
                    txtexamduration.Focus()
                    Exit Function
                End If
                strtemp = Strings.Right(strtemp, (Len(strtemp) - 1))
            Next intLen
            ' After the digit check, the value must be from 1 to 30 minutes; 0 fails here.
            If CDbl(txtexamduration.Text) <= 0 Then
                MsgBox("Please Specify the Time Properly", MsgBoxStyle.Information, "Exam TIme")
                blnValidateData = False
                txtexamduration.Focus()
            ElseIf CDbl(txtexamduration.Text) > 30 Then
                MsgBox("Please Specify the Time Less than or equal to 30 Minutes", MsgBoxStyle.Information, "Exam TIme")
                blnValidateData = False
                txtexamduration.Text = ""
                txtexamduration.Focus()
            Else
                gintExamTime = CType((Me.txtexamduration.Text), Int16)
            End If
        End If
        Return blnValidateData
    End Function

    ''' <summary>
    ''' Shows a wait cursor during validation and fetching, and restores it on both the failure and
    ''' success paths.
    ''' </summary>
    Private Sub butnext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butnext.Click
        Me.Cursor = Cursors.WaitCursor
        If validate_data() = False Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        gintExamTime = CType(txtexamduration.Text, Int16)
        Dim cmdquest As OleDbCommand
        ' QuestIds and AnsIds are emptied before the fetch, so the exam sees only the rows from
        ' this run.
        cmdquest = New OleDbCommand("delete * from QuestIds", con)
        cmdquest.ExecuteNonQuery()
        Dim cmdAns As OleDbCommand
        cmdAns = New OleDbCommand("delete * from AnsIds", con)
        cmdAns.ExecuteNonQuery()
        If rdobookmarkques.Checked = True Then
            ' A CheckState converts to True when it is Checked or Indeterminate and to False when
            ' it is Unchecked. These two flags turn question and answer randomisation on or off.
            fetch_custquest("BookMark", CType(txtnoofques.Text, Int16), CType(chkrandques.CheckState, Boolean), CType(chkrandans.CheckState, Boolean))
        ElseIf rdocustques.Checked = True Then
            fetch_custquest("Cust_Ques", CType(txtnoofques.Text, Int16), CType(chkrandques.CheckState, Boolean), CType(chkrandans.CheckState, Boolean))
        Else
            ' The all-questions and count modes both read DemoQuest, and only this path passes the
            ' starting number.
            FetchQuest("DemoQuest", CType(txtnoofques.Text, Int16), CType(chkrandques.CheckState, Boolean), CType(chkrandans.CheckState, Boolean), CType(txtstartfrom.Text, Int16))
        End If
        ' Must come after the fetch: the update only touches QuestIds rows that exist, and the
        ' table was cleared above.
        procto_updatebookmarkflag()
        gintExTotQues = CType(txtnoofques.Text, Int16)
        frmexam.Show()
        Me.Cursor = Cursors.Default
        ' The form is disposed rather than hidden, so returning later creates a fresh instance
        ' that reloads its defaults.
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' For each id in the first column of BookMark, sets Bookmarked to Yes on the QuestIds row with
    ''' the same QId. Ids not present in QuestIds update nothing.
    ''' </summary>
    Private Sub procto_updatebookmarkflag()
        Dim cmdBookMarkIds As OleDbCommand
        cmdBookMarkIds = New OleDbCommand("select * from BookMark", con)
        Dim drdBookMarkIds As OleDbDataReader
        drdBookMarkIds = cmdBookMarkIds.ExecuteReader()
        While drdBookMarkIds.Read

            Dim shtBid As Int16
            shtBid = CType(drdBookMarkIds.Item(0), Int16)

            Dim strquery As String
            ' OleDb binds ? parameters by position, so the name given to AddWithValue is not used
            ' for matching.
            strquery = "update QuestIds set Bookmarked=Yes where QId=?"
            Dim cmdQuestIds As OleDbCommand
            cmdQuestIds = New OleDbCommand(strquery, con)
            cmdQuestIds.Parameters.AddWithValue("@QId", shtBid)
            cmdQuestIds.ExecuteNonQuery()
        End While
        drdBookMarkIds.Close()
    End Sub

    ''' <summary>
    ''' Before exiting, and only when a network is available, posts the product id and local host
    ''' name as form data. The response is read and discarded, any exception is ignored, and the
    ''' application exits either way.
    ''' </summary>
    Private Sub mnuexit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuexit.Click
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                Dim strUri As Uri
                strUri = New Uri("http://www.licensing.example/myphp.php")

                Dim requestPost As HttpWebRequest = CType(WebRequest.Create(strUri), HttpWebRequest)
                Dim requestStream As Stream
                Dim responseReader As StreamReader
                Dim response As WebResponse
                Dim responseStream As Stream
                Dim strProductId As String = StrPid

                Dim strhostname As String = Dns.GetHostName()
                ' Resolves the host name so its fully resolved form, rather than the bare machine
                ' name, is sent.
                Dim strip As IPHostEntry = Dns.GetHostByName(strhostname)
                Dim strname As String = strip.HostName

                ' Create the postData.
                Dim postData As String = "productidvalue=" + strProductId + "&hname=" + strname
                Dim byteData As Byte() = System.Text.Encoding.UTF8.GetBytes(postData)

                requestPost.Method = "POST"
                requestPost.ContentType = "application/x-www-form-urlencoded"

                'Obtain request stream.
                requestStream = requestPost.GetRequestStream()
                'Write urlinfo.
                requestStream.Write(byteData, 0, byteData.Length)
                requestStream.Close()

                'Open response stream.
                response = requestPost.GetResponse()
                responseStream = response.GetResponseStream()
                responseReader = New StreamReader(responseStream)
                'Get response.
                Dim readstream As String = responseReader.ReadToEnd()
                responseReader.Close()
                responseStream.Close()
                response.Close()
            End If
        Catch ex As Exception

        End Try
        ' Outside the Try, so the exit happens even when the post fails.
        Application.Exit()
    End Sub

    ''' <summary>
    ''' Only a user close (for example, the window's close button) goes back to frmmode. Other close
    ''' reasons, such as Application.Exit from the menu, just close.
    ''' </summary>
    Private Sub frmsettings_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The incoming Cancel value is put back unchanged, so the close is never cancelled here.
        Dim cancel As Boolean = e.Cancel
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                Dim frmmode1 As New frmmode
                frmmode1.Show()
                Me.Dispose()
        End Select
        e.Cancel = cancel
    End Sub

    ''' <summary>
    ''' The help file is expected beside the executable; this item opens its table of contents.
    ''' </summary>
    Private Sub mnucont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnucont.Click
        Dim HelpFilePath As String = My.Application.Info.DirectoryPath & "\Examsim.chm"
        System.Windows.Forms.Help.ShowHelp(Me.ParentForm, HelpFilePath, HelpNavigator.TableOfContents)
    End Sub

    ''' <summary>
    ''' Opens a named topic page inside the same help file.
    ''' </summary>
    Private Sub mnudiscl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnudiscl.Click
        Dim HelpFilePath As String = My.Application.Info.DirectoryPath & "\Examsim.chm"
        System.Windows.Forms.Help.ShowHelp(Me.ParentForm, HelpFilePath, HelpNavigator.Topic, "software_license_agreement.htm")
    End Sub

    Private Sub mnureg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnureg.Click
        Dim HelpFilePath As String = My.Application.Info.DirectoryPath & "\Examsim.chm"
        System.Windows.Forms.Help.ShowHelp(Me.ParentForm, HelpFilePath, HelpNavigator.Topic, "user_registration.htm")
    End Sub

    Private Sub mnuabout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuabout.Click
        Dim frmabout1 As New frmabout
        frmabout1.ShowDialog()
    End Sub

    ''' <summary>
    ''' Same digit filter as the question boxes but without a message; validate_data still checks
    ''' the content and the 1 to 30 range.
    ''' </summary>
    Private Sub txtexamduration_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtexamduration.KeyPress
        If Not Char.IsDigit(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
            Exit Sub
        End If
    End Sub
End Class
