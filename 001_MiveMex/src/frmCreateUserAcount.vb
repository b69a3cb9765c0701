Imports System.Data.OleDb
Public Class frmcreateuseracount

    ''' <summary>
    ''' The account is inserted only after validate_useract returns True; on failure validation has
    ''' already shown its own message and moved focus.
    ''' </summary>
    Private Sub butcreateuseract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butcreateuseract.Click
        If validate_useract() = False Then
            Exit Sub
        End If
        insert_muserlogintable()

    End Sub
    Sub getconn()

    End Sub
    ''' <summary>
    ''' Builds the next candid by hand and inserts the row; this form's text boxes supply the name,
    ''' email and password unchanged.
    ''' </summary>
    Private Sub insert_muserlogintable()
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        Dim maxcandid As Int16


        Dim cname As String = txtcandname.Text
        Dim emailid As String = txtemailid.Text
        Dim passwd As String = txtpasswd.Text
        ' MAX over an empty table returns one row holding NULL, so the IsDBNull check maps that to
        ' 0 and the first account gets candid 1; with a largest id of 7, the new row gets 8.
        cmd = New OleDbCommand("select max(candid) from multiuser_login", con)
        dr = cmd.ExecuteReader
        If dr.HasRows Then
            dr.Read()
            maxcandid = IIf(IsDBNull(dr.Item(0)), 0, dr.Item(0))
        End If
        dr.Close()


        maxcandid = maxcandid + 1
        ' OleDb binds "?" placeholders by position, not by name, so the four AddWithValue calls
        ' must stay in the same order as the column list.
        cmd = New OleDbCommand("insert into multiuser_login(candid,candname,emailid,passwd) values(?,?,?,?)", con)
        cmd.Parameters.AddWithValue("@candid", CInt(maxcandid))
        cmd.Parameters.AddWithValue("@candname", cname)
        cmd.Parameters.AddWithValue("@emailid", emailid)
        cmd.Parameters.AddWithValue("@passwd", passwd)
        cmd.ExecuteNonQuery()
        ' Yes clears all three boxes for another entry and keeps the form open; No closes this
        ' form.
        Dim i As MsgBoxResult = MsgBox("User account created successfully" & vbCrLf & "Do you want to create one more user account?", MsgBoxStyle.YesNo)
        If i = MsgBoxResult.Yes Then
            txtcandname.Text = ""
            txtemailid.Text = ""
            txtpasswd.Text = ""
            txtcandname.Focus()

        Else
            Dim frmmul As New frmmultiuserlogin
            frmmul.Activate()
            Me.Close()
            Me.Dispose(False)

        End If


    End Sub
    ''' <summary>
    ''' Checks name, then email, then password, and stops at the first failure, which shows a
    ''' message, focuses that box and returns False. Boxes are cleared on length or format errors
    ''' but kept when blank.
    ''' </summary>
    Private Function validate_useract() As Boolean
        Dim fs As Int32
        Dim ctr As Integer = 0
        Dim emailid As String
        Dim reg As Boolean = True


        If txtcandname.Text = "" Then
            MsgBox("Candidate name cannot be blank")
            txtcandname.Focus()
            reg = False
        ElseIf Len(txtcandname.Text) > 10 Then
            MsgBox("Candidate name cannot be more than 10 characters")
            txtcandname.Text = ""
            txtcandname.Focus()
            reg = False
        ElseIf txtemailid.Text = "" Then
            MsgBox("email-id cannot be blank")
            txtemailid.Focus()
            reg = False
        Else
            emailid = Trim(txtemailid.Text)
            If InStr(1, emailid, "@") = 0 Then
                MsgBox("@ symbol to be used atleast once")
                txtemailid.Text = ""
                txtemailid.Focus()
                reg = False
            Else
                ' InStr returns a position, so the loop runs while a dot remains; each pass cuts
                ' the text after the first dot and counts it. For "a.b.c.d" ctr reaches 3 and the
                ' address is rejected.
                Do While InStr(1, emailid, ".")
                    fs = InStr(1, emailid, ".", CompareMethod.Text)
                    emailid = Mid(emailid, fs + 1)
                    ctr = ctr + 1
                Loop
                If ctr > 2 Then
                    MsgBox("for email-id maximumm two dots are allowed")
                    txtemailid.Text = ""
                    txtemailid.Focus()
                    reg = False
                ElseIf txtpasswd.Text = "" Then
                    MsgBox("Password cannot be blank")
                    txtpasswd.Focus()
                    reg = False
                ElseIf Len(txtpasswd.Text) > 8 Then
                    MsgBox("Password cannot be more than 8 characters")
                    txtpasswd.Text = ""
                    txtpasswd.Focus()
                    reg = False
                End If
            End If
        End If

        Return reg
    End Function
    Private Sub frmcreateuseracount_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call getconn()
        txtcandname.Focus()
    End Sub

    ''' <summary>
    ''' Only letters, digits and control keys such as Backspace reach the box; any other key is
    ''' swallowed and a message is shown.
    ''' </summary>
    Private Sub txtcandname_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtcandname.KeyPress
        If Char.IsDigit(e.KeyChar) = False And Char.IsControl(e.KeyChar) = False And Char.IsLetter(e.KeyChar) = False Then
            e.Handled = True
            MsgBox("Please enter valid name")
        End If
    End Sub

    ''' <summary>
    ''' A letter, digit or control key passes, and so does a first "." or "@"; other symbols are
    ''' dropped silently.
    ''' </summary>
    Private Sub txtemailid_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtemailid.KeyPress
        Dim txt As TextBox = CType(sender, TextBox)
        If Char.IsDigit(e.KeyChar) = True Or Char.IsLetter(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Or (e.KeyChar = "." And txt.Text.IndexOf(".") < 0) Or (e.KeyChar = "@" And txt.Text.IndexOf("@") < 0) Then
        Else
            e.Handled = True
        End If
        ' This overrides the check above: "." is accepted whenever the box is not empty, even if
        ' it already has a dot. For "ab.c" a typed "." is accepted, and validate_useract later
        ' caps the count at two.
        If e.KeyChar = "." Then
            If CType(sender, TextBox).TextLength > 0 Then
                e.Handled = False
            Else
                e.Handled = True
            End If
        End If
        ' "@" is accepted only after at least one character and only if the box has no "@" yet.
        If e.KeyChar = "@" Then
            If (CType(sender, TextBox).TextLength > 0 And txt.Text.IndexOf("@") < 0) Then
                e.Handled = False
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Uses the same letters, digits and control keys rule as the name box.
    ''' </summary>
    Private Sub txtpasswd_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtpasswd.KeyPress
        If Char.IsDigit(e.KeyChar) = False And Char.IsControl(e.KeyChar) = False And Char.IsLetter(e.KeyChar) = False Then
            e.Handled = True
            MsgBox("Please enter valid password")
        End If
    End Sub

    ''' <summary>
    ''' Closes the form without validating or saving anything.
    ''' </summary>
    Private Sub butcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butcancel.Click
        Me.Close()

    End Sub
End Class
