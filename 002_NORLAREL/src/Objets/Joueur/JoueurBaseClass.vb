' Holds one chess player record loaded from the JOUEUR table, with a left join on CLUB, and turns
' its fields into SQL parameters, display strings and lookup objects. LoadReader fills the
' protected fields from a DataReaderClass row, and the public setters change them and call
' MarkDirty so that the CoreSqlClass base knows to save. Enum fields (federation, affiliation,
' rating types, category, sex, title) are mapped to and from their stored keys through the Tools
' lookup lists, both when loading and in AddParametres. LoadByNrNORLAREL widens the select list so
' that LoadReader also reads rapid and blitz rating types. SetCat and then SetElo derive a
' category from the birth date and default ratings from that category.
Imports NORLAREL.Framework.TexteTypes
Imports NORLAREL.Framework.Abstract
Imports NORLAREL.Framework.NullTypes
Imports NORLAREL.Framework.Data
Imports NORLAREL.Objets.Organisme, NORLAREL.Objets.Club
Imports NORLAREL.Basic
Imports NORLAREL.Basic.Categorie, NORLAREL.Basic.Elo
Imports NORLAREL.Basic.Affiliation, NORLAREL.Basic.Sexe
Imports NORLAREL.Basic.Federation, NORLAREL.Basic.Titre


Namespace Objets.Joueur

    Public Class JoueurBaseClass
        Inherits CoreSqlClass
        Implements NORLAREL.Basic.Net.IEmailable

        ''' <summary>
        ''' Owning collection, set through Parent; GetParentIndex and CssClass need it to be set.
        ''' </summary>
        Private zParent As JoueursBaseCollection

#Region "Variable Interne"

        Protected zNom As New StringExClass
        Protected zPrenom As New StringExClass
        Protected zFederation As FederationsEnum = FederationsEnum.FRA
        Protected zElo As New EloClass
        Protected zNrNORLAREL As New NullStringClass 'char (6) null
        Protected zAffType As AffiliationsEnum = AffiliationsEnum.N
        ''' <summary>
        ''' Defaults to the current year as text, and is then replaced by the stored Actif column on
        ''' load.
        ''' </summary>
        Protected zActif As String = Now.Year.ToString
        Protected zRapide As New EloClass
        Protected zBlitz As New EloClass
        Protected zCategorie As CategoriesEnum 'obsolete
        Protected zSexe As SexesEnum = SexesEnum.M
        Protected zNeLe As New NullDateClass
        Protected zCat As CategoriesEnum = CategoriesEnum.Sen
        Protected zFideID As New NullStringClass
        Protected WithEvents zClub As New ClubBaseClass
        Protected zTitre As TitresEnum = TitresEnum.None
        Protected zEMail As New EMailClass
        Protected zMute As Boolean = False
        ''' <summary>
        ''' Also starts at zero.
        ''' </summary>
        Protected zRupture As Integer = 0

#End Region

        Public ReadOnly Property GetClub() As ClubBaseClass
            Get
                Return zClub
            End Get
        End Property

