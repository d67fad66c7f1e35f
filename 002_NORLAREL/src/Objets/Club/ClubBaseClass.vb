' Holds one club row from the CLUB table and turns its codes into display text. LoadReader fills
' the fields from a reader whose columns follow SQLSelectOnly, and stops after the first five when
' ComiteRef is absent. Most setters call OnHasChanged; Parent, EMail, Label and Handicape do not.
' Division numbers and the two-digit Label code drive the image paths, HTML fragments and French
' descriptions, and the owning collection in Parent supplies the row index used for alternating
' styles. LoadByNrNORLAREL reloads the club by its NrNORLAREL value, which must be set first.
Imports NORLAREL.Framework.TexteTypes
Imports NORLAREL.Framework.Abstract
Imports NORLAREL.Framework.Data

Imports NORLAREL.Basic
Imports NORLAREL.Framework.Web.UI

Namespace Objets.Club
Public Class ClubBaseClass
    Inherits CoreSqlClass

#Region " Constructeurs "

    ''' <summary>
    ''' Creates the EMail and Site holders up front, because LoadReader writes their URL instead of
    ''' replacing them.
    ''' </summary>
    Public Sub New()
        Me.zEMail = New EMailClass
        Me.zSite = New LinkClass
    End Sub

    Public Sub New(ByVal db As dBClass)
        ' Runs the parameterless constructor first, so the EMail and Site objects exist before the
        ' database handle is stored.
        Me.New()
        Me.zDb = db
    End Sub
#End Region

#Region " Data "

    ''' <summary>
    ''' Owning collection, set by ClubsBaseCollection.CreateChild before the club is added;
    ''' GetParentIndex and CssClass depend on it.
    ''' </summary>
    Private zParent As ClubsBaseCollection
    Private zNrNORLAREL As String = String.Empty
    Private zCommune As String = String.Empty
    Private zNom As String = String.Empty
    Private zLigue As String = String.Empty
    Private zComite As String = String.Empty
    Private zEMail As EMailClass
    Private zSite As LinkClass
    Private zNbrAffA As Integer = 0
    Private zNbrAffB As Integer = 0
    Private zNbrJoursOuvre As Integer = 0
    Private zDivisionAdulte As Integer = 0
    Private zDivisionJeune As Integer = 0
    Private zDivisionFeminine As Integer = 0
    ''' <summary>
    ''' Two-digit code: a units digit of 1 gives HasLabelFormateur and a tens digit of 1 gives
    ''' HasLabelFeminin, so 11 sets both.
    ''' </summary>
    Private zLabel As Integer = 0
    Private zHandicape As Boolean = False

#End Region

