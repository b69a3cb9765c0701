' Lets the user view, save and delete a note for the current question id in gintqid, using the
' shared OleDb connection con and the User_Notes table. On load, getconn makes the controls
' read-only or editable according to gblnResOpen, then fetch_usernotes fills the text box with the
' stored note or with a placeholder prompt. The save, delete and click handlers compare against
' that same placeholder text, so every copy of the string must stay identical. Saving counts the
' rows for the question and then inserts or updates, while deleting removes any row for it.
Imports System.Data.OleDb
Public Class frmnotes

    Private Sub frmnotes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call getconn()
    End Sub


    ''' <summary>
    ''' When gblnResOpen is True the note is shown but cannot be edited, saved or deleted. Otherwise
    ''' every control is enabled.
    ''' </summary>
    Private Sub getconn()
        If gblnResOpen Then
            txtnotes.ReadOnly = True
            butsave.Enabled = False
            butdel.Enabled = False
            lblnoteqid.Enabled = False
            grpnotesqid.Enabled = False
        Else
            txtnotes.ReadOnly = False
            butsave.Enabled = True
            butdel.Enabled = True
            lblnoteqid.Enabled = True
            grpnotesqid.Enabled = True
        End If

        txtnotes.Text = ""
        lblnoteqid.Text = gintqid
        Call fetch_usernotes()
    End Sub

    Private Sub fetch_usernotes()
        Dim cmdnotes As New OleDb.OleDbCommand("select notesfor_ques from User_Notes where Qid=?", con)
        cmdnotes.Parameters.AddWithValue("?", gintqid)
        Dim dtrnotes As OleDbDataReader
        dtrnotes = cmdnotes.ExecuteReader

        dtrnotes.Read()

        ' HasRows is tested after Read. When no row exists for the question, the else branch shows
        ' the placeholder, so dtrnotes(0) is only read when a row is present.
        If dtrnotes.HasRows = True Then
            ' A stored value of "NA" is handled like a missing note and shows the italic
            ' placeholder.
            If dtrnotes(0) <> "NA" Then
                txtnotes.Text = dtrnotes(0)
                txtnotes.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Regular)
            Else
                txtnotes.Text = "Click here to add notes for this question"
                txtnotes.Font = New Font("Arial", 10, FontStyle.Italic)
            End If
        Else
            txtnotes.Text = "Click here to add notes for this question"
            txtnotes.Font = New Font("Arial", 10, FontStyle.Italic)
        End If

        'cursor position as 0
        txtnotes.SelectionStart = 0
        txtnotes.Focus()

        dtrnotes.Close()
    End Sub

    'to close the form
    Public Sub butcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butcancel.Click
        Me.Close()
    End Sub

    Private Sub butsave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butsave.Click
        'If savebtn is clicked, the contents of the text box will be saved to the user_notes table.

        Dim cmdnotes As OleDbCommand
        Dim dtrnotes As OleDbDataReader
        Dim strnotes As String

        strnotes = txtnotes.Text

        ' Empty text and the untouched placeholder are both rejected, so the prompt is never
        ' stored as a note.
        If strnotes <> "" And strnotes <> "Click here to add notes for this question" Then

            cmdnotes = New OleDb.OleDbCommand("select count(*) from User_Notes where Qid=?", con)
            cmdnotes.Parameters.AddWithValue("?", gintqid)
            dtrnotes = cmdnotes.ExecuteReader()
            dtrnotes.Read()

            ' A count of 0 means no row exists yet for this Qid, so a new one is inserted. A count
            ' of 1 or more updates every row with this Qid.
            If dtrnotes(0) = 0 Then
                ' OleDb binds ? markers by position, so the parameters must be added in column
                ' order: strnotes first, then gintqid.
                cmdnotes = New OleDbCommand("insert into User_Notes(notesfor_ques,Qid) values(?,?)", con)
                cmdnotes.Parameters.AddWithValue("?", strnotes)
                cmdnotes.Parameters.AddWithValue("?", gintqid)
                cmdnotes.ExecuteNonQuery()

                MsgBox("User Notes has been saved", MsgBoxStyle.OkOnly)
                Me.Close()
            Else
                cmdnotes = New OleDbCommand("update User_Notes set notesfor_ques=? where Qid=?", con)
                cmdnotes.Parameters.AddWithValue("?", strnotes)
                cmdnotes.Parameters.AddWithValue("?", gintqid)
                cmdnotes.ExecuteNonQuery()

                MsgBox("User Notes has been updated", MsgBoxStyle.OkOnly)
                Me.Close()
            End If
        Else
            MsgBox("Please enter some text to save", MsgBoxStyle.OkOnly)
            txtnotes.Focus()
            Exit Sub
        End If

        dtrnotes.Close()
    End Sub

    Private Sub butdel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butdel.Click
        ' delete from the user_notes

        Dim cmdnotes As OleDbCommand
        Dim strnotes As String

        ' The delete runs before the text is checked, so any stored row is removed even when the
        ' box shows the placeholder. The check below only decides which message appears.
        cmdnotes = New OleDbCommand("delete from User_Notes where Qid=?", con)
        cmdnotes.Parameters.AddWithValue("?", gintqid)
        cmdnotes.ExecuteNonQuery()

        strnotes = txtnotes.Text

        If strnotes <> "" And strnotes <> "Click here to add notes for this question" Then
            MsgBox("User notes for question id " & gintqid & " is deleted", MsgBoxStyle.OkOnly)
            txtnotes.Text = ""
            Me.Close()
        Else
            MsgBox("No notes to delete", MsgBoxStyle.OkOnly)
            txtnotes.Focus()
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Clicking clears the placeholder and switches to the regular font, so the user types into an
    ''' empty box. Real note text is left as it is.
    ''' </summary>
    Private Sub txtnotes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtnotes.Click
        'when text box is clicked, the content is cleared
        If txtnotes.Text = "Click here to add notes for this question" Then
            txtnotes.Text = ""
            txtnotes.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Regular)
        End If
    End Sub

End Class
