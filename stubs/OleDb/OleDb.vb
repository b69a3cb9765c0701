' Stand-in for System.Data.OleDb (Microsoft Jet 4.0 / .mdb), which throws NotImplementedException under Mono.
' It is not the real provider: it hands the program's SQL on to SQLite through Mono.Data.Sqlite. The .mdb file
' named by "Data Source=" is an SQLite database. Only the members the program calls are here.
'
' Jet SQL that SQLite rejects is rewritten, outside '...' literals only:
'   delete * from t        -> DELETE FROM t
'   Index (bare column)    -> [Index]
'   Yes / No / True / False -> 1 / 0
'   QID=5and ...           -> QID=5 and ...
' "?" parameters are bound by position; the names given to them are ignored, as Jet does.
' Yes/No columns come back as Boolean because the schema declares them YESNO.

Imports System.Collections.Generic
Imports System.Text
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Enum OleDbType
        LongVarWChar = 203
    End Enum

    Public Class OleDbConnection
        Friend ReadOnly Db As SqliteConnection

        ' Only Data Source is used (backslashes turned into slashes); provider and password are ignored.
        Public Sub New(ByVal connectionString As String)
            Dim csb As New SqliteConnectionStringBuilder()
            For Each part As String In connectionString.Split(";"c)
                Dim kv() As String = part.Split(New Char() {"="c}, 2)
                If kv.Length = 2 AndAlso String.Compare(kv(0).Trim(), "Data Source", True) = 0 Then
                    csb.DataSource = kv(1).Trim().Replace("\", "/")
                End If
            Next
            csb.FailIfMissing = True ' Jet does not create a missing database file
            Db = New SqliteConnection(csb.ToString())
        End Sub

        Public ReadOnly Property State() As ConnectionState
            Get
                Return Db.State
            End Get
        End Property

        Public Sub Open()
            Db.Open()
        End Sub

        Public Sub Close()
            Db.Close()
        End Sub
    End Class

    Public Class OleDbParameter
        Public Property Value() As Object
    End Class

    Public Class OleDbParameterCollection
        Friend ReadOnly Items As New List(Of OleDbParameter)

        Public Function Add(ByVal name As String, ByVal type As OleDbType) As OleDbParameter
            Dim p As New OleDbParameter()
            Items.Add(p)
            Return p
        End Function

        Public Function AddWithValue(ByVal name As String, ByVal value As Object) As OleDbParameter
            Dim p As OleDbParameter = Add(name, OleDbType.LongVarWChar)
            p.Value = value
            Return p
        End Function
    End Class

    Public Class OleDbCommand
        Private ReadOnly sql As String
        Private ReadOnly con As OleDbConnection
        Public ReadOnly Property Parameters() As New OleDbParameterCollection()

        Public Sub New()
        End Sub

        Public Sub New(ByVal sql As String, ByVal con As OleDbConnection)
            Me.sql = sql
            Me.con = con
        End Sub

        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(ToSqlite().ExecuteReader())
        End Function

        Public Function ExecuteNonQuery() As Integer
            Using cmd As SqliteCommand = ToSqlite()
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        ' The SQLite command: rewritten SQL, parameters added unnamed so they bind to the ? marks in order.
        Friend Function ToSqlite() As SqliteCommand
            Dim cmd As New SqliteCommand(JetToSqlite(sql), con.Db)
            For Each p As OleDbParameter In Parameters.Items
                cmd.Parameters.Add(New SqliteParameter() With {.Value = p.Value})
            Next
            Return cmd
        End Function

        Private Shared ReadOnly Literal As New Regex("'[^']*'")

        Friend Shared Function JetToSqlite(ByVal jet As String) As String
            Dim sb As New StringBuilder()
            Dim last As Integer = 0
            For Each m As Match In Literal.Matches(jet)
                sb.Append(RewriteOutsideLiteral(jet.Substring(last, m.Index - last))).Append(m.Value)
                last = m.Index + m.Length
            Next
            Return sb.Append(RewriteOutsideLiteral(jet.Substring(last))).ToString()
        End Function

        Private Shared Function RewriteOutsideLiteral(ByVal s As String) As String
            Const I As RegexOptions = RegexOptions.IgnoreCase
            s = Regex.Replace(s, "\bdelete\s+\*\s+from\b", "DELETE FROM", I)
            s = Regex.Replace(s, "(?<!\[)\bIndex\b(?!\])", "[Index]", I)
            s = Regex.Replace(s, "\b(yes|true)\b", "1", I)
            s = Regex.Replace(s, "\b(no|false)\b", "0", I)
            s = Regex.Replace(s, "(?<![\w.])(\d+)(?=and\b)", "$1 ", I)
            Return s
        End Function
    End Class

    Public Class OleDbDataReader
        Private ReadOnly rdr As SqliteDataReader
        Private onRow As Boolean

        Friend Sub New(ByVal rdr As SqliteDataReader)
            Me.rdr = rdr
        End Sub

        Public Function Read() As Boolean
            onRow = rdr.Read()
            Return onRow
        End Function

        Public ReadOnly Property HasRows() As Boolean
            Get
                Return rdr.HasRows
            End Get
        End Property

        Public Sub Close()
            onRow = False
            rdr.Close()
        End Sub

        Default Public ReadOnly Property Item(ByVal ordinal As Integer) As Object
            Get
                ' Jet throws here; SQLite would hand back DBNull.
                If Not onRow Then Throw New InvalidOperationException("No data exists for the row/column.")
                Return rdr.GetValue(ordinal)
            End Get
        End Property

        ' Column names are matched without regard to case.
        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return Item(rdr.GetOrdinal(name))
            End Get
        End Property
    End Class

    Public Class OleDbDataAdapter
        Public ReadOnly Property SelectCommand() As OleDbCommand

        Public Sub New(ByVal sql As String, ByVal con As OleDbConnection)
            SelectCommand = New OleDbCommand(sql, con)
        End Sub

        Public Function Fill(ByVal ds As DataSet, ByVal srcTable As String) As Integer
            Using cmd As SqliteCommand = SelectCommand.ToSqlite(), da As New SqliteDataAdapter(cmd)
                Return da.Fill(ds, srcTable)
            End Using
        End Function

        Public Function Fill(ByVal dt As DataTable) As Integer
            Using cmd As SqliteCommand = SelectCommand.ToSqlite(), da As New SqliteDataAdapter(cmd)
                Return da.Fill(dt)
            End Using
        End Function
    End Class

End Namespace