#Region " Propriétés "

    Public Property Parent() As ClubsBaseCollection
        Get
            Return Me.zParent
        End Get
        Set(ByVal value As ClubsBaseCollection)
            zParent = value
        End Set
    End Property

    Public Property NrNORLAREL() As String
        Get
            Return Me.zNrNORLAREL
        End Get
        Set(ByVal value As String)
            Me.zNrNORLAREL = value

            Me.OnHasChanged()
        End Set
    End Property

    Public Property Commune() As String
        Get
            Return zCommune
        End Get
        Set(ByVal value As String)
            zCommune = value
            Me.OnHasChanged()
        End Set
    End Property

    Public Property Nom() As String
        Get
            Return zNom
        End Get
        Set(ByVal value As String)
            zNom = value
            Me.OnHasChanged()
        End Set
    End Property

    Public ReadOnly Property GetNomHtml() As String
        Get

            ' Only the ten lowercase accented letters below become named entities, and uppercase
            ' accented letters and all other characters pass through, so "Bétheny" gives
            ' "B&eacute;theny".
            Dim Texte As String = Me.zNom
            Texte = Texte.Replace("é", "&eacute;")
            Texte = Texte.Replace("è", "&egrave;")
            Texte = Texte.Replace("ê", "&ecirc;")
            Texte = Texte.Replace("ë", "&euml;")
            Texte = Texte.Replace("à", "&agrave;")
            Texte = Texte.Replace("â", "&acirc;")
            Texte = Texte.Replace("ï", "&iuml;")
            Texte = Texte.Replace("î", "&icirc;")
            Texte = Texte.Replace("ô", "&ocirc;")
            Texte = Texte.Replace("ç", "&ccedil;")

            Return Texte
        End Get

    End Property

    Public Property Ligue() As String
        Get
            Return zLigue
        End Get
        Set(ByVal value As String)
            zLigue = value
            Me.OnHasChanged()
        End Set
    End Property

    Public Property Comite() As String
        Get
            Return zComite
        End Get
        Set(ByVal value As String)
            zComite = value
            Me.OnHasChanged()
        End Set
    End Property

    Public Property EMail() As EMailClass
        Get
            Return zEMail
        End Get
        Set(ByVal value As EMailClass)
            zEMail = value
        End Set
    End Property

    Public Property NbrJoursOuvre() As Integer
        Get
            Return zNbrJoursOuvre
        End Get
        Set(ByVal value As Integer)
            zNbrJoursOuvre = value
            Me.OnHasChanged()
        End Set
    End Property

    Public Property NbrAffA() As Integer
        Get
            Return zNbrAffA
        End Get
        Set(ByVal value As Integer)
            zNbrAffA = value
            Me.OnHasChanged()
        End Set
    End Property

    Public Property NbrAffB() As Integer
        Get
            Return zNbrAffB
        End Get
        Set(ByVal value As Integer)
            zNbrAffB = value
            Me.OnHasChanged()
        End Set
    End Property

    Public Property DivisionAdulte() As Integer
        Get
            Return zDivisionAdulte
        End Get
        Set(ByVal value As Integer)
            zDivisionAdulte = value
            Me.OnHasChanged()
        End Set
    End Property

    Public Property DivisionJeune() As Integer
        Get
            Return zDivisionJeune
        End Get
        Set(ByVal value As Integer)
            zDivisionJeune = value
            Me.OnHasChanged()
        End Set
    End Property

    Public Property DivisionFeminine() As Integer
        Get
            Return zDivisionFeminine
        End Get
        Set(ByVal value As Integer)
            zDivisionFeminine = value
            Me.OnHasChanged()
        End Set
    End Property

    Public Property Label() As Integer
        Get
            Return zLabel
        End Get
        Set(ByVal value As Integer)
            zLabel = value
        End Set
    End Property

    Public Property Site() As LinkClass
        Get
            Return zSite
        End Get
        Set(ByVal value As LinkClass)
            zSite = value
            Me.OnHasChanged()
        End Set
    End Property

    Public Property Handicape() As Boolean
        Get
            Return zHandicape
        End Get
        Set(ByVal value As Boolean)
            zHandicape = value
        End Set
    End Property

    Public ReadOnly Property GetParentIndex() As Integer
        Get
            ' Position of this club in its Parent collection; Parent must already be set, as
            ' CreateChild does, or the call throws on Nothing.
            Return Me.Parent.IndexOf(Me)
        End Get
    End Property

    Public ReadOnly Property CssClass(ByVal pair As String, ByVal impair As String) As String
        Get
            ' Index 0 gives pair and index 1 gives impair, so the first row of a list uses the
            ' pair class and the rows alternate from there.
            If Me.GetParentIndex Mod 2 = 0 Then
                Return pair
            Else
                Return impair
            End If
        End Get

    End Property

    ''' <summary>
    ''' True for any division value of 1 or more; 0 and negatives mean the club has no division of
    ''' this kind.
    ''' </summary>
    Public ReadOnly Property HasDivisionAdulte() As Boolean
        Get
            If zDivisionAdulte < 1 Then
                Return False
            Else
                Return True
            End If
        End Get
    End Property

    Public ReadOnly Property HasDivisionJeune() As Boolean
        Get
            If zDivisionJeune < 1 Then
                Return False
            Else
                Return True
            End If
        End Get
    End Property

    Public ReadOnly Property HasDivisionFeminine() As Boolean
        Get
            If Me.DivisionFeminine < 1 Then
                Return False
            Else
                Return True
            End If
        End Get
    End Property

    Public ReadOnly Property HasLabelFormateur() As Boolean
        Get
            ' Tests the units digit: Label 1 or 11 gives True, and 10 gives False.
            If zLabel Mod 10 = 1 Then
                Return True
            End If
            Return False
        End Get
    End Property
    Public ReadOnly Property HasLabelFeminin() As Boolean
        Get
            ' Subtracting the units remainder from the remainder by 100 leaves ten times the tens
            ' digit: Label 11 gives 11 - 1 = 10, True, while 21 gives 20, False.
            If (zLabel Mod 100) - (zLabel Mod 10) = 10 Then
                Return True
            End If
            Return False
        End Get
    End Property

    Public ReadOnly Property GetImageDA(ByVal file As String) As String
        Get
            Dim i As Integer = zDivisionAdulte
            ' Adult code 5 is shown with image 6, the same number GetImageDF uses for its Top 12
            ' value; code 3 gives file & "3.gif".
            If i = 5 Then i = 6
            ' The check comes after the remapping but still tests the raw value, so 0 or a
            ' negative gives "&nbsp;".
            If zDivisionAdulte < 1 Then Return "&nbsp;"
            Return "<img border='0' src='" & file & i.ToString & ".gif'>"
        End Get
    End Property

    Public ReadOnly Property GetImageDJ(ByVal file As String) As String
        Get
            ' Youth codes are offset by one: code 1, the top level, uses image 5, and code 3 gives
            ' image 2, matching "Nationale 2" in GetDescriptionDJ.
            If zDivisionJeune = 1 Then Return "<img border='0' src='" & file & "5.gif'>"
            If zDivisionJeune < 1 Then Return "&nbsp;"
            Return "<img border='0' src='" & file & (Me.zDivisionJeune - 1).ToString & ".gif '>"
        End Get
    End Property

    Public ReadOnly Property GetImageDF(ByVal file As String) As String
        Get
            ' Codes of 1 and above map straight to the file number, so 6 gives 6.gif, the value
            ' GetDescriptionDF names Top 12.
            If zDivisionFeminine = 6 Then Return "<img border='0' src='" & file & "6.gif'>"
            If zDivisionFeminine < 1 Then Return "&nbsp;"
            Return "<img border='0' src='" & file & zDivisionFeminine.ToString & ".gif'>"
        End Get
    End Property

    Public ReadOnly Property GetImageLabelFormateur(ByVal file As String) As String
        Get
            ' Relies on the units-digit test, so only labels whose last digit is 1 show the
            ' Formateur image.
            If Me.HasLabelFormateur Then Return "<img border='0' src='" & file & "Formateur.jpg'>"
            Return "&nbsp;"
        End Get
    End Property

    Public ReadOnly Property GetImageLabelFeminin(ByVal file As String) As String
        Get
            If Me.HasLabelFeminin Then Return "<img border='0' src='" & file & "Feminin.jpg'>"
            Return "&nbsp;"
        End Get
    End Property

    Public ReadOnly Property GetImageHandicape(ByVal file As String) As String
        Get
            ' Never returns "&nbsp;"; a club without the flag gets the Vide20.gif image.
            If zHandicape = False Then
                Return "<img border='0' src='" & file & "Vide20.gif'>"
            Else
                Return "<img border='0' src='" & file & "PMR.jpg'>"
            End If
        End Get
    End Property


    Public ReadOnly Property GetDescriptionDA() As String
        Get
            ' Adult code 5 is named Top 12 and 0 or less the regional division; 2 gives "Nationale
            ' 2".
            If zDivisionAdulte = 5 Then Return "Top 12"
            If zDivisionAdulte < 1 Then Return "Division régionale"
            Return "Nationale " & zDivisionAdulte.ToString
        End Get
    End Property

    Public ReadOnly Property GetDescriptionDJ() As String
        Get
            ' Subtracts one as GetImageDJ does, so 1 reads Top Jeunes and 4 reads "Nationale 3".
            If zDivisionJeune < 1 Then Return "Division Régionale"
            If zDivisionJeune = 1 Then Return "Top Jeunes"
            Return "Nationale " & (Me.zDivisionJeune - 1).ToString
        End Get
    End Property

    Public ReadOnly Property GetDescriptionDF() As String
        Get
            If zDivisionFeminine = 6 Then Return "Top 12"
            ' Unlike the adult and youth descriptions, a club with no women's division gets a
            ' non-breaking space instead of a regional label.
            If zDivisionFeminine < 1 Then Return "&nbsp;"
            Return "Nationale " & zDivisionFeminine.ToString
        End Get
    End Property

    Public ReadOnly Property GetDescriptionLabel() As String
        Get
            ' Combines the two digit tests: Label 1 gives "Club Formateur", 10 gives "Label
            ' Féminin", 11 gives both and 0 gives a non-breaking space.
            If Me.HasLabelFormateur And Not Me.HasLabelFeminin Then Return "Club Formateur"
            If Not Me.HasLabelFormateur And Me.HasLabelFeminin Then Return "Label Féminin"
            If Me.HasLabelFormateur And Me.HasLabelFeminin Then Return "Club Formateur, Label Féminin"
            Return "&nbsp;"
        End Get
    End Property

    Public ReadOnly Property GetShortName(ByVal longueur As Integer) As String
        Get
            ' A name of exactly longueur characters is returned whole, with no entity appended.
            If Me.zNom.Length <= longueur Then Return zNom
            ' The result keeps longueur - 1 characters plus an ellipsis entity: a name with
            ' longueur 10 shows 9 characters and "&hellip;". When the name is longer, longueur
            ' must be at least 1 or Substring throws.
            Return zNom.Substring(0, longueur - 1) & "&hellip;"
        End Get
    End Property

