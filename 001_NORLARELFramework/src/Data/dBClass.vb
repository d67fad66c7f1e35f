' Wraps a SqlConnection for SQL Server, or an OleDbConnection for other providers, behind
' IDbConnection. It also holds the settings from which the connection string is built. Changing a
' setting marks the object dirty. CalculerConnectionString replaces the connection object and
' rebuilds its string, and Open calls it whenever Server is non-empty, so changed settings take
' effect at the next Open. Settings can be saved to and loaded from a key under HKEY_CURRENT_USER
' named by RegPath, and CopyTo copies them to another instance.
Imports System.IO
Imports Microsoft.Win32
Imports NORLAREL.Framework.Abstract
Imports NORLAREL.Framework.Data

Namespace Data
Public Class dBClass
    Inherits NORLAREL.Framework.Abstract.CoreClass
    Implements IDbConnection

    ' Déclaration de l'évènement
    Public Event ProviderChangeEvent()

    ''' <summary>
    ''' Shared by every instance; the registry methods use it to turn the provider into stored text
    ''' and back.
    ''' </summary>
    Public Shared Providers As New ProvidersCollection

#Region " Variables privées et publiques "

    ''' <summary>
    ''' A new object replaces this one on each CalculerConnectionString call, so commands must be
    ''' created after Open.
    ''' </summary>
    Private zConnection As IDbConnection
    Private zProvider As ProvidersEnum = ProvidersEnum.Access
    Private zServer As String = String.Empty
    Private zDefaultDatabase As String = String.Empty
    Private zUser As String = String.Empty
    Private zPassword As String = String.Empty
    ''' <summary>
    ''' The default of 5 applies to the first two constructors; the server constructor defaults to
    ''' 30. Only the SQL Server connection string uses it.
    ''' </summary>
    Private zTimeout As Integer = 5

    ''' <summary>
    ''' RegPath names the registry key under HKEY_CURRENT_USER; DefaultServerPath is a prefix the
    ''' Server setter can join to the server value.
    ''' </summary>
    Private zRegPath As String = String.Empty
    Private zDefaultServerPath As String = String.Empty

#End Region

