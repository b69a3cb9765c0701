' Startup form that runs procto_accdatabase, opens frmsingleuser, and then hides itself.
Imports MiveMex.modcon
Imports System.Data.Odbc
Imports System.Data.sqlclient
Imports System.Math
Public Class frmmain

    Private Sub frmmain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        procto_accdatabase()

        'linking of object 
        Dim frmsingleuserobj As New frmsingleuser
        frmsingleuserobj.Show()
        'hide main form
        Me.BeginInvoke(New MethodInvoker(AddressOf Me.Hide))
    End Sub

    Private Sub procto_calldll()

    End Sub

End Class
