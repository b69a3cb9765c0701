' Stand-in for System.Windows.Forms.WebBrowser, HtmlDocument and HtmlElement. Mono's WebBrowser has no browser
' engine here (after Navigate, Document stays Nothing). This is not a browser: it reads a local HTML file and shows
' its text (tags stripped) in a read-only RichTextBox, and each visible <input> as a TextBox under the text.
' - ExecCommand("BackColor", .., colour) wraps the selected text in the HTML with <span style="background-color:..">.
'   Any element whose style has a background-color shows highlighted, so a saved page shows its highlights again.
'   A colour that is not opaque (e.g. "#00ffffff") shows as no highlight. Mono's RichTextBox does not draw
'   SelectionBackColor, so the highlights are painted over the text, see WebBrowserText.
' - ExecCommand("Unselect", ..) clears the selection.
' - GetAttribute("value") and OuterHtml give the values typed into the TextBoxes.
' - A submit input is a Button: it posts the named fields of its form (form-encoded, through the default proxy) to
'   the form's action and shows the reply as the new page, whose Url is the action.
' - Navigate loads at once, then raises DocumentCompleted, so Document is set when Navigate returns.
' - A right or left mouse click on the text raises Document.Click.
' Only the members the program calls are here.

Imports System.Collections.Generic
Imports System.Drawing
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Text.RegularExpressions

