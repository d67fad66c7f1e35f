' Holds the tournaments registered in a festival database. The collection runs SQLSelect and calls
' CreateChild for each row, linking the item back to itself before the item reads its columns.
' Each item keeps the name, the abbreviation and the file path. It builds SQL fragments for the
' base class's insert and update, and UpdateField changes a single column. GetFullPath turns a
' stored relative path into a full one.
Imports NORLAREL.Framework.Extensions

Public Class InfoTournoisCollection
    Inherits Framework.Abstract.CoreSqlCollection(Of InfoTournoiClass)

    Public Sub New(ByVal db As Framework.Data.dBClass)
        MyBase.New(db, 20)
    End Sub

    ''' <summary>
    ''' Parent is set before LoadReader, so the item is linked to the collection by the time its
    ''' values are read.
    ''' </summary>
    Public Overrides Sub CreateChild(ByVal RD As Framework.Data.DataReaderClass)
        Dim child As New InfoTournoiClass(zDb)
        child.Parent = Me
        child.LoadReader(RD)
        Me.Add(child)
    End Sub

    ''' <summary>
    ''' Scans linearly and returns the first item with that Id. When the collection is empty or no
    ''' item matches, it returns Nothing.
    ''' </summary>
    Default Public ReadOnly Property GetById(ByVal id As Integer) As InfoTournoiClass
        Get
            If Me.Count = 0 Then Return Nothing

            For Each child As InfoTournoiClass In Me
                If child.Id = id Then Return child
            Next
            Return Nothing
        End Get
    End Property

    Public Overrides ReadOnly Property SQLSelect() As String
        Get
            Return "SELECT Ref, Nom, Abreviation, Path FROM TOURNOI"
        End Get
    End Property
End Class

