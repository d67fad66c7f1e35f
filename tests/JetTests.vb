Imports NORLAREL.Framework
Imports NORLAREL.Framework.Data
Imports NORLAREL.Framework.NullTypes
Imports Xunit

''' <summary>
''' The database files through 001's data layer (dBClass, DbCommandClass, DataReaderClass), on a copy
''' of the player base that ships with the program (Data.mdb); the Access/Jet engine is the SQLite
''' replacement of stubs/JetOleDb.
''' </summary>
Public Class JetTests

    Private Shared Function OpenBaseCopy(ByVal name As String) As dBClass
        ' Each test works on its own copy of the Data.mdb shipped beside the test assembly,
        ' overwritten each run, so tests share no file and start from the same rows.
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath, name)
        IO.File.Copy(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(JetTests).Assembly.Location), "Data.mdb"), path, True)
        Return New dBClass(ProvidersEnum.Access, path, String.Empty, String.Empty, String.Empty)
    End Function

    ''' <summary>
    ''' Returns ExecuteInsert's value, which the first test expects to be the new row's Ref: 1, then
    ''' 2, on a fresh copy.
    ''' </summary>
    Private Shared Function Insert(ByVal db As dBClass, ByVal nom As String, ByVal prenom As String) As Integer
        Dim cmd As New DbCommandClass(db, "JOUEUR", "Ref")
        cmd("Nom") = nom
        cmd("Prenom") = prenom
        cmd("NeLe") = New NullDateClass With {.Value = New Date(1990, 12, 25)}
        cmd("Elo") = 1500
        cmd("Mute") = True
        Return cmd.ExecuteInsert()
    End Function

    <Fact>
    Public Sub PlayerIsInsertedUpdatedByKeyAndReadBack()
        Dim db As dBClass = OpenBaseCopy("jet-rw.mdb")
        Assert.Equal(1, Insert(db, "Dupont", "Jean"))
        Assert.Equal(2, Insert(db, "Martin", "Paul"))

        Dim upd As New DbCommandClass(db, "JOUEUR", "Ref")
        ' Only Elo is set on a command keyed to Ref 2, and the read below still finds Nom as
        ' Martin, so the update leaves the other columns as they were.
        upd.SetKey = 2
        upd("Elo") = 1620
        upd.ExecuteUpdate()

        Dim r As New DataReaderClass(db, "SELECT X.Ref AS Id, X.Nom, X.NeLe, X.Elo, X.Mute FROM JOUEUR AS X WHERE X.Ref=2")
        Assert.True(r.Read)
        Assert.Equal("Martin", r.GetString("Nom"))
        Assert.Equal(New Date(1990, 12, 25), r.GetNullDate("NeLe").Value)
        ' Elo comes back as a 16-bit integer, hence the 1620S literal.
        Assert.Equal(1620S, r.GetInt16("Elo"))
        Assert.True(r.GetBoolean("Mute"))
        ' Blitz is not among the selected columns, so FieldExists is False for it.
        Assert.False(r.FieldExists("Blitz"))
        r.Close()
        db.Close()

        ' Here the key "1" is passed to the constructor rather than through SetKey; db.Open is
        ' called after it, before the scalar query.
        Dim del As New DbCommandClass(db, "JOUEUR", "Ref", "1")
        del.ExecuteDelete()
        db.Open()
        ' Both rows were inserted with Mute True; after Ref 1 is deleted, only Martin's row is
        ' left, so the count is 1.
        Assert.Equal(1, CInt(New DbCommandClass(db).ExecuteSQLScalar("SELECT Count(*) FROM JOUEUR WHERE Mute=True")))
        db.Close()
    End Sub

    <Fact>
    Public Sub SearchByNameIgnoresCaseOfAccentedLettersAndTopLimitsTheRows()
        Dim db As dBClass = OpenBaseCopy("jet-search.mdb")
        Insert(db, "LEFÈVRE", "Élodie")
        Insert(db, "DUPONT", "Élodie")
        Insert(db, "DURAND", "Paul")
        Insert(db, "MARTIN", "Luc")

        Dim found As New List(Of String)
        ' 'lefèvre' matches LEFÈVRE and 'éLODIE' matches Élodie, so the comparison ignores case on
        ' accented letters too; DUPONT Élodie fails on Nom.
        Dim r As New DataReaderClass(db, "SELECT TOP 200 X.Ref AS Id, X.Nom FROM JOUEUR AS X WHERE X.Nom='lefèvre' AND Prenom='éLODIE' ORDER BY X.Nom, X.Prenom")
        While r.Read
            found.Add(r.GetString("Nom"))
        End While
        r.Close()
        Assert.Equal({"LEFÈVRE"}, found)

        found.Clear()
        ' 'du%' matches DUPONT and DURAND; descending order puts DURAND first, and TOP 1 keeps
        ' only that row.
        r = New DataReaderClass(db, "SELECT TOP 1 X.Ref AS Id, X.Nom FROM JOUEUR AS X WHERE X.Nom Like 'du%' ORDER BY X.Nom DESC")
        While r.Read
            found.Add(r.GetString("Nom"))
        End While
        r.Close()
        db.Close()
        Assert.Equal({"DURAND"}, found)
    End Sub

    <Fact>
    Public Sub MissingFileDoesNotOpen()
        Dim db As New dBClass(ProvidersEnum.Access, IO.Path.Combine(IO.Path.GetTempPath, "jet-missing.mdb"), String.Empty, String.Empty, String.Empty)
        ' Tester must throw the very instance kept in ErrListe for DbCantOpen, not just an error
        ' of the same kind, and must not create the missing file.
        Dim ex As Exception = Assert.ThrowsAny(Of Exception)(Sub() db.Tester())
        Assert.Same(Erreurs.ErrListe(ErreursEnum.DbCantOpen), ex)
        Assert.False(IO.File.Exists(IO.Path.Combine(IO.Path.GetTempPath, "jet-missing.mdb")))
    End Sub

End Class
