Imports System.Reflection

''' <summary>
''' Shared by both test projects: answers the message boxes and drives the modal dialogs a job opens, from a
''' timer that ticks while the program waits on them.
''' </summary>
Friend Module Dialogs

    ''' <summary>A message box's text; any other window's title.</summary>
    Friend Function BoxText(ByVal f As Form) As String
        Dim text As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        Return If(text Is Nothing, f.Text, CStr(text.GetValue(f)))
    End Function

    ''' <summary>
    ''' Runs the job; a timer hands each newly topmost window to the next step, which acts on it (posted, so
    ''' the timer is free again) and returns True, or returns False to wait. A modal window still up after
    ''' 20 s is closed (a message box closed so answers Cancel), so a test never hangs; then the step count fails.
    ''' </summary>
    Friend Sub Drive(ByVal job As Action, ByVal ParamArray steps() As Func(Of Form, Boolean))
        Dim done As Integer = 0
        Dim last As Form = Nothing
        Dim started As DateTime = DateTime.Now
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               Dim top As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Visible AndAlso Not f.IsDisposed)
                               If (DateTime.Now - started).TotalSeconds > 20 Then
                                   If top IsNot Nothing AndAlso top.Modal Then top.BeginInvoke(New Action(AddressOf top.Close))
                               ElseIf top IsNot Nothing AndAlso top IsNot last AndAlso done < steps.Length AndAlso steps(done)(top) Then
                                   last = top
                                   done += 1
                               End If
                           End Sub
        t.Start()
        Try
            job()
        Finally
            t.Dispose()
        End Try
        Assert.Equal(steps.Length, done)
    End Sub

    ''' <summary>A step for Drive: closes a message box with the named button and adds its text to shown.</summary>
    Friend Function Answer(ByVal button As String, ByVal shown As List(Of String)) As Func(Of Form, Boolean)
        Return Function(f As Form)
                   If f.GetType().Name <> "MessageBoxForm" Then Return False
                   shown.Add(BoxText(f))
                   Dim b As Button = f.Controls.OfType(Of Button)().First(Function(c) c.Text.Replace("&", "") = button)
                   f.BeginInvoke(New Action(AddressOf b.PerformClick))
                   Return True
               End Function
    End Function

    ''' <summary>A step for Drive: acts on the window when it is a T.</summary>
    Friend Function OnForm(Of T As Form)(ByVal act As Action(Of T)) As Func(Of Form, Boolean)
        Return Function(f As Form)
                   If Not TypeOf f Is T Then Return False
                   f.BeginInvoke(New Action(Sub() act(CType(f, T))))
                   Return True
               End Function
    End Function

    ''' <summary>
    ''' Runs the job, answering each message box or modal dialog it opens with the next of the buttons named
    ''' ("OK" when none is named; once they run out, the last again), or closing it where it has no such
    ''' button. Gives their texts (see BoxText) in order.
    ''' </summary>
    Friend Function Answering(ByVal job As Action, ByVal ParamArray answers() As String) As List(Of String)
        Dim texts As New List(Of String)
        Dim seen As New HashSet(Of Form)
        If answers.Length = 0 Then answers = {"OK"}
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(w) w.Visible AndAlso w.Modal AndAlso Not seen.Contains(w)).ToList()
                                       seen.Add(f)
                                       texts.Add(BoxText(f))
                                       Dim answer As String = answers(Math.Min(texts.Count, answers.Length) - 1)
                                       Dim b As Button = Buttons(f).FirstOrDefault(Function(x) x.Text.Replace("&", "") = answer)
                                       If b Is Nothing Then f.Close() Else b.PerformClick()
                                   Next
                               End Sub
            t.Start()
            job()
        End Using
        Return texts
    End Function

    ''' <summary>The buttons on c, those in its panels too.</summary>
    Private Function Buttons(ByVal c As Control) As List(Of Button)
        Dim l As New List(Of Button)
        For Each x As Control In c.Controls
            If TypeOf x Is Button Then l.Add(DirectCast(x, Button))
            l.AddRange(Buttons(x))
        Next
        Return l
    End Function
End Module
