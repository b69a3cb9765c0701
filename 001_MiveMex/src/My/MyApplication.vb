' Handles any unhandled exception in the application by gathering host and OS details, appending a
' formatted report to a log file under the common application data folder, and then asking the
' user whether to send it. The same report text is built twice: once written line by line to the
' log, once kept as one string that SendErrorReport posts as a form field. SendErrorReport returns
' False when no network is available, and otherwise returns True after reading the server
' response. Failures in the request surface as exceptions, which the handler catches.
Imports System.IO
Imports System.Management
Imports System.Net
Imports System.Text
Imports Microsoft.VisualBasic.ApplicationServices

Namespace My
    Partial Friend Class MyApplication
        Private Sub MyApplication_UnhandledException(sender As Object, e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
            Dim exc As Exception = e.Exception
            Dim sLogFile As String = System.Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\MiveMexs.com\ITESetup\ITELogFile.log"

            'Get computer name
            Dim sLocalHostName As String = Dns.GetHostName
            ' The host name comes from resolving the local name through DNS, so it may be a fully
            ' qualified name rather than the bare machine name.
            Dim IPEntry As System.Net.IPHostEntry = System.Net.Dns.GetHostEntry(sLocalHostName)
            Dim sHostName As String = IPEntry.HostName

            'Get computer information
            Dim sOSinfo As String = ""
            Dim sOSbits As String = ""
            Dim strQuery As String = "SELECT * FROM Win32_OperatingSystem"
            Dim strQuery1 As String = "SELECT * FROM Win32_Processor"
            Dim mgntQuery As New ManagementObjectSearcher(strQuery)
            Dim mgntQuery1 As New ManagementObjectSearcher(strQuery1)

            ' Each loop keeps only the last object it enumerates, so on a machine with several
            ' processors sOSbits reflects the last one. The OS string has the form "Version SP
            ' Major.Minor".
            For Each obj As ManagementObject In mgntQuery.Get()
                sOSinfo = obj.Properties.Item("Version").Value.ToString + " SP " + obj.Properties.Item("ServicePackMajorVersion").Value.ToString + "." + obj.Properties.Item("ServicePackMinorVersion").Value.ToString
            Next

            For Each obj As ManagementObject In mgntQuery1.Get()
                sOSbits = obj.Properties.Item("AddressWidth").Value.ToString & "-bit"
            Next


            Dim sError As String = ""
            sError = "Title: " & exc.Message & vbCrLf & "Source: " & exc.Source & vbCrLf & "StackTrace: " & exc.StackTrace & vbCrLf & "Date/Time: " & DateTime.Now.ToString() & vbCrLf & "Host Name: " & sHostName & vbCrLf & "OS Version: " & sOSinfo & vbCrLf & "OS bits: " & sOSbits & vbCrLf & "Product Name : SE: " & System.Windows.Forms.Application.ProductName & vbCrLf & "Product Version : " & System.Windows.Forms.Application.ProductVersion & vbCrLf & "================================================" & vbCrLf

            ' FileMode.Append creates the log file if it is absent, but not its folder. The Using
            ' block disposes the writer even if a write throws.
            Dim sw As StreamWriter = New StreamWriter(File.Open(sLogFile, FileMode.Append))

            Using sw
                sw.Write("Title: " & exc.Message & vbCrLf)
                sw.Write("Source: " & exc.Source & vbCrLf)
                sw.Write("StackTrace: " & exc.StackTrace & vbCrLf)
                sw.Write("Date/Time: " & DateTime.Now.ToString() & vbCrLf)
                sw.Write("Host Name: " & sHostName & vbCrLf)
                sw.Write("OS Version: " & sOSinfo & vbCrLf)
                sw.Write("OS bits: " & sOSbits & vbCrLf)
                sw.Write("Product Name : SE: " & System.Windows.Forms.Application.ProductName & vbCrLf)
                sw.Write("Product Version : " & System.Windows.Forms.Application.ProductVersion & vbCrLf)
                sw.Write("================================================" & vbCrLf)
                sw.Close()
            End Using

            ' MessageBox.Show returns a DialogResult, which is stored as an Integer here and
            ' compared back against the enum values.
            Dim result As Integer = MessageBox.Show("An unexcpected error occured. Application will be terminated. Do you want to send report?", "Report Error", MessageBoxButtons.YesNo)

            ' Choosing No ends the process at once through End, which skips the normal shutdown
            ' events.
            If result = DialogResult.No Then
                End
            ElseIf result = DialogResult.Yes Then
                Dim sLogData = File.ReadAllText(sLogFile)
                Dim data As String = sError
                Try
                    ' Exceptions from building, sending or reading the HTTP request are caught
                    ' below. Only a missing network leads to the no-connection message.
                    If SendErrorReport(data) Then
                        MsgBox("Report Sent.", , "Send Error Report")
                    Else
                        MsgBox("Internet connection was not Found", , "No Internet Connection")
                    End If
                Catch ex As Exception
                    MsgBox("Report could not be sent.", , "Send Error Report")
                End Try
            End If
        End Sub

        Function SendErrorReport(ByVal data As String) As Boolean
            If Not System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable Then
                Return False
            End If

            Dim uriString As String = "http://www.errorreports.example/SendLogFile.php"
            Dim uri As New System.Uri(uriString)
            ' Ampersands are replaced before URL encoding, and the whole report travels in a
            ' single log field. For example, "a&b" becomes log=a%23b.
            data = "log=" + WebUtility.UrlEncode(data.Replace("&", "#"))

            'Parse data to UTF8 code.
            Dim byteData As Byte() = Encoding.UTF8.GetBytes(data)
            Dim reader As StreamReader
            Dim postStream As Stream = Nothing 
            Dim request As HttpWebRequest = DirectCast(WebRequest.Create(uri), HttpWebRequest)

            'Assign the method and content type.
            request.Method = "POST"
            request.ContentType = "application/x-www-form-urlencoded"

            'Write the data.
            postStream = request.GetRequestStream()
            postStream.Write(byteData, 0, byteData.Length)
            postStream.Close()

            'Get the response.
            Dim response As WebResponse = request.GetResponse()
            postStream = response.GetResponseStream()
            reader = New StreamReader(postStream)
            ' The response body is read but never inspected, so getting a response at all counts
            ' as success.
            Dim responseFromServer As String = reader.ReadToEnd

            ' Clean up the streams.
            reader.Close()
            postStream.Close()
            response.Close()

            Return True
        End Function

    End Class

End Namespace
