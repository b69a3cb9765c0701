' Runs the activation screen for a desktop exam simulator. The user picks demo, full or purchase,
' and the form then launches the matching executable, checks an existing pass file, or validates a
' 32-character activation key. GetProdID builds a machine ID from a product code in a Jet
' database, the volume serial and a disk-serial suffix. GetPID returns only the product code, and
' that is what RegistrationClass receives for key checks. A valid key makes RegistrationClass
' write a pass file under the shared data folder. From then on, the presence of that file sends
' the form to the IsMainValid check instead of key entry.
Imports clsRegistration
Imports System.IO
Imports System.Net
Imports System.Net.NetworkInformation
Imports System.Data.OleDb
Imports System.Management

Public Class frmReg

    ''' <summary>
    ''' Returns the executable's folder with a trailing backslash, so callers append relative names
    ''' such as the simulator subfolder directly.
    ''' </summary>
    Public Function App_Path() As String
        App_Path = My.Application.Info.DirectoryPath
        App_Path += "\"

    End Function
    ''' <summary>
    ''' Per-machine data folder shared by all users; the database, the downloaded key XML and the
    ''' pass-file folder all sit beneath it. It has no trailing backslash, so every caller adds one.
    ''' </summary>
    Private Function App_path1()

        Return Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) + "\CalsaTo.com\ITESetup\200-125(CCNA)"

    End Function
    ''' <summary>
    ''' Reads the product code for the product row, keeping the last row if several match and an
    ''' empty string if none do; the result is trimmed. RegistrationClass receives this value,
    ''' unlike GetProdID, which also adds hardware numbers.
    ''' </summary>
    Public Function GetPID() As String
        Dim prodcode As String
        prodcode = ""
        Dim retvolnum As String
        retvolnum = ""
        Dim lasthddnum As String
        lasthddnum = ""
        Dim con As OleDbConnection
        con = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & App_path1() & "\ProductInfo.mdb;Persist Security Info=True;Jet OLEDB:Database Password=<db-password>")
        con.Open()

        Dim strSQL1 As String
        strSQL1 = "Select Product_Code from CodeInfo where product_Name ='EXAMSIM'"
        Dim cmd1 As OleDbCommand = New OleDbCommand(strSQL1, con)
        Dim reader1 As OleDbDataReader = cmd1.ExecuteReader
        While reader1.Read
            prodcode = reader1.Item(0)
        End While
        con.Close()

        Return Trim(prodcode)
    End Function

    ''' <summary>
    ''' Builds the machine-specific ID that is shown to the user and used to name the key file:
    ''' product code, then volume serial, then the disk-serial suffix, with spaces removed. For
    ''' example, code "AB12", volume 305419896 and suffix "5678" give "AB123054198965678".
    ''' </summary>
    Public Function GetProdID() As String
        Dim prodcode As String
        prodcode = ""
        Dim retvolnum As String
        retvolnum = ""
        Dim lasthddnum As String
        lasthddnum = ""
        Dim tid As String
        tid = ""
        Dim con As OleDbConnection
        con = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & App_path1() & "\ProductInfo.mdb;Persist Security Info=True;Jet OLEDB:Database Password=<db-password>")
        con.Open()

        Dim strSQL1 As String
        strSQL1 = "Select Product_Code from CodeInfo where product_Name ='EXAMSIM'"
        Dim cmd1 As OleDbCommand = New OleDbCommand(strSQL1, con)
        Dim reader1 As OleDbDataReader = cmd1.ExecuteReader
        While reader1.Read
            prodcode = reader1.Item(0)
        End While
        con.Close()

        ' An empty drive letter makes GetDriveVolumeNumber use the drive that holds the running
        ' executable.
        retvolnum = GetDriveVolumeNumber("")

        lasthddnum = GetHDD("Win32_DiskDrive", "SerialNumber")

        tid = Trim(prodcode) & Trim(retvolnum) & RemoveAllSpaces(lasthddnum)
        Return RemoveAllSpaces(tid)

    End Function
    ''' <summary>
    ''' Returns the last four characters of a disk serial number read through WMI. It first tries
    ''' the given class and property, taking the first instance whose value converts to text. A
    ''' missing value raises an exception inside the Try, and the loop moves on to the next
    ''' instance.
    ''' </summary>
    Private Function GetHDD(ByVal wmiclass As String, ByVal wmiproperty As String) As String
        Dim strHDD As String
        Dim strHDDt1 As String
        Dim strTemp As String
        strHDD = ""
        strHDDt1 = ""
        strTemp = ""
        ' get all instances of a given wmi class
        Dim mc As New ManagementClass(wmiclass)
        Dim moc As ManagementObjectCollection = mc.GetInstances()
        Dim info As ManagementObject

        ' strHDD stays empty for the whole loop, so the test never skips an instance; Exit For
        ' stops at the first value that converts.
        For Each info In moc
            ' get the property value
            If (strHDD = "") Then
                Try
                    strHDDt1 = info(wmiproperty).ToString
                    Exit For
                Catch er As Exception
                End Try
            End If
        Next

        ' If the serial number is not found on the desired first category, then move to the second alternative
        If (strHDDt1 = "") Then
            ' get all instances of the physical media class
            Dim mc2 As New ManagementClass("win32_physicalmedia")
            ' This is the same first-readable-instance search, run on the physical media class. If
            ' nothing there is readable, the fixed text "AAAA" is returned, so the ID still gets
            ' four characters at this position.
            Dim moc2 As ManagementObjectCollection = mc2.GetInstances()
            Dim media As ManagementObject

            For Each media In moc2
                ' get the property value
                Try
                    strTemp = media("SerialNumber").ToString
                    Exit For
                Catch ex As Exception
                End Try
            Next
            If (strTemp = "") Then
                strHDD = "AAAA"
                Return strHDD
            Else
                ' Example: a serial ending in "...K123456" yields "3456".
                strHDD = strTemp.Substring(strTemp.Length - 4)
                Return strHDD
            End If
        End If

        ' use right most 4 characters
        strHDD = strHDDt1.Substring(strHDDt1.Length - 4)
        Return strHDD

    End Function


    ''' <summary>
    ''' Reads a drive's volume serial through the scripting FileSystemObject, using late binding.
    ''' Abs turns a negative serial into its magnitude, e.g. -123456 becomes 123456, and the number
    ''' is returned as text. A drive that is not ready gives "-1".
    ''' </summary>
    Public Function GetDriveVolumeNumber(Optional ByVal DriveLetter As String = "") As String
        Dim dv, fs As Object
        'volume information
        fs = CreateObject("Scripting.FileSystemObject")
        If DriveLetter = "" Then
            ' GetDriveName reduces the executable path to its drive, such as "C:" for a path under
            ' C:\.
            dv = fs.GetDrive(fs.GetDriveName((Application.ExecutablePath)))
        Else
            dv = fs.GetDrive(DriveLetter)
        End If
        If dv.IsReady Then
            GetDriveVolumeNumber = Math.Abs(dv.SerialNumber)
        Else
            GetDriveVolumeNumber = -1
        End If
        dv = Nothing
        fs = Nothing
    End Function
    ''' <summary>
    ''' Appends text to a file in the system default encoding, creating the file if needed; the
    ''' return value is always 0.
    ''' </summary>
    Public Function writefile(ByVal filename As String, ByVal contents As String)


        Dim fw As Boolean
        fw = True
        'fw - true for append mode false for overwrite mode 
        Dim sw As New System.IO.StreamWriter(filename, fw, System.Text.Encoding.Default)

        sw.Write(contents)
        sw.Close()
        Return 0
    End Function
    ''' <summary>
    ''' Same as writefile but replaces any existing content; processHtml uses it to produce the
    ''' filled activation page.
    ''' </summary>
    Public Function writefile1(ByVal filename As String, ByVal contents As String)

        Dim fw As Boolean
        fw = False
        'fw - true for append mode false for overwrite mode 
        Dim sw As New System.IO.StreamWriter(filename, fw, System.Text.Encoding.Default)
        sw.Write(contents)
        sw.Close()
        Return 0
    End Function
    ''' <summary>
    ''' Strips only ordinary space characters; tabs and other whitespace stay in place.
    ''' </summary>
    Public Function RemoveAllSpaces(ByVal InputString As String) As String
        Dim ReturnString As String
        ReturnString = Replace(InputString, " ", Nothing)
        Return ReturnString
    End Function


    ''' <summary>
    ''' Downloads a URL into a local file and reports success. Any exception, including an HTTP
    ''' error status raised by GetResponse, returns False. cmdActivate_Click treats False as the key
    ''' not being available online.
    ''' </summary>
    Public Function GetFile(ByVal filename As String, ByVal newFile As String) As Boolean
        'filename - the source url of the file
        'newFile - the local path of the file
        Dim receive As Integer
        Dim myHttpWebRequest As HttpWebRequest
        ' Create a new 'HttpWebRequest' object for the specified URL.
        myHttpWebRequest = CType(HttpWebRequest.Create(filename), HttpWebRequest)
        Try
            ' get a Stream object from the response.
            Dim myHttpWebResponse As HttpWebResponse = CType(myHttpWebRequest.GetResponse(), HttpWebResponse)
            Dim myStreamRead As Stream = myHttpWebResponse.GetResponseStream()
            ' Create a 'Byte' object for store the stream of file. 
            Dim arrayMyByte(1000000) As Byte
            Dim len As Integer = arrayMyByte.Length
            Dim numByte As Integer = 0
            While (len > 0)
                ' Each Read may return fewer bytes than requested, so offset and remaining length
                ' both move by the amount received. For example, receiving 4096 of 1,000,001
                ' leaves 995,905 to fill, starting at offset 4096.
                receive = myStreamRead.Read(arrayMyByte, numByte, len)
                If (receive = 0) Then
                    Exit While
                End If
                numByte = numByte + receive
                len = len - receive
            End While

            'Create a file stream to save the file to the local disk.  
            Dim myFileStream As New FileStream(newFile, FileMode.OpenOrCreate, FileAccess.Write)
            myFileStream.Write(arrayMyByte, 0, numByte)
            ' Close up the stream reader  object and stream writer object. 
            myStreamRead.Close()
            myFileStream.Close()
            Return True
        Catch ex As Exception
            GetFile = False
            Return False
        End Try
    End Function

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Application.Exit()


    End Sub
    ''' <summary>
    ''' Blocks the UI thread until the started program exits, which is why callers hide the form
    ''' first and show it again afterwards. A start failure is reported in a message box instead of
    ''' being thrown.
    ''' </summary>
    Public Sub ShellandWait(ByVal ProcessPath As String)
        'Shell and wait until the process returns
        Try
            Dim myProcess As New Process

            ' GetFullPath gives Mono (MONO_IOMAP=all) the path with "/", so the started program gets its own folder.
            myProcess.StartInfo.FileName = Path.GetFullPath(ProcessPath)
            myProcess.Start()

            myProcess.WaitForExit()
            myProcess.Close()

        Catch
            MessageBox.Show("Could not start process " & ProcessPath, "Error")
        End Try

    End Sub

    ''' <summary>
    ''' Acts on the selected option. Demo launches the demo executable. Full either rechecks an
    ''' existing pass file with IsMainValid or, when there is none, validates the typed key with
    ''' IsKeyValid, writes the pass file and launches the full version. Purchase is handled in its
    ''' own CheckedChanged event.
    ''' </summary>
    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click


        If optDemo.Checked = True Then

            MsgBox("Launching the demo version", 64, "Launch Demo Version")

            Me.Hide()

            ShellandWait(App_Path() & "ExamSim\CCNAExamSim-Demo.exe")
            Me.Show()

        End If

        If optFull.Checked = True Then
            'Phase 8
            If (File.Exists(App_path1() & "\ExamSim\user\PassFile.enc") = True) Then

                Dim objuse As New RegistrationClass
                Dim PIDS As String

                Dim apath As String
                Dim passf As String
                Dim WriteRes As Boolean
                PIDS = GetPID()
                apath = My.Application.Info.DirectoryPath
                passf = App_path1() & "\ExamSim"

                ' The last argument is the first character of the install path, i.e. its drive
                ' letter, such as "C" for a folder on C:.
                WriteRes = objuse.IsMainValid(PIDS, passf, apath.Substring(0, 1))

                If WriteRes = True Then

                    MsgBox("Launching the full version", 0, "Launch Full Version")


                    Me.Hide()
                    ShellandWait((App_Path() & "ExamSim\CCNA-ExamSimulator.exe"))

                    Me.Show()
                Else

                    MsgBox("Key file error.Please contact support for assistance.", 16, "Key File Error")



                End If
            Else

                ' Phase 5
                'Add Check for activation first03/04/07
                If (TextBox1.Text = "" Or TextBox2.Text = "" Or TextBox3.Text = "" Or TextBox4.Text = "") Then
                    ' All four boxes must be non-empty; length and content are left to IsKeyValid.
                    MsgBox("Please enter the Activation Key", 0, "Enter the Key")

                    Exit Sub
                Else


                    Dim key As String
                    ' The four groups are joined in order, e.g. "ABCD1234" followed by three more
                    ' eight-character groups, into one key. Any spaces typed inside are dropped.
                    key = RemoveAllSpaces(Trim(TextBox1.Text & TextBox2.Text & TextBox3.Text & TextBox4.Text))

                    Dim objuse As New RegistrationClass
                    Dim PIDS As String

                    Dim apath As String
                    Dim passf As String
                    Dim WriteRes As Boolean
                    PIDS = GetPID()
                    apath = My.Application.Info.DirectoryPath
                    passf = App_path1() & "\ExamSim"

                    WriteRes = objuse.IsKeyValid(key, PIDS, apath.Substring(0, 1))


                    If WriteRes = True Then
                        MsgBox("Activation Key is valid.Launching the full version", 0, "Launch full version")

                        ' A second RegistrationClass instance records the activation. The pass
                        ' file it writes is what sends later runs into the IsMainValid branch.
                        Dim objpass As New RegistrationClass
                        Dim pass As Boolean
                        PIDS = GetPID()
                        apath = My.Application.Info.DirectoryPath
                        passf = App_path1() & "\ExamSim"
                        pass = objpass.WritePassFile(PIDS, passf, apath.Substring(0, 1))

                        'write the Pass file

                        If WriteRes = True Then
                            Me.Hide()
                            ShellandWait((App_Path() & "ExamSim\CCNA-ExamSimulator.exe"))
                            Me.Show()
                            ' After the full version closes, the form resets to demo with
                            ' activation controls disabled, which mirrors the state Load sets when
                            ' a pass file exists.
                            txtProduct.Text = ""
                            TextBox1.Text = ""
                            TextBox2.Text = ""
                            TextBox3.Text = ""
                            TextBox4.Text = ""
                            optDemo.Checked = True
                            cmdNext.Text = "Next"
                            cmdActivate.Enabled = False
                            optPurchase.Enabled = False
                            SelRegInfo.Enabled = False
                            lblActKey.Enabled = False
                            lblProduct.Enabled = False

                            TextBox1.Enabled = False
                            TextBox2.Enabled = False
                            TextBox3.Enabled = False
                            TextBox4.Enabled = False

                        Else

                            MsgBox("pass file not written", 0, "pass file error")


                        End If


                    Else
                        MsgBox("Please check the Activation Key", 0, "Activation key Error")

                        ' Focus returns to the first group so the user can retype the key.
                        TextBox1.Focus()
                        Exit Sub

                    End If

                End If


            End If

        End If


    End Sub

    ''' <summary>
    ''' Starts on the demo option. If a pass file already exists, key entry, activation and purchase
    ''' are disabled; otherwise the Activate button is enabled.
    ''' </summary>
    Private Sub frmReg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim con As OleDbConnection
        con = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & App_path1() & "\ProductInfo.mdb;Persist Security Info=True;Jet OLEDB:Database Password=<db-password>")
        con.Open()

        optDemo.Checked = True


        If File.Exists(App_path1() & "\ExamSim\user\PassFile.enc") = True Then
            cmdActivate.Enabled = False
            SelRegInfo.Enabled = False
            Label1.Enabled = False
            lblActKey.Enabled = False
            lblProduct.Enabled = False

            TextBox1.Enabled = False
            TextBox2.Enabled = False
            TextBox3.Enabled = False
            TextBox4.Enabled = False
            txtProduct.Enabled = False
            cmdNext.Text = "Next"

            optPurchase.Enabled = False

            txtProduct.Text = ""

        Else

            cmdActivate.Enabled = True

        End If

    End Sub

    ''' <summary>
    ''' True only for an authenticated user in the Administrators role; any other path ends without
    ''' Return and yields the default False.
    ''' </summary>
    Public Function isAdministrator() As Boolean

        If My.User.IsAuthenticated Then
            If My.User.IsInRole("Administrators") Then
                Return True

            End If
        End If
    End Function

    ''' <summary>
    ''' Fills the online activation template. The productid input's value=0 becomes the machine ID,
    ''' and the nameofhost input's value=0 becomes the DNS host name. The page is written only when
    ''' both markers are found, and the function returns True either way.
    ''' </summary>
    Public Function processHtml(ByVal strTxt As String) As Boolean
        Dim strInput As String
        Dim strTemp As String
        Dim strOutput As String
        Dim strsearch As String
        Dim strreplace As String
        Dim strsearch1 As String
        Dim strreplace1 As String
        Dim hn As String
        Dim hostname As String
        Dim prodid As String
        hn = System.Net.Dns.GetHostName()
        'get the host entry
        Dim ipE As System.Net.IPHostEntry = System.Net.Dns.GetHostByName(hn)
        hostname = ipE.HostName
        prodid = GetProdID.ToString
        ' Bare line feeds become CR LF before the search.
        strInput = Replace(strTxt, Chr(10), vbCrLf)
        ' The marker must match exactly, including quotes and the size="30" attribute, so any
        ' spacing or quoting difference in the template leaves the page unwritten.
        strsearch = Chr(34) & "productid" & Chr(34) & " value=0" & " size=" & Chr(34) & "30" & Chr(34)
        If (InStr(strInput, strsearch)) Then
            strreplace = Chr(34) & "productid" & Chr(34) & " value=" & prodid & " size=" & Chr(34) & "30" & Chr(34)
            strTemp = Replace(strInput, strsearch, strreplace)

            strsearch1 = Chr(34) & "nameofhost" & Chr(34) & " value=0"
            If (InStr(strTemp, strsearch1)) Then
                strreplace1 = Chr(34) & "nameofhost" & Chr(34) & " value=" & hostname
                strOutput = Replace(strTemp, strsearch1, strreplace1)
                writefile1(App_Path() & "\OnlineActivation.html", strOutput)

            End If


        End If

        Return True
    End Function

    ''' <summary>
    ''' Online activation. The machine ID names a key XML on a remote server. If that file
    ''' downloads, the key inside is checked with IsKeyValid, and a valid key writes the pass file
    ''' and launches the full version. A failed download opens the filled activation page in
    ''' frmEmail. No network, or a rejected key, offers manual activation through frmPrint.
    ''' </summary>
    Private Sub cmdActivate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdActivate.Click
        Dim localFile As String
        Dim PID As String
        PID = GetProdID()

        ' The local copy of the key file uses the same machine-ID name, placed in the shared data
        ' folder.
        localFile = App_path1() & "\" & PID & ".xml"
        Dim remoteFile As String
        Dim pidkey As String

        remoteFile = "http://www.dalnofen.com/KeysNew/" & PID & ".xml"

        If NetworkInterface.GetIsNetworkAvailable Then
            'Phase 4
            If GetFile(remoteFile, localFile) = True Then
                Dim xmlDoc As New System.Xml.XmlDocument
                Dim xmlListNode As System.Xml.XmlNodeList
                Dim xmlItemNode As System.Xml.XmlNode

                Dim key As String = ""
                ' With no resolver set, Load fetches no external DTDs or entities referenced by
                ' the downloaded file.
                xmlDoc.XmlResolver = Nothing
                xmlDoc.Load(localFile)
                xmlListNode = xmlDoc.SelectNodes("/Order")
                For Each xmlItemNode In xmlListNode
                    ' The key is the inner text of the third child of the root Order element. If
                    ' the root is not Order, the loop never runs and the key stays empty.
                    key = xmlItemNode.ChildNodes.Item(2).InnerText()
                Next

                pidkey = RemoveAllSpaces(key)
                ' The downloaded copy is deleted as soon as the key is read, before validation.
                Kill(localFile)
                Dim objkey As New RegistrationClass
                Dim WriteRes As Boolean
                Dim PIDS As String
                Dim apath As String
                Dim passf As String


                PIDS = GetPID()
                apath = My.Application.Info.DirectoryPath
                passf = App_path1() & "\ExamSim"

                ' The downloaded key is checked against the database product code and the install
                ' drive letter, the same way a typed key is in cmdNext_Click.
                WriteRes = objkey.IsKeyValid(pidkey, PIDS, apath.Substring(0, 1))
                'write the Pass file

                If WriteRes = True Then

                    MsgBox("You have already requested for the key.Launching the full version", 64, "Launch full version")

                    Dim objpass As New RegistrationClass
                    Dim pass As Boolean
                    PIDS = GetPID()
                    apath = My.Application.Info.DirectoryPath
                    passf = App_path1() & "\ExamSim"
                    pass = objpass.WritePassFile(PIDS, passf, apath.Substring(0, 1))


                    If WriteRes = True Then
                        Me.Hide()
                        ShellandWait((App_Path() & "ExamSim\CCNA-ExamSimulator.exe"))

                        Me.Show()
                        txtProduct.Text = ""
                        TextBox1.Text = ""
                        TextBox2.Text = ""
                        TextBox3.Text = ""
                        TextBox4.Text = ""
                        optDemo.Checked = True
                        cmdNext.Text = "Next"
                        cmdActivate.Enabled = False
                        optPurchase.Enabled = False
                        SelRegInfo.Enabled = False
                        lblActKey.Enabled = False
                        lblProduct.Enabled = False

                        TextBox1.Enabled = False
                        TextBox2.Enabled = False
                        TextBox3.Enabled = False
                        TextBox4.Enabled = False


                    Else
                        If MsgBox("Error in writing activation key.", 4, "Activation Key Error") = vbYes Then Exit Sub

                    End If
                    'launch the full version
                Else
                    ' MsgBox style 4 shows Yes and No buttons. Yes passes the machine ID to the
                    ' manual activation form and hides this one.
                    If MsgBox("Activation key Error contact support for assistance.Would you like to do manual activation now?", 4, "Activation Key Error") = vbYes Then
                        frmPrint.lblPid.Text = PID.ToString
                        frmPrint.Show()
                        Me.Hide()
                    Else
                        Exit Sub
                    End If
                End If

            Else
                Dim strentire As String

                ' Reached when the key file could not be downloaded. The local page is read,
                ' filled with the ID and host by processHtml, and then shown in the email form's
                ' browser.
                Dim sr As StreamReader = System.IO.File.OpenText(App_Path() & "OnlineActivation.html")
                strentire = sr.ReadToEnd
                sr.Close()
                processHtml(strentire)
                frmEmail.Show()

                frmEmail.WebBrowser1.Navigate(App_Path() & "OnlineActivation.html")
                Me.Hide()

            End If
        Else

            ' Without any network interface available, only manual activation is offered;
            ' declining leaves the form unchanged.
            If MsgBox("you need internet connection to use this option.Would you like to do manual activation now?", 4, "No Internet Connection") = vbYes Then
                frmPrint.lblPid.Text = PID.ToString
                frmPrint.Show()
                Me.Hide()

            Else
                Exit Sub
            End If




        End If



    End Sub

	''' <summary>
	''' Selecting Full launches straight away when an existing pass file passes IsMainValid.
	''' Otherwise it prepares key entry: it enables the four boxes, shows the machine ID for the
	''' user to quote, and relabels Next as Submit so cmdNext_Click takes the key path.
	''' </summary>
	Private Sub optFull_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optFull.CheckedChanged

		If optFull.Checked = True Then

			'Check for aleady existing activation key
			'Phase 6
			If (File.Exists(App_path1() & "\ExamSim\user\PassFile.enc") = True) Then
				Dim prodis As String
				prodis = GetProdID.ToString

				Dim prodin As String

				prodin = prodis
				Dim objuse As New RegistrationClass
				Dim PIDS As String

				Dim apath As String
				Dim passf As String
				Dim WriteRes As Boolean
				PIDS = GetPID()
				apath = My.Application.Info.DirectoryPath
				passf = App_path1() & "\ExamSim"

				WriteRes = objuse.IsMainValid(PIDS, passf, apath.Substring(0, 1))
				'no changes reqired the software is already validated
				If WriteRes = True Then
					MsgBox("Launching the full version", 64, "Launching Full Version")
					Me.Hide()
					ShellandWait((App_Path() & "ExamSim\CCNA-ExamSimulator.exe"))
					Me.Show()
					'clear the fields
					txtProduct.Text = ""
					TextBox1.Text = ""
					TextBox2.Text = ""
					TextBox3.Text = ""
					TextBox4.Text = ""
					optDemo.Checked = True
					cmdNext.Text = "Next"
					Label1.Enabled = False
					cmdActivate.Enabled = False
					optPurchase.Enabled = False
					SelRegInfo.Enabled = False
					lblActKey.Enabled = False
					lblProduct.Enabled = False

					TextBox1.Enabled = False
					TextBox2.Enabled = False
					TextBox3.Enabled = False
					TextBox4.Enabled = False

				Else
					MsgBox("Key file error.Please contact support for assistance", 16, "Key File Error")
					' A failed pass-file check drops back to the demo option.
					optDemo.Checked = True
					cmdNext.Text = "Next"

				End If

			Else


				'Phase 5
				SelRegInfo.Enabled = True
				lblActKey.Enabled = True
				lblProduct.Enabled = True

				TextBox1.Enabled = True
				TextBox2.Enabled = True
				TextBox3.Enabled = True
				TextBox4.Enabled = True
				txtProduct.Enabled = True
				Label1.Enabled = True
				TextBox1.Focus()
				cmdNext.Text = "Submit"
				txtProduct.Text = GetProdID.ToString
				MsgBox("please enter the activation key", 64, "Activate Full version")
			End If

		End If

	End Sub


    ''' <summary>
    ''' Clears and disables key entry, then asks before opening the purchase page through explorer.
    ''' Declining reselects demo.
    ''' </summary>
    Private Sub optPurchase_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPurchase.CheckedChanged
        If optPurchase.Checked = True Then
            SelRegInfo.Enabled = False
            lblActKey.Enabled = False
            lblProduct.Enabled = False

            TextBox1.Enabled = False
            TextBox2.Enabled = False
            TextBox3.Enabled = False
            TextBox4.Enabled = False
            txtProduct.Enabled = False
            txtProduct.Text = ""
            TextBox1.Text = ""
            TextBox2.Text = ""
            TextBox3.Text = ""
            TextBox4.Text = ""
            'Phase 7
            If MsgBox("You will be now directed to calsato.com where you can buy full version.Do you want to continue?", 4, "Purchase Full Version") = vbYes Then
                Shell("explorer.exe http://www.calsato.com/cisco/ccna/exam-details.htm", vbMinimizedFocus)
            Else
                optDemo.Checked = True
                cmdNext.Enabled = True

            End If

        End If

    End Sub


	''' <summary>
	''' Moves focus to the next group when the text is exactly eight characters. Pasting a longer
	''' string does not trigger the jump, because only a length of exactly eight does.
	''' </summary>
	Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
		Dim result As Integer
		result = Len(TextBox1.Text)
		If result = 8 Then
			TextBox2.Focus()
		End If
	End Sub

	Private Sub TextBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged
		Dim result As Integer
		result = Len(TextBox2.Text)
		If result = 8 Then
			TextBox3.Focus()
		End If
	End Sub

	Private Sub TextBox3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox3.TextChanged
		Dim result As Integer
		result = Len(TextBox3.Text)
		If result = 8 Then

			TextBox4.Focus()
		End If
	End Sub

	''' <summary>
	''' A complete last group sends focus to the Next/Submit button, so Enter submits the key.
	''' </summary>
	Private Sub TextBox4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox4.TextChanged
		Dim result As Integer
		result = Len(TextBox4.Text)
		If result = 8 Then

			cmdNext.Focus()
		End If
	End Sub

	''' <summary>
	''' Runs on every change of the demo option, whether it becomes checked or unchecked, and each
	''' time disables and clears key entry.
	''' </summary>
	Private Sub optDemo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDemo.CheckedChanged
		'Clear all the fields 
		'Phase 5
		SelRegInfo.Enabled = False
		lblActKey.Enabled = False
		lblProduct.Enabled = False

		TextBox1.Enabled = False
		TextBox2.Enabled = False
		TextBox3.Enabled = False
		TextBox4.Enabled = False
		txtProduct.Enabled = False
		txtProduct.Text = ""
		TextBox1.Text = ""
		TextBox2.Text = ""
		TextBox3.Text = ""
		TextBox4.Text = ""
	End Sub


End Class
