Imports System.Data.OleDb

''' <summary>
''' Shows the exhibit image of the current question (Questions.ExhibitPath, relative to the
''' program folder) with the exam clock, which frmexam copies into lbltime.
''' </summary>
Public Class frmexhibit

    Private Sub frmexhibit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        cmd = New OleDbCommand("select ExhibitPath from Questions where QId=?", con)
        cmd.Parameters.AddWithValue("@QId", CInt(gintqid))
        dr = cmd.ExecuteReader()
        If dr.Read() Then
            If dr(0) <> "NA" Then
                picexhibit.Load(My.Application.Info.DirectoryPath & "/" & dr(0))
            End If
        End If
        dr.Close()
    End Sub

    Public Sub butclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butclose.Click
        Me.Close()
    End Sub

End Class
