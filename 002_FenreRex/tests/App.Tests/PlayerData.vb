Imports Mono.Data.Sqlite

' A fresh copy of the Player's data file, made from the schema and seed rows that ship with it,
' with the Player's ConnStr pointed at it.
Public Class PlayerData
    Implements IDisposable

    ''' <summary>
    ''' Each instance gets its own folder under the temp path, named by a new GUID, so tests do not
    ''' share a data file.
    ''' </summary>
    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "zp-" & Guid.NewGuid().ToString("N"))
    Public ReadOnly File As String

    Public Sub New()
        Directory.CreateDirectory(Folder)
        File = Path.Combine(Folder, "lyrics.mdb")
        Dim here As String = Path.GetDirectoryName(GetType(PlayerData).Assembly.Location)
        ' The schema is found five folders up from the test assembly's folder, under src; running
        ' it through SQLite creates lyrics.mdb as an SQLite file.
        Dim schema As String = IO.File.ReadAllText(Path.Combine(here, "..", "..", "..", "..", "..", "src", "PlayerFiles", "Database", "lyrics.sql"))
        Execute(schema)
        ConnStr = "Provider=Microsoft.jet.OleDB.4.0;Data source=" & Folder & "\lyrics.mdb;Jet OLEDB:Database Password=DB_PASSWORD;"
    End Sub

    Public Sub Execute(ByVal sql As String)
        ' Each call opens and closes its own connection, so nothing from here stays open between
        ' calls or blocks Dispose.
        Using c As New SqliteConnection("Data Source=" & File)
            c.Open()
            Using cmd As New SqliteCommand(sql, c)
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    Public Function Scalar(ByVal sql As String) As Object
        Using c As New SqliteConnection("Data Source=" & File)
            c.Open()
            Using cmd As New SqliteCommand(sql, c)
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(Folder, True)
    End Sub
End Class
