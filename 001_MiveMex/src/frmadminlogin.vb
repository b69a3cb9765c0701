Imports System.Data.OleDb

''' <summary>
''' Asks for the administrator's password before the user accounts can be created (stredcr "cr")
''' or edited and removed (stredcr "ed"). The administrator is the multiuser_login account named
''' admin.
''' </summary>
Public Class frmadminlogin

    Private Sub butok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butok.Click
        ' An empty entry is rejected before any database query runs.
        If txtpasswd.Text = "" Then
            MsgBox("Please enter the administrator password")
            txtpasswd.Focus()
            Exit Sub
        End If
        If check_adminpasswd(txtpasswd.Text) = False Then
            MsgBox("Invalid administrator password")
            txtpasswd.Text = ""
            txtpasswd.Focus()
            Exit Sub
        End If
        ' The dialog hides while the chosen account form runs modally, and closes once that form
        ' returns. A stredcr other than "cr" or "ed" just closes it.
        Me.Hide()
        If stredcr = "cr" Then
            Dim frmcr As New frmcreateuseracount
            frmcr.ShowDialog()
        ElseIf stredcr = "ed" Then
            Dim frmed As New frmeditremoveuseract
            frmed.ShowDialog()
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' Looks up the multiuser_login row named admin and compares its passwd with the typed text.
    ''' </summary>
    Private Function check_adminpasswd(ByVal strpass As String) As Boolean
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        cmd = New OleDbCommand("select passwd from multiuser_login where candname=?", con)
        cmd.Parameters.AddWithValue("@candname", "admin")
        dr = cmd.ExecuteReader()
        ' Stays False when no admin row exists, so a missing account rejects every password.
        check_adminpasswd = False
        If dr.Read() Then
            check_adminpasswd = (strpass = dr(0))
        End If
        dr.Close()
    End Function

    ''' <summary>
    ''' Cancel closes the dialog without opening either account form.
    ''' </summary>
    Private Sub butcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butcancel.Click
        Me.Close()
    End Sub

End Class
