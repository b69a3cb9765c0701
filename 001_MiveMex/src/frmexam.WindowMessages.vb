' Re-lays out the current exam question when the window is maximized or restored, picking the
' layout routine by the type code in strQuestType; every message then goes to the base handler.
Imports System.Data.OleDb
Imports System.Drawing.Text
Imports System.Threading
Partial Public Class frmexam
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)

        ' Message 5 is WM_SIZE; its WParam gives the resize kind, and minimizing does nothing.
        If m.Msg = 5 Then
            '0-Restore
            '1-Minimize
            '2-Maximize
            If m.WParam.ToInt64 = 1 Then
            ElseIf m.WParam.ToInt64 = 2 Then
                ' Scroll back to the top before re-layout.
                panelques.VerticalScroll.Value = 0
                Select Case strQuestType
                    Case "S", "M"
                        setscreenfor_SandMinmaxmode()
                    Case "TL"
                        setscreenfor_testlettypeques()
                    Case "SIM", "SML", "SIM1"
                        ' A height of 0 leaves height unbounded, so only the width is capped and
                        ' the label wraps.
                        modcon.lblmcsaques.MaximumSize = New Size(panelques.Width - 50, 0)
                    Case "DT2", "DT3"
                        setscreenfor_dragtype2questions()
                End Select

            ElseIf m.WParam.ToInt64 = 0 Then
                panelques.VerticalScroll.Value = 0
                Select Case strQuestType
                    Case "S", "M"
                        setscreenfor_SandMinrestoremode()
                    Case "TL"
                        setscreenfor_testlettypeques()
                    Case "SIM", "SML", "SIM1"
                        modcon.lblmcsaques.MaximumSize = New Size(panelques.Width - 50, 0)
                    Case "DT2", "DT3"
                        setscreenfor_dragtype2questions()
                End Select
            End If

        End If

        ' Skipping this would drop the form's normal message handling.
        MyBase.WndProc(m)


    End Sub

End Class