#Region "Proprietes Sauvegardables"

        Public Property Nom() As String
            Get
                Return zNom.ToString
            End Get
            Set(ByVal vNom As String)
                ' Compares against the stored text, so setting the same name again leaves the
                ' dirty state as it is.
                If Me.zNom.ToString = vNom Then Exit Property
                ' The value goes through SetNom of StringExClass, whereas Prenom uses SetPrenom.
                Me.zNom.SetNom() = vNom
                MarkDirty()
            End Set
        End Property

        Public Property Prenom() As String
            Get
                Return zPrenom.ToString
            End Get
            Set(ByVal vPrenom As String)
                If Me.zPrenom.ToString = vPrenom Then Exit Property
                Me.zPrenom.SetPrenom() = vPrenom
                MarkDirty()
            End Set
        End Property

        Public Property Mute() As Boolean
            Get
                Return Me.zMute
            End Get
            Set(ByVal vMute As Boolean)
                Me.zMute = vMute
                MarkDirty()
            End Set
        End Property

        ''' <summary>
        ''' Swapping the whole object marks the record dirty, but changing NrNORLAREL.Value in place
        ''' does not.
        ''' </summary>
        Public Property NrNORLAREL() As NullStringClass
            Get
                Return Me.zNrNORLAREL
            End Get
            Set(ByVal vNrNORLAREL As NullStringClass)
                Me.zNrNORLAREL = vNrNORLAREL
                MarkDirty()
            End Set
        End Property

        Public Property FideId() As NullStringClass
            Get
                Return Me.zFideID
            End Get
            Set(ByVal vFideID As NullStringClass)
                Me.zFideID = vFideID
                MarkDirty()
            End Set
        End Property

        Public Property AffType() As AffiliationsEnum
            Get
                Return Me.zAffType
            End Get
            Set(ByVal vAff As AffiliationsEnum)
                Me.zAffType = vAff
                MarkDirty()
            End Set
        End Property

        Public Property Elo() As EloClass
            Get
                Return Me.zElo
            End Get
            Set(ByVal value As EloClass)
                Me.zElo = value
                MarkDirty()
            End Set
        End Property

        Public Property Rapide() As EloClass
            Get
                Return Me.zRapide
            End Get
            Set(ByVal value As EloClass)
                Me.zRapide = value
                MarkDirty()
            End Set
        End Property

        Public Property Blitz() As EloClass
            Get
                Return Me.zBlitz
            End Get
            Set(ByVal value As EloClass)
                Me.zBlitz = value
                MarkDirty()
            End Set
        End Property

        Public Property Federation() As FederationsEnum
            Get
                Return Me.zFederation
            End Get
            Set(ByVal value As FederationsEnum)
                Me.zFederation = value
                MarkDirty()
            End Set
        End Property

        Public Property EMail() As EMailClass
            Get
                Return Me.zEMail
            End Get
            Set(ByVal vEMail As EMailClass)
                ' Dirtiness depends only on the URL: a new object with the same URL replaces the
                ' field without marking the record for saving.
                If Me.EMail.URL <> vEMail.URL Then MarkDirty()
                Me.zEMail = vEMail
            End Set
        End Property

        ''' <summary>
        ''' Not saved; it only links the player to the collection used for index-based styling.
        ''' </summary>
        Public Property Parent() As JoueursBaseCollection
            Get
                Return zParent
            End Get
            Set(ByVal value As JoueursBaseCollection)
                zParent = value
            End Set
        End Property


        Public Property Sexe() As SexesEnum
            Get
                Return Me.zSexe
            End Get
            Set(ByVal vSexe As SexesEnum)
                Me.zSexe = vSexe
                MarkDirty()
            End Set
        End Property

        Public Property Titres() As TitresEnum
            Get
                Return Me.zTitre
            End Get
            Set(ByVal vTitre As TitresEnum)
                Me.zTitre = vTitre
            End Set
        End Property

        Public Property NeLe() As NullDateClass
            Get
                Return Me.zNeLe
            End Get
            Set(ByVal value As NullDateClass)
                Me.zNeLe = value
                MarkDirty()
            End Set
        End Property

        Public Property Cat() As CategoriesEnum
            Get
                Return Me.zCat
            End Get
            Set(ByVal vCat As CategoriesEnum)
                Me.zCat = vCat
            End Set
        End Property

        Public Property Actif() As String
            Get
                Return Me.zActif
            End Get
            Set(ByVal vActif As String)
                Me.zActif = vActif
            End Set
        End Property

#End Region

#Region "Properties non sauvegardables"

        Public Overridable Overloads Property AutoCompeteInfo(Optional ByVal elotype As ElosTypesEnum = ElosTypesEnum.S) As String
            Get
                ' An unsaved or empty record (Id 0) gives an empty entry, not a half-filled one.
                If Me.Id = 0 Then Return String.Empty
                Select Case elotype
                    ' N and F show the standard rating and R shows the rapid one. Any other type,
                    ' including the default S, shows number and name only, for example "NNNNNN -
                    ' Nom Prenom".
                    Case ElosTypesEnum.N, ElosTypesEnum.F
                        Return Me.NrNORLAREL.ToString & " - " & MailDescription & " " & Elo.EloValeur.ToString
                    Case ElosTypesEnum.R
                        Return Me.NrNORLAREL.ToString & " - " & MailDescription & " " & Rapide.EloValeur.ToString
                    Case Else
                        Return Me.NrNORLAREL.ToString & " - " & MailDescription

                End Select
            End Get
            Set(ByVal value As String)
                ' Takes back the six-character NrNORLAREL that the getter puts at the start of the
                ' text, as in "NNNNNN - Nom Prenom 1800". Shorter input clears the number. Changes
                ' go through NrNORLAREL.Value, so MarkDirty is not called.
                If value.Length < 6 Then
                    Me.NrNORLAREL.Value = String.Empty
                Else
                    Me.NrNORLAREL.Value = value.Substring(0, 6)
                End If
            End Set
        End Property

        Public ReadOnly Property GetoSexe() As SexeClass
            Get
                ' Tools lists are indexed by the enum here and by a string key in LoadReader,
                ' which reads them back with .Index.
                Return Tools.Sexes(zSexe)
            End Get
        End Property

        Public ReadOnly Property GetoCat() As CategorieClass
            Get
                ' Item(String) of the list hides its Item by enum: the key is the name of the category.
                Return Tools.Categories(zCat.ToString)
            End Get
        End Property

        Public ReadOnly Property GetoCatSexuee() As CategorieClass
            Get
                ' Indexed by the enum directly, unlike GetoCat, which goes through the category
                ' name.
                Return Tools.CategoriesSexuees(zCat)
            End Get
        End Property

        Public ReadOnly Property GetoAffiliation() As AffiliationClass
            Get
                Return Tools.Affiliations(zAffType)
            End Get
        End Property

        Public ReadOnly Property GetoFederation() As FederationClass
            Get
                Return Tools.Federations(zFederation)
            End Get
        End Property

        Public ReadOnly Property GetoClassementType() As EloTypeClass
            Get
                Return Tools.ElosTypes(zElo.EloType)
            End Get
        End Property


        Public ReadOnly Property GetoClassementRapideType() As EloTypeClass
            Get
                Return Tools.ElosTypes(zRapide.EloType)
            End Get
        End Property

        Public ReadOnly Property GetoClassementBlitzType() As EloTypeClass
            Get
                Return Tools.ElosTypes(zBlitz.EloType)
            End Get
        End Property


        Public ReadOnly Property GetoTitre() As TitreClass
            Get
                Return Tools.Titres(zTitre)
            End Get
        End Property

        Public ReadOnly Property Mail() As EMailClass Implements NORLAREL.Basic.Net.IEmailable.Mail
            Get
                Return zEMail
            End Get
        End Property

        Public ReadOnly Property GetMuteHTML() As String
            Get
                ' Gives a visible mark for muted players and a non-breaking space otherwise, so an
                ' HTML table cell never collapses.
                If zMute Then Return "X" Else Return "&nbsp;"
            End Get
        End Property

        Public Overrides ReadOnly Property Info() As String
            Get
                Return MailDescription
            End Get
        End Property

        ''' <summary>
        ''' Linear search of the parent list; it fails if Parent was never assigned.
        ''' </summary>
        Public Overridable ReadOnly Property GetParentIndex() As Integer
            Get
                Return Parent.IndexOf(Me)
            End Get
        End Property

        Public ReadOnly Property CssClass(ByVal pair As String, ByVal impair As String) As String
            Get
                ' Alternates by position in the parent: index 0 gets pair, index 1 gets impair,
                ' index 2 gets pair again.
                If GetParentIndex Mod 2 = 0 Then Return pair
                Return impair
            End Get
        End Property

        Public ReadOnly Property MailDescription() As String Implements NORLAREL.Basic.Net.IEmailable.MailDescription
            Get
                ' Without a first name the name stands alone, with no trailing space.
                If zPrenom.ToString = String.Empty Then Return zNom.ToString
                Return zNom.ToString & " " & zPrenom.ToString
            End Get
        End Property

        Public ReadOnly Property NomFide() As String
            Get
                ' Comma with no space, for example "Nom,Prenom"; NomPgn uses ", " instead.
                If Me.zPrenom.ToString = String.Empty Then Return Me.zNom.ToString
                Return Me.zNom.ToString & "," & Me.zPrenom.ToString

            End Get
        End Property

        ''' <summary>
        ''' Same comma form as NomFide, with a cap on length for export.
        ''' </summary>
        Public ReadOnly Property NomExportFide() As String
            Get
                Dim rc As String

                If Me.zPrenom.ToString = String.Empty Then
                    rc = Me.zNom.ToString
                Else
                    rc = Me.zNom.ToString & "," & Me.zPrenom.ToString
                End If

                If rc.Length > 32 Then
                    rc = rc.Substring(0, 31)
                End If

                Return rc
            End Get
        End Property

        Public ReadOnly Property NomCourrier() As String
            Get
                If Me.zPrenom.ToString = String.Empty Then Return Me.zNom.ToString
                ' First name before name, the reverse of MailDescription.
                Return Me.zPrenom.ToString & " " & Me.zNom.ToString

            End Get
        End Property

        Public ReadOnly Property NomTitre() As String
            Get
                If zTitre = TitresEnum.None Then Return Me.NomCourrier
                ' Prefixes the title's Key from the Tools list, for example "Key Prenom Nom".
                Return Me.GetoTitre.Key & " " & Me.NomCourrier
            End Get
        End Property

        Public ReadOnly Property NomPgn() As String
            Get
                Dim newString As New StringExClass

                ' The name is formatted with SetPrenom rather than SetNom, so its casing follows
                ' the first-name rule.
                newString.SetPrenom() = Me.zNom.ToString

                If Me.zPrenom.ToString = String.Empty Then Return newString.ToString
                Return newString.ToString() & ", " & Me.zPrenom.ToString

            End Get
        End Property

        Public ReadOnly Property IsAffilie() As Boolean
            Get
                ' Only types A and B count as affiliated; IsNonAffilie is the exact negation.
                If AffType = AffiliationsEnum.A Or AffType = AffiliationsEnum.B Then Return True
                Return False
            End Get
        End Property

        Public ReadOnly Property IsNonAffilie() As Boolean
            Get
                If AffType = AffiliationsEnum.A Or AffType = AffiliationsEnum.B Then Return False
                Return True
            End Get
        End Property

        Public ReadOnly Property GetAge() As Integer
            Get
                Dim rc As Integer = 0

                ' No birth date gives 0. SetCat then puts the player in the youngest category.
                If zNeLe.IsDate = False Then Return rc

                rc = Now.Year - zNeLe.Value.Year

                ' Counts by season, not by birthday: someone born in year Y is 10 in August of
                ' Y+10 and 11 from September of that year on.
                If Now.Month > 8 Then rc += 1

                Return rc

            End Get
        End Property

        Public ReadOnly Property GetActif() As String
            Get
                Return zActif
            End Get
        End Property

        Public ReadOnly Property GetEloHtml() As String
            Get
                ' Placeholder for rows that do not yet hold a stored player.
                If Me.zId = 0 Then Return "&nbsp;"
                Return zElo.EloValeur.ToString
            End Get
        End Property

        Public ReadOnly Property GetRatingHtml(ByVal eloType As ElosTypesEnum) As String
            Get
                If Me.zId = 0 Then Return "&nbsp;"

                ' Only R picks the rapid rating; every other type falls back to the standard one.
                If eloType = ElosTypesEnum.R Then Return zRapide.EloValeur.ToString
                Return zElo.EloValeur.ToString

            End Get
        End Property

        Public ReadOnly Property GetCatAndSexe() As String
            Get
                ' Joins the two lookup keys. AddParametres builds @Cat from the enum names
                ' instead.
                Return GetoCat.Key & GetoSexe.Key
            End Get
        End Property

        Public ReadOnly Property HasEMail() As Boolean
            Get
                If zEMail.IsEMail Then Return True
                Return False
            End Get
        End Property

        Public ReadOnly Property HasEMailAffilie() As Boolean
            Get
                If zEMail.IsEMail And Me.IsAffilie Then Return True
                Return False
            End Get
        End Property

#End Region

#Region "Creation - Destruction"

        Public Sub New()
            ' Each constructor sets the rapid type to E. LoadReader then overwrites it from the
            ' row.
            zRapide.EloType = ElosTypesEnum.E
        End Sub

        Public Sub New(ByVal db As dBClass)
            MyBase.New()
            ' zDb is a base-class field, presumably used by the loading and saving code there.
            zDb = db
            zRapide.EloType = ElosTypesEnum.E
        End Sub

        Public Sub New(ByVal id As Integer)
            MyBase.New()
            zId = id
            zRapide.EloType = ElosTypesEnum.E
        End Sub

#End Region

#Region "Chargement/Sauvegarde"

        ''' <summary>
        ''' Qualified with the X alias that SQLSelect gives JOUEUR.
        ''' </summary>
        Protected Overrides ReadOnly Property KeyField() As String
            Get
                Return "X.Ref"
            End Get
        End Property

        Public Overrides Sub AddParametres(ByVal CMD As SqlClient.SqlCommand)
            CMD.Parameters.Add("@Nom", SqlDbType.VarChar).Value = Me.zNom.ToProc
            CMD.Parameters.Add("@Prenom", SqlDbType.VarChar).Value = Me.zPrenom.ToProc
            CMD.Parameters.Add("@Sexe", SqlDbType.Char).Value = GetoSexe.Key
            ' Sent as fixed-format text, day/month/four-digit year, not as a date parameter.
            CMD.Parameters.Add("@NeLe", SqlDbType.Char).Value = Me.zNeLe.ToString("dd/MM/yyyy")
            ' Category and sex enum names joined, for example Sen and M give "SenM".
            CMD.Parameters.Add("@Cat", SqlDbType.Char).Value = zCat.ToString & zSexe.ToString
            CMD.Parameters.Add("@Actif", SqlDbType.Char).Value = Me.zActif
            CMD.Parameters.Add("@Elo", SqlDbType.SmallInt).Value = Me.zElo.EloValeur
            ' Only the standard rating's type is sent; the rapid and blitz types are not among
            ' these parameters.
            CMD.Parameters.Add("@Fide", SqlDbType.Char).Value = GetoClassementType.Key
            CMD.Parameters.Add("@AffType", SqlDbType.Char).Value = GetoAffiliation.Key
            CMD.Parameters.Add("@ClubRef", SqlDbType.Int).Value = Me.zClub.Id
            CMD.Parameters.Add("@Federation", SqlDbType.Char).Value = GetoFederation.Key
            CMD.Parameters.Add("@EMail", SqlDbType.Char).Value = zEMail.ToProc
            ' Declared without a value here.
            CMD.Parameters.Add("@Id", SqlDbType.Int)

        End Sub

        Public Overrides Sub LoadReader(ByVal dR As DataReaderClass)
            Me.zId = dR.GetInt32("Id")
            Me.zNom.SetNom() = dR.GetString("Nom")
            Me.zPrenom.SetPrenom() = dR.GetString("Prenom")

            ' Stored keys are turned back into enums through the Tools lists' Index, the reverse
            ' of the Key used in AddParametres.
            Me.zFederation = Tools.Federations(dR.GetString("Federation")).Index

            Me.zElo.EloValeur = dR.GetInt16("Elo")
            Me.zElo.EloType = Tools.ElosTypes(dR.GetString("Fide")).Index

            Me.zEMail.URL = dR.GetString("EMail")
            Me.zNrNORLAREL.Value = dR.GetString("NrNORLAREL")

            Me.zAffType = Tools.Affiliations(dR.GetString("AffType")).Index

            Me.zActif = dR.GetString("Actif")

            ' A null Rapide column passes through GetNullInt and then ToInt.
            Me.zRapide.EloValeur = dR.GetNullInt("Rapide").ToInt

            ' RapideFide comes only from the query built in LoadByNrNORLAREL. Other selects leave
            ' Blitz at its defaults, and the rapid type is inferred below.
            If dR.FieldExists("RapideFide") Then ' Cette Colonne n'existe pas toujours
                Me.zRapide.EloType = Tools.ElosTypes(dR.GetString("RapideFide")).Index
                Me.zBlitz.EloType = Tools.ElosTypes(dR.GetString("BlitzFide")).Index
                Me.zBlitz.EloValeur = dR.GetInt16("Blitz")

            ElseIf ((Me.zRapide.EloValeur Mod 10 <> 0) And Me.zElo.EloType = ElosTypesEnum.E) Then
                Me.zRapide.EloType = ElosTypesEnum.E

            Else
                Me.zRapide.EloType = ElosTypesEnum.R

            End If

            ' The Cat column is looked up by its text. Only the category's enum is kept, and sex
            ' comes from its own Sexe column.
            Me.zCat = Tools.Categories(dR.GetString("Cat")).Index
            Me.zSexe = Tools.Sexes(dR.GetString("Sexe")).Index

            Me.zNeLe = dR.GetNullDate("NeLe")
            ' The title column is trimmed before lookup, since a fixed-width char value may carry
            ' padding.
            Me.zTitre = Tools.Titres(dR.GetString("FideTitre").Trim).Index
            Me.zFideID.Value = dR.GetString("FideCode")

            ' Optional columns are read only when the select includes them, so subclasses with
            ' other select lists can share this loader.
            If dR.FieldExists("Mute") Then Me.zMute = dR.GetBoolean("Mute")

            If dR.FieldExists("ClubId") Then
                Me.zClub.Id = dR.GetInt32("ClubId")
                Me.zClub.Nom = dR.GetString("ClubNom")
                Me.zClub.Ligue = dR.GetString("ClubLigue")
            End If

            If dR.FieldExists("Masquer") Then 'JoueurDB
                ' Can only switch masking on; a false value leaves the EMailClass default.
                If dR.GetBoolean("Masquer") Then Me.zEMail.Masquer = True
            End If

            ' Marks the freshly loaded state as saved, so the field writes above do not count as
            ' changes.
            MarkOld()

            ' Set after the name fields are loaded, because MailDescription is built from them.
            zEMail.Texte = MailDescription

        End Sub

        Protected Overrides ReadOnly Property ProcName() As String
            Get
                Return "JOUEUR"
            End Get
        End Property

        Protected Overrides ReadOnly Property SQLSelect() As String
            Get
                ' The left join keeps players with no club; the club columns then come back null.
                Return "SELECT " & SQLSelectOnly & " FROM JOUEUR AS X LEFT JOIN CLUB AS C ON X.ClubRef=C.Ref "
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

        ''' <summary>
        ''' Overridable, and LoadByNrNORLAREL edits its text, so an override must keep the exact
        ''' token "Fide," for the rapid and blitz columns to be added.
        ''' </summary>
        Public Overridable ReadOnly Property SQLSelectOnly() As String
            Get
                Return "X.Ref AS Id, X.Nom AS Nom, X.Prenom AS Prenom, X.NrNORLAREL AS NrNORLAREL, AffType, X.Actif AS Actif, Elo, X.ClubRef AS ClubRef, Rapide, NeLe, Sexe, Cat, Fide, X.EMail AS EMail, BordereauRef, Federation, FideCode, FideTitre, Mute, C.Ref AS ClubId, C.Nom AS ClubNom, C.Ligue AS ClubLigue"
            End Get
        End Property

        Public Sub LoadByNrNORLAREL()
            Dim sql As String

            ' Single quotes in the number are doubled before it is put into the literal.
            sql = SQLSelect & " WHERE X.NrNORLAREL='" & Replace(NrNORLAREL.ToString, "'", "''") & "'"
            ' In the base list "Fide," occurs once, just after the Fide column. The inserted
            ' aliases are what make LoadReader take its RapideFide branch and read Blitz.
            sql = sql.Replace("Fide,", "Fide, Elo06 AS Blitz, Fide03 AS RapideFide, Fide06 AS BlitzFide,")

            LoadBySQL(sql)
        End Sub