#End Region

#Region " Méthodes Base "

    Protected Overrides ReadOnly Property KeyField() As String
        Get
            ' Ref is the key column; the SELECT strings rename it to Id, which is the name
            ' LoadReader reads.
            Return "Ref"
        End Get
    End Property

    Public Overrides Sub AddParametres(ByVal CMD As System.Data.SqlClient.SqlCommand)
    End Sub

    Public Overrides Sub LoadReader(ByVal dR As Framework.Data.DataReaderClass)
        ' Columns are read by name, so every name here must appear in the SELECT that produced the
        ' reader.
        Me.zId = dR.GetInt32("Id")
        zNrNORLAREL = dR.GetString("NrNORLAREL")
        zCommune = dR.GetString("Commune")
        zNom = dR.GetString("Nom")
        zLigue = dR.GetString("Ligue")
        ' Narrow queries such as ClubsBaseCollection.LoadPapiByCommune return only the five
        ' columns above, so the remaining fields keep their constructor defaults or any earlier
        ' values.
        If dR.FieldExists("ComiteRef") = False Then Exit Sub
        zComite = dR.GetString("ComiteRef")
        ' The URL is written into the objects the constructor created, so EMail and Site must not
        ' have been set to Nothing.
        zEMail.URL = dR.GetString("EMail")
        zSite.URL = dR.GetString("URL")
        ' Byte columns are read here and widened into the Integer fields.
        zNbrJoursOuvre = dR.GetByte("NbrJourOuvre")
        zNbrAffA = dR.GetInt32("NbrAffA")
        zNbrAffB = dR.GetInt32("NbrAffB")
        zDivisionAdulte = dR.GetByte("DivisionAdulte")
        zDivisionJeune = dR.GetByte("DivisionJeune")
        zDivisionFeminine = dR.GetByte("DivisionFeminine")
        zLabel = dR.GetByte("Label")
        zHandicape = dR.GetBoolean("Handicape")

    End Sub

