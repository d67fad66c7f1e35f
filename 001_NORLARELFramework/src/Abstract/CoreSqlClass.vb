' Serves as the base for records stored in one database table, with two ways to persist them:
' inline SQL built from the fragments a subclass supplies (SQLSelect, SQLUpdate, SQLInsert,
' ProcName, KeyField), and stored procedures named "_" + ProcName + "_" + action. LoadReader
' copies the first row read into the object, and AddParametres fills the parameters that Save and
' Create send. An Id of zero means the row does not exist yet, so dbSave and SaveOrCreate choose
' insert or update from it. Each method closes in its Finally block the connection it opened, and
' rethrows a failure as a plain Exception that carries only the original message.
Imports System.Data.SqlClient
Imports NORLAREL.Framework.Data

Namespace Abstract

    ''' <summary>
    ''' Classe de base pour les données créées issue d'une table de dB
    ''' </summary>
    Public MustInherit Class CoreSqlClass
        Inherits CoreClass
        Implements IDbReferencable

#Region " SQL Déclarations "

        'SELECT [champs] FROM [table base] + jointures
        Protected MustOverride ReadOnly Property SQLSelect() As String
        ' SET du SQL Update
        Protected MustOverride ReadOnly Property SQLUpdate() As String
        ' SET des ? pour la création SQL 
        Protected MustOverride ReadOnly Property SQLInsert() As String

        'Nom de la table
        Protected MustOverride ReadOnly Property ProcName() As String
        'Champs clef
        Protected MustOverride ReadOnly Property KeyField() As String

        '----------------------------------------------------------------------------
        ' Procedures d'instance pour charger une nouvelle ligne de données
        ' depuis un 'dataReader' contenant les propriétés de la ligne actuelle.
        '----------------------------------------------------------------------------
        Public MustOverride Sub LoadReader(ByVal dR As DataReaderClass)

        ' Ajoute les paramètres aux champs SQL
        Public MustOverride Sub AddParametres(ByVal CMD As SqlCommand)

#End Region

        ''' <summary>
        ''' zDb stays unset here, so Db must be assigned before any load or save.
        ''' </summary>
        Public Sub New()
            ' rien
        End Sub

        Public Sub New(ByVal db As dBClass)
            Me.zDb = db
        End Sub

        ''' <summary>
        ''' Zero marks a record not yet stored: dbSave and SaveOrCreate test it to choose between
        ''' insert and update.
        ''' </summary>
        Protected zId As Integer
        Protected zDb As dBClass

#Region " Propriétés "

        ' Object de connexion
        Public Property Db() As dBClass Implements IDbReferencable.Db
            Get
                Return Me.zDb
            End Get
            Set(ByVal Value As dBClass)
                Me.zDb = Value
            End Set
        End Property

        ' Clef primaire
        Public Property Id() As Integer Implements IDbReferencable.Id
            Get
                Return Me.zId
            End Get
            Set(ByVal value As Integer)
                Me.zId = value
            End Set
        End Property

        ''' <summary>
        ''' Subclasses can override this to give a readable label; the base version returns an empty
        ''' string.
        ''' </summary>
        Public Overridable ReadOnly Property Info() As String Implements IDbReferencable.Info
            Get
                Return String.Empty
            End Get
        End Property