Namespace Global.System.Windows.Forms

    Public Delegate Sub WebBrowserDocumentCompletedEventHandler(ByVal sender As Object, ByVal e As WebBrowserDocumentCompletedEventArgs)
    Public Delegate Sub HtmlElementEventHandler(ByVal sender As Object, ByVal e As HtmlElementEventArgs)

    Public Class WebBrowserDocumentCompletedEventArgs
        Inherits EventArgs
        Private mUrl As Uri
        Public Sub New(ByVal url As Uri)
            mUrl = url
        End Sub
        Public ReadOnly Property Url() As Uri
            Get
                Return mUrl
            End Get
        End Property
    End Class

    Public Class HtmlElementEventArgs
        Inherits EventArgs
        Private mButtons As MouseButtons
        Public Sub New(ByVal buttons As MouseButtons)
            mButtons = buttons
        End Sub
        Public ReadOnly Property MouseButtonsPressed() As MouseButtons
            Get
                Return mButtons
            End Get
        End Property
    End Class

    Public Class WebBrowser
        Inherits UserControl

        Friend WithEvents txtPage As New WebBrowserText
        Friend pnlFields As New TableLayoutPanel
        Private mDocument As HtmlDocument
        Private mPath As String = ""
        Private mScrollBars As Boolean = True

        Public Event DocumentCompleted As WebBrowserDocumentCompletedEventHandler

        Public Property IsWebBrowserContextMenuEnabled As Boolean = True
        Public Property ScriptErrorsSuppressed As Boolean

        Public Sub New()
            txtPage.ReadOnly = True
            txtPage.BackColor = Color.White
            txtPage.ForeColor = Color.Black
            txtPage.BorderStyle = BorderStyle.None
            txtPage.Dock = DockStyle.Fill
            pnlFields.AutoSize = True
            pnlFields.ColumnCount = 2
            pnlFields.Dock = DockStyle.Bottom
            Controls.Add(txtPage)
            Controls.Add(pnlFields)
        End Sub

        Public Property ScrollBarsEnabled() As Boolean
            Get
                Return mScrollBars
            End Get
            Set(ByVal value As Boolean)
                mScrollBars = value
                txtPage.ScrollBars = If(value, RichTextBoxScrollBars.Both, RichTextBoxScrollBars.None)
            End Set
        End Property

        Public ReadOnly Property Document() As HtmlDocument
            Get
                Return mDocument
            End Get
        End Property

        Public ReadOnly Property Url() As Uri
            Get
                Return If(mDocument Is Nothing, Nothing, mDocument.Url)
            End Get
        End Property

        ''' <summary>Loads a local file (a path or a file: URL). Anything else shows an empty page.</summary>
        Public Sub Navigate(ByVal urlString As String)
            Dim fileName As String = urlString
            Dim url As Uri
            If urlString.Contains("://") Then
                url = New Uri(urlString)
                fileName = If(url.IsFile, url.LocalPath, "")
            Else
                If Not File.Exists(fileName) Then fileName = fileName.Replace("\"c, "/"c)
                url = New Uri(Path.GetFullPath(fileName))
            End If
            mPath = urlString
            ShowPage(If(File.Exists(fileName), File.ReadAllText(fileName), ""), url)
        End Sub

        Friend Sub ShowPage(ByVal html As String, ByVal url As Uri)
            pnlFields.Controls.Clear()
            mDocument = New HtmlDocument(Me, html, url)
            RaiseEvent DocumentCompleted(Me, New WebBrowserDocumentCompletedEventArgs(url))
        End Sub

        ''' <summary>Reloads the page from its file, as the real control does; with no page it only repaints.</summary>
        Public Shadows Sub Refresh()
            If mDocument Is Nothing Then
                MyBase.Refresh()
            Else
                Navigate(mPath)
            End If
        End Sub

        Private Sub txtPage_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles txtPage.MouseUp
            If mDocument IsNot Nothing Then mDocument.OnClick(e.Button)
        End Sub
    End Class

    ''' <summary>The page's text box; it paints each highlighted stretch as a see-through mark over the text.</summary>
    Friend Class WebBrowserText
        Inherits RichTextBox
        Friend Marks As New List(Of KeyValuePair(Of Integer, Color))
        Friend MarkLengths As New List(Of Integer)

        Protected Overrides Sub WndProc(ByRef m As Message)
            MyBase.WndProc(m)
            If m.Msg <> &HF OrElse Marks.Count = 0 Then Return
            Dim t As String = Text
            Using g As Graphics = CreateGraphics()
                For k As Integer = 0 To Marks.Count - 1
                    Using b As New SolidBrush(Color.FromArgb(110, Marks(k).Value))
                        ' One rectangle for each line the stretch is on; a line's end (LF) is not marked.
                        Dim i As Integer = Marks(k).Key, last As Integer = Math.Min(Marks(k).Key + MarkLengths(k), t.Length)
                        While i < last
                            Dim p As Point = GetPositionFromCharIndex(i), j As Integer = i + 1
                            While j < last AndAlso GetPositionFromCharIndex(j).Y = p.Y
                                j += 1
                            End While
                            Dim e As Integer = If(t.Chars(j - 1) = ControlChars.Lf, j - 1, j)
                            If e > i Then
                                Dim q As Point = GetPositionFromCharIndex(e)
                                Dim x2 As Integer = If(q.Y = p.Y AndAlso e < t.Length, q.X, p.X + TextRenderer.MeasureText(t.Substring(i, e - i), Font).Width)
                                g.FillRectangle(b, p.X, p.Y, x2 - p.X, Font.Height)
                            End If
                            i = j
                        End While
                    End Using
                Next
            End Using
        End Sub
    End Class

    Public Class HtmlDocument
        Private mBrowser As WebBrowser
        Private mHtml As String
        Private mUrl As Uri
        ' For each shown character: where it came from in mHtml (start, end) and which text run (-1 = added by a tag).
        Private mFrom As New List(Of Integer)
        Private mTo As New List(Of Integer)
        Private mRun As New List(Of Integer)
        ' The <input> tags in mHtml (start, length) and the TextBox for each (Nothing when hidden or a button).
        Private mInputAt As New List(Of Integer)
        Private mInputLen As New List(Of Integer)
        Private mBoxes As New List(Of TextBox)
        ' Stretches of shown text (start, colour; length) that show highlighted.
        Private mColours As List(Of KeyValuePair(Of Integer, Color))
        Private mColourLen As List(Of Integer)

        Public Event Click As HtmlElementEventHandler

        Private Shared ReadOnly TagRx As New Regex("\G<(/?)([a-zA-Z][a-zA-Z0-9]*)((?:[^>""']|""[^""]*""|'[^']*')*)>")
        Private Shared ReadOnly AttrRx As New Regex("([^\s=/>]+)(?:\s*=\s*(""[^""]*""|'[^']*'|[^\s>]+))?")
        Private Shared ReadOnly ValueRx As New Regex("(\svalue\s*=\s*)(""[^""]*""|'[^']*'|[^\s>]+)", RegexOptions.IgnoreCase)
        Private Shared ReadOnly BlockTags As String = " br p div li tr table ul ol h1 h2 h3 h4 h5 h6 hr form "
        Private Shared ReadOnly VoidTags As String = " br hr img input meta link base col area param "

        Friend Sub New(ByVal browser As WebBrowser, ByVal html As String, ByVal url As Uri)
            mBrowser = browser
            mHtml = html
            mUrl = url
            browser.txtPage.Text = Parse(True)
        End Sub

        ''' <summary>Builds the shown text and its map to mHtml. With makeBoxes, also makes the input TextBoxes.</summary>
        Private Function Parse(ByVal makeBoxes As Boolean) As String
            Dim sb As New StringBuilder
            Dim stack As New List(Of KeyValuePair(Of String, String))
            Dim run As Integer = 0
            Dim skipTo As String = ""
            Dim i As Integer = 0
            mFrom.Clear() : mTo.Clear() : mRun.Clear() : mInputAt.Clear() : mInputLen.Clear()
            mColours = New List(Of KeyValuePair(Of Integer, Color)) : mColourLen = New List(Of Integer)
            While i < mHtml.Length
                Dim m As Match = If(mHtml.Chars(i) = "<"c, TagRx.Match(mHtml, i), Match.Empty)
                If String.CompareOrdinal(mHtml, i, "<!", 0, 2) = 0 Then
                    Dim e As Integer = mHtml.IndexOf(If(String.CompareOrdinal(mHtml, i, "<!--", 0, 4) = 0, "-->", ">"), i)
                    i = If(e < 0, mHtml.Length, e + If(mHtml.Chars(e) = "-"c, 3, 1))
                    run += 1
                ElseIf m.Success Then
                    Dim name As String = m.Groups(2).Value.ToLowerInvariant()
                    Dim closing As Boolean = m.Groups(1).Value = "/"
                    i += m.Length
                    run += 1
                    If skipTo <> "" Then
                        If closing AndAlso name = skipTo Then skipTo = ""
                        Continue While
                    End If
                    If Not closing AndAlso (name = "head" OrElse name = "script" OrElse name = "style") Then
                        skipTo = name
                        Continue While
                    End If
                    If BlockTags.Contains(" " & name & " ") Then
                        If name = "br" OrElse (sb.Length > 0 AndAlso sb.Chars(sb.Length - 1) <> ControlChars.Lf) Then Add(sb, vbLf, -1, -1, -1)
                    ElseIf name = "td" OrElse name = "th" Then
                        If sb.Length > 0 AndAlso Not Char.IsWhiteSpace(sb.Chars(sb.Length - 1)) Then Add(sb, " ", -1, -1, -1)
                    End If
                    If name = "input" AndAlso Not closing Then
                        mInputAt.Add(m.Index) : mInputLen.Add(m.Length)
                        If makeBoxes Then MakeBox(Attributes(m.Groups(3).Value), sb.ToString())
                    ElseIf closing Then
                        For j As Integer = stack.Count - 1 To 0 Step -1
                            If stack(j).Key = name Then stack.RemoveRange(j, stack.Count - j) : Exit For
                        Next
                    ElseIf Not VoidTags.Contains(" " & name & " ") Then
                        Dim style As String = ""
                        Attributes(m.Groups(3).Value).TryGetValue("style", style)
                        Dim bg As Match = Regex.Match(If(style, ""), "background-color\s*:\s*([^;""]+)", RegexOptions.IgnoreCase)
                        stack.Add(New KeyValuePair(Of String, String)(name, If(bg.Success, bg.Groups(1).Value.Trim(), Nothing)))
                    End If
                Else
                    ' Text: entities are decoded, white space collapses to one space.
                    Dim start As Integer = i
                    Dim s As String
                    If Char.IsWhiteSpace(mHtml.Chars(i)) Then
                        While i < mHtml.Length AndAlso Char.IsWhiteSpace(mHtml.Chars(i))
                            i += 1
                        End While
                        s = If(sb.Length = 0 OrElse Char.IsWhiteSpace(sb.Chars(sb.Length - 1)), "", " ")
                    Else
                        Dim ent As Match = Regex.Match(mHtml.Substring(i, Math.Min(12, mHtml.Length - i)), "^&#?\w+;")
                        s = If(ent.Success, WebUtility.HtmlDecode(ent.Value), mHtml.Chars(i).ToString())
                        i += If(ent.Success, ent.Length, 1)
                    End If
                    If skipTo = "" AndAlso s <> "" Then
                        Dim colour As String = Nothing
                        For j As Integer = stack.Count - 1 To 0 Step -1
                            If stack(j).Value IsNot Nothing Then colour = stack(j).Value : Exit For
                        Next
                        Dim c As Color = If(colour Is Nothing, Color.Empty, ToColour(colour))
                        If Not c.IsEmpty Then
                            If mColours.Count > 0 AndAlso mColours(mColours.Count - 1).Key + mColourLen(mColourLen.Count - 1) = sb.Length AndAlso mColours(mColours.Count - 1).Value = c Then
                                mColourLen(mColourLen.Count - 1) += s.Length
                            Else
                                mColours.Add(New KeyValuePair(Of Integer, Color)(sb.Length, c)) : mColourLen.Add(s.Length)
                            End If
                        End If
                        Add(sb, s, start, i, run)
                    End If
                End If
            End While
            mBrowser.txtPage.Marks = mColours : mBrowser.txtPage.MarkLengths = mColourLen
            mBrowser.txtPage.Invalidate()
            Return sb.ToString()
        End Function

        Private Sub Add(ByVal sb As StringBuilder, ByVal s As String, ByVal fromPos As Integer, ByVal toPos As Integer, ByVal run As Integer)
            For Each ch As Char In s
                sb.Append(ch) : mFrom.Add(fromPos) : mTo.Add(toPos) : mRun.Add(run)
            Next
        End Sub

        ''' <summary>A colour for the screen, or Color.Empty (no highlight) when it is not opaque or not known.</summary>
        Private Shared Function ToColour(ByVal value As String) As Color
            Try
                Dim c As Color = ColorTranslator.FromHtml(value)
                If c.A = 255 Then Return c
            Catch ex As Exception
            End Try
            Return Color.Empty
        End Function

        Private Shared Function Attributes(ByVal text As String) As Dictionary(Of String, String)
            Dim d As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            For Each a As Match In AttrRx.Matches(text)
                Dim v As String = a.Groups(2).Value
                If v.Length >= 2 AndAlso (v.StartsWith("""") OrElse v.StartsWith("'")) Then v = v.Substring(1, v.Length - 2)
                d(a.Groups(1).Value) = WebUtility.HtmlDecode(v)
            Next
            Return d
        End Function

        Private Sub MakeBox(ByVal attrs As Dictionary(Of String, String), ByVal textBefore As String)
            Dim type As String = ""
            attrs.TryGetValue("type", type)
            type = If(type, "text").ToLowerInvariant()
            If type = "submit" Then
                Dim k As Integer = mBoxes.Count, caption As String = ""
                Dim b As New Button With {.Text = If(attrs.TryGetValue("value", caption), caption, "Submit"), .AutoSize = True}
                AddHandler b.Click, Sub() Submit(k)
                mBrowser.pnlFields.Controls.Add(New Label)
                mBrowser.pnlFields.Controls.Add(b)
            End If
            If type = "hidden" OrElse type = "submit" OrElse type = "button" OrElse type = "reset" OrElse type = "image" Then
                mBoxes.Add(Nothing)
                Return
            End If
            ' The label is the text just before the input on its line, else its id or name.
            Dim label As String = textBefore.Substring(textBefore.LastIndexOf(ControlChars.Lf) + 1).Trim()
            If label = "" AndAlso Not attrs.TryGetValue("id", label) Then attrs.TryGetValue("name", label)
            Dim box As New TextBox
            Dim v As String = ""
            attrs.TryGetValue("value", v)
            box.Text = v
            box.Width = 250
            box.ReadOnly = attrs.ContainsKey("readonly")
            If type = "password" Then box.UseSystemPasswordChar = True
            mBrowser.pnlFields.Controls.Add(New Label With {.Text = label, .AutoSize = True, .Anchor = AnchorStyles.Left})
            mBrowser.pnlFields.Controls.Add(box)
            mBoxes.Add(box)
        End Sub

        ''' <summary>Posts the named inputs of the form that holds input k to the form's action and shows the reply.</summary>
        Private Sub Submit(ByVal k As Integer)
            Dim formAt As Integer = mHtml.LastIndexOf("<form", mInputAt(k), StringComparison.OrdinalIgnoreCase)
            Dim formEnd As Integer = mHtml.IndexOf("</form", mInputAt(k), StringComparison.OrdinalIgnoreCase)
            If formEnd < 0 Then formEnd = mHtml.Length
            Dim fields As New Specialized.NameValueCollection
            For j As Integer = 0 To mInputAt.Count - 1
                If mInputAt(j) < formAt OrElse mInputAt(j) > formEnd Then Continue For
                Dim attrs As Dictionary(Of String, String) = Attributes(mHtml.Substring(mInputAt(j) + 6, mInputLen(j) - 7))
                Dim name As String = "", type As String = "", value As String = ""
                attrs.TryGetValue("type", type)
                If Not attrs.TryGetValue("name", name) OrElse " submit button reset image ".Contains(" " & If(type, "").ToLowerInvariant() & " ") Then Continue For
                attrs.TryGetValue("value", value)
                fields.Add(name, If(mBoxes(j) Is Nothing, value, mBoxes(j).Text))
            Next
            Dim action As String = ""
            Attributes(TagRx.Match(mHtml, formAt).Groups(3).Value).TryGetValue("action", action)
            Dim url As New Uri(mUrl, If(action, ""))
            Dim reply As String
            Using client As New WebClient
                Try
                    reply = Encoding.UTF8.GetString(client.UploadValues(url, "POST", fields))
                Catch ex As WebException
                    reply = ex.Message
                End Try
            End Using
            mBrowser.ShowPage(reply, url)
        End Sub

        ''' <summary>The page's HTML with the values typed into its inputs.</summary>
        Private Function CurrentHtml() As String
            Dim h As String = mHtml
            For k As Integer = mInputAt.Count - 1 To 0 Step -1
                If mBoxes(k) Is Nothing Then Continue For
                Dim tag As String = h.Substring(mInputAt(k), mInputLen(k))
                Dim v As String = """" & WebUtility.HtmlEncode(mBoxes(k).Text) & """"
                Dim old As String = ""
                Attributes(tag.Substring(6, tag.Length - 7)).TryGetValue("value", old)
                If If(old, "") = mBoxes(k).Text Then Continue For
                If ValueRx.IsMatch(tag) Then
                    tag = ValueRx.Replace(tag, "${1}" & v.Replace("$", "$$"), 1)
                Else
                    tag = tag.Substring(0, tag.Length - If(tag.EndsWith("/>"), 2, 1)).TrimEnd() & " value=" & v & If(tag.EndsWith("/>"), " />", ">")
                End If
                h = h.Substring(0, mInputAt(k)) & tag & h.Substring(mInputAt(k) + mInputLen(k))
            Next
            Return h
        End Function

        Public ReadOnly Property Url() As Uri
            Get
                Return mUrl
            End Get
        End Property

        Public Property BackColor() As Color
            Get
                Return mBrowser.txtPage.BackColor
            End Get
            Set(ByVal value As Color)
                mBrowser.txtPage.BackColor = value
                mBrowser.pnlFields.BackColor = value
            End Set
        End Property

        Public Property ForeColor() As Color
            Get
                Return mBrowser.txtPage.ForeColor
            End Get
            Set(ByVal value As Color)
                mBrowser.txtPage.ForeColor = value
                mBrowser.pnlFields.ForeColor = value
            End Set
        End Property

        ''' <summary>Only "BackColor" (highlights the selection in the HTML) and "Unselect" do anything.</summary>
        Public Sub ExecCommand(ByVal command As String, ByVal showUI As Boolean, ByVal value As Object)
            Dim box As WebBrowserText = mBrowser.txtPage
            If String.Equals(command, "Unselect", StringComparison.OrdinalIgnoreCase) Then
                box.Select(box.SelectionStart, 0)
            ElseIf String.Equals(command, "BackColor", StringComparison.OrdinalIgnoreCase) AndAlso box.SelectionLength > 0 Then
                Dim colour As String = Convert.ToString(value)
                Dim selStart As Integer = box.SelectionStart, selLen As Integer = box.SelectionLength
                ' One span for each stretch of selected text that no tag cuts, from the last back to the first.
                Dim k As Integer = Math.Min(selStart + selLen, mFrom.Count) - 1
                While k >= selStart
                    If mRun(k) < 0 Then k -= 1 : Continue While
                    Dim last As Integer = k
                    While k - 1 >= selStart AndAlso mRun(k - 1) = mRun(last)
                        k -= 1
                    End While
                    mHtml = mHtml.Insert(mTo(last), "</span>").Insert(mFrom(k), "<span style=""background-color:" & colour & """>")
                    k -= 1
                End While
                Parse(False)
            End If
        End Sub

        ''' <summary>Every element with this tag name, as it is now (typed values included).</summary>
        Public Function GetElementsByTagName(ByVal tagName As String) As HtmlElementCollection
            Dim h As String = CurrentHtml()
            Dim list As New List(Of HtmlElement)
            For Each m As Match In Regex.Matches(h, "<" & Regex.Escape(tagName) & "\b((?:[^>""']|""[^""]*""|'[^']*')*)>", RegexOptions.IgnoreCase)
                list.Add(New HtmlElement(Attributes(m.Groups(1).Value), OuterHtml(h, m, tagName)))
            Next
            If list.Count = 0 AndAlso tagName.ToLowerInvariant() = "html" Then
                list.Add(New HtmlElement(New Dictionary(Of String, String), "<html>" & h & "</html>"))
            End If
            Return New HtmlElementCollection(list)
        End Function

        ''' <summary>The first element whose id (or else name) is this, ignoring case, or Nothing.</summary>
        Public Function GetElementById(ByVal id As String) As HtmlElement
            Dim h As String = CurrentHtml()
            For Each key As String In New String() {"id", "name"}
                For Each m As Match In Regex.Matches(h, "<([a-zA-Z][a-zA-Z0-9]*)((?:[^>""']|""[^""]*""|'[^']*')*)>")
                    Dim attrs As Dictionary(Of String, String) = Attributes(m.Groups(2).Value)
                    Dim v As String = Nothing
                    If attrs.TryGetValue(key, v) AndAlso String.Equals(v, id, StringComparison.OrdinalIgnoreCase) Then
                        Return New HtmlElement(attrs, OuterHtml(h, m, m.Groups(1).Value))
                    End If
                Next
            Next
            Return Nothing
        End Function

        ''' <summary>From the start tag to its matching end tag (the start tag alone for an empty element).</summary>
        Private Shared Function OuterHtml(ByVal h As String, ByVal start As Match, ByVal tagName As String) As String
            If VoidTags.Contains(" " & tagName.ToLowerInvariant() & " ") Then Return start.Value
            Dim depth As Integer = 0
            For Each m As Match In Regex.Matches(h.Substring(start.Index), "<(/?)" & Regex.Escape(tagName) & "\b[^>]*>", RegexOptions.IgnoreCase)
                depth += If(m.Groups(1).Value = "/", -1, 1)
                If depth = 0 Then Return h.Substring(start.Index, m.Index + m.Length)
            Next
            Return h.Substring(start.Index)
        End Function

        Friend Sub OnClick(ByVal buttons As MouseButtons)
            RaiseEvent Click(Me, New HtmlElementEventArgs(buttons))
        End Sub
    End Class

    Public Class HtmlElement
        Private mAttrs As Dictionary(Of String, String)
        Private mOuter As String

        Friend Sub New(ByVal attrs As Dictionary(Of String, String), ByVal outer As String)
            mAttrs = attrs
            mOuter = outer
        End Sub

        ''' <summary>The attribute's value (any case of name), or "" when it has none.</summary>
        Public Function GetAttribute(ByVal attributeName As String) As String
            Dim v As String = Nothing
            Return If(mAttrs.TryGetValue(attributeName, v), v, "")
        End Function

        Public ReadOnly Property OuterHtml() As String
            Get
                Return mOuter
            End Get
        End Property
    End Class

    Public Class HtmlElementCollection
        Private mList As List(Of HtmlElement)

        Friend Sub New(ByVal list As List(Of HtmlElement))
            mList = list
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Integer) As HtmlElement
            Get
                Return mList(index)
            End Get
        End Property

        Public ReadOnly Property Count() As Integer
            Get
                Return mList.Count
            End Get
        End Property
    End Class

End Namespace