#End Region

#Region "Membres pas tres propres"

        Public Sub SetCat()
            ' Age is counted by season as GetAge does, so the category changes in September, not
            ' on the birthday.
            Dim Age As Integer = GetAge

            ' Bands are two years wide, lower bound included: 9–10 Pou, 11–12 Pup, and so on up to
            ' 19–20 Jun. For example age 12 gives Pup.
            If Age < 9 Then
                zCat = CategoriesEnum.Ppo
            ElseIf Age >= 9 And Age < 11 Then
                zCat = CategoriesEnum.Pou
            ElseIf Age >= 11 And Age < 13 Then
                zCat = CategoriesEnum.Pup
            ElseIf Age >= 13 And Age < 15 Then
                zCat = CategoriesEnum.Ben
            ElseIf Age >= 15 And Age < 17 Then
                zCat = CategoriesEnum.Min
            ElseIf Age >= 17 And Age < 19 Then
                zCat = CategoriesEnum.Cad
            ElseIf Age >= 19 And Age < 21 Then
                ' Ages 21 to 50 fall through to the Else branch and get Sen.
                zCat = CategoriesEnum.Jun
            ElseIf Age >= 51 And Age < 66 Then
                zCat = CategoriesEnum.Sep
            ElseIf Age >= 66 Then
                zCat = CategoriesEnum.Vet
            Else
                zCat = CategoriesEnum.Sen
            End If
        End Sub

        Public Sub SetElo()
            ' Defaults come from the current category, so SetCat must run first for them to match
            ' the age.
            zElo.EloValeur = GetoCat.EloDefault
            zRapide.EloValeur = GetoCat.RapideDefault
            ' Only the standard rating's type is forced to E; the rapid type keeps its value.
            zElo.EloType = ElosTypesEnum.E
        End Sub

