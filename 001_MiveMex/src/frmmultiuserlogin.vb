Imports System.Data.OleDb

Public Class frmmultiuserlogin
    Private Sub butexit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butexit.Click
        If MsgBox("Do you want to exit?", MsgBoxStyle.YesNo) = vbYes Then
            Application.Exit()
        End If


    End Sub

    ''' <summary>
    ''' Sets up the form: reads the product id, clears the create/edit mode, enables the create and
    ''' edit buttons from the global permission flags, then fills the user list.
    ''' </summary>
    Private Sub frmmultiuserlogin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        getconn()
        ' The exit paths post StrPid to the registration server, as in single-user mode.
        StrPid = Trim(frmsingleuser.GetProdID())


        ' Stays empty until one of the create or edit buttons sets "cr" or "ed" just before it
        ' opens the admin login dialog.
        stredcr = ""

        If gblncruser = True Then
            butcruseract.Enabled = True
        Else
            butcruseract.Enabled = False
        End If

        If gblnedituser = True Then
            butedituseract.Enabled = True
        Else
            butedituseract.Enabled = False
        End If
        populate_cbouser()

    End Sub
    Private Sub getconn()

    End Sub
    ''' <summary>
    ''' Adds each name from multiuser_login in candid order to the combo box. It only appends and
    ''' never clears, so a caller that refills the list must clear it first, as the GotFocus handler
    ''' does.
    ''' </summary>
    Private Sub populate_cbouser()
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader

        ' Uses the shared connection con, which must already be open. The getconn method in this
        ' form does nothing.
        cmd = New OleDbCommand("select candname from multiuser_login order by candid", con)
        dr = cmd.ExecuteReader()

        Do While dr.Read()
            cbousername.Items.Add(dr(0))


        Loop
        dr.Close()

    End Sub

    ''' <summary>
    ''' The checks run in order: the "[SELECT]" placeholder, then an empty password, then the
    ''' database check. Only when all three pass is the user stored, the remember flag saved and
    ''' frmmode shown.
    ''' </summary>
    Private Sub butenter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butenter.Click

        If cbousername.Text = "[SELECT]" Then
            MsgBox("Please select the user name from dropdown list to login")
            cbousername.Focus()
            Exit Sub
        ElseIf txtpasswd.Text = "" Then
            MsgBox("Please enter the password")
            txtpasswd.Focus()
            Exit Sub

        ElseIf check_passwd(txtpasswd.Text) = False Then
            MsgBox("Enter correct password of a user")
            txtpasswd.Text = ""
            txtpasswd.Focus()
            Exit Sub
        Else
            gstrmuser = cbousername.Text
            Dim cmd As OleDbCommand
            ' Saves the remember choice for this user. proctorempasswd reads it back the next time
            ' the name is picked.
            If chkrempass.Checked = True Then
                cmd = New OleDbCommand("update multiuser_login set rempasswd=Yes where candname=?", con)
                cmd.Parameters.AddWithValue("@candname", cbousername.Text)
                cmd.ExecuteNonQuery()
            ElseIf chkrempass.Checked = False Then
                cmd = New OleDbCommand("update multiuser_login set rempasswd=No where candname=?", con)
                cmd.Parameters.AddWithValue("@candname", cbousername.Text)
                cmd.ExecuteNonQuery()
            End If


            Dim frm As New frmmode
            frm.Show()
            Me.Dispose()


        End If

    End Sub
    ''' <summary>
    ''' Looks up the name selected in the combo box, not a name passed in, and sets gstremailid as a
    ''' side effect. If no row matches, nothing is assigned, so the function returns the default
    ''' False.
    ''' </summary>
    Private Function check_passwd(ByVal strpass As String) As Boolean

        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        cmd = New OleDbCommand("select passwd,emailid from multiuser_login where candname=?", con)
        cmd.Parameters.AddWithValue("@candname", cbousername.Text)
        dr = cmd.ExecuteReader()

        If dr.HasRows = True Then

            dr.Read()
            gstremailid = dr(1)
            If strpass = dr(0) Then

                check_passwd = True
            Else
                check_passwd = False

            End If
        End If

        dr.Close()

    End Function
    Private Sub butcruseract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butcruseract.Click
        ' "cr" marks create mode before the modal admin login opens. butedituseract_Click sets
        ' "ed" the same way.
        stredcr = "cr"
        Dim frm As New frmadminlogin
        frm.ShowDialog()
        frm.StartPosition = FormStartPosition.CenterScreen


    End Sub

    ''' <summary>
    ''' Clears and refills the list on every focus, so names added through the admin dialogs show up
    ''' without duplicates.
    ''' </summary>
    Private Sub cbousername_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbousername.GotFocus
        cbousername.Items.Clear()
        populate_cbouser()


    End Sub

    Private Sub butedituseract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butedituseract.Click
        stredcr = "ed"
        Dim frm As New frmadminlogin
        frm.ShowDialog()
        frm.StartPosition = FormStartPosition.CenterScreen

    End Sub

    Private Sub frmmultiuserlogin_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim rs As CloseReason = e.CloseReason
        ' Only closes the user starts are confirmed. Application.Exit raises closing with a
        ' different reason, so the exit that follows a "Yes" is not asked again.
        Select Case rs
            Case CloseReason.UserClosing
                If MsgBox("Do you want to exit?", MsgBoxStyle.YesNo, "Exit") = vbYes Then
                    Me.Dispose(False)
                    Application.Exit()
                    e.Cancel = False
                Else
                    e.Cancel = True
                    Exit Select
                End If
        End Select

    End Sub

    Private Sub cbousername_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbousername.SelectedIndexChanged
        proctorempasswd()
    End Sub
    ''' <summary>
    ''' Runs when a name is picked. It clears the password box and checkbox, then refills them if
    ''' that user's rempasswd is true. For example, a user saved with "Remember" ticked gets the
    ''' stored password filled in and the box ticked.
    ''' </summary>
    Private Sub proctorempasswd()
        txtpasswd.Text = ""
        chkrempass.CheckState = CheckState.Unchecked
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        cmd = New OleDbCommand("select passwd,rempasswd from multiuser_login where candname=?", con)
        cmd.Parameters.AddWithValue("@candname", cbousername.Text)
        dr = cmd.ExecuteReader()
        If dr.HasRows = True Then
            dr.Read()
            If dr(1) = True Then
                txtpasswd.Text = dr(0)
                chkrempass.CheckState = CheckState.Checked
            End If
        End If
        dr.Close()
    End Sub
End Class
