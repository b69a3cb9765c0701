''' <summary>
''' Lists the multiuser_login accounts in an editable grid and writes changes back with direct
''' commands on the shared connection con. Loading fills the grid once from a local DataSet. The
''' edit button walks every grid row and sends one UPDATE per row, keyed on candid. The delete
''' button removes each selected row from the table and then from the grid. The commands execute
''' directly, so con must be open before either button runs.
''' </summary>
Public Class frmeditremoveuseract

    Private Sub frmeditremoveuseract_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        populate_datagrid()
    End Sub

    Private Sub populate_datagrid()

        ' The order of the SELECT columns fixes the cell indexes used by every method: 0 is
        ' candid, 1 the name, 2 the email and 3 the password.
        Dim da As New OleDb.OleDbDataAdapter("SELECT candid,candname,emailid,passwd from multiuser_login order by candid", con)

        Dim ds As New DataSet
        da.Fill(ds, "multiuser_login")

        dgeditremuseract.DataSource = ds.Tables("multiuser_login").DefaultView
        dgeditremuseract.Columns(0).HeaderText = "S.No."
        dgeditremuseract.Columns(0).Width = 50
        ' candid is the key in the WHERE clauses of UPDATE and DELETE, so locking it keeps each
        ' command tied to its loaded row.
        dgeditremuseract.Columns(0).ReadOnly = True
        dgeditremuseract.Columns(1).HeaderText = "Candidate Name"
        dgeditremuseract.Columns(1).Width = 150
        dgeditremuseract.Columns(2).HeaderText = "Email-ID"
        dgeditremuseract.Columns(2).Width = 150
        dgeditremuseract.Columns(3).HeaderText = "Password"

        ' Using the normal window colours for selection makes selected cells look unhighlighted.
        dgeditremuseract.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        dgeditremuseract.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.ControlText)

        dgeditremuseract.EditMode = DataGridViewEditMode.EditProgrammatically
        ' Only this last assignment takes effect, so a cell starts editing as soon as it gets
        ' focus.
        dgeditremuseract.EditMode = DataGridViewEditMode.EditOnEnter
        If dgeditremuseract.Rows.Count > 0 Then
            ' Focus starts on the name, skipping the read-only S.No. column.
            dgeditremuseract.CurrentCell = dgeditremuseract.Rows(0).Cells(1)
        End If
    End Sub


    Private Sub butclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butclose.Click
        Me.Close()
        Me.Dispose(False)
    End Sub

    Private Sub getconn()

    End Sub

    Private Sub butedit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butedit.Click


        Dim candid As Integer
        Dim candname, emailid, passwd As String
        ' Every row is rewritten, changed or not. If row index 1 of three has a null email, row 0
        ' is already saved, the email cell is focused and row 2 is not written.
        For i As Integer = 0 To dgeditremuseract.Rows.Count - 1
            candid = dgeditremuseract.Rows(i).Cells(0).Value
            ' Only DBNull counts as blank, so an empty string passes this check.
            If IsDBNull(dgeditremuseract.Rows(i).Cells(1).Value) Then
                MsgBox("Candidate name cannot be blank")
                dgeditremuseract.CurrentCell = dgeditremuseract(1, i)
                dgeditremuseract.BeginEdit(False)
                Exit Sub
            Else
                candname = dgeditremuseract.Rows(i).Cells(1).Value
            End If
            If IsDBNull(dgeditremuseract.Rows(i).Cells(2).Value) Then
                MsgBox("email id cannot be blank")
                dgeditremuseract.CurrentCell = dgeditremuseract(2, i)
                dgeditremuseract.BeginEdit(False)
                Exit Sub
            Else
                emailid = dgeditremuseract.Rows(i).Cells(2).Value
            End If
            If IsDBNull(dgeditremuseract.Rows(i).Cells(3).Value) Then
                MsgBox("Password cannot be blank")
                dgeditremuseract.CurrentCell = dgeditremuseract(3, i)
                dgeditremuseract.BeginEdit(False)
                Exit Sub
            Else
                passwd = dgeditremuseract.Rows(i).Cells(3).Value
            End If
            ' OleDb binds ? placeholders by position, so the parameters must be added in this
            ' order.
            Dim cmditemuseract As New OleDb.OleDbCommand("update multiuser_login set candname=?, emailid=?,passwd=? where candid=?", con)
            cmditemuseract.Parameters.AddWithValue("@candname", candname)
            cmditemuseract.Parameters.AddWithValue("@emailid", emailid)
            cmditemuseract.Parameters.AddWithValue("@passwd", passwd)
            cmditemuseract.Parameters.AddWithValue("@candid", candid)
            cmditemuseract.ExecuteNonQuery()
        Next
        ' With zero rows the loop does nothing, and only this check reports it.
        If dgeditremuseract.Rows.Count > 0 Then
            MsgBox("User account updated successfully", MsgBoxStyle.OkOnly)
        Else
            MsgBox("No records to update", MsgBoxStyle.OkOnly)
            Exit Sub
        End If


    End Sub

    Private Sub butdelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butdelete.Click

        Dim fs, i As Integer
        Dim findex As Integer = -1
        If MsgBox("Do you want to delete a row", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
            Exit Sub
        End If
        ' Walking backwards means removing row i does not shift the rows still to be visited.
        For i = dgeditremuseract.Rows.Count - 1 To 0 Step -1
            If i < dgeditremuseract.Rows.Count AndAlso dgeditremuseract.Rows(i).Selected = True Then
                fs = dgeditremuseract.CurrentRow.Index
                findex = i
                Dim cmditemuseract As New OleDb.OleDbCommand("delete from multiuser_login where candid=?", con)
                cmditemuseract.Parameters.AddWithValue("@candid", dgeditremuseract.Rows(i).Cells(0).Value)
                cmditemuseract.ExecuteNonQuery()
                ' The database row is deleted before its grid row is removed.
                dgeditremuseract.Rows.Remove(dgeditremuseract.Rows(i))
            End If
        Next

        ' findex stays -1 only when no row was selected, so this prompt comes after the
        ' confirmation.
        If findex = -1 Then
            MsgBox("Please select a row to delete")
            Exit Sub
        End If

    End Sub


End Class