#End Region

        ''' <summary>
        ''' Load en dB avec un statement SQL
        ''' </summary>
        ''' <param name="SQL">Statement SQL</param>
        Protected Sub LoadBySQL(ByVal SQL As String)

            Dim R As DataReaderClass = Nothing

            Me.zDb.Open()
            Dim cmd As IDbCommand
            ' SQL Server gets its own command type; other providers go through the generic
            ' GetCommand.
            If Me.zDb.Provider = ProvidersEnum.SqlServer Then
                cmd = Me.zDb.CreateSQLCommand(SQL)
            Else
                cmd = Me.zDb.GetCommand(SQL)
            End If
            Try
                R = New DataReaderClass(cmd.ExecuteReader())
                ' Only the first row is used; when the query returns nothing, LoadReader is not
                ' called and the fields keep their current values.
                If R.Read Then Me.LoadReader(R)
            Finally
                If R IsNot Nothing Then R.Dispose()
                cmd.Dispose()
                Me.zDb.Close()
            End Try

        End Sub

        Public Overridable Sub DbLoad()
            Dim SQL As String
            ' SQLSelect must not hold its own WHERE, since one is appended here. For example,
            ' KeyField "T.Id" and zId 5 give "... WHERE T.Id=5", keeping the table prefix that the
            ' joins in SQLSelect may need.
            SQL = Me.SQLSelect + " WHERE " + Me.KeyField + "=" + Me.zId.ToString
            Me.LoadBySQL(SQL)
        End Sub

        ''' <summary>
        ''' Mise à jour en dB
        ''' </summary>
        Public Overridable Sub DbUpdate(Optional ByVal MustOpenDb As Boolean = True)
            Dim SQL As String
            Dim CMD As IDbCommand
            Dim Ex As Exception
            ' Creation du SQL update + key
            SQL = "UPDATE [" + Me.ProcName + "] SET " + Me.SQLUpdate
            ' When SQLUpdate already holds " WHERE ", it keeps its own condition and no key clause
            ' is added. Otherwise the unprefixed key is used, because an UPDATE names a single
            ' table.
            If SQL.IndexOf(" WHERE ") <= 0 Then SQL += " WHERE " + Me.UpdateKeyField + "=" + Me.zId.ToString
            ' False leaves a connection that the caller already holds open as it is.
            MustOpenDb = MustOpenDb OrElse Me.zDb.State <> ConnectionState.Open
            ' Whenever the connection is opened here, the Finally block closes it again. A caller
            ' that already has the connection open therefore keeps it open across several calls.
            If MustOpenDb Then Me.zDb.Open()
            CMD = Me.zDb.GetCommand(SQL)
            Try
                CMD.ExecuteNonQuery()
            Catch Ex
                Throw New Exception(Ex.Message)
            Finally
                CMD.Dispose()
                If MustOpenDb Then Me.zDb.Close()
            End Try
        End Sub

        ''' <summary>
        ''' Insert en dB
        ''' </summary>
        ''' <returns>Ident inséré</returns>
        Public Overridable Function DbInsert(Optional ByVal MustOpenDb As Boolean = True) As Integer
            Dim SQL As String
            Dim CMD As IDbCommand
            Dim CMD2 As IDbCommand
            Dim Ex As Exception
            SQL = "INSERT INTO [" + Me.ProcName + "] " + Me.SQLInsert
            MustOpenDb = MustOpenDb OrElse Me.zDb.State <> ConnectionState.Open
            If MustOpenDb Then Me.zDb.Open()
            CMD = Me.zDb.GetCommand(SQL)
            ' @@IDENTITY is read on the same open connection right after the insert, so it returns
            ' the identity produced by that statement.
            CMD2 = Me.zDb.GetCommand("SELECT @@IDENTITY")
            Try
                CMD.ExecuteNonQuery()
                Dim a As Object = CMD2.ExecuteScalar()
                ' A non-numeric result, such as DBNull when the table has no identity column,
                ' gives 0. The value is only returned and zId is left unchanged.
                If IsNumeric(a) Then
                    Return CInt(a)
                Else
                    Return 0
                End If
            Catch Ex
                Throw New Exception(Ex.Message)
            Finally
                CMD.Dispose()
                CMD2.Dispose()
                If MustOpenDb Then Me.zDb.Close()
            End Try
        End Function

        '' Suppression en dB
        Public Overridable Sub DbDelete()
            Dim SQL As String
            Dim CMD As IDbCommand
            Dim Ex As Exception
            ' This deletes with inline SQL, unlike Delete, which goes through the stored
            ' procedure. The key is stripped of its table prefix in the same way as for updates.
            SQL = "DELETE FROM [" + Me.ProcName + "] WHERE " + Me.UpdateKeyField + "=" + Me.Id.ToString
            Me.zDb.Open()
            CMD = Me.zDb.GetCommand(SQL)
            Try
                CMD.ExecuteNonQuery()
            Catch Ex
                Throw New Exception(Ex.Message)
            Finally
                CMD.Dispose()
                Me.zDb.Close()
            End Try
        End Sub

        Public Overridable Sub dbSave(Optional ByVal MustOpenDb As Boolean = True)
            ' The identity returned by DbInsert is discarded here, so Id keeps its value after an
            ' insert.
            If Me.zId = 0 Then
                Me.DbInsert(MustOpenDb)
            Else
                Me.DbUpdate(MustOpenDb)
            End If
        End Sub

#Region "Méthodes spéciales liées aux procedures stockées"

        Public Overridable Sub SaveOrCreate()
            If Me.zId = 0 Then
                Me.Create()
            Else
                Me.Save()
            End If
        End Sub

        Public Sub [Save]()
            Dim cmd As SqlCommand
            Dim Ex As Exception
            ' Create SqlCommand
            cmd = Me.zDb.CreateStoredProcedure("_" & Me.ProcName & "_update")
            Try
                Me.zDb.Open()
                ' Define parameters
                Me.AddParametres(cmd)
                ' affecte au parametre le champ réf pour quelle soit modifiée
                cmd.Parameters("@Id").Value = Me.zId
                ' Execute
                cmd.ExecuteNonQuery()
            Catch Ex
                Throw New Exception(Ex.Message)
            Finally
                cmd.Dispose()
                Me.zDb.Close()
            End Try
        End Sub

        Public Sub Create(Optional ByVal GetId As Boolean = True)

            Dim cmd As SqlCommand
            Dim Ex As Exception

            ' Create SqlCommand
            cmd = Me.zDb.CreateStoredProcedure("_" & Me.ProcName & "_create")

            Try
                Me.zDb.Open()

                ' Define parameters
                Me.AddParametres(cmd)
                ' Récup l'ID de la nouvelle ligne
                If GetId Then cmd.Parameters("@Id").Direction = ParameterDirection.Output

                ' Execute
                cmd.ExecuteNonQuery()

                ' Affecte à ID 
                If GetId Then Me.zId = CInt(cmd.Parameters("@Id").Value)
            Catch Ex
                Throw New Exception(Ex.Message)
            Finally
                cmd.Dispose()
                Me.zDb.Close()
            End Try
        End Sub

        Public Sub Delete()
            Me.DoCommand("delete")
        End Sub

        Public Sub Mask()
            Me.DoCommand("mask")
        End Sub

        Public Sub Show()
            Me.DoCommand("show")
        End Sub

        Public Sub DoCommand(ByVal commandName As String)

            Dim cmd As SqlCommand
            Dim Ex As Exception

            ' Create Data Command Object
            cmd = Me.zDb.CreateStoredProcedure("_" & Me.ProcName & "_" & commandName)

            Try
                Me.zDb.Open()
                ' Define ID parameter
                cmd.Parameters.Add("@Id", SqlDbType.Int).Value = Me.zId
                ' Execute Command
                cmd.ExecuteNonQuery()
            Catch Ex
                Throw New Exception(Ex.Message)
            Finally
                cmd.Dispose()
                Me.zDb.Close()
            End Try

        End Sub

#End Region

#Region "Méthodes génériques"

        Public Function ExecuteCommand(ByVal SQL As String) As Integer
            Me.zDb.Open()
            Dim CMD As IDbCommand
            Dim CMD2 As IDbCommand
            Dim Ex As Exception
            CMD = Me.zDb.GetCommand(SQL)
            CMD2 = Me.zDb.GetCommand("SELECT @@IDENTITY")
            Try
                CMD.ExecuteNonQuery()
                Dim a As Object = CMD2.ExecuteScalar()
                If IsNumeric(a) Then
                    Return CInt(a)
                Else
                    Return 0
                End If
            Catch Ex
                Throw New Exception(Ex.Message)
            Finally
                CMD.Dispose()
                CMD2.Dispose()
                Me.zDb.Close()
            End Try
        End Function

        Public Function ExecuteScalar(ByVal SQL As String) As Integer
            Me.zDb.Open()
            Dim CMD As IDbCommand
            Dim Ex As Exception
            CMD = Me.zDb.GetCommand(SQL)
            Try
                ' When the query returns no row, ExecuteScalar gives Nothing and CInt turns it
                ' into 0. A DBNull value makes CInt throw, and that error is rethrown as a plain
                ' Exception.
                Return CInt(CMD.ExecuteScalar())
            Catch Ex
                Throw New Exception(Ex.Message)
            Finally
                CMD.Dispose()
                Me.zDb.Close()
            End Try
        End Function

#End Region

        ' Nettoie la clef (en enlevant le nom de la table en préfixe)
        Private Function UpdateKeyField() As String
            ' Dans certain cas, je dois spécifier le nom de la table devant la clef (car join)
            ' SELECT B.Id FROM table1 A JOIN table2 B
            ' Donc pour le update, j'éfface table2
            Dim pos As Integer
            ' Keeps what follows the last dot, so "B.Id" gives pos 1, then 2, and Substring(2, 2)
            ' returns "Id". A key without a dot is returned as it is.
            pos = Me.KeyField.LastIndexOf(".")
            If pos < 0 Then Return Me.KeyField
            pos += 1
            Return Me.KeyField.Substring(pos, Me.KeyField.Length - pos)
        End Function

    End Class

End Namespace
