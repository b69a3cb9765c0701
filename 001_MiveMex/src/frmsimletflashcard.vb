' Loads the explanation of the question identified by gintqid from the Questions table into
' txtexpln when the form opens.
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

        Dim cmdexpln As New OleDbCommand("SELECT Expln FROM Questions where QId = ?", con)
        cmdexpln.Parameters.AddWithValue("?", gintqid)
        Dim drexpln As OleDbDataReader = cmdexpln.ExecuteReader()
        drexpln.Read()
        ' An explanation stored as "NA" leaves the text box unchanged.
        If drexpln(0) <> "NA" Then
            txtexpln.Text = drexpln(0)
        End If
        drexpln.Close()

        ' Puts the caret at the start of the text instead of after it.
        txtexpln.SelectionStart = 0

    End Sub


End Class
