' Stand-in for System.Data.OleDb (Jet, the Access .mdb provider), which Mono does not implement.
' Declared in the Player's own source, these types take the place of the framework's. The data file
' named by "Data Source=" is an SQLite file, reached through Mono.Data.Sqlite. Only the members the
' Player calls are here; the code's SQL runs as written, but for Jet's "DELETE * FROM", which SQLite
' spells "DELETE FROM". Parameters are positional ("?"), bound in the order they were added.
Imports System.ComponentModel
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace System.Data.OleDb

    Public Class OleDbConnection
        Inherits Component

        Private m_ConnectionString As String
        Friend Sqlite As SqliteConnection

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            m_ConnectionString = connectionString
        End Sub

        Public Property ConnectionString() As String
            Get
                Return m_ConnectionString
            End Get
            Set(ByVal Value As String)
                ' Unlike the framework's OleDbConnection, which refuses a new connection string
                ' while open, this setter always takes it.
                m_ConnectionString = Value
            End Set
        End Property

        Public ReadOnly Property State() As ConnectionState
            Get
                If Sqlite Is Nothing Then Return ConnectionState.Closed
                Return Sqlite.State
            End Get
        End Property

        ' The Jet connection string's "Data Source" is the file; its Windows separators become this
        ' platform's.
        Public Sub Open()
            ' Only Data Source is read; Provider and the Jet password are ignored, where Jet
            ' rejects a wrong password.
            Dim m As Match = Regex.Match(m_ConnectionString, "Data Source\s*=\s*([^;]+)", RegexOptions.IgnoreCase)
            If Not m.Success Then Throw New InvalidOperationException("The connection string names no Data Source.")
            Dim file As String = m.Groups(1).Value.Trim().Replace("\"c, IO.Path.DirectorySeparatorChar)
            ' Jet reports a missing file as an OleDbException; this stub throws
            ' FileNotFoundException instead.
            If Not IO.File.Exists(file) Then Throw New IO.FileNotFoundException("Could not find file '" & file & "'.")
            ' Opening again replaces the connection without error; the framework throws
            ' InvalidOperationException when already open.
            Sqlite = New SqliteConnection("Data Source=" & file)
            Sqlite.Open()
        End Sub

        Public Sub Close()
            If Sqlite IsNot Nothing Then
                Sqlite.Dispose()
                Sqlite = Nothing
            End If
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then Close()
            MyBase.Dispose(disposing)
        End Sub
    End Class

    Public Class OleDbCommand
        Inherits Component

        Private m_Parameters As New OleDbParameterCollection
        Public Property CommandText As String
        Public Property Connection As OleDbConnection

        Public Sub New()
        End Sub

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            CommandText = cmdText
            Me.Connection = connection
        End Sub

        Public ReadOnly Property Parameters() As OleDbParameterCollection
            Get
                Return m_Parameters
            End Get
        End Property

        Public Function ExecuteNonQuery() As Integer
            Using cmd As SqliteCommand = Prepare()
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        Public Function ExecuteReader(ByVal behavior As CommandBehavior) As OleDbDataReader
            Dim cmd As SqliteCommand = Prepare()
            Return New OleDbDataReader(cmd.ExecuteReader(), cmd, If((behavior And CommandBehavior.CloseConnection) <> 0, Connection, Nothing))
        End Function

        Private Function Prepare() As SqliteCommand
            If Connection Is Nothing OrElse Connection.Sqlite Is Nothing Then Throw New InvalidOperationException("ExecuteReader requires an open Connection.")
            Dim sql As String = Regex.Replace(CommandText, "^\s*DELETE\s+\*\s+FROM\b", "DELETE FROM", RegexOptions.IgnoreCase)
            Dim cmd As New SqliteCommand(sql, Connection.Sqlite)
            For Each p As OleDbParameter In m_Parameters
                cmd.Parameters.Add(New SqliteParameter With {.Value = If(p.Value, DBNull.Value)})
            Next
            Return cmd
        End Function
    End Class

    Public Class OleDbParameter
        Public Property ParameterName As String
        Public Property Value As Object
    End Class

    Public Class OleDbParameterCollection
        Inherits Collections.ObjectModel.Collection(Of OleDbParameter)

        Public Function AddWithValue(ByVal parameterName As String, ByVal value As Object) As OleDbParameter
            Dim p As New OleDbParameter With {.ParameterName = parameterName, .Value = value}
            Add(p)
            Return p
        End Function
    End Class

    Public Class OleDbDataReader
        Implements IDisposable

        Private ReadOnly m_Reader As SqliteDataReader
        Private ReadOnly m_Command As SqliteCommand
        Private ReadOnly m_CloseConnection As OleDbConnection

        Friend Sub New(ByVal reader As SqliteDataReader, ByVal command As SqliteCommand, ByVal closeConnection As OleDbConnection)
            m_Reader = reader
            m_Command = command
            m_CloseConnection = closeConnection
        End Sub

        Public ReadOnly Property HasRows() As Boolean
            Get
                Return m_Reader.HasRows
            End Get
        End Property

        Public Function Read() As Boolean
            Return m_Reader.Read()
        End Function

        Public Function GetValue(ByVal ordinal As Integer) As Object
            Return m_Reader.GetValue(ordinal)
        End Function

        Public Sub Close()
            m_Reader.Close()
            ' Closing the reader also disposes its command, which the framework's reader leaves
            ' usable.
            m_Command.Dispose()
            If m_CloseConnection IsNot Nothing Then m_CloseConnection.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub
    End Class

End Namespace