#Region " Méthodes Overrides ou Héritées de IDbConnection "

    ''' <summary>
    '''   Begin a transaction.
    ''' </summary>
    Public Function BeginTransaction() As System.Data.IDbTransaction Implements System.Data.IDbConnection.BeginTransaction
        ' Forwards to the current connection object; since Open may replace that object, begin
        ' transactions only after Open.
        Return zConnection.BeginTransaction
    End Function

    ''' <summary>
    '''  Begin a transaction.
    ''' </summary>
    Public Function BeginTransaction(ByVal il As System.Data.IsolationLevel) As System.Data.IDbTransaction Implements System.Data.IDbConnection.BeginTransaction
        Return zConnection.BeginTransaction(il)
    End Function

    ''' <summary>
    '''   Changes the current database for an open Connection.
    ''' </summary>
    Public Sub ChangeDatabase(ByVal databaseName As String) Implements System.Data.IDbConnection.ChangeDatabase
        zConnection.ChangeDatabase(databaseName)
    End Sub

    ''' <summary>
    '''   closes the database connection.
    ''' </summary>
    Public Sub Close() Implements System.Data.IDbConnection.Close
        ' Closing an already closed connection does nothing, which lets callers close in Finally
        ' blocks without checking.
        If zConnection.State = ConnectionState.Closed Then Return
        zConnection.Close()
    End Sub

    ''' <summary>
    '''  Gets or sets the string used to open the database.
    ''' </summary>
    Public Property ConnectionString() As String Implements System.Data.IDbConnection.ConnectionString
        Get
            ' A value set here is replaced at the next Open whenever Server is non-empty.
            Return zConnection.ConnectionString
        End Get
        Set(ByVal Value As String)
            zConnection.ConnectionString = Value
        End Set
    End Property

    ''' <summary>
    '''  Gets the time to wait while trying to establish a connection before terminating the attempt and generating an error.
    ''' </summary>
    Public ReadOnly Property ConnectionTimeout() As Integer Implements System.Data.IDbConnection.ConnectionTimeout
        Get
            Return zConnection.ConnectionTimeout
        End Get
    End Property

    ''' <summary>
    '''    Creates and returns a Command object associated with the Connection.
    ''' </summary>
    Public Function CreateCommand() As System.Data.IDbCommand Implements System.Data.IDbConnection.CreateCommand
        Return zConnection.CreateCommand
    End Function

    ''' <summary>
    '''  Création d'un IDBCommand avec le SQL  
    ''' </summary>
    Public Function CreateCommand(ByVal commandText As String) As System.Data.IDbCommand
        ' Goes through the connection's own factory, so the command is tied to whatever
        ' zConnection holds at that moment.
        Dim cmd As IDbCommand
        cmd = zConnection.CreateCommand()
        cmd.CommandText = commandText
        Return cmd
    End Function


    ''' <summary>
    ''' The cast succeeds only when zConnection is a SqlConnection; otherwise it throws
    ''' InvalidCastException.
    ''' </summary>
    Public Function CreateSQLCommand(ByVal commandText As String) As System.Data.SqlClient.SqlCommand
        Dim cmd As System.Data.SqlClient.SqlCommand
        cmd = CType(zConnection.CreateCommand(), System.Data.SqlClient.SqlCommand)
        cmd.CommandText = commandText
        Return cmd
    End Function

    ''' <summary>
    ''' Follows the same cast rule as CreateSQLCommand, and the text is treated as a procedure name.
    ''' </summary>
    Public Function CreateStoredProcedure(ByVal commandText As String) As System.Data.SqlClient.SqlCommand

        Dim cmd As System.Data.SqlClient.SqlCommand

        cmd = CType(zConnection.CreateCommand(), System.Data.SqlClient.SqlCommand)

        cmd.CommandText = commandText

        cmd.CommandType = CommandType.StoredProcedure

        Return cmd

    End Function

    ''' <summary>
    '''   Gets the name of the current database or the database to be used after a connection is opened.
    ''' </summary>
    Public ReadOnly Property Database() As String Implements System.Data.IDbConnection.Database
        Get
            Return zConnection.Database
        End Get
    End Property

    ''' <summary>
    '''  Opens ou Create a database connection.
    ''' </summary>
    Public Sub Open() Implements System.Data.IDbConnection.Open
        ' An empty Server means the connection string came from a constructor or the
        ' ConnectionString property and is kept as given.
        If zServer <> String.Empty Then
            CalculerConnectionString()
        End If

        zConnection.Open()

    End Sub

    ''' <summary>
    '''   Gets the current state of the Connection object.
    ''' </summary>
    Public ReadOnly Property State() As System.Data.ConnectionState Implements System.Data.IDbConnection.State
        Get
            Return zConnection.State
        End Get
    End Property

    Public Sub Dispose() Implements System.Data.IDbConnection.Dispose
        zConnection.Dispose()
    End Sub

#End Region

