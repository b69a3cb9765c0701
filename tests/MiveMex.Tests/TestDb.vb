<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Reads and writes the installed sample database (install-data.sh puts it in place) through the
''' program's own shared connection, opened the way frmmain does, so that the readers the program
''' leaves open on that connection do not lock these statements out.
''' </summary>
Public Module TestDb
    Public Function DbFile() As String
        Return (CStr(MiveMex.modcon.App_path()) & "\CCNA-Exsim.mdb").Replace("\", "/")
    End Function

    Public Sub OpenProgramDb()
        If MiveMex.modcon.con Is Nothing OrElse MiveMex.modcon.con.State <> Data.ConnectionState.Open Then
            MiveMex.modcon.procto_accdatabase()
        End If
    End Sub

    ' A command of the program's OleDb stand-in type, on the program's connection.
    Private Function Command(ByVal sql As String, ByVal args() As Object) As Object
        OpenProgramDb()
        Dim t = GetType(MiveMex.modcon).Assembly.GetType("System.Data.OleDb.OleDbCommand")
        Dim cmd As Object = Activator.CreateInstance(t, sql, MiveMex.modcon.con)
        For Each a In args
            cmd.Parameters.AddWithValue("?", a)
        Next
        Return cmd
    End Function

    Public Function Scalar(ByVal sql As String, ParamArray args() As Object) As Object
        Dim r As Object = Command(sql, args).ExecuteReader()
        Scalar = If(r.Read(), r(0), Nothing)
        r.Close()
    End Function

    Public Function Exec(ByVal sql As String, ParamArray args() As Object) As Integer
        Return Command(sql, args).ExecuteNonQuery()
    End Function

    Public Function Column(ByVal sql As String) As List(Of Long)
        Dim values As New List(Of Long)
        Dim r As Object = Command(sql, New Object() {}).ExecuteReader()
        While r.Read()
            values.Add(CLng(r(0)))
        End While
        r.Close()
        Return values
    End Function
End Module
