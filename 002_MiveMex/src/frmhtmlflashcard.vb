' Displays an HTML flashcard for a question. On load it reads the file name stored for gintqid in
' tblhtmlfilepath and navigates to that file under the application folder, or shows a fallback
' message.
Imports System.Data.oledb
Public Class frmhtmlflashcard

    Private Sub butclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butclose.Click
        Me.Close()
        Me.Dispose(False)
    End Sub

    Private Sub frmhtmlflashcard_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim rd As OleDbDataReader
        Dim cmd As OleDbCommand

        Dim str As String = ""

        cmd = New OleDbCommand("select * from tblhtmlfilepath where Qid=?", con)
        cmd.Parameters.AddWithValue("@Qid", CInt(gintqid))
        rd = cmd.ExecuteReader
        If rd.HasRows Then
            rd.Read()
            ' Only the second column of the first matching row is used; with no row, str stays
            ' empty and the fallback page is shown.
            str = rd(1)
        End If

        rd.Close()
        If str <> "" Then
            WebBrowser1.Navigate(My.Application.Info.DirectoryPath & "\" & str)
        Else
            WebBrowser1.DocumentText = "<html><body>No card is available for this question.</body></html>"
        End If
    End Sub
End Class
