' Loads lists of clubs from the CLUB table into ClubBaseClass items. Each Load method builds a
' SELECT with a WHERE on its criteria, where Actif is compared with the season as text, and passes
' it to LoadByPage or LoadBySQL; text arguments have their single quotes doubled. CreateChild
' builds each club with the shared database handle and a link back here.
Imports NORLAREL.Framework.Abstract
Imports NORLAREL.Framework.Data

Namespace Objets.Club
Public Class ClubsBaseCollection
    Inherits CoreSqlCollection(Of ClubBaseClass)

#Region " Constructeurs "

    Public Sub New(ByVal db As dBClass)
        MyBase.New(db, 20)
    End Sub

#End Region

    Public Overrides Sub CreateChild(ByVal RD As Framework.Data.DataReaderClass)
        Dim c As New ClubBaseClass(Me.zDb)
        ' Parent is set before Add, so GetParentIndex and CssClass work on the club once the list
        ' is shown.
        c.Parent = Me
        c.LoadReader(RD)
        Me.Add(c)
    End Sub

    Public Overrides ReadOnly Property SQLSelect() As String
        Get
            Return "SELECT Ref AS Id, NrNORLAREL, Nom, Commune, ComiteRef, Ligue, NbrJourOuvre, NbrAffA, NbrAffB, DivisionAdulte, DivisionJeune, DivisionFeminine, Label, EMail, URL, Handicape FROM CLUB"
        End Get
    End Property

    Public Sub LoadByFiltre(ByVal commune As String, ByVal saison As String, Optional ByVal pageIndex As Integer = 1)
        ' CalculerFiltre always returns a WHERE clause, so appending AND stays valid even for an
        ' empty filter.
        Dim SQL As String = Me.SQLSelect & " " & CalculerFiltre(commune) & " AND Actif>='" & Replace(saison, "'", "''") & "' "

        SQL &= "ORDER BY COMMUNE, NrNORLAREL"
        LoadByPage(SQL, pageIndex, True)
    End Sub

    Public Sub LoadByComite(ByVal comite As String, ByVal saison As String, Optional ByVal pageIndex As Integer = 1)
        Dim SQL As String = Me.SQLSelect & " WHERE Actif>='" & Replace(saison, "'", "''") & "' AND ComiteRef='" & Replace(comite, "'", "''") & "' ORDER BY Commune, NrNORLAREL"
        LoadByPage(SQL, pageIndex, True)
    End Sub

    Public Sub LoadFormateurs(ByVal saison As String, Optional ByVal pageIndex As Integer = 1)
        ' Label 1 and 11 are the values under 100 whose units digit is 1, which is what
        ' HasLabelFormateur tests.
        Dim SQL As String = Me.SQLSelect & " WHERE Actif>='" & Replace(saison, "'", "''") & "' AND (Label=1 OR Label=11) ORDER BY COMMUNE, NrNORLAREL"
        Me.LoadByPage(SQL, pageIndex, True)
    End Sub

    Public Sub LoadFeminins(ByVal saison As String, Optional ByVal pageIndex As Integer = 1)
        Dim SQL As String = Me.SQLSelect & " WHERE Actif>='" & Replace(saison, "'", "''") & "' AND (Label=10 OR Label=11) ORDER BY COMMUNE, NrNORLAREL"
        Me.LoadByPage(SQL, pageIndex, True)
    End Sub

    Public Sub LoadAllByPage(Optional ByVal pageIndex As Integer = 1)
        Dim SQL As String = Me.SQLSelect & " ORDER BY Commune, NrNORLAREL"

        Me.LoadByPage(SQL, pageIndex, True)
    End Sub

    Public Sub LoadAllActifs(ByVal saison As String)
        Dim SQL As String = Me.SQLSelect & " WHERE Actif>='" & Replace(saison, "'", "''") & "' "
        SQL &= "ORDER BY NrNORLAREL"
        Me.LoadBySQL(SQL)
    End Sub

    Public Sub LoadPapiByCommune(ByVal Commune As String)
        ' Only five columns are selected, so each club's LoadReader stops at its ComiteRef check;
        ' a Commune of Nothing throws on Replace.
        Dim SQL As String = "SELECT Ref AS Id, NrNORLAREL, Nom, Commune, Ligue FROM CLUB WHERE Commune='" & Commune.Replace("'", "''") & "'"
        Me.LoadBySQL(SQL)
    End Sub

    Public Shared Function CalculerFiltre(ByVal filtre As String) As String
        If filtre Is Nothing Then Return "WHERE Commune=''"
        filtre = filtre.Replace("'", "''")
        ' Stars and percent signs are removed before the pattern is built: "Pa" yields NrNORLAREL
        ' Like 'Pa%' OR Commune Like 'Pa%' OR Nom LIKE '%Pa%'.
        filtre = filtre.Replace("*", "")
        filtre = filtre.Replace("%", "")
        ' A filter that is empty, or becomes empty after stripping, matches only clubs whose
        ' Commune is empty.
        If filtre = String.Empty Then Return "WHERE Commune=''"
        Return "WHERE (NrNORLAREL Like '" & filtre & "%' OR Commune Like '" & filtre & "%' OR Nom LIKE '%" & filtre & "%')"
    End Function

End Class
End Namespace
