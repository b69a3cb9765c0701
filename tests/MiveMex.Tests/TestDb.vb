Imports Mono.Data.Sqlite

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Reads and writes the installed sample database directly (install-data.sh puts it in place), and
''' opens the program's shared connection the way frmmain does.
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

    Public Function Scalar(ByVal sql As String, ParamArray args() As Object) As Object
        Using c As New SqliteConnection("Data Source=" & DbFile())
            c.Open()
            Using cmd As New SqliteCommand(sql, c)
                For Each a In args
                    cmd.Parameters.Add(New SqliteParameter() With {.Value = a})
                Next
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    Public Function Exec(ByVal sql As String, ParamArray args() As Object) As Integer
        Using c As New SqliteConnection("Data Source=" & DbFile())
            c.Open()
            Using cmd As New SqliteCommand(sql, c)
                For Each a In args
                    cmd.Parameters.Add(New SqliteParameter() With {.Value = a})
                Next
                Return cmd.ExecuteNonQuery()
            End Using
        End Using
    End Function

    Public Function Column(ByVal sql As String) As List(Of Long)
        Dim values As New List(Of Long)
        Using c As New SqliteConnection("Data Source=" & DbFile())
            c.Open()
            Using cmd As New SqliteCommand(sql, c)
                Using r = cmd.ExecuteReader()
                    While r.Read()
                        values.Add(CLng(r(0)))
                    End While
                End Using
            End Using
        End Using
        Return values
    End Function
End Module