#End Region

#Region "Comparers"

        ''' <summary>
        ''' Shared instances, so callers can pass them to List.Sort without creating new ones.
        ''' </summary>
        Public Shared CompareByNom As New CompareByNomClass
        Public Shared CompareByElo As New CompareByEloClass

        Public Class CompareByNomClass
            Implements System.Collections.Generic.IComparer(Of JoueurBaseClass)

            Public Function Compare(ByVal p1 As JoueurBaseClass, ByVal p2 As JoueurBaseClass) As Integer _
            Implements System.Collections.Generic.IComparer(Of JoueurBaseClass).Compare
                ' Nothing sorts before any player, and two Nothing values are equal.
                If p1 Is Nothing And p2 Is Nothing Then Return 0
                If p1 Is Nothing Then Return -1
                If p2 Is Nothing Then Return 1

                ' Returns -1 when p1 is greater, so the sort runs in descending order: name first,
                ' then first name when names are equal. It relies on StringExClass comparison
                ' operators.
                If p1.zNom > p2.zNom Then Return -1
                If p1.zNom < p2.zNom Then Return 1

                If p1.zPrenom > p2.zPrenom Then Return -1
                If p1.zPrenom < p2.zPrenom Then Return 1

                Return 0
            End Function
        End Class

        Public Class CompareByEloClass
            Implements System.Collections.Generic.IComparer(Of JoueurBaseClass)

            Public Function Compare(ByVal p1 As JoueurBaseClass, ByVal p2 As JoueurBaseClass) As Integer _
            Implements System.Collections.Generic.IComparer(Of JoueurBaseClass).Compare
                If p1 Is Nothing And p2 Is Nothing Then Return 0
                If p1 Is Nothing Then Return -1
                If p2 Is Nothing Then Return 1

                ' Also descending, by standard rating value only: 1800 sorts before 1500, and
                ' equal ratings keep a result of 0.
                If p1.zElo.EloValeur > p2.zElo.EloValeur Then Return -1
                If p1.zElo.EloValeur < p2.zElo.EloValeur Then Return 1


                Return 0


            End Function

        End Class

#End Region

    End Class

End Namespace
