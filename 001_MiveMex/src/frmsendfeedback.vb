Imports System.Net
Imports System.Net.NetworkInformation
Imports System.Text
Imports System.IO
Public Class frmsendfeedback

    Private Sub frmsendfeedback_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtfromadd.Text = ""
        txtbody.Text = ""
        txttoadd.Text = "question_feedback@mailhost.example"
        Dim exam_name As String
        exam_name = fetch_examname()
        txtsubject.Text = "SE - " & exam_name & " : " & gintqid
    End Sub
    Private Function fetch_examname() As String
        Dim str As String = ""
        Dim cmd As New OleDb.OleDbCommand("select ExamName from AdminConfig", con)
        Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader
        ' Only the first row is used. With no rows the subject gets an empty exam name.
        If dr.HasRows = True Then
            dr.Read()
            str = dr.Item(0)
        End If
        dr.Close()
        Return str
    End Function
    'Function to test alphanumeric string
    Public Function IsAlphaNum(ByVal sString As String) As Boolean
        ' True when any character falls outside digits, letters, ".", "@", "_" and "-". An empty
        ' string has no such character, so it passes here.
        If sString Like "*[!0-9A-Za-z.@_-]*" Then
            IsAlphaNum = False
        Else
            IsAlphaNum = True
        End If
    End Function
    'Function to validate E-mail ID
    Public Function IsValidEmail(ByVal Email As String) As Boolean
        'you can't put a period directly before the @ symbol
        'spaces aren't allowed
        'there must be at least one period after the @ symbol

        If IsAlphaNum(Email) Then
            Dim Spc As Integer                         'Integer to store position of the space
            Dim AtSym As Integer                         'Integer to store position of the @ symbol
            Dim LastAtSym As Integer                    'Integer to store position of the last @ symbol
            Dim PrdSpc As Integer                     'Integer to store position of the period directly after the @ symbol
            Dim PrdAtSym As Integer                 'Integer to store position of the period directly before the @ symbol

            IsValidEmail = True                         'set IsValidEmail to true
            Spc = InStr(1, Email, " ", vbTextCompare)   'find the position of the first space (if any)
            LastAtSym = InStrRev(Email, "@", -1, vbTextCompare)     'find the last @ symbol
            AtSym = InStr(1, Email, "@", vbTextCompare)             'find the first @ symbol

            PrdSpc = InStr(1, Email, "@.", vbTextCompare)           'Check if there is a period (.) directly after the @ symbol.
            PrdAtSym = InStr(1, Email, ".@", vbTextCompare)         'Check if there is a period (.) directly before the @ symbol.
            'Check for a period (.) and a double period (..) starting with after the @ symbol.
            Dim i, j As Integer
            i = InStr(AtSym + 2, Email, ".", vbTextCompare)
            j = InStr(AtSym + 2, Email, "..", vbTextCompare)
            ' Rejects a second @, no @ at all, no period after the domain's first character, a
            ' double period after the @, and a trailing period.
            If PrdSpc > 0 Or PrdAtSym > 0 Or LastAtSym <> AtSym Or Spc > 0 Or AtSym = 0 Or i = 0 Or j > 0 Or Microsoft.VisualBasic.Right(Email, 1) = "." Then
                IsValidEmail = False
            End If
        Else
            Return False
        End If
    End Function
    Private Sub butsend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butsend.Click
        If txtfromadd.Text = "" Then
            MsgBox("From address cannot be blank", MsgBoxStyle.Information, "Feedback")
            txtfromadd.Focus()
            Exit Sub
        End If
        If txtbody.Text = "" Then
            MsgBox("Message content cannot be blank", MsgBoxStyle.Information, "Feedback")
            txtbody.Focus()
            Exit Sub
        End If
        If IsValidEmail(txtfromadd.Text) = False Then
            MsgBox("Please check the email id", MsgBoxStyle.Exclamation, "Invalid Email id")
            txtfromadd.Focus()
            Exit Sub
        End If
        Try
            ' This only checks that some network interface is up. Unreachable servers still end up
            ' in the Catch.
            If NetworkInterface.GetIsNetworkAvailable() Then
                Dim ResponseStream As Stream = Nothing
                Dim uriAddress As Uri = New Uri("http://www.feedbackhost.example/Feedback.php")
                Dim Request As HttpWebRequest = DirectCast(WebRequest.Create(uriAddress), HttpWebRequest)
                Dim postData As String = ""
                ' Each value is percent-escaped, so an "&" or "=" typed in the message cannot
                ' split or add form fields.
                postData = "&from=" & Uri.EscapeDataString(txtfromadd.Text) & "&to=" & Uri.EscapeDataString(txttoadd.Text) & "&sub=" & Uri.EscapeDataString(txtsubject.Text) & "&body=" & Uri.EscapeDataString(txtbody.Text)
                'Encoding
                Dim byteData As Byte() = Encoding.UTF8.GetBytes(postData)
                ' Method and ContentType must be set before GetRequestStream, because headers
                ' cannot be changed once the body stream is open.
                Request.Method = "POST"
                Request.ContentType = "application/x-www-form-urlencoded"
                Using RequestStream As Stream = Request.GetRequestStream()
                    'Post the Request
                    RequestStream.Write(byteData, 0, byteData.Length)
                    ' End Using closes the request stream, which must happen before GetResponse.
                End Using
                Using response As WebResponse = Request.GetResponse()
                    'Response Stream
                    ResponseStream = response.GetResponseStream()
                    'Read the response
                    Using responseRead As StreamReader = New StreamReader(ResponseStream)
                        Dim result As String = responseRead.ReadToEnd()
                        responseRead.Close()
                        ResponseStream.Close()
                        MsgBox(result)
                    End Using
                End Using
                ' The form closes only after a reply is read. On any exception it stays open with
                ' the typed text kept.
                Me.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
            End If
        Catch ex As Exception
            MsgBox("Unable to send feedback,please check internet connection", MsgBoxStyle.Information, "No internet connection")
        End Try
    End Sub
End Class
