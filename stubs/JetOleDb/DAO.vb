' Replaces DAO, the Access engine's COM library, for the two jobs that 004's ManifestationPapiClass
' gives it: making an empty Access file and compacting one. Both files are SQLite databases here, as
' the Jet OLE DB replacement in OleDb.vb opens them.
Namespace Global.DAO

    Public Class DBEngine

        ''' <summary>
        ''' Makes an empty database file and returns it open. As with DAO, an existing file is an
        ''' error. The locale (Jet's sort order and code page) has no use with SQLite's UTF-8 text.
        ''' </summary>
        Public Function CreateDatabase(ByVal name As String, ByVal locale As String) As Database
            If File.Exists(OleDb.JetSql.LocalPath(name)) Then Throw New IOException("La base de données existe déjà : " & name)
            Return New Database(OleDb.JetSql.Connect(name, False))
        End Function

        ''' <summary>
        ''' Writes a compacted copy of the closed database source to destination, which must not
        ''' exist yet; source is left as it was.
        ''' </summary>
        Public Sub CompactDatabase(ByVal source As String, ByVal destination As String)
            Using c As SqliteConnection = OleDb.JetSql.Connect(source, True)
                Using cmd As SqliteCommand = c.CreateCommand()
                    cmd.CommandText = "VACUUM INTO ?"
                    Dim p As New SqliteParameter()
                    p.Value = OleDb.JetSql.LocalPath(destination)
                    cmd.Parameters.Add(p)
                    cmd.ExecuteNonQuery()
                End Using
            End Using
        End Sub

    End Class

    Public Class Database

        Private ReadOnly zConnection As SqliteConnection

        Friend Sub New(ByVal connection As SqliteConnection)
            zConnection = connection
        End Sub

        Public Sub Close()
            zConnection.Dispose()
        End Sub

    End Class

End Namespace
