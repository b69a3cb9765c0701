' Checks an order reference number and an e-mail address, writes an activation request with those
' values to a fixed text file, and offers to open the file in Notepad. The validation helpers and
' the file writer are shared methods on frmEmail. The checks run in a set order, and the first
' failure shows a message and exits before anything is written. Every way of closing this form
' shows frmReg again.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic
Public Class frmPrint


    ''' <summary>
    ''' Appends a fixed subpath to the all-users application data folder. ProductCode.txt goes in
    ''' its User subfolder, and each use below rebuilds that same path.
    ''' </summary>
    Private Function App_path1()
        Return System.Environment.GetFolderPath _
                (Environment.SpecialFolder.CommonApplicationData) & _
                    "\CalsaTo.com\ITESetup\200-125(CCNA)"

    End Function



    Private Sub cmdPrintFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintFile.Click

        Dim vOrderno As String
        Dim vEmail As String
        Dim msginfo As String
        Dim msgemailid As String
        Dim msgsendinfo As String
        Dim filepath As String
        Dim flag As Integer
        Dim testchar As String
        Dim allchars As Integer
        Dim cntnumchars As Long

        allchars = 0
        vOrderno = TextBox1.Text
        vEmail = TextBox2.Text
        ' This empty check runs on the untrimmed text, while the length checks that follow use the
        ' trimmed length.
        If vOrderno = "" Then
            MsgBox("Please enter the Order reference Number", , "Enter Order Reference Number")
            Exit Sub
        End If

        If Len(Trim(vOrderno)) > 30 Then
            MsgBox("Order Reference Number cannot be greater than 30 digits", , "Invalid Order reference Number")
            Exit Sub
        End If

        If lblPid.Text = vOrderno Then
            MsgBox("Product id and Order Reference Number cannot be same", , "Invalid Order Reference Number")
            Exit Sub
        End If

        If (frmEmail.ValidateString(vOrderno)) = False Then
            MsgBox("Please check the Order Reference Number", , "Invalid Order Reference Number")
            Exit Sub
        End If


        ' Counts how often the first character occurs. If that count equals the trimmed length,
        ' every character is the same: "1111" gives 4 and 4 and is rejected, while "1112" gives 3
        ' against 4 and passes.
        testchar = Mid((vOrderno), 1, 1)
        allchars = frmEmail.CountChars(vOrderno, testchar)

        cntnumchars = Len(Trim(vOrderno))
        If cntnumchars = allchars Then
            MsgBox("All characters in Order Reference Number cannot be same", , "Invalid order Reference Number")
            Exit Sub
        End If

        If vEmail = "" Then
            MsgBox("Please enter the E-mail id", , "Enter E-mail id")
            Exit Sub
        End If

        ' Together with the next check, the trimmed e-mail length must be 8 to 60 inclusive, so 7
        ' characters are rejected and 60 are accepted.
        If Len(Trim(vEmail)) < 8 Then
            MsgBox("E-mail id cannot be less than 8 characters", , "Invalid E-mail id")
            Exit Sub
        End If

        If Len(Trim(vEmail)) > 60 Then
            MsgBox("E-mail id cannot be greater than 60 characters", , "Invalid E-mail")
            Exit Sub
        End If


        If (frmEmail.IsValidEmail(vEmail)) = False Then
            MsgBox("Please check the E-mail id", , "Invalid E-mail id")
            Exit Sub
        End If

        Dim ci As Long
        Dim valCountryName As String
        Dim valLanguage As String
        ' Two locale strings are read for the system default LCID. They are used only as the
        ' country and language lines of the file.
        ci = GetSystemDefaultLCID()
        valCountryName = GetUserLocaleInfo(ci, 4098)
        valLanguage = GetUserLocaleInfo(ci, 4097)

        msginfo = "Please copy and paste the information below in to the e-mail body.Please mention the Subject of the mail as Request for Activation Key For CCNA"
        msgemailid = "and send the e-mail to cs@swregn.com"
        msgsendinfo = "You will receive activation key in your e-mail id within 24 hours."
        filepath = App_path1() & "\User\ProductCode.txt"
        ' The file holds three instruction lines, a blank line, and then labelled lines for the
        ' e-mail, order number, product id from lblPid, the two locale strings and the file's own
        ' path.
        frmEmail.writefile(App_path1() & "\User\ProductCode.txt", msginfo & vbNewLine & msgemailid & vbNewLine & msgsendinfo & vbNewLine & vbNewLine & "E-mail ID:" & vEmail & vbNewLine & "Order Reference Number:" & vOrderno & vbNewLine & "Product ID:" & lblPid.Text & vbNewLine & "Country: " & valCountryName & vbNewLine & "Locale Language: " & valLanguage & vbNewLine & "File Path: " & filepath)

        flag = MsgBox("Details written to file " & vbNewLine & App_path1() & "\User\ProductCode.txt" & vbNewLine & "Do you want to open file to view?", MsgBoxStyle.YesNo, "Print To File")
        If flag = vbYes Then
            Dim strFile As String = App_path1() & "\User\ProductCode.txt"
            Dim strAppName1 As String = "notepad " & strFile

            ' Notepad starts with normal focus and is not waited on, so the handler returns while
            ' the file is still open.
            Dim blnRet As Boolean = Shell(strAppName1, 1, False)

        Else
            Exit Sub

        End If

    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        frmReg.Show()
        Me.Close()
    End Sub

    ''' <summary>
    ''' This handler runs on every close, including the Close call in cmdExit_Click, so frmReg is
    ''' shown however the form is dismissed.
    ''' </summary>
    Private Sub frmPrint_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        frmReg.Show()
    End Sub
End Class
