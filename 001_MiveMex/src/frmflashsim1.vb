Public Class frmflashsim1

    Private Sub butclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butclose.Click
        Me.Close()
    End Sub

    Private Sub frmflashsim1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        'This event is raised before the form is closed

        Dim cancel As Boolean = e.Cancel

        Dim reason As CloseReason = e.CloseReason

        Select Case reason

            ' Both the title bar close box and the Close() call in butclose_Click report
            ' UserClosing.
            Case CloseReason.UserClosing

                'User clicked the Close button

                Dispose(False)

                cancel = False

        End Select

    End Sub


    Private Sub frmflashsim1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The control is told the exhibit to play by its path: the program folder and the current
        ' question's ExhibitPath.
        Dim cmd As New OleDb.OleDbCommand("select ExhibitPath from Questions where QId=?", con)
        cmd.Parameters.AddWithValue("?", gintqid)
        Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader
        If dr.Read() Then NetworkplusSimulator1.applicationpath = My.Application.Info.DirectoryPath & "\" & dr(0)
        dr.Close()
        ' Load runs before the window is first shown, so the simulator starts as the form opens.
        NetworkplusSimulator1.call_simulator()
    End Sub
End Class