#Region " Méthodes Public "


    ''' <summary>
    '''  Le Type de Connexion 
    ''' </summary>
    Public Property Provider() As ProvidersEnum
        Get
            Return zProvider
        End Get
        Set(ByVal Value As ProvidersEnum)
            ' Only an actual change marks the object dirty and raises ProviderChangeEvent;
            ' zConnection keeps its old type until CalculerConnectionString runs.
            If zProvider <> Value Then
                MarkDirty()
                zProvider = Value

                ' On génére l'Evènement 
                RaiseEvent ProviderChangeEvent()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Le serveur de connexion
    ''' </summary>
    Public Property Server() As String
        Get
            Return zServer
        End Get
        Set(ByVal Value As String)
            ' An equal value returns early, so MarkDirty runs only on a change.
            If zServer = Value Then Return
            zServer = Value
            If (zServer.IndexOf(":") = 0) And (zServer.IndexOf("\\") = 0) Then
                ' C'est un chemin sur un lecteur mappé ou soit un Nom Unc 
                ' On place le Chamin par défaut 
                zServer = zDefaultServerPath + "\" + zServer
            End If
            MarkDirty()
        End Set
    End Property

    ''' <summary>
    ''' Le Nom d'Utilisateur 
    ''' </summary>
    Public Property User() As String
        Get
            Return zUser
        End Get
        Set(ByVal Value As String)
            If zUser = Value Then Return
            zUser = Value
            MarkDirty()
        End Set
    End Property

    ''' <summary>
    ''' Le Mot de Passe 
    ''' </summary>
    Public Property Password() As String
        Get
            Return zPassword
        End Get
        Set(ByVal Value As String)
            If zPassword = Value Then Return
            zPassword = Value
            MarkDirty()
        End Set
    End Property

    ''' <summary>
    ''' La Base de Donnée par défaut 
    ''' </summary>
    Public Property DefaultDataBase() As String
        Get
            Return zDefaultDatabase
        End Get
        Set(ByVal Value As String)
            If zDefaultDatabase = Value Then Return
            zDefaultDatabase = Value
            MarkDirty()
        End Set
    End Property


    ''' <summary>
    ''' Le Délai d'Attente Maximum 
    ''' </summary>
    Public Property Timeout() As Integer
        Get
            Return zTimeout
        End Get
        Set(ByVal Value As Integer)
            If zTimeout = Value Then Return
            zTimeout = Value
            MarkDirty()
        End Set
    End Property

    ''' <summary>
    ''' Le Chemin du Registry 
    ''' </summary>
    Public Property RegPath() As String
        Get
            Return zRegPath
        End Get
        Set(ByVal Value As String)
            ' Unlike the connection settings, RegPath and DefaultServerPath do not mark the object
            ' dirty.
            zRegPath = Value
        End Set
    End Property

    Public Property DefaultServerPath() As String
        Get
            Return zDefaultServerPath
        End Get
        Set(ByVal Value As String)
            zDefaultServerPath = Value
        End Set
    End Property

    Public ReadOnly Property Info() As String
        Get
            ' Access gives the file name without extension, so "C:\data\base.mdb" becomes "base".
            ' SQL Server gives the part before any backslash, so "SRV\INST" becomes "SRV". dBase
            ' falls through to "Pas de connexion".
            Select Case zProvider
                Case ProvidersEnum.Access
                    Return Path.GetFileNameWithoutExtension(zServer)
                Case ProvidersEnum.SqlServer
                    If zServer.IndexOf("\"c) < 0 Then Return zServer
                    Return zServer.Substring(0, zServer.IndexOf("\"c))
            End Select
            Return "Pas de connexion"
        End Get
    End Property

    ''' <summary>
    ''' Retourne le délimiteur de date pays le Provider Courant
    ''' </summary>
    Public ReadOnly Property GetFlafDate() As String
        Get
            ' Applies the same rule as ProviderClass.TimeMarqueur to this instance's provider.
            If zProvider = ProvidersEnum.Access Then
                Return "#"
            Else
                Return "'"
            End If
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Constructor 
    ''' </summary>
    ''' <param name="provider">Entrer le Type de Connexion en doivent déclarer l'objet</param>
    Public Sub New(ByVal provider As ProvidersEnum)
        MyBase.New()
        zProvider = provider

        ' Only the connection object is created here; its string stays empty until set, or until
        ' Open once Server is assigned.
        Select Case provider
            Case ProvidersEnum.SqlServer
                zConnection = New SqlClient.SqlConnection
            Case Else
                zConnection = New OleDb.OleDbConnection
        End Select

    End Sub

    Public Sub New(ByVal provider As ProvidersEnum, ByVal connectionString As String)
        MyBase.New()
        zProvider = provider

        Select Case provider
            Case ProvidersEnum.SqlServer
                zConnection = New SqlClient.SqlConnection
            Case Else
                zConnection = New OleDb.OleDbConnection
        End Select
        ' No server is stored, so Open keeps this string unchanged.
        zConnection.ConnectionString = connectionString
    End Sub


    Public Sub New(ByVal provider As ProvidersEnum, ByVal server As String, ByVal user As String, ByVal password As String, ByVal defaultDatabase As String, Optional ByVal connectionTimeout As Integer = 30)
        MyBase.New()

        zProvider = provider
        zServer = server
        zUser = user
        zPassword = password
        zDefaultDatabase = defaultDatabase
        zTimeout = connectionTimeout

        ' The connection object is created by CalculerConnectionString, not directly in this
        ' constructor.
        CalculerConnectionString()

    End Sub

