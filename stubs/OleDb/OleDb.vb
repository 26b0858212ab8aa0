' STAND-IN: replaces System.Data.OleDb with the Jet provider (Microsoft.Jet.OLEDB.4.0), which Mono
' does not implement. The classes ObraTo calls hand the work on to SQLite through Mono.Data.Sqlite;
' the .mdb file named by the connection string is an SQLite database made from ObraTo.sql.
' Compiled into ObraTo itself so that these classes take the place of System.Data.dll's.
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Enum OleDbType
        [Date] = 7
    End Enum

    Public Class OleDbConnection
        Private ReadOnly m_file As String
        Private m_sqlite As SqliteConnection

        ''' <summary>Takes Jet's connection string; its Data Source is the database file.</summary>
        Public Sub New(connectionString As String)
            Dim source = Regex.Match(connectionString, "Data Source=([^;]*)", RegexOptions.IgnoreCase)
            m_file = source.Groups(1).Value.Trim().Replace("\", "/")
        End Sub

        Public ReadOnly Property State As ConnectionState
            Get
                Return If(m_sqlite Is Nothing, ConnectionState.Closed, ConnectionState.Open)
            End Get
        End Property

        Friend ReadOnly Property Sqlite As SqliteConnection
            Get
                Return m_sqlite
            End Get
        End Property

        ''' <summary>Like Jet, fails on a missing file and on a connection already open.</summary>
        Public Sub Open()
            If m_sqlite IsNot Nothing Then Throw New InvalidOperationException("The connection is already open.")
            If Not IO.File.Exists(m_file) Then Throw New IO.FileNotFoundException("Could not find file '" & m_file & "'.", m_file)
            m_sqlite = New SqliteConnection("Data Source=" & m_file & ";Version=3;")
            m_sqlite.Open()
        End Sub

        Public Sub Close()
            If m_sqlite Is Nothing Then Return
            m_sqlite.Dispose()
            m_sqlite = Nothing
        End Sub
    End Class

    Public Class OleDbParameter
        Public Property ParameterName As String
        Public Property Value As Object
    End Class

    Public Class OleDbParameterCollection
        Inherits ObjectModel.Collection(Of OleDbParameter)

        Public Function AddWithValue(parameterName As String, value As Object) As OleDbParameter
            Dim parameter As New OleDbParameter With {.ParameterName = parameterName, .Value = value}
            Add(parameter)
            Return parameter
        End Function

        Public Overloads Function Add(parameterName As String, type As OleDbType) As OleDbParameter
            Dim parameter As New OleDbParameter With {.ParameterName = parameterName}
            Add(parameter)
            Return parameter
        End Function
    End Class

    Public Class OleDbCommand
        Public Property CommandText As String
        Public Property Connection As OleDbConnection
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Sub New()
        End Sub

        Public Sub New(commandText As String, connection As OleDbConnection)
            Me.CommandText = commandText
            Me.Connection = connection
        End Sub

        ''' <summary>
        ''' Turns Jet's #yyyy-MM-dd# literals into the text SQLite stores a date parameter as
        ''' (yyyy-MM-dd HH:mm:ss), so that a date compares with the stored entries as it does in Jet;
        ''' reads Jet's @@IDENTITY as the connection's last inserted row id; binds the ? marks in
        ''' the order the parameters were added.
        ''' </summary>
        Private Function Prepare() As SqliteCommand
            If Connection Is Nothing OrElse Connection.State <> ConnectionState.Open Then
                Throw New InvalidOperationException("The connection is not open.")
            End If
            Dim sql = Regex.Replace(CommandText, "#(\d{4}-\d{2}-\d{2})#", "'$1 00:00:00'").Replace("@@IDENTITY", "last_insert_rowid()")
            Dim command As New SqliteCommand(sql, Connection.Sqlite)
            For Each parameter In Parameters
                command.Parameters.Add(New SqliteParameter With {.Value = If(parameter.Value, DBNull.Value)})
            Next
            Return command
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(Prepare().ExecuteReader())
        End Function

        Public Function ExecuteScalar() As Object
            Using command = Prepare()
                Return command.ExecuteScalar()
            End Using
        End Function

        Public Function ExecuteNonQuery() As Integer
            Using command = Prepare()
                Return command.ExecuteNonQuery()
            End Using
        End Function
    End Class

    Public Class OleDbDataReader
        Private ReadOnly m_reader As SqliteDataReader

        Friend Sub New(reader As SqliteDataReader)
            m_reader = reader
        End Sub

        Public Function Read() As Boolean
            Return m_reader.Read()
        End Function

        Default Public ReadOnly Property Item(ordinal As Integer) As Object
            Get
                Return m_reader.GetValue(ordinal)
            End Get
        End Property

        Default Public ReadOnly Property Item(name As String) As Object
            Get
                Return m_reader.GetValue(m_reader.GetOrdinal(name))
            End Get
        End Property

        Public Function GetOrdinal(name As String) As Integer
            Return m_reader.GetOrdinal(name)
        End Function

        Public Sub Close()
            m_reader.Close()
        End Sub
    End Class
End Namespace
