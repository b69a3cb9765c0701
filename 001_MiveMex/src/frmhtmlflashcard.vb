' Shows a question's explanation as HTML in a browser control and lets the user highlight text,
' storing the whole page in tblhtmlfilepath keyed by the current question id. On load, a saved
' page is preferred; otherwise the explanation from Questions is merged into the question.txt
' template. Pages are shown by writing them to a file in the application folder and navigating to
' it. Each highlight saves the page at once, and a user close saves it again and removes the
' temporary file.
Imports System.IO
Imports System.Data.OleDb

Public Class frmhtmlflashcard
    Dim strhtmlexpln As String

    Public Sub butclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butclose.Click
        Me.Close()
    End Sub

    Private Sub frmhtmlflashcard_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Saving and cleanup happen only when the user closes the window; closes for any other
        ' reason skip both.
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                save_userhighlightedhtmlfile()
                delete_temphtmlfile()
        End Select
    End Sub

    Private Sub delete_temphtmlfile()
        Dim strhtmlfile As String
        strhtmlfile = My.Application.Info.DirectoryPath & "\tempexpln.html"
        If File.Exists(strhtmlfile) = True Then
            File.Delete(strhtmlfile)
        End If
    End Sub

    Private Sub frmhtmlflashcard_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        Dim strhtml As String
        Dim strexpln As String = ""
        Dim strnewhtml As String
        Dim strhtmlexpln As String

        strhtml = System.IO.File.ReadAllText(My.Application.Info.DirectoryPath & "\question.txt")

        strhtmlexpln = fetch_explnfromtblhtmlpathtable()

        ' A saved page is used only when the lookup found a row whose text is not the NA marker;
        ' otherwise the page is built from the template.
        If strhtmlexpln <> "" And strhtmlexpln <> "NA" Then

            DisplayHtml(strhtmlexpln)

        Else
            Dim cmd As New OleDbCommand("select Expln from Questions where QId=" & gintqid, con)
            Dim drstr As OleDbDataReader

            drstr = cmd.ExecuteReader

            If drstr.HasRows Then
                drstr.Read()
                strexpln = drstr(0)
            End If

            drstr.Close()


            ' The template's empty expln element is swapped for the explanation; for example
            ' <p><expln></expln></p> with explanation abc becomes <p>abc</p>.
            strnewhtml = strhtml.Replace("<expln></expln>", strexpln)

            Dim strhtmlfile As String
            strhtmlfile = My.Application.Info.DirectoryPath & "\testexpln.html"
            If File.Exists(strhtmlfile) = True Then
                Dim writer As New System.IO.StreamWriter(strhtmlfile)
                writer.Write(strnewhtml)
                writer.Close()
            End If

            Me.WebBrowser1.Refresh()
            Me.WebBrowser1.Navigate(My.Application.Info.DirectoryPath & "\testexpln.html")
        End If

    End Sub

    Private Sub DisplayHtml(ByVal strhtml As String)
        Dim StrHtmlFile As String
        Dim writer As StreamWriter

        StrHtmlFile = My.Application.Info.DirectoryPath & "\tempexpln.html"
        writer = New System.IO.StreamWriter(StrHtmlFile)
        writer.Write(strhtml)
        writer.Close()

        Me.WebBrowser1.Navigate(My.Application.Info.DirectoryPath & "\tempexpln.html")
    End Sub

    Private Sub WebBrowser1_mousedown(ByVal sender As Object, ByVal e As HtmlElementEventArgs)

    End Sub

    Private Sub WebBrowser1_click(ByVal sender As Object, ByVal e As HtmlElementEventArgs)

        ' Only a right-button press opens the highlight menu, placed at a fixed offset of 20,20
        ' inside the browser control rather than at the pointer.
        If e.MouseButtonsPressed = MouseButtons.Right Then

            Dim pt As New Point(20, 20)

            Me.popupmenu.Show(Me.WebBrowser1, pt)

        End If
    End Sub

    ''' <summary>
    ''' Returns the third column of the first non-NA row for the current question, or an empty
    ''' string when there is none.
    ''' </summary>
    Private Function fetch_explnfromtblhtmlpathtable() As String

        Dim strhtmlexpln As String = ""

        Dim cmd As New OleDbCommand("select * from tblhtmlfilepath where qid=" & gintqid & " and expln<>'NA'", con)
        Dim dr As OleDbDataReader
        dr = cmd.ExecuteReader

        If dr.HasRows Then
            dr.Read()
            strhtmlexpln = dr(2)
        End If
        dr.Close()

        Return strhtmlexpln


    End Function

    Private Sub save_userhighlightedhtmlfile()
        Dim strnewhtml As String
        Dim cmd As OleDbCommand
        Dim drstr As OleDbDataReader

        ' The root element's outer HTML captures the page as currently edited in the browser,
        ' including background colours applied to selections.
        strnewhtml = Me.WebBrowser1.Document.GetElementsByTagName("HTML")(0).OuterHtml

        cmd = New OleDbCommand("select count(*) from tblhtmlfilepath where qid=" & gintqid, con)
        drstr = cmd.ExecuteReader
        drstr.Read()

        ' A zero count means no saved page yet, so a row is inserted; otherwise the question's row
        ' is overwritten. OleDb binds ? markers by position, so the parameter name does not
        ' matter.
        If drstr(0) = 0 Then

            cmd = New OleDbCommand("insert into tblhtmlfilepath(Qid,expln) values(" & gintqid & ",?)", con)
            cmd.Parameters.Add("@expln", OleDbType.LongVarWChar).Value = strnewhtml
            cmd.ExecuteNonQuery()
        Else
            cmd = New OleDbCommand("update tblhtmlfilepath set expln=? where qid=" & gintqid, con)
            cmd.Parameters.Add("@expln", OleDbType.LongVarWChar).Value = strnewhtml
            cmd.ExecuteNonQuery()
        End If
        drstr.Close()


    End Sub

    Private Sub mnuremovehighlights_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuremovehighlights.Click
        Dim strcolval As String = "#00ffffff"

        ' Applies this colour value to the current selection and then clears the selection; unlike
        ' highlighting, the change is stored only when the user closes the form.
        Me.WebBrowser1.Document.ExecCommand("BackColor", False, strcolval)
        Me.WebBrowser1.Document.ExecCommand("Unselect", False, "null")

    End Sub

    Private Sub mnuhighlightext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuhighlightext.Click
        Dim cmd As OleDbCommand
        Dim strcolval As String = "#FFFF00"

        ' Yellow goes on the selected text, and the page is stored right away with the same
        ' insert-or-update logic as the close-time save.
        Me.WebBrowser1.Document.ExecCommand("BackColor", False, strcolval)
        Me.WebBrowser1.Document.ExecCommand("Unselect", False, "null")
        Dim drstr As OleDbDataReader

        Dim strnewhtml As String
        strnewhtml = Me.WebBrowser1.Document.GetElementsByTagName("HTML")(0).OuterHtml

        cmd = New OleDbCommand("select count(*) from tblhtmlfilepath where qid=" & gintqid, con)
        drstr = cmd.ExecuteReader
        drstr.Read()

        If drstr(0) = 0 Then

            cmd = New OleDbCommand("insert into tblhtmlfilepath(Qid,expln) values(" & gintqid & ",?)", con)
            cmd.Parameters.Add("@expln", OleDbType.LongVarWChar).Value = strnewhtml
            cmd.ExecuteNonQuery()
        Else
            cmd = New OleDbCommand("update tblhtmlfilepath set expln=? where qid=" & gintqid, con)
            cmd.Parameters.Add("@expln", OleDbType.LongVarWChar).Value = strnewhtml
            cmd.ExecuteNonQuery()
        End If
        drstr.Close()



    End Sub

    Private Sub WebBrowser1_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles WebBrowser1.DocumentCompleted
        Dim d As HtmlDocument = WebBrowser1.Document
        ' Removing before adding keeps a single click handler attached even if DocumentCompleted
        ' is raised again for a document already wired.
        RemoveHandler d.Click, AddressOf WebBrowser1_click
        AddHandler d.Click, AddressOf WebBrowser1_click
        ' The global colour setting picks a dark or light page; any other value leaves the page's
        ' own colours.
        If gstrfontcolor = "black" Then
            d.BackColor = Color.Black
            d.ForeColor = Color.White
        ElseIf gstrfontcolor = "snow" Then
            d.BackColor = Color.White
            d.ForeColor = Color.Black
        End If
    End Sub


End Class
