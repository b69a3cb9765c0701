Imports MiveMex

''' <summary>The explanation window (frmhtmlflashcard): highlight, close, open again, remove the highlight.</summary>
Public Class FlashCardTests
    <Fact>
    Public Sub Highlight_IsKeptInTblhtmlfilepathAndShownAgain_RemoveIsSavedOnClose()
        OpenProgramDb()
        Exec("delete from tblhtmlfilepath where Qid=1")
        Dim colour As String = modcon.gstrfontcolor
        modcon.gintqid = 1
        modcon.gstrfontcolor = "black"
        Try
            ' First open: Questions.Expln in the question.txt template, in the black theme.
            Dim f As New frmhtmlflashcard
            f.Show()
            Assert.Equal(Drawing.Color.Black, f.WebBrowser1.Document.BackColor)
            Dim at As Integer = f.WebBrowser1.txtPage.Text.IndexOf("transport layer")
            Assert.True(at >= 0)
            f.WebBrowser1.txtPage.Select(at, 9)
            f.mnuhighlightext.PerformClick()
            ' Highlight saves the page at once.
            Dim mark As String = "<span style=""background-color:#FFFF00"">transport</span> layer"
            Assert.Contains(mark, CStr(Scalar("select expln from tblhtmlfilepath where Qid=1")))
            f.Close()

            ' Second open: the saved page, highlighted; Remove highlight is saved when the window closes.
            f = New frmhtmlflashcard
            f.Show()
            Assert.Contains(mark, f.WebBrowser1.Document.GetElementsByTagName("HTML")(0).OuterHtml)
            Dim temp As String = f.WebBrowser1.Url.LocalPath
            f.WebBrowser1.txtPage.Select(at, 9)
            f.mnuremovehighlights.PerformClick()
            f.Close()
            Assert.Contains("<span style=""background-color:#00ffffff"">transport</span>", CStr(Scalar("select expln from tblhtmlfilepath where Qid=1")))
            Assert.Equal(1L, Scalar("select count(*) from tblhtmlfilepath where Qid=1"))
            Assert.False(IO.File.Exists(temp))
        Finally
            modcon.gstrfontcolor = colour
            Exec("delete from tblhtmlfilepath where Qid=1")
        End Try
    End Sub
End Class
