' Runs the startup check when the form loads: the database connection is prepared first, then a
' product code read from CodeInfo is validated, leading to a login window or to exit.
Imports System.Data.OleDb

Public Class frmmain
    Private Sub frmmain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        procto_accdatabase()
        procto_calldll()
    End Sub

    ''' <summary>
    ''' If the licence is valid the exam window opens and this splash is hidden; otherwise the
    ''' application exits.
    ''' </summary>
    Private Sub procto_calldll()
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        Dim strproductcode As String
        Dim strproductname As String = "EXAMSIM"

        cmd = New OleDbCommand("select Product_Code from CodeInfo where Product_Name='" & strproductname & "'", con)
        dr = cmd.ExecuteReader
        dr.Read()
        strproductcode = dr(0)

        Dim MyObject As New clsRegMain.clsReg
        Dim strdrive As String
        Dim x As Boolean
        strdrive = My.Application.Info.DirectoryPath
        ' Only the first character of the application folder path is passed on, for example C from
        ' C:\App.
        strdrive = strdrive.Substring(0, 1)

        x = MyObject.IsMainValid(strproductcode, App_path(), strdrive)
        If x = True Then
            ' The global multi-user flag chooses between the multi-user login and the single-user
            ' window.
            If gblnmuser Then
                Dim frmmuser As New frmmultiuserlogin
                frmmuser.Show()
            Else
                Dim frmsingleuserobj As New frmsingleuser
                frmsingleuserobj.Show()
            End If
            ' Hiding is posted through BeginInvoke so it runs after the Load handler returns and
            ' the form has been shown.
            Me.BeginInvoke(New MethodInvoker(AddressOf Me.Hide))
        Else
            System.Windows.Forms.Application.Exit()
        End If

        dr.Close()
    End Sub
End Class