#Region " Méthodes Public "

    ''' <summary>
    '''  Méthode de Création d'un IDbCommand
    ''' </summary>
    ''' <param name="sql">SQL</param>
    Public Function GetCommand(ByVal sql As String) As IDbCommand
        ' Casts zConnection to the class matching the provider; after a Provider change with no
        ' rebuild, the cast throws InvalidCastException.
        If zProvider = ProvidersEnum.SqlServer Then
            Return New SqlClient.SqlCommand(sql, CType(zConnection, SqlClient.SqlConnection))
        Else
            Return New OleDb.OleDbCommand(sql, CType(zConnection, OleDb.OleDbConnection))
        End If
    End Function

    ''' <summary>
    ''' Always builds an OleDb adapter, so the cast fails when the connection is a SqlConnection.
    ''' </summary>
    Public Function GetOleDbDataAdapter(ByVal sql As String) As OleDb.OleDbDataAdapter
        Return New OleDb.OleDbDataAdapter(sql, CType(zConnection, OleDb.OleDbConnection))
    End Function

    ''' <summary>
    ''' Procédure de Teste de la Connexion 
    ''' </summary>
    Public Sub Tester()
        ' Calling CalculerConnectionString first builds the string even when Server is empty, a
        ' case that Open alone would skip.
        Try
            CalculerConnectionString()
            Open()
        Catch ex As Exception
            ' Any failure, whatever its cause, is reported as the DbCantOpen entry of
            ' Erreurs.ErrListe.
            Throw Erreurs.ErrListe(ErreursEnum.DbCantOpen)
        Finally
            If State = ConnectionState.Open Then
                Close()
            End If
            ' The tested connection object is disposed; Open builds a new one when Server is set.
            zConnection.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Procédure de Sauvegarde dans la Base de Registres 
    ''' </summary>
    Public Sub SaveToReg()
        Try
            Dim regKey As RegistryKey
            ' The key is opened for writing, and is created first if it is missing.
            regKey = Registry.CurrentUser.OpenSubKey(RegPath, True)

            If regKey Is Nothing Then
                Registry.CurrentUser.CreateSubKey(RegPath).Close()
                regKey = Registry.CurrentUser.OpenSubKey(RegPath, True)
            End If

            ' Stores the provider's Key from Providers, then server, initial database, user and
            ' password as strings; Timeout is not saved.
            regKey.SetValue("Fournisseur", Providers(zProvider).Key)
            regKey.SetValue("Server", zServer)
            regKey.SetValue("BaseInitiale", zDefaultDatabase)
            regKey.SetValue("User", zUser)
            regKey.SetValue("Password", zPassword)

            regKey.Close()
        Catch ex As Exception
            ' Any registry failure is reported as the RegistryAccess entry.
            Throw Erreurs.ErrListe(ErreursEnum.RegistryAccess)
        End Try
    End Sub

    ''' <summary>
    ''' Procédure de Chargement depuis de la la Base de Registres 
    ''' </summary>
    Public Sub LoadFromReg()
        Dim regKey As RegistryKey = Nothing
        Try
            regKey = Registry.CurrentUser.OpenSubKey(RegPath, True)

            If regKey Is Nothing Then
                Registry.CurrentUser.CreateSubKey(RegPath).Close()
                regKey = Registry.CurrentUser.OpenSubKey(RegPath, True)
            End If

            ' Each missing value is first written from the current field and then read back, so a
            ' first load keeps the in-memory settings and stores them.
            If regKey.GetValue("Fournisseur") Is Nothing Then
                regKey.SetValue("Fournisseur", Providers(zProvider).Key)
            End If

            ' The stored text is turned back into the enum through the Providers list.
            zProvider = Providers(CType(regKey.GetValue("Fournisseur"), String)).Index

            If regKey.GetValue("Server") Is Nothing Then
                regKey.SetValue("Server", zServer)
            End If

            zServer = CType(regKey.GetValue("Server"), String)

            If regKey.GetValue("User") Is Nothing Then
                regKey.SetValue("User", zUser)
            End If

            zUser = CType(regKey.GetValue("User"), String)

            If regKey.GetValue("Password") Is Nothing Then
                regKey.SetValue("Password", zPassword)
            End If

            zPassword = CType(regKey.GetValue("Password"), String)

            If regKey.GetValue("BaseInitiale") Is Nothing Then
                regKey.SetValue("BaseInitiale", zDefaultDatabase)
            End If

            zDefaultDatabase = CType(regKey.GetValue("BaseInitiale"), String)

            regKey.Close()
            ' Rebuilds the connection from the loaded values but does not open it.
            CalculerConnectionString()
        Catch ex As Exception
            Throw Erreurs.ErrListe(ErreursEnum.RegistryAccess)
        Finally
            If regKey IsNot Nothing Then
                regKey.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Creates a new connection object on every call, dropping the previous one, then builds its
    ''' string from the fields.
    ''' </summary>
    Public Sub CalculerConnectionString()
        ' Change de Connexion 
        Select Case zProvider
            Case ProvidersEnum.SqlServer
                zConnection = New SqlClient.SqlConnection
            Case Else
                zConnection = New OleDb.OleDbConnection
        End Select

        Select Case zProvider
            Case ProvidersEnum.Access

                ' For Access, Server holds the database file path. For example, "C:\data\base.mdb"
                ' with no password gives "Provider=Microsoft.Jet.OLEDB.4.0;Data
                ' Source=C:\data\base.mdb;Persist Security Info=False".
                zConnection.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0"
                zConnection.ConnectionString += ";Data Source=" + zServer
                zConnection.ConnectionString += ";Persist Security Info=False"
                If zPassword <> String.Empty Then
                    zConnection.ConnectionString += ";Jet OLEDB:Database Password=" + zPassword
                End If
            Case ProvidersEnum.SqlServer
                ' For example, password "p", server "SRV", user "u", database "Db" and timeout 30
                ' give "Password=p;Persist Security Info=True;User ID=u;Data
                ' Source=tcp:SRV;Initial Catalog=Db;Connection Timeout=30".
                zConnection.ConnectionString = "Password=" + zPassword
                zConnection.ConnectionString += ";Persist Security Info=True"
                zConnection.ConnectionString += ";User ID=" + zUser
                zConnection.ConnectionString += ";Data Source=tcp:" + zServer
                If zDefaultDatabase <> "" Then
                    zConnection.ConnectionString += ";Initial Catalog=" + zDefaultDatabase
                End If
                zConnection.ConnectionString += ";Connection Timeout=" + zTimeout.ToString
            ' dBase gets a new OleDbConnection whose connection string stays empty.
            Case ProvidersEnum.dBase
        End Select
    End Sub

    ''' <summary>
    ''' Copies only the settings fields; the target keeps its own connection object, so the copied
    ''' settings apply only after it rebuilds through Open with a server set or through
    ''' CalculerConnectionString.
    ''' </summary>
    Public Sub CopyTo(ByVal db As dBClass)
        db.zProvider = zProvider
        db.zServer = zServer
        db.zDefaultDatabase = zDefaultDatabase
        db.zUser = zUser
        db.zPassword = zPassword
        db.zTimeout = zTimeout
        db.zRegPath = zRegPath
        db.zDefaultServerPath = zDefaultServerPath

        ' The target is marked clean after the copy; this instance's own state is left unchanged.
        db.MarkClean()
    End Sub

#End Region

End Class
End Namespace
