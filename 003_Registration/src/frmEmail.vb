'Code to print and submit reg details through email
Imports System.Net.NetworkInformation
Imports System.IO
Imports System.Text
Imports System.Data.OleDb
Imports System.Xml
Public Class frmEmail

    'Retrieve Application path
    Public Function App_Path() As String
        ' Appends a backslash to the install directory, so callers can add relative paths
        ' directly, as the launch path "ExamSim\CCNA-ExamSimulator.exe" does further down.
        Dim g_strAppPath As String
        g_strAppPath = My.Application.Info.DirectoryPath & "\"
        App_Path = g_strAppPath
    End Function

    'Get application data path
    Private Function App_path1()
        Dim strAppPath As String
        ' Returns the shared application data folder plus a fixed product subfolder with no
        ' trailing separator, so every caller in this form prefixes its own "\" before file or
        ' folder names.
        strAppPath = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\CalsaTo.com\ITESetup\200-125(CCNA)"
        App_path1 = strAppPath
    End Function

    Public Function writefile(ByVal filename As String, ByVal contents As String)
        Dim save As Boolean = False
        Dim AppendData As StreamWriter

        ' The append flag is False, so each call replaces the whole file instead of adding to it,
        ' writing with the system's default ANSI encoding. A CRLF follows the text. The target
        ' folder must already exist, or the StreamWriter constructor throws.
        AppendData = New StreamWriter(filename, save, Encoding.Default)
        AppendData.Write(contents)
        AppendData.Write(vbCrLf)
        AppendData.Close()
        Return 0
    End Function

    'Function to count number of ocurrence of a character in a string
    Function CountChars(ByVal sText As String, ByVal iCharacter As String) As Long
        Dim sTemp As String
        Dim iCount As Integer
        Dim i As Integer

        ' Walks the string one 1-based position at a time and counts exact single-character
        ' matches. For example, "AAB1" with "A" gives 2, and an empty string gives 0 because the
        ' loop never runs.
        For i = 1 To Len(sText)
            sTemp = Mid(sText, i, 1)
            If sTemp = iCharacter Then iCount = iCount + 1
        Next i
        CountChars = iCount
    End Function

    'Get Product ID
    Public Function GetPID() As String
        Dim Prod_ID As String = ""
        Dim Prod_Code As String = ""
        Dim Prod_Name As String = ""

        ' Opens the Jet database ProductInfo.mdb stored in the application data folder from
        ' App_path1. The product code read here is later passed to key validation.
        Dim conpass As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & App_path1() & "\ProductInfo.mdb;Persist Security Info=True;Jet OLEDB:Database Password=YOUR_DB_PASSWORD")
        conpass.Open()
        Dim s As String = "Select Product_Code from CodeInfo where product_Name ='EXAMSIM'"
        Dim com As New OleDbCommand(s, conpass)
        Dim rdr As OleDbDataReader = com.ExecuteReader()
        ' If several rows match, the last one read wins. If none match, Prod_ID stays empty and
        ' GetPID returns an empty string after Trim.
        While rdr.Read

            Prod_ID = rdr.Item(0)

        End While
        conpass.Close()
        GetPID = Trim(Prod_ID)
    End Function


    'Function to validate characters of a string
    Function ValidateString(ByVal strString As String) As Boolean
        Dim strChars As String
        Dim strCheck As String
        Dim intCounter As Integer

        ' The whitelist is ASCII letters, digits, underscore and hyphen. Any other character,
        ' including a space, ends the check with False at the first hit, so "AB-12" passes and "AB
        ' 12" fails. An empty string returns True because the loop body never runs.
        strChars = "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz0123456789_-"
        For intCounter = 1 To Len(strString)
            strCheck = Mid$(strString, intCounter, 1)
            If InStr(strChars, strCheck) = 0 Then
                ValidateString = False
                Exit Function
            End If
        Next intCounter
        ValidateString = True

    End Function

    'Function to validate if a string is alphanumeric
    Public Function IsAlphaNum(ByVal sString As String) As Boolean
        ' The Like pattern matches when at least one character lies outside digits, letters, dot,
        ' @, underscore and hyphen, so a match means invalid. An empty string cannot match the
        ' pattern and so returns True.
        If sString Like "*[!0-9A-Za-z.@_-]*" Then
            IsAlphaNum = False
        Else
            IsAlphaNum = True
        End If
    End Function

    'Function to validate if the string is valid email id as per the conventions
    Public Function IsValidEmail(ByVal Email As String) As Boolean
        Dim DotAfterAtPos, DotAtPos As Integer
        Dim FirstAtPos, LastAtPos As Integer
        Dim IsValidEmailNm As Boolean
        Dim DoubleDotPos As Integer
        Dim SpacePos, AtDotPos As Integer

        If IsAlphaNum(Email) = True Then
            IsValidEmailNm = True

            'Cehck if Email as empty space
            SpacePos = InStr(1, Email, " ", CompareMethod.Text)
            'Find the repeated occurance of @
            LastAtPos = InStrRev(Email, "@", -1, CompareMethod.Text)

            'Check for the initial occurance of char @
            FirstAtPos = InStr(1, Email, "@", CompareMethod.Text)

            'Check if other chars are placed@ after Before invalid char @
            AtDotPos = InStr(1, Email, "@.", CompareMethod.Text)

            'Check if other chars are placed @ after Before invalid char @
            DotAtPos = InStr(1, Email, ".@", CompareMethod.Text)

            'Find the first "." and any ".." from two characters after the first "@"
            DotAfterAtPos = InStr(FirstAtPos + 2, Email, ".", CompareMethod.Text)
            ' Both searches start two characters after the first @. A dot placed right after @ is
            ' caught by AtDotPos instead. With no @ at all the searches start at 2, but FirstAtPos
            ' = 0 rejects the address anyway.
            DoubleDotPos = InStr(FirstAtPos + 2, Email, "..", CompareMethod.Text)

            'Check for all the validations
            If AtDotPos > 0 Or DotAtPos > 0 Or (LastAtPos <> FirstAtPos) Or SpacePos > 0 Or FirstAtPos = 0 Or DotAfterAtPos = 0 Or DoubleDotPos > 0 Or Strings.Right(Email, 1) = "." Then
                IsValidEmailNm = False
            End If
        Else
            IsValidEmailNm = False
        End If
        IsValidEmail = IsValidEmailNm
    End Function

    'Event to exit form
    Private Sub cmdExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        ' Shows the registration form again before this form closes. The FormClosing handler also
        ' shows it, so every way of closing leads back there.
        frmReg.Show()
        Me.Close()
    End Sub

    'To remove all spaces from a given string
    Private Function RemoveAllSpaces(ByVal InputString As String) As String
        Dim strNew As String
        ' Only the ordinary space character is removed; tabs and other whitespace stay in the key.
        strNew = Replace(InputString, " ", Nothing)
        RemoveAllSpaces = strNew
    End Function

    'Event to activate full version
    Private Sub cmdActFullVer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdActFullVer.Click
        Dim strFile, ProdID As String
        Dim source As String

        ' The product ID from the registration form names both downloaded files and their local
        ' copies.
        ProdID = frmReg.GetProdID()

        source = "http://www.dalnofen.com/EmailFiles/" & ProdID & ".txt"

        Dim destination As String = App_path1() & "\ExamSim\user\" & ProdID & ".txt"

        ' This first download is made only when a network is available, and its result is ignored,
        ' so a failure here does not stop activation.
        If NetworkInterface.GetIsNetworkAvailable Then

            frmReg.GetFile(source, destination)
        End If

        'Read the XML file

        Dim WriteRegInfoFile As Boolean

        strFile = App_path1() & "\" & ProdID & ".xml"
        source = "http://www.dalnofen.com/KeysNew/" & ProdID & ".xml"

        If NetworkInterface.GetIsNetworkAvailable Then
            ' GetFile's Boolean result decides the branch. False leads to the message asking the
            ' user to request a key first.
            WriteRegInfoFile = frmReg.GetFile(source, strFile)

            If WriteRegInfoFile = True Then
                Dim xmlDoc As XmlDocument = New XmlDocument()
                Dim nodes As XmlNodeList
                Dim node As XmlNode
                Dim KeyNotEncrypt As String = ""

                'Load the downloaded key file into the XmlDocument.
                xmlDoc.XmlResolver = Nothing
                ' Setting XmlResolver to Nothing just before loading stops the document from
                ' fetching external resources referenced in the file.
                xmlDoc.Load(strFile)

                'Find all elements having the name "Order"
                nodes = xmlDoc.SelectNodes("/Order")

                'Select the node and get the values and store into respective variables

                For Each node In nodes


                    ' "/Order" matches only a root element named Order, so the loop runs at most
                    ' once and takes the text of that element's third child node. If there is no
                    ' such root, the key stays an empty string.
                    KeyNotEncrypt = node.ChildNodes.Item(2).InnerText

                Next

                '****************************************************************
                'Remove Spaces from the key

                Dim KeyStr, ReturnedKey As String
                KeyStr = KeyNotEncrypt

                ReturnedKey = RemoveAllSpaces(KeyStr)

                '****************************************************************

                Kill(strFile)

                Dim pskey As New clsRegistration.RegistrationClass
                Dim IsKeyValid As Boolean
                Dim Product_ID, directory, drive As String

                Product_ID = GetPID()

                directory = My.Application.Info.DirectoryPath
                destination = App_path1() & "\ExamSim"
                ' The drive is the first character of the install directory, e.g. "C" for
                ' "C:\...". It is validated together with the space-stripped key and the product
                ' code from the database.
                drive = directory.Substring(0, 1)

                IsKeyValid = pskey.IsKeyValid(ReturnedKey, Product_ID, drive)

                If IsKeyValid = True Then
                    MsgBox("Launching the full version", MsgBoxStyle.Information, "Launch Full Version")
                    'check that any password
                    Dim psfile As New clsRegistration.RegistrationClass
                    Dim IsPwdValid As Boolean
                    Dim Product_IDPwd, directoryPwd, destinationPwd, drivePwd As String

                    Product_IDPwd = GetPID()

                    directoryPwd = My.Application.Info.DirectoryPath
                    destinationPwd = App_path1() & "\ExamSim"
                    drivePwd = directory.Substring(0, 1)

                    ' Writes a file for the product into the ExamSim data folder for the same
                    ' drive letter. Its Boolean result is not used by the branch that follows.
                    IsPwdValid = psfile.WritePassFile(Product_ID, destinationPwd, drivePwd)
                    'End of validation for password
                    If IsKeyValid = True Then
                        Me.Hide()
                        ' The form is hidden while the simulator is started from the install
                        ' folder through frmReg.ShellandWait. The registration form is reset only
                        ' after that call returns.
                        frmReg.ShellandWait(App_Path() & "ExamSim\CCNA-ExamSimulator.exe")

                        'Clear the form values and Activation Screen
                        frmReg.txtProduct.Text = ""
                        frmReg.TextBox1.Text = ""
                        frmReg.TextBox2.Text = ""
                        frmReg.TextBox3.Text = ""
                        frmReg.TextBox4.Text = ""

                        frmReg.optDemo.Checked = True
                        frmReg.cmdNext.Text = "Next"
                        frmReg.cmdActivate.Enabled = False
                        frmReg.optPurchase.Enabled = False
                        frmReg.SelRegInfo.Enabled = False
                        frmReg.lblActKey.Enabled = False
                        frmReg.lblProduct.Enabled = False
                        frmReg.TextBox1.Enabled = False
                        frmReg.TextBox2.Enabled = False
                        frmReg.TextBox3.Enabled = False
                        frmReg.TextBox4.Enabled = False

                        frmReg.Show()
                        Me.Close()
                    Else
                        MsgBox("Activation Key Error.You can use 'Print To File' option for manual activation", MsgBoxStyle.Critical, "Activation key Error")
                    End If
                End If
            Else
                MsgBox("Please request for the activation key first using above form", MsgBoxStyle.Information, "Activation Key Not Requested")
            End If
        Else
            ' Reached only when no network is available for the key download; the manual route
            ' through Print To File is suggested.
            MsgBox("Please check your internet connection.You can use 'Print To File' option for manual activation", MsgBoxStyle.Exclamation, "No Internet Connection")
        End If

    End Sub

    'Event To print orderid,email and productid information to file
    Private Sub cmdPrintToFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPrintToFile.Click
        Dim OrderReference, Email, ProductID As String
        Dim contents, CaptureLine1, CaptureLine2, PathLine As String
        Dim LCID As Int64

        '*************************************************************
        Dim relaxedValFlag, datavalid As Boolean  'boolean variable used for relaxed and data validation
        Dim TrimStr As String
        Dim TrimLen, ChrCount As Integer

        'get HTML Document from browser
        Dim doc As HtmlDocument = WebBrowser1.Document

        ' On the submit page the activation form's fields are not present, so the user is sent
        ' back to the form before any element lookup. Both sides are trimmed before comparing.
        If Trim(doc.Url.ToString()) = Trim("http://www.dalnofen.com/submit3.php") Then
            MsgBox("Please go to Online activation form and then use this option", MsgBoxStyle.Exclamation, "Fill the Form")
            Exit Sub
        Else
            'Read each input control value
            Dim element As HtmlElement = WebBrowser1.Document.GetElementById("Orderid")

            'Read the input value of the element
            OrderReference = element.GetAttribute("Value")
            ' Values are read by element ID from the page currently shown in the embedded browser,
            ' not from any stored data.
            element = WebBrowser1.Document.GetElementById("productid")
            ProductID = element.GetAttribute("Value")
            element = WebBrowser1.Document.GetElementById("email")
            Email = element.GetAttribute("value")

            '*************************************************************
            'Check if Order Ref no is empty
            If OrderReference = "" Then
                MsgBox("Please enter the Order Reference Number", MsgBoxStyle.Exclamation, "Enter Order Reference Number")
                Exit Sub
            End If
            'Check if Order Ref number is similar to product id
            If ProductID = OrderReference Then
                MsgBox("Product id and Order Reference Number cannot be same", MsgBoxStyle.Exclamation, "Invalid Order Reference Number")
                Exit Sub
            End If
            'Check if Order Ref number length is greater than 30
            If Len(Trim(OrderReference)) > 30 Then
                MsgBox("Order Reference Number cannot be grater than 30 digits", MsgBoxStyle.Exclamation, "Invalid Order Reference Number")
                Exit Sub
            End If
            'Check if Order Ref number is in valid char
            relaxedValFlag = ValidateString(OrderReference)
            If relaxedValFlag = False Then
                MsgBox("Please check the Order Reference Number", MsgBoxStyle.Exclamation, "Invalid Order Reference Number")
                Exit Sub
            Else
                'Check if Order Ref number all the characters in order ref no are not same from the validation
                TrimLen = Len(Trim(OrderReference))
                TrimStr = Mid(OrderReference, 1, 1)
                ChrCount = CountChars(OrderReference, TrimStr)
                If TrimLen = ChrCount Then
                    MsgBox("All characters in Order Reference Number cannot be same", MsgBoxStyle.Exclamation, "Invalid order Reference Number")
                    Exit Sub
                End If

                'Check empty email address 
                If Email = "" Then
                    MsgBox("Please Enter the Email", MsgBoxStyle.Exclamation, "Enter Email id")
                    Exit Sub
                End If
                'Check valid email address
                TrimLen = Len(Trim(Email))
                'Check if email address length is less than 8
                If TrimLen < 8 Then
                    MsgBox("Email cannot be less than 8 characters", MsgBoxStyle.Exclamation, "Invalid Email id")
                    Exit Sub
                End If
                'Check if email address length is greater than 60
                If TrimLen > 60 Then
                    MsgBox("Email cannot be greater than 60 characters", MsgBoxStyle.Exclamation, "Invalid Email id")
                    Exit Sub
                End If

                'Check invalid email address 
                datavalid = IsValidEmail(Email)
                If datavalid = False Then
                    MsgBox("Please check the email id", MsgBoxStyle.Exclamation, "Invalid Email id")
                    Exit Sub
                End If
            End If
            '***********************************************************

            LCID = Locale.GetSystemDefaultLCID()
            Dim nCountry, lang As String
            ' The values looked up for the system default LCID with 4098 and 4097 become the
            ' "Country" and "Locale Language" lines of the file.
            nCountry = Locale.GetUserLocaleInfo(LCID, 4098)

            lang = Locale.GetUserLocaleInfo(LCID, 4097)

            PathLine = "Please copy and paste the information below in to the e-mail body.Please mention the Subject of the mail as Request for Activation Key For CCNA"
            CaptureLine1 = "and send the e-mail to cs@dalnofen.com"
            CaptureLine2 = "You will receive activation key in your e-mail id within 24 hours."

            ' This holds the output file's own path, not the file contents. It is written into the
            ' file as the "File Path" line.
            contents = App_path1() & "\User\ProductCode.txt"

            ' Each call overwrites ProductCode.txt in the User subfolder with the instructions,
            ' the validated email, order reference and product ID, and the locale lines, one per
            ' line.
            writefile(App_path1() & "\User\ProductCode.txt", PathLine & vbCrLf & CaptureLine1 & vbCrLf & CaptureLine2 & vbCrLf & vbCrLf & "E-mail ID:" & Email & vbCrLf & "Order Reference Number:" & OrderReference & vbCrLf & "Product ID:" & ProductID & vbCrLf & "Country: " & nCountry & vbCrLf & "Locale Language: " & lang & vbCrLf & "File Path: " & contents)


            Select Case MsgBox("Details written to file " & vbCrLf & App_path1() & "\User\ProductCode.txt" & vbCrLf & "Do you want to open file to view?", _
                                MsgBoxStyle.YesNo, "Print To File")
                Case MsgBoxResult.Yes

                    Dim ShellCmd As String
                    Dim FileLoc As String
                    Dim intI As Boolean
                    FileLoc = App_path1() & "\User\ProductCode.txt"
                    ShellCmd = "notepad " & FileLoc
                    ' Answering Yes opens the written file in Notepad through Shell. The value
                    ' Shell returns is kept but never used afterwards.
                    intI = Shell(ShellCmd, AppWinStyle.NormalFocus)
                Case Else
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Runs on every close, including the Me.Close calls above, so the registration form always
    ''' reappears when this form goes away.
    ''' </summary>
    Private Sub frmEmail_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        frmReg.Show()
    End Sub

    ''' <summary>
    ''' Nothing is initialised on load; all work happens in the button handlers.
    ''' </summary>
    Private Sub frmEmail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

End Class