#End Region

#Region " Propriétés SQL "

    Protected Overrides ReadOnly Property ProcName() As String
        Get
            Return "club"
        End Get
    End Property

    Protected Overridable ReadOnly Property SQLSelectOnly() As String
        Get
            ' The X alias is shared with SQLSelect and LoadByNrNORLAREL; the column names must
            ' match what LoadReader reads.
            Return "X.Ref AS Id, X.NrNORLAREL, X.Nom, X.Commune, X.ComiteRef, X.Ligue, X.NbrJourOuvre, X.NbrAffA, X.NbrAffB, X.DivisionAdulte, X.DivisionJeune, X.DivisionFeminine, X.Label, X.EMail, X.URL, X.Handicape"
        End Get

    End Property

    Protected Overrides ReadOnly Property SQLSelect() As String
        Get
            ' A subclass that overrides SQLSelectOnly changes the column list of this SELECT, and
            ' with it the query LoadByNrNORLAREL runs.
            Return "SELECT " & SQLSelectOnly & " FROM CLUB AS X"
        End Get
    End Property

    Protected Overrides ReadOnly Property SQLUpdate() As String
        Get
            Return String.Empty
        End Get
    End Property

    Protected Overrides ReadOnly Property SQLInsert() As String
        Get
            Return String.Empty
        End Get
    End Property

    Public Overridable Sub LoadByNrNORLAREL()
        ' Single quotes in the number are doubled so they stay inside the SQL literal, so O'B
        ' becomes 'O''B'; NrNORLAREL is the only criterion and must be set before the call.
        Dim SQL As String = Me.SQLSelect & " WHERE X.NrNORLAREL='" & Replace(NrNORLAREL, "'", "''") & "'"
        Me.LoadBySQL(SQL)

    End Sub

#End Region
End Class
End Namespace
