' Stand-in for Jet OLE DB (System.Data.OleDb), which Mono does not implement and which does not
' exist on Linux. It holds only the members that LittleExplorerData calls and hands the work on to
' SQLite through Mono.Data.Sqlite. As in OLE DB, parameters are bound by position: the n-th
' parameter added fills the n-th @placeholder of the SQL, whatever its name.
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Enum OleDbType
        [Integer] = 3
        [Boolean] = 11
        VarChar = 200
    End Enum

    Public Class OleDbConnection
        Implements IDisposable

        Friend Inner As New SqliteConnection

        ''' <summary>
        ''' Only the Data Source key is kept; the Jet-only keys mean nothing to SQLite. The native
        ''' library does not see Mono's path mapping, so the path gets real slashes.
        ''' </summary>
        Public Property ConnectionString() As String
            Get
                Return Inner.ConnectionString
            End Get
            Set(ByVal value As String)
                Dim M As Match = Regex.Match(value, "Data Source=([^;]*)", RegexOptions.IgnoreCase)
                Inner.ConnectionString = "Data Source=" & M.Groups(1).Value.Trim.Replace("\", "/") & ";Version=3"
            End Set
        End Property

        Public ReadOnly Property State() As ConnectionState
            Get
                Return Inner.State
            End Get
        End Property

        Public Sub Open()
            Inner.Open()
        End Sub

        Public Sub Close()
            Inner.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Inner.Dispose()
        End Sub
    End Class

    Public Class OleDbParameter
        Public Value As Object
    End Class

    Public Class OleDbParameterCollection
        Friend Items As New List(Of OleDbParameter)

        Public Function Add(ByVal Name As String, ByVal Type As OleDbType, Optional ByVal Size As Integer = 0) As OleDbParameter
            Dim P As New OleDbParameter
            Items.Add(P)
            Return P
        End Function
    End Class

    Public Class OleDbCommand
        Private Sql As String
        Private Conn As OleDbConnection
        Public ReadOnly Parameters As New OleDbParameterCollection

        Public Sub New(ByVal Sql As String, ByVal Conn As OleDbConnection)
            Me.Sql = Sql
            Me.Conn = Conn
        End Sub

        ''' <summary>Numbers the placeholders in order and gives each the parameter in its place.</summary>
        Friend Function ToSqlite() As SqliteCommand
            Dim C As New SqliteCommand(Conn.Inner)
            Dim N As Integer = 0
            C.CommandText = Regex.Replace(Sql, "@\w+", Function(M As Match)
                                                          N += 1
                                                          C.Parameters.AddWithValue("@p" & N, Parameters.Items(N - 1).Value)
                                                          Return "@p" & N
                                                      End Function)
            Return C
        End Function

        Public Function ExecuteScalar() As Object
            Return ToSqlite.ExecuteScalar
        End Function

        Public Function ExecuteNonQuery() As Integer
            Return ToSqlite.ExecuteNonQuery
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(ToSqlite.ExecuteReader)
        End Function
    End Class

    Public Class OleDbDataReader
        Private Inner As SqliteDataReader

        Friend Sub New(ByVal Inner As SqliteDataReader)
            Me.Inner = Inner
        End Sub

        Public Function Read() As Boolean
            Return Inner.Read
        End Function

        Default Public ReadOnly Property Item(ByVal Name As String) As Object
            Get
                Return Inner.Item(Name)
            End Get
        End Property

        Public Sub Close()
            Inner.Close()
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Private Command As OleDbCommand

        Public Sub New(ByVal Sql As String, ByVal Conn As OleDbConnection)
            Command = New OleDbCommand(Sql, Conn)
        End Sub

        Public Function Fill(ByVal Table As DataTable) As Integer
            Return New SqliteDataAdapter(Command.ToSqlite).Fill(Table)
        End Function
    End Class

End Namespace
