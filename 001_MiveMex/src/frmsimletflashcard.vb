Imports System.Data.OleDb

Public Class frmsimletflashcard

    Private Sub butclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butclose.Click
        Me.Close()
        Me.Dispose(False)

    End Sub
    Private Sub frmsimletflashcard_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If gblnResOpen = True Or gblnrevbutclk = True Then
            Me.Text = "Explanation"
        End If

        ' OleDb binds ? placeholders by position, not name, so parameters must be added in query
        ' order.
        Dim domandbcmd As New OleDbCommand("SELECT Expln FROM Questions where QId = ?", con)
        domandbcmd.Parameters.AddWithValue("?", gintqid)
        Dim domandbread As OleDbDataReader = domandbcmd.ExecuteReader()
        domandbread.Read()
        ' An explanation stored as "NA" leaves the text box empty.
        If domandbread(0) <> "NA" Then
            txtexpln.Text = domandbread(0)
        End If
        domandbread.Close()

        txtexpln.SelectionStart = 0

    End Sub


End Class
