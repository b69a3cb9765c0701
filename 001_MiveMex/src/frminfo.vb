''' <summary>
''' Shows read-only information text with the caret at its start, closing when OK is pressed.
''' </summary>
Public Class frminfo

    Private Sub butok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butok.Click
        Me.Close()
    End Sub

    Private Sub frminfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtinfo.SelectionStart = 0
        Me.txtinfo.ReadOnly = True
    End Sub

End Class
