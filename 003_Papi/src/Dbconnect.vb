' Builds and opens an ADO database connection from six settings, choosing an OLE DB provider
' string for Access, SQL Server or ODBC. The settings live in private fields that the properties
' only read and write. The connection string is recomputed only by CalculerConnectionString, which
' the six-argument constructor and RegistryRead call. RegistrySave and RegistryRead persist five
' of the settings under the HKEY_CURRENT_USER key named by RegPath, and RegistryRead fills in any
' missing value from the current field. Ouvrir then opens the connection with a short timeout, so
' the settings must be loaded and the string computed before it is called.
Option Strict Off
Option Explicit On 
Imports System
Public Class DbConnect
    Inherits ADODB.ConnectionClass

    ''' <summary>
    ''' Applied in Ouvrir as the ADO ConnectionTimeout, which counts seconds.
    ''' </summary>
    Public Const CONNEXION_TIMEOUT As Integer = 10

    ''' <summary>
    ''' Setting this or any other setting property only stores the value. ConnectionString keeps its
    ''' old text until CalculerConnectionString runs again.
    ''' </summary>
    Public Property RegPath() As String
        Get
            Return _RegPath
        End Get
        Set(ByVal Value As String)
            _RegPath = Value
        End Set
    End Property

    Public Property Fournisseur() As String
        Get
            Return _Fournisseur
        End Get
        Set(ByVal Value As String)
            _Fournisseur = Value
        End Set
    End Property

    Public Property Server() As String
        Get
            Return _Server
        End Get
        Set(ByVal Value As String)
            _Server = Value
        End Set
    End Property

    Public Property User() As String
        Get
            Return _User
        End Get
        Set(ByVal Value As String)
            _User = Value
        End Set
    End Property

    Public Property Password() As String
        Get
            Return _Password
        End Get
        Set(ByVal Value As String)
            _Password = Value
        End Set
    End Property

    Public Property BaseInitiale() As String
        Get
            Return _BaseInitiale
        End Get
        Set(ByVal Value As String)
            _BaseInitiale = Value
        End Set
    End Property

    ''' <summary>
    ''' Leaves ConnectionString unset, so callers set the properties and then call
    ''' CalculerConnectionString or RegistryRead before Ouvrir.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal Fournisseur As String, ByVal Server As String, ByVal User As String, ByVal Password As String, ByVal BaseInitiale As String, ByVal RegPath As String)
        MyBase.New()
        Me._Fournisseur = Fournisseur
        Me._Server = Server
        Me._User = User
        Me._Password = Password
        Me._BaseInitiale = BaseInitiale
        Me._RegPath = RegPath
        CalculerConnectionString()
    End Sub

    Public Sub CalculerConnectionString()
        Dim chaine As String
        Try
            ' ADO refuses a ConnectionString change while the connection is open, so it is closed
            ' first. The bitwise And also matches an open connection whose State carries extra
            ' flags such as executing or fetching.
            If (Me.State And ADODB.ObjectStateEnum.adStateOpen) = ADODB.ObjectStateEnum.adStateOpen Then Me.Close()
            ' Only the exact values ACCESS, SQL SERVER and ODBC produce a string.
            Select Case Me._Fournisseur
                Case "ACCESS"
                    chaine = "Provider=Microsoft.Jet.OLEDB.4.0"
                    ' A relative Access path is made absolute against the program folder and
                    ' written back to _Server. "papi.mdb" becomes the exe folder plus "\papi.mdb",
                    ' while a path with a colon or one starting with "\\" stays as given.
                    If InStr(1, Me._Server, ":") = 0 And Left$(Me._Server, 2) <> "\\" Then Me._Server = System.IO.Path.GetDirectoryName(Application.ExecutablePath) & "\" & Me._Server
                    chaine &= ";Data Source=" & Me._Server
                    chaine &= ";Persist Security Info=False"
                    ' The database password part is added only when a password is set.
                    If Me._Password <> "" Then chaine &= ";Jet OLEDB:Database Password=" & Me._Password
                Case "SQL SERVER"
                    chaine = "Provider=SQLOLEDB.1"
                    chaine &= ";Password=" & Me._Password
                    chaine &= ";Persist Security Info=True"
                    chaine &= ";User ID=" & Me._User
                    chaine &= ";Data Source=" & Me._Server
                    ' The catalog part is left out when BaseInitiale is empty.
                    If Me.BaseInitiale <> "" Then chaine &= ";Initial Catalog=" & Me._BaseInitiale
                    ' DBMSSOCN selects the TCP/IP network library.
                    chaine &= ";Network Library=DBMSSOCN"
                Case "ODBC"
                    chaine = "Provider=MSDASQL.1"
                    chaine &= ";Persist Security Info=False"
                    chaine &= ";Data Source=" & Me._Server
            End Select
            ' Any exception raised while building is caught and dropped, leaving the previous
            ' ConnectionString in place.
            Me.ConnectionString = chaine
        Catch err As Exception
        End Try
    End Sub


    Public Function RegistrySave() As Boolean
        Try
            Dim regkey As Microsoft.Win32.RegistryKey

            RegistrySave = True
            'exemple : CURRENT_USER\Software\VB and VBA Program Settings\Papi\0.1.0\DbConnect\"
            regkey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(Me.RegPath, True)
            ' OpenSubKey returns Nothing when the key is absent, so the key is created, its handle
            ' closed at once, and then reopened writable.
            If regkey Is Nothing Then
                Microsoft.Win32.Registry.CurrentUser.CreateSubKey(Me.RegPath).Close()
                regkey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(Me.RegPath, True)
            End If
            ' RegPath itself is not stored, so the caller must set it again to find these values
            ' on the next RegistryRead.
            regkey.SetValue("Fournisseur", Me.Fournisseur)
            regkey.SetValue("Server", Me.Server)
            regkey.SetValue("BaseInitiale", Me.BaseInitiale)
            regkey.SetValue("User", Me.User)
            regkey.SetValue("Password", Me.Password)
            regkey.Close()
        Catch Err As Exception
            ' False reports any failure to open or write the key.
            RegistrySave = False
        End Try
    End Function

    Public Function RegistryRead() As Boolean
        Try
            Dim regkey As Microsoft.Win32.RegistryKey

            RegistryRead = True
            'exemple : CURRENT_USER\Software\VB and VBA Program Settings\Papi\0.1.0\DbConnect\"
            regkey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(Me.RegPath, True)
            If regkey Is Nothing Then
                Microsoft.Win32.Registry.CurrentUser.CreateSubKey(Me.RegPath).Close()
                regkey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(Me.RegPath, True)
            End If
            ' Each value missing from the registry is seeded with the current field, so a first
            ' run writes the defaults and the fields and registry agree afterwards. With late
            ' binding an empty string also compares equal to Nothing, so an empty stored value is
            ' rewritten from the field too.
            If regkey.GetValue("Fournisseur") = Nothing Then regkey.SetValue("Fournisseur", Me._Fournisseur)
            Me._Fournisseur = regkey.GetValue("Fournisseur")
            If regkey.GetValue("Server") = Nothing Then regkey.SetValue("Server", Me._Server)
            Me._Server = regkey.GetValue("Server")
            If regkey.GetValue("User") = Nothing Then regkey.SetValue("User", Me._User)
            Me._User = regkey.GetValue("User")
            If regkey.GetValue("Password") = Nothing Then regkey.SetValue("Password", Me._Password)
            Me._Password = regkey.GetValue("Password")
            If regkey.GetValue("BaseInitiale") = Nothing Then regkey.SetValue("BaseInitiale", Me._BaseInitiale)
            Me._BaseInitiale = regkey.GetValue("BaseInitiale")

            Me.User = Me.User
            Me.Password = Me.Password
            ' Recomputes the connection string from the values just read.
            Me.CalculerConnectionString()
            regkey.Close()

        Catch Err As Exception
            RegistryRead = False
        End Try
    End Function


    Public Function Ouvrir() As Boolean
        Try
            ' Open passes an empty user and password, so credentials come only from
            ' ConnectionString, and -1 leaves the options unspecified.
            Me.ConnectionTimeout = CONNEXION_TIMEOUT
            Me.Open("", "", "", -1)
            Ouvrir = True
        Catch err As Exception
            ' A failed open returns False and the exception is dropped, so the caller gets no
            ' reason.
            Return False
        End Try
    End Function


    Public Sub CloseIfOpen()
        ' Compares State for equality, so it closes only when the state is exactly open with no
        ' other flag set.
        If Me.State = ADODB.ObjectStateEnum.adStateOpen Then Me.Close()
    End Sub


    Private _RegPath As String = ""
    Private _Fournisseur As String = ""
    Private _Server As String = ""
    Private _User As String = ""
    Private _Password As String = ""
    Private _BaseInitiale As String = ""
End Class