Public Class InfoTournoiClass
    Inherits Framework.Abstract.CoreSqlClass

    Private zParent As InfoTournoisCollection
    Public Property Parent() As InfoTournoisCollection
        Get
            Return zParent
        End Get
        Set(ByVal value As InfoTournoisCollection)
            zParent = value
        End Set
    End Property

    Private zNom As String
    Public Property Nom() As String
        Get
            Return zNom
        End Get
        Set(ByVal value As String)
            zNom = value
        End Set
    End Property

    Private zAbreviation As String
    Public Property Abreviation() As String
        Get
            Return zAbreviation
        End Get
        Set(ByVal value As String)
            zAbreviation = value
        End Set
    End Property

    Private zPath As String
    Public Property Path() As String
        Get
            Return zPath
        End Get
        Set(ByVal value As String)
            zPath = value
        End Set
    End Property

    ''' <summary>
    ''' A path counts as absolute when its second character is ':', as in "C:\...", or when it is
    ''' rooted. Any other path is joined to defaultPath with a backslash.
    ''' </summary>
    Default Public ReadOnly Property GetFullPath(ByVal defaultPath As String) As String
        Get
            ' For example, the path "Blitz.papi" with defaultPath "D:\Fest" gives
            ' "D:\Fest\Blitz.papi". A path such as "C:\Fest\Blitz.papi" is returned unchanged.
            If zPath.Length > 0 AndAlso (zPath.Substring(1, 1) = ":" OrElse System.IO.Path.IsPathRooted(zPath)) Then
                Return zPath
            End If
            Return defaultPath & "\" & zPath
        End Get
    End Property

    Public Sub New(ByVal db As NORLAREL.Framework.Data.dBClass)
        zDb = db
    End Sub
    ''' <summary>
    ''' Takes the name from the file name and the abbreviation from its first 8 characters. For
    ''' example, "Tournoi_Blitz.papi" gives "Tournoi_". A name shorter than 8 characters is kept
    ''' whole.
    ''' </summary>
    Public Sub New(ByVal db As NORLAREL.Framework.Data.dBClass, ByVal path As String)
        zDb = db
        zPath = path
        zNom = System.IO.Path.GetFileNameWithoutExtension(path)
        If zNom.Length < 8 Then
            zAbreviation = zNom
        Else
            zAbreviation = zNom.Substring(0, 8)
        End If
    End Sub

    ''' <summary>
    ''' No parameters are added, because the SQL built below carries its values as quoted literals.
    ''' </summary>
    Public Overrides Sub AddParametres(ByVal CMD As System.Data.SqlClient.SqlCommand)
        ' do nothing
    End Sub

    Protected Overrides ReadOnly Property KeyField() As String
        Get
            Return "Ref"
        End Get
    End Property
    ''' <summary>
    ''' The column names read here match SQLSelect.
    ''' </summary>
    Public Overrides Sub LoadReader(ByVal dR As NORLAREL.Framework.Data.DataReaderClass)
        zId = dR.GetInt32("Ref")
        zNom = dR.GetString("Nom")
        zAbreviation = dR.GetString("Abreviation")
        zPath = dR.GetString("Path")
    End Sub

    Protected Overrides ReadOnly Property ProcName() As String
        Get
            Return "TOURNOI"
        End Get
    End Property
    ''' <summary>
    ''' Returns only the column list and the VALUES part, with single quotes in each value doubled.
    ''' </summary>
    Protected Overrides ReadOnly Property SQLInsert() As String
        Get
            Dim sql As New System.Text.StringBuilder()
            sql.Append("(")
            sql.Append("Nom")
            sql.Append(", Abreviation")
            sql.Append(", path")
            sql.Append(") VALUES (")

            sql.Append("'" & zNom.Replace("'", "''") & "', ")
            sql.Append("'" & zAbreviation.Replace("'", "''") & "', ")
            sql.Append("'" & zPath.Replace("'", "''") & "'")
            sql.Append(")")

            Return sql.ToString
        End Get
    End Property
    Protected Overrides ReadOnly Property SQLSelect() As String
        Get
            Return "SELECT Ref, Nom, Abreviation, Path FROM TOURNOI"
        End Get
    End Property

    ''' <summary>
    ''' Returns only the SET list, with Ref first and quotes in the text values doubled.
    ''' </summary>
    Protected Overrides ReadOnly Property SQLUpdate() As String
        Get
            Dim sql As New System.Text.StringBuilder()
            sql.Append("Ref=" & zId.ToString)
            sql.Append(", Nom='" & zNom.Replace("'", "''") & "'")
            sql.Append(", Abreviation='" & zAbreviation.Replace("'", "''") & "'")
            sql.Append(", Path='" & zPath.Replace("'", "''") & "'")

            Return sql.ToString
        End Get
    End Property

    ''' <summary>
    ''' fieldType is a .NET full type name. For example, ("Nom", "System.String", "L'Open") on Id 3
    ''' gives "UPDATE TOURNOI SET Nom='L''Open' WHERE Ref=3". A non-numeric Int16 or Int32 value is
    ''' written as NULL. A Boolean value goes in as given, and any other type throws.
    ''' </summary>
    Public Sub UpdateField(ByVal fieldNom As String, ByVal fieldType As String, ByVal value As String)
        Try
            Dim sql As String

            sql = "UPDATE TOURNOI SET " & fieldNom & "="

            Select Case fieldType
                Case GetType(Boolean).FullName
                    sql &= value
                Case GetType(Int16).FullName, GetType(Int32).FullName
                    If Not IsNumeric(value) Then
                        value = "NULL"
                    End If
                    sql &= value
                Case GetType(System.String).FullName
                    sql &= "'" & value.Replace("'", "''") & "'"
                Case Else
                    Throw New Exception("Type non supporté")
            End Select

            sql &= " WHERE Ref=" & Me.Id.ToString
            Call Me.ExecuteCommand(sql)

        Catch ex As Exception
            ' Rethrows with only the original message.
            Throw New Exception(ex.Message)
        End Try
    End Sub
End Class
