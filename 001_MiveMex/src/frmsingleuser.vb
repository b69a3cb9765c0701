' Collects the user name for a single-user session before frmmode opens. On load it builds a
' product identifier from a database product code plus the drive's volume serial number. It also
' prefills the name from a colon-separated profile file, or uses Guest when that file is absent.
' Entering records any non-guest name in Singuser_login and passes it on through gstrsuser.
' Closing by the exit button or by the user posts the product identifier and host name as a
' form-encoded request when a network is available, ignores any failure and ends the application.
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Net.NetworkInformation
Imports System.Data.OleDb

Public Class frmsingleuser

    Private Sub getconn()
    End Sub


    ''' <summary>
    ''' Returns the key before the first colon, so "Name:Ann" gives "Name"; a line with no colon
    ''' comes back whole.
    ''' </summary>
    Private Function ProcessLine(ByVal line As String) As String

        Dim parts() As String = line.Split(New [Char]() {":"c})
        Return parts(0)

    End Function
    ''' <summary>
    ''' Returns the text between the first and second colon, so "Name:Ann:X" gives "Ann"; a line
    ''' with no colon throws IndexOutOfRangeException.
    ''' </summary>
    Private Function ProcessLine1(ByVal line As String) As String

        Dim parts() As String = line.Split(New [Char]() {":"c})
        Return parts(1)

    End Function

    Private Sub frmsingleuser_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strpa As String
        Dim fileexists As Boolean
        Dim tmp As String
        Dim NofLines As Integer
        Dim temp As String, Line As String
        Dim ee As String
        Dim str As String
        getconn()

        ' GetProdID runs a query on the shared connection con, so con must already be open when
        ' the form loads.
        StrPid = Trim(GetProdID())
        str = ""
        ee = ""

        temp = ""
        getconn()


        strpa = Trim(App_path_profile() & "\Profile.txt")

        fileexists = IO.File.Exists(strpa)

        ' Without a profile file the name defaults to Guest, which butenter_Click never inserts
        ' into the database.
        If fileexists = False Then

            txtuname.Text = "Guest"
        Else

            StrPid = Trim(GetProdID())
            Dim file As FileStream

            file = New FileStream(Trim((App_path_profile() & "\Profile.txt")), FileMode.Open, FileAccess.Read)
            Dim sr As StreamReader
            sr = New StreamReader(file)
            sr.BaseStream.Seek(0, SeekOrigin.Begin)

            ' InStr does a substring test on the key, so a key such as "UserName" also matches
            ' "Name". A later matching line overwrites an earlier one.
            While sr.Peek <> -1
                Line = sr.ReadLine
                NofLines = NofLines + 1

                tmp = ProcessLine(Line)

                If InStr(tmp, "Name") <> 0 Then str = ProcessLine1(Line)
                If InStr(tmp, "Email") <> 0 Then ee = ProcessLine1(Line)

            End While
            sr.Close()

            ' If no line matched, str stays empty and the box is blank, so Enter is refused until
            ' the user types a name.
            txtuname.Text = Trim(str)

        End If

        gstrsuser = txtuname.Text

    End Sub

    ''' <summary>
    ''' Uses the Scripting.FileSystemObject COM object through late binding. An empty letter selects
    ''' the drive that holds the running executable.
    ''' </summary>
    Public Function GetDriveVolumeNumber(Optional ByVal DriveLetter As String = "") As String
        Dim vDisk As Object
        Dim sxx As Object
        Dim oDrv As Object
        sxx = CreateObject("Scripting.FileSystemObject")

        If DriveLetter <> "" Then
            oDrv = sxx.GetDrive(DriveLetter)
        Else
            oDrv = sxx.GetDrive(sxx.GetDriveName(Application.ExecutablePath))
        End If

        ' A drive that is not ready gives -1 instead of a serial number. Abs makes a negative
        ' serial positive, so -1 can only come from this branch.
        If oDrv.IsReady Then
            vDisk = Math.Abs(oDrv.SerialNumber)
        Else
            vDisk = -1
        End If
        oDrv = Nothing
        sxx = Nothing
        Return (vDisk)

    End Function

    ''' <summary>
    ''' Joins the trimmed product code from the first CodeInfo row with the volume number, so "AB12"
    ''' and serial 123456 give "AB12123456". With no rows, only the volume number (or "-1") remains.
    ''' </summary>
    Public Function GetProdID() As String
        Dim ProductCode As String
        Dim VolumeNumber As String
        Dim ProductID As String
        Dim ccommand As OleDbCommand
        Dim returnvalue As OleDbDataReader
        ProductCode = ""
        VolumeNumber = ""
        ProductID = ""

        ccommand = New OleDbCommand("SELECT Product_Code FROM CodeInfo ", con)
        returnvalue = ccommand.ExecuteReader
        If returnvalue.HasRows Then
            returnvalue.Read()
            ProductCode = returnvalue(0)


        End If
        returnvalue.Close()
        VolumeNumber = GetDriveVolumeNumber("")

        ProductID = Trim(ProductCode) + Trim(VolumeNumber)

        Return Trim(ProductID)

    End Function

    Private Sub butexit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butexit.Click

        Try
            ' The post is attempted only when some network interface is up. Any DNS or HTTP
            ' exception is swallowed by the empty Catch.
            If NetworkInterface.GetIsNetworkAvailable Then

                Dim myrequest, myget As HttpWebRequest


                Dim mynewstream As IO.Stream = Nothing
                Dim uri As Uri
                uri = New Uri("http://www.registration.example/myphp.php")

                myrequest = CType(WebRequest.Create(uri), HttpWebRequest)

                Dim srr As StreamReader

                Dim bytes() As Byte
                Dim body As String
                Dim get_response As WebResponse
                Dim stream As Stream

                Dim pd As String
                pd = (StrPid)

                Dim n As String
                Dim a As String
                Dim ip As System.Net.IPHostEntry
                n = System.Net.Dns.GetHostName()
                ' The body carries the name that DNS resolves for this machine, which can be fully
                ' qualified rather than the bare host name.
                ip = System.Net.Dns.GetHostEntry(n)
                a = ip.HostName

                ' The values are joined into the body without URL encoding.
                body = "productidvalue=" & pd & "&hname=" & a
                bytes = System.Text.Encoding.UTF8.GetBytes(body)

                myrequest.Method = "POST"
                myrequest.ContentType = "application/x-www-form-urlencoded"

                stream = myrequest.GetRequestStream
                stream.Write(bytes, 0, bytes.Length)
                stream.Close()
                get_response = myrequest.GetResponse
                stream = get_response.GetResponseStream

                srr = New StreamReader(stream)

                Dim Value As String

                Value = srr.ReadToEnd
                srr.Close()
                stream.Close()
                get_response.Close()

            End If

        Catch ex As Exception

        End Try

        ' The application ends whether the post succeeded, failed or was skipped.
        Application.Exit()
    End Sub

    Private Sub butenter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butenter.Click

        Dim str As String
        Dim ccommand As OleDbCommand
        Dim f As frmmode

        str = txtuname.Text
        ' Only a truly empty box is rejected; a name made of spaces passes because it is not
        ' trimmed.
        If txtuname.Text = "" Then
            MsgBox("User Name cannot be empty,Please enter user name")
            txtuname.Focus()
            Exit Sub
        End If

        ' Guest is skipped in any letter case. OleDb binds the ? placeholder by position, so the
        ' parameter name has no effect.
        If str.ToUpper() <> "GUEST" Then
            ccommand = New OleDbCommand("insert into Singuser_login (User_Name) values(?)", con)
            ccommand.Parameters.AddWithValue("@User_Name", str)
            ccommand.ExecuteNonQuery()
        End If

        gstrsuser = str
        f = New frmmode
        f.Show()
        ' The login form is disposed only after frmmode is shown, so the message loop keeps a
        ' visible form.
        Me.Dispose()

    End Sub

    Private Sub frmsingleuser_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Dim cancel As Boolean = e.Cancel
        ' Only a close started by the user runs the post. For other close reasons e.Cancel keeps
        ' its incoming value.
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                ' Disposal and Application.Exit are requested before the post, but the rest of
                ' this handler still runs.
                Dispose(False)
                Application.Exit()

                cancel = False

                Try
                    If NetworkInterface.GetIsNetworkAvailable Then

                        Dim myrequest, myget As HttpWebRequest


                        Dim mynewstream As IO.Stream = Nothing
                        Dim uri As Uri
                        uri = New Uri("http://www.registration.example/myphp.php")

                        myrequest = CType(WebRequest.Create(uri), HttpWebRequest)

                        Dim srr As StreamReader

                        Dim bytes() As Byte
                        Dim body As String
                        Dim get_response As WebResponse
                        Dim stream As Stream

                        Dim pd As String
                        pd = (StrPid)

                        Dim n As String
                        Dim a As String
                        Dim ip As System.Net.IPHostEntry
                        n = System.Net.Dns.GetHostName()
                        ip = System.Net.Dns.GetHostEntry(n)
                        a = ip.HostName

                        body = "productidvalue=" & pd & "&hname=" & a
                        bytes = System.Text.Encoding.UTF8.GetBytes(body)

                        myrequest.Method = "POST"
                        myrequest.ContentType = "application/x-www-form-urlencoded"

                        stream = myrequest.GetRequestStream
                        stream.Write(bytes, 0, bytes.Length)
                        stream.Close()
                        get_response = myrequest.GetResponse
                        stream = get_response.GetResponseStream

                        srr = New StreamReader(stream)

                        Dim Value As String

                        Value = srr.ReadToEnd
                        srr.Close()
                        stream.Close()
                        get_response.Close()

                    End If

                Catch ex As Exception

                End Try

        End Select

        e.Cancel = cancel

    End Sub

    Private Sub txtuname_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtuname.KeyPress
        ' Letters, digits, whitespace and control keys such as Backspace are let through. Marking
        ' any other typed key as handled stops it from reaching the box.
        If Char.IsDigit(e.KeyChar) Or Char.IsLetter(e.KeyChar) Or Char.IsControl(e.KeyChar) Or Char.IsWhiteSpace(e.KeyChar) Then
            e.Handled = False
        Else
            e.Handled = True
        End If
    End Sub
End Class
