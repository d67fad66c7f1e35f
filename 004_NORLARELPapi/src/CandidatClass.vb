' Builds a norm study for one player after a given round and renders it as two HTML pages. The
' constructor takes the player's identity and games up to that round and stores the requested norm
' type. It then runs ReadInfos once to fill the norm counters: games played, points, rated and
' titled opponents, federations, the floored Elo sum and the performance. The read-only properties
' expose those counters. The two Liste methods write them into a clause-by-clause study page and a
' certificate-style page, asking the NormeClass chosen by the norm type for floors and condition
' texts.
Imports NORLAREL.Basic
Imports NORLAREL.Basic.Federation
Imports NORLAREL.Basic.Elo
Imports NORLAREL.Basic.Titre
Imports System.Collections.Generic

Public Class CandidatClass
    Inherits JoueurPapiClass

#Region "Precalcul"

    ''' <summary>
    ''' Returns 40 when the candidate's federation equals the federation of the event's region, and
    ''' 33 in every other case.
    ''' </summary>
    Public ReadOnly Property GetPourcentEtranger() As Integer
        Get
            If zFederation = ManifestationPapiClass.GetoRegion.Federation Then Return 40
            Return 33
        End Get
    End Property

    ''' <summary>
    ''' Looks up the norm rules for zNormeType in PapiTools.Normes on every read. ReadInfos and both
    ''' page writers rely on zNormeType already being set, which the constructor ensures before
    ''' calling ReadInfos.
    ''' </summary>
    Public ReadOnly Property GetoNormeType() As NormeClass
        Get
            Return PapiTools.Normes(zNormeType)
        End Get
    End Property
#End Region

#Region "Variables"
    ''' <summary>
    ''' Last round taken into account: it bounds the game copy in the constructor and sizes the
    ''' rating array in ReadInfos.
    ''' </summary>
    Private zRonde As Integer

#Region "Norme"
    ''' <summary>
    ''' ReadInfos only ever increases these counters from zero. Points are kept in PointsPourElo
    ''' units, which the pages divide by two for display.
    ''' </summary>
    Private zNormeType As NormesEnum = NormesEnum.None
    Private zNormeNbrGames As Integer = 0
    Private zNormeNbrFede As Integer = 0
    Private zNormeNbrGM As Integer = 0
    Private zNormeNbrMI As Integer = 0
    Private zNormeNbrWGM As Integer = 0
    Private zNormeNbrWIM As Integer = 0
    Private zNormeNbrFM As Integer = 0
    Private zNormeNbrWFM As Integer = 0
    Private zNormeJoueursFedeAutre As Integer = 0
    Private zNormeJoueursFedeHote As Integer = 0
    Private zNormeNbrFide As Integer = 0
    Private zNormePts As Integer = 0
    Private zNormeSumElo As Integer = 0
    Private zNormePerf As Integer = 0

    ''' <summary>
    ''' Holds the lowest opponent rating that was raised to the norm floor, and whether such a raise
    ''' happened; at most one rating per candidate is raised.
    ''' </summary>
    Private zEloAjuste As Integer = 0
    Private zFlagEloAjuste As Boolean = False

#End Region

#End Region

#Region "Proprietes Norme"
    Public ReadOnly Property NormeNbrFede() As Integer
        Get
            Return zNormeNbrFede
        End Get
    End Property

    Public ReadOnly Property NormeJoueursFedeAutre() As Integer
        Get
            Return zNormeJoueursFedeAutre
        End Get
    End Property

    Public ReadOnly Property NormeJoueursFedeHote() As Integer
        Get
            Return zNormeJoueursFedeHote
        End Get
    End Property

    ''' <summary>
    ''' Counts played games against opponents not from FRA, by subtraction: 9 games with 5 FRA
    ''' opponents gives 4. The host is fixed to FRA here rather than read from the event.
    ''' </summary>
    Public ReadOnly Property NormeJoueursPasFedeHote() As Integer
        Get
            Return zNormeNbrGames - zNormeJoueursFedeHote
        End Get
    End Property

    Public ReadOnly Property NormeNbrGames() As Integer
        Get
            Return zNormeNbrGames
        End Get
    End Property

    Public ReadOnly Property NormeNbrFide() As Integer
        Get
            Return zNormeNbrFide
        End Get
    End Property

    Public ReadOnly Property NormePts() As Integer
        Get
            Return zNormePts
        End Get
    End Property

    Public ReadOnly Property NormePerf() As Integer
        Get
            Return zNormePerf
        End Get
    End Property

    ''' <summary>
    ''' Sums all six title counters, FM and WFM included, so it can exceed the number of GM, IM, WGM
    ''' and WIM opponents.
    ''' </summary>
    Public ReadOnly Property NormeNbrTitres() As Integer
        Get
            Return zNormeNbrGM + zNormeNbrMI + zNormeNbrFM + zNormeNbrWFM + zNormeNbrWGM + zNormeNbrWIM
        End Get
    End Property

    Public ReadOnly Property NormeSumElo() As Integer
        Get
            Return zNormeSumElo
        End Get
    End Property

    ''' <summary>
    ''' Averages the floored sum, so it includes the substituted floor and the fixed 1000 given to
    ''' unrated opponents. CInt rounds to nearest with ties to even: 21005 over 9 games is 2333.9,
    ''' giving 2334. With zero games it returns 0 instead of dividing.
    ''' </summary>
    Public ReadOnly Property NormeMoyenneElo() As Integer
        Get
            If zNormeNbrGames = 0 Then Return 0
            Return CInt(zNormeSumElo / zNormeNbrGames)
        End Get
    End Property

    ''' <summary>
    ''' Gets the score the norm requires from the NormeClass, given the game count and the floored
    ''' Elo sum; the result is in the same units as NormePts.
    ''' </summary>
    Public ReadOnly Property NormePointsMini() As Integer
        Get
            Return GetoNormeType(zNormeNbrGames, zNormeSumElo)
        End Get
    End Property

    Public ReadOnly Property NormeNbrMI() As Integer
        Get
            Return zNormeNbrMI
        End Get
    End Property

    Public ReadOnly Property NormeNbrGM() As Integer
        Get
            Return zNormeNbrGM
        End Get
    End Property

    Public ReadOnly Property NormeNbrFM() As Integer
        Get
            Return zNormeNbrFM
        End Get
    End Property

    Public ReadOnly Property NormeNbrWFM() As Integer
        Get
            Return zNormeNbrWFM
        End Get
    End Property

    Public ReadOnly Property NormeNbrWGM() As Integer
        Get
            Return zNormeNbrWGM
        End Get
    End Property

    Public ReadOnly Property NormeNbrWIM() As Integer
        Get
            Return zNormeNbrWIM
        End Get
    End Property

    ''' <summary>
    ''' Builds the certificate header with an X in the slot of the sought title. MI marks IM, MF
    ''' marks WIM, GM marks GM and GF marks WGM; any other norm type leaves all four slots empty.
    ''' </summary>
    Public ReadOnly Property NormeFormulaireFideEnTete() As String
        Get
            Select Case zNormeType
                Case NormesEnum.MI
                    Return "GM... IM.X. WGM... WIM..."
                Case NormesEnum.MF
                    Return "GM... IM... WGM... WIM.X."
                Case NormesEnum.GM
                    Return "GM.X. IM... WGM... WIM..."
                Case NormesEnum.GF
                    Return "GM... IM... WGM.X. WIM..."
                Case Else
                    Return "GM... IM... WGM... WIM..."
            End Select
        End Get
    End Property
#End Region

#Region "Constructeur"
    ''' <summary>
    ''' Builds the candidate from jr's fields and games, so the order matters. zRonde must be set
    ''' before the game-copy loop, and zNormeType before ReadInfos, which reads the norm floor.
    ''' </summary>
    Public Sub New(ByVal jr As JoueurPapiClass, ByVal rd As Integer, ByVal normeType As NormesEnum)
        MyBase.New(jr.Db, jr.Id, jr.Proprietaire)

        Parent = jr.Parent
        zNom.SetNom = jr.Nom.ToString
        zPrenom.SetPrenom = jr.Prenom.ToString
        zFederation = jr.Federation
        zFideID = jr.FideId
        zNeLe = jr.NeLe
        zElo = jr.Elo
        zRonde = rd

        ' Copies only rounds 1 to rd, so ReadInfos never sees games after that round.
        For i As Integer = 1 To zRonde
            jr.Parties(i).CopyTo(Parties(i))
        Next

        zNormeType = normeType

        ReadInfos()
    End Sub

#End Region

    ''' <summary>
    ''' Works in two passes. The first walks the copied rounds, collecting counts and one rating per
    ''' played round. The second sums the sorted ratings, raising at most one of them to the norm
    ''' floor. Counters are updated with +=, so this must run only once on freshly zeroed fields, as
    ''' the constructor does.
    ''' </summary>
    Private Sub ReadInfos()
        Dim jradv As JoueurPapiClass
        ' Holds one slot per round, indexed 0 to zRonde-1. Rounds without an opponent or not
        ' played keep 0, and the summing loop skips them.
        Dim mesElos(zRonde - 1) As Integer
        ' Serves as a set: only its keys matter, and its Count gives the number of distinct
        ' opponent federations.
        Dim mesFede As New Dictionary(Of FederationsEnum, Integer)
        For rd As Integer = 1 To zRonde
            jradv = Parties(rd).AdvJr
            ' A round with no opponent, or one not played, adds nothing to any counter.
            If Not jradv Is Nothing AndAlso Parties(rd).IsPlayed Then
                zNormeNbrGames += 1
                zNormePts += Parties(rd).GetRes.PointsPourElo
                ' FIDE-rated opponents give their own rating. Any other rating type is replaced by
                ' a fixed 1000, which still enters the sum.
                If jradv.Elo.EloType = ElosTypesEnum.F Then
                    zNormeNbrFide += 1
                    mesElos(rd - 1) = jradv.Elo.EloValeur
                Else
                    mesElos(rd - 1) = 1000
                End If
                ' The host count compares against FRA, while the other-federation count compares
                ' against the candidate's own federation. A non-FRA candidate facing an FRA player
                ' therefore adds to both counters.
                If jradv.Federation = FederationsEnum.FRA Then zNormeJoueursFedeHote += 1
                If jradv.Federation <> Federation Then zNormeJoueursFedeAutre += 1
                If Not mesFede.ContainsKey(jradv.Federation) Then mesFede.Add(jradv.Federation, 0)
                ' The title checks are independent; an opponent holding a title outside these six
                ' adds to no counter.
                If jradv.Titres = TitresEnum.g Then zNormeNbrGM += 1
                If jradv.Titres = TitresEnum.m Then zNormeNbrMI += 1
                If jradv.Titres = TitresEnum.f Then zNormeNbrFM += 1
                If jradv.Titres = TitresEnum.gf Then zNormeNbrWGM += 1
                If jradv.Titres = TitresEnum.mf Then zNormeNbrWIM += 1
                If jradv.Titres = TitresEnum.ff Then zNormeNbrWFM += 1
            End If
        Next

        ' The ascending sort puts the zero slots first and the lowest real rating next, so the
        ' floor in the next loop is applied to the lowest rating.
        Array.Sort(mesElos)

        ' Only the first rating below GetEloAdvMini is raised to it; once the flag is set, every
        ' later rating is added as is. With a floor of 2200 and ratings 1000, 2150 and 2300, the
        ' sum is 2200 + 2150 + 2300 = 6650, and zEloAjuste becomes 1000.
        For rd As Integer = 0 To mesElos.GetUpperBound(0)
            If mesElos(rd) > 0 Then
                If zFlagEloAjuste Then
                    zNormeSumElo += mesElos(rd)
                ElseIf mesElos(rd) >= GetoNormeType.GetEloAdvMini Then
                    zNormeSumElo += mesElos(rd)
                Else
                    zNormeSumElo += GetoNormeType.GetEloAdvMini
                    zEloAjuste = mesElos(rd)
                    zFlagEloAjuste = True
                End If
            End If
        Next

        ' Counts distinct opponent federations only; the candidate's own federation counts only if
        ' some opponent shares it.
        zNormeNbrFede = mesFede.Count

        ' Uses the floored sum, so the performance reflects the raised rating rather than the real
        ' one.
        zNormePerf = PerfEloClass.CalculerPerf(zNormePts, zNormeNbrGames, zNormeSumElo, ElosTypesEnum.F)

        Manifestation.CalculerIsFide(zRonde)

    End Sub

#Region "Norme"
    ''' <summary>
    ''' Writes the study page Etude&lt;id&gt;.html in the event's base folder, overwriting any
    ''' earlier file, in the system default encoding, then opens it. Each row covers one clause: the
    ''' candidate's value, then the current-round and next-round texts from the NormeClass Cdt
    ''' methods, which receive Me and read its Norme properties.
    ''' </summary>
    Public Sub ListeNormeInfo()
        Dim Pages As System.IO.StreamWriter
        Dim filename As String = Manifestation.GetBasePath & "Etude" & zId.ToString & ".html"

        Pages = New System.IO.StreamWriter(filename, False, System.Text.Encoding.Default)

        Pages.WriteLine(Manifestation.EnTetePage())
        Pages.WriteLine("<div align=center>")
        Pages.WriteLine("<table cellpadding=4 cellspacing=0 bordercolor=#000000>")
        Pages.WriteLine(" <tr><td colspan=4 align=center class=papi_titre>")
        Pages.WriteLine("  " & Manifestation.Nom.ToString & "<br />Etude de Norme de " & GetoNormeType.Texte & " pour " & NomComplet)
        Pages.WriteLine(" </td></tr>")

        Pages.WriteLine(" <tr class=papi_liste_c>")
        Pages.WriteLine("  <td class=papi_l><b>Clause</b></td>")
        Pages.WriteLine("  <td class=papi_c><b>Valeur</b></td>")
        Pages.WriteLine("  <td class=papi_l><b>Analyse Ronde en cours</b></td>")
        Pages.WriteLine("  <td class=papi_l><b>Condition Ronde suivante</b></td>")
        Pages.WriteLine(" </tr>")

        Pages.WriteLine(" <tr class=papi_liste_c>")
        Pages.WriteLine("  <td class=papi_l><b>Nombre de parties jouées</b></td>")
        Pages.WriteLine("  <td class=papi_c><b>" & zNormeNbrGames.ToString & "</b></td>")
        Pages.WriteLine("  <td class=papi_l><b>" & GetoNormeType.CdtNbrParties(Me) & "</b></td>")
        Pages.WriteLine("  <td class=papi_l><b>" & GetoNormeType.CdtNbrPartiesNext(Me) & "</b></td>")
        Pages.WriteLine(" </tr>")

        Pages.WriteLine(" <tr class=papi_liste_c>")
        Pages.WriteLine("  <td class=papi_l><b>Nombre d'adversaires classés fide</b></td>")
        Pages.WriteLine("  <td class=papi_c><b>" & zNormeNbrFide.ToString & "</b></td>")
        Pages.WriteLine("  <td class=papi_l><b>" & GetoNormeType.CdtNbrFide(Me) & "</b></td>")
        Pages.WriteLine("  <td class=papi_l><b>" & GetoNormeType.CdtNbrFideNext(Me) & "</b></td>")
        Pages.WriteLine(" </tr>")

        Pages.WriteLine(" <tr class=papi_liste_c>")
        Pages.WriteLine("  <td class=papi_l><b>fédérations autres que FRA</b></td>")
        ' Shows opponents not from FRA, not NormeJoueursFedeAutre, which counts against the
        ' candidate's own federation.
        Pages.WriteLine("  <td class=papi_c><b>" & NormeJoueursPasFedeHote.ToString & "</b></td>")
        Pages.WriteLine("  <td class=papi_l><b>" & GetoNormeType.CdtAutresFederations(Me) & "</b></td>")
        Pages.WriteLine("  <td class=papi_l><b>" & GetoNormeType.CdtAutresFederationsNext(Me) & "</b></td>")
        Pages.WriteLine(" </tr>")

        Pages.WriteLine(" <tr class=papi_liste_c>")
        Pages.WriteLine("  <td class=papi_l><b>Nombre de fédérations différentes</b></td>")
        Pages.WriteLine("  <td class=papi_c><b>" & zNormeNbrFede.ToString & "</b></td>")
        Pages.WriteLine("  <td class=papi_l><b>" & GetoNormeType.CdtFederationsDifferentes(Me) & "</b></td>")
        Pages.WriteLine("  <td class=papi_l><b>" & GetoNormeType.CdtFederationsDifferentesNext(Me) & "</b></td>")
        Pages.WriteLine(" </tr>")

        Pages.WriteLine(" <tr class=papi_liste_c>")
        Pages.WriteLine("  <td class=papi_l><b>Nombre d'adversaires titrés</b></td>")
        Pages.WriteLine("  <td class=papi_c><b>" & NormeNbrTitres.ToString & "</b></td>")
        Pages.WriteLine("  <td class=papi_l><b>" & GetoNormeType.CdtNbrTitres(Me) & "</b></td>")
        Pages.WriteLine("  <td class=papi_l><b>" & GetoNormeType.CdtNbrTitresNext(Me) & "</b></td>")
        Pages.WriteLine(" </tr>")

        Pages.WriteLine(" <tr class=papi_liste_c>")
        Pages.WriteLine("  <td class=papi_l><b>Titrés pour la norme demandée</b></td>")
        Pages.WriteLine("  <td class=papi_c><b>" & GetoNormeType.TitresFortsInfo(Me) & "</b></td>")
        Pages.WriteLine("  <td class=papi_l><b>" & GetoNormeType.CdtNbrTitresForts(Me) & "</b></td>")
        Pages.WriteLine("  <td class=papi_l><b>" & GetoNormeType.CdtNbrTitresFortsNext(Me) & "</b></td>")
        Pages.WriteLine(" </tr>")

        Pages.WriteLine(" <tr class=papi_liste_c>")
        Pages.WriteLine("  <td class=papi_l><b>Elo adversaire minimum</b></td>")
        ' The row labelled minimum shows the average rating; the minimum itself appears only in
        ' the next-round text.
        Pages.WriteLine("  <td class=papi_c><b>" & NormeMoyenneElo.ToString & "</b></td>")
        Pages.WriteLine("  <td class=papi_l><b>" & GetoNormeType.CdtMoyenneAdverseMini(Me) & "</b></td>")
        Pages.WriteLine("  <td class=papi_l><b>Elo adversaire minimum :<br />" & GetoNormeType.CdtMoyenneAdverseMiniNext(Me) & "</b></td>")
        Pages.WriteLine(" </tr>")

        Pages.WriteLine(" <tr class=papi_liste_c>")
        Pages.WriteLine("  <td class=papi_l><b>Performance elo</b></td>")
        Pages.WriteLine("  <td class=papi_c><b>" & NormePerf.ToString & "</b></td>")
        Pages.WriteLine("  <td class=papi_l><b>" & GetoNormeType.CdtPerfElo(Me) & "</b></td>")
        Pages.WriteLine("  <td class=papi_l><b>Elo adversaire minimum :<br />" & GetoNormeType.CdtPerfEloNext(Me) & "</b></td>")
        Pages.WriteLine(" </tr>")

        Pages.WriteLine("</table>")
        Pages.WriteLine("</div>")

        Pages.WriteLine(Manifestation.PiedPage)
        Pages.Close()

        ' Process.Start on a file path opens it with the program associated with .html. The writer
        ' is closed first, so the file is complete when the viewer reads it.
        System.Diagnostics.Process.Start(filename)

    End Sub

    ''' <summary>
    ''' Writes the certificate page Norme&lt;id&gt;.html the same way as ListeNormeInfo: overwrite,
    ''' system default encoding, then open. It mixes the candidate's figures from ReadInfos with
    ''' event-wide totals from Manifestation. It ends with a per-round opponent table and the score
    ''' summary.
    ''' </summary>
    Public Sub ListeNormeDocument()
        Dim Pages As System.IO.StreamWriter
        Dim filename As String = Manifestation.GetBasePath & "Norme" & zId.ToString & ".html"

        Dim jradv As JoueurPapiClass

        Pages = New System.IO.StreamWriter(filename, False, System.Text.Encoding.Default)

        'http://www.fide.com/federation/tgindex/003.html

        Pages.WriteLine(Manifestation.EnTetePage(1))
        Pages.WriteLine("<div align=center>")
        Pages.WriteLine("<table width=720 cellspacing=6 cellpadding=0 style=border-collapse:collapse;>")

        Pages.WriteLine(" <tr class=papi_titre_medium height=60 valign=middle>")
        Pages.WriteLine("  <td class=papi_l>")
        Pages.WriteLine("   CERTIFICATE OF TITLE RESULT " & NormeFormulaireFideEnTete & "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;IT1")
        Pages.WriteLine("  </td>")
        Pages.WriteLine(" </tr>")

        Pages.WriteLine(" <tr class=papi_liste_c>")
        Pages.WriteLine("  <td width=100%>")
        Pages.WriteLine("   <table width=100% cellspacing=0 cellpadding=3 style=border-collapse:collapse;>")
        Pages.WriteLine("    <tr>")
        Pages.WriteLine("     <td class=papi_l width=36%>last name : " & Nom.ToString & "</td>")
        Pages.WriteLine("     <td class=papi_l width=20%>first name : " & Prenom.ToString & "</td>")
        Pages.WriteLine("     <td class=papi_l width=24%>FIDE code : " & FideId.ToString & "</td>")
        Pages.WriteLine("    </tr>")

        Pages.WriteLine("    <tr>")
        ' Dates are always formatted as day/month/year, whatever the current culture.
        Pages.WriteLine("     <td class=papi_l>date of birth : " & NeLe.ToString("dd/MM/yyyy") & "</td>")
        Pages.WriteLine("     <td class=papi_l>place of birth :  </td>")
        Pages.WriteLine("     <td class=papi_l>Federation : " & zFederation.ToString & "</td>")
        Pages.WriteLine("    </tr>")

        Pages.WriteLine("    <tr>")
        Pages.WriteLine("     <td class=papi_l>event : " & Manifestation.Nom.ToString & "</td>")
        Pages.WriteLine("     <td class=papi_l>start : " & Manifestation.DateDebut.ToString("dd/MM/yyyy") & "</td>")
        Pages.WriteLine("     <td class=papi_l>close : " & Manifestation.DateFin.ToString("dd/MM/yyyy") & "</td>")
        Pages.WriteLine("    </tr>")

        Pages.WriteLine("    <tr>")
        Pages.WriteLine("     <td class=papi_l colspan=2>chief or supervising arbiter : " & Manifestation.Arbitre.ToString & "</td>")
        Pages.WriteLine("     <td class=papi_l>number of games : " & zNormeNbrGames.ToString & "</td>")
        Pages.WriteLine("    </tr>")

        Pages.WriteLine("    <tr>")
        Pages.WriteLine("     <td class=papi_l colspan=2>rate of play : " & Manifestation.Cadence.ToString & "</td>")
        Pages.WriteLine("     <td class=papi_l>number of federations : " & zNormeNbrFede.ToString & "</td>")
        Pages.WriteLine("    </tr>")

        Pages.WriteLine("    <tr>")
        ' Counts opponents whose federation differs from the candidate's. The host line below
        ' differs: it counts FRA opponents.
        Pages.WriteLine("     <td class=papi_l colspan=2>number players not from applicant's federation : " & NormeJoueursFedeAutre.ToString & "</td>")
        Pages.WriteLine("     <td class=papi_l>number rated opponents : " & zNormeNbrFide.ToString & "</td>")
        Pages.WriteLine("    </tr>")

        Pages.WriteLine("    <tr>")
        Pages.WriteLine("     <td class=papi_l colspan=2>number players from host federation : " & zNormeJoueursFedeHote.ToString & "</td>")
        Pages.WriteLine("     <td class=papi_l>number titled opponents : " & NormeNbrTitres.ToString & "</td>")
        Pages.WriteLine("    </tr>")
        Pages.WriteLine("    <tr>")
        Pages.WriteLine("     <td class=papi_l colspan=3>number of GM: " & zNormeNbrGM.ToString & " IM: " & zNormeNbrMI.ToString & " WGM: " & zNormeNbrWGM.ToString & " WIM: " & zNormeNbrWIM.ToString & " FM: " & zNormeNbrFM.ToString & " WFM: " & zNormeNbrWFM.ToString & "</td>")
        Pages.WriteLine("    </tr>")

        Pages.WriteLine("   </table>")
        Pages.WriteLine("  </td>")
        Pages.WriteLine(" </tr>")

        Pages.WriteLine(" <tr class=papi_liste_c>")
        Pages.WriteLine("  <td width=100% class=papi_border_c>")
        Pages.WriteLine("   <table width=100% cellspacing=0 cellpadding=3 style=border-collapse:collapse;>")

        Pages.WriteLine("    <tr>")
        ' These three lines are event-wide totals from Manifestation, not limited to the
        ' candidate's opponents.
        Pages.WriteLine("     <td class=papi_l><b>Where applying 1.43e</b> number of federations : " & Manifestation.GetNbrFederations.ToString & "</td>")
        Pages.WriteLine("    </tr>")

        Pages.WriteLine("    <tr>")
        Pages.WriteLine("     <td class=papi_l>Number of rated players <b>not</b> from host federation : " & Manifestation.GetNbrJoueursNotFromHostFederation.ToString & "</td>")
        Pages.WriteLine("    </tr>")

        Pages.WriteLine("    <tr>")
        Pages.WriteLine("     <td class=papi_l>number of players <b>not</b> from host federation holding GM, IM, WGM, WIM titles : " & Manifestation.GetNbrTitresNotFromHostFederation.ToString & "</td>")
        Pages.WriteLine("    </tr>")

        Pages.WriteLine("   </table>")
        Pages.WriteLine("  </td>")
        Pages.WriteLine(" </tr>")

        Pages.WriteLine(" <tr class=papi_liste_c>")
        Pages.WriteLine("  <td width=100%>")
        Pages.WriteLine("   <table width=100% cellspacing=0 cellpadding=3 style=border-collapse:collapse;>")
        Pages.WriteLine("    <tr>")
        Pages.WriteLine("     <td class=papi_l>special remarks : </td>")
        Pages.WriteLine("    </tr>")
        Pages.WriteLine("   </table>")
        Pages.WriteLine("  </td>")
        Pages.WriteLine(" </tr>")

        Pages.WriteLine(" <tr class=papi_liste_c>")
        Pages.WriteLine("  <td width=100%>")
        Pages.WriteLine("   <table width=100% cellspacing=0 cellpadding=3 style=border-collapse:collapse;>")
        Pages.WriteLine("    <tr>")
        Pages.WriteLine("     <td class=papi_r>Rd</td>")
        Pages.WriteLine("     <td class=papi_l>Name of opponent</td>")
        Pages.WriteLine("     <td class=papi_c>Id</td>")
        Pages.WriteLine("     <td class=papi_c>Fed</td>")
        Pages.WriteLine("     <td class=papi_r>rating</td>")
        Pages.WriteLine("     <td class=papi_r>1.46 c</td>")
        Pages.WriteLine("     <td class=papi_c>Title</td>")
        Pages.WriteLine("     <td class=papi_c>Result</td>")
        Pages.WriteLine("    </tr>")
        Dim ivaleur As Integer
        Dim flagEloAjuste As Boolean = zFlagEloAjuste
        For rd As Integer = 1 To Manifestation.NbrRondes
            jradv = Parties(rd).AdvJr
            If Not jradv Is Nothing Then
                Pages.WriteLine("    <tr>")
                Pages.WriteLine("     <td class=papi_r>" & rd.ToString & "</td>")
                Pages.WriteLine("     <td class=papi_l>" & jradv.NomComplet & "</td>")
                Pages.WriteLine("     <td class=papi_c>" & jradv.FideId.ToString & "</td>")
                Pages.WriteLine("     <td class=papi_c>" & jradv.Federation.ToString & "</td>")
                ' The rating column shows the exported FIDE rating. The next column uses
                ' GetEloFideNorme, which is the value compared with zEloAjuste.
                Pages.WriteLine("     <td class=papi_r>" & jradv.Elo.GetExportEloFide & "</td>")
                ivaleur = jradv.Elo.GetEloFideNorme
                ' This consumes a local copy of the flag, so only the first row whose norm rating
                ' equals zEloAjuste shows the floor value. A later call on the same instance starts
                ' again from the stored flag.
                If ivaleur = zEloAjuste And flagEloAjuste Then
                    ivaleur = GetoNormeType.GetEloAdvMini
                    flagEloAjuste = False
                End If
                Pages.WriteLine("     <td class=papi_r>" & ivaleur.ToString & "</td>")
                Pages.WriteLine("     <td class=papi_c>" & jradv.GetoTitre.FideKey & "</td>")
                Pages.WriteLine("     <td class=papi_c>" & Parties(rd).GetRes.DisplayPointsHtml & "</td>")
                Pages.WriteLine("    </tr>")
            End If
        Next

        Pages.WriteLine("    <tr>")
        Pages.WriteLine("     <td class=papi_r>&nbsp;</td>")
        Pages.WriteLine("     <td class=papi_l>Number of games : " & NormeNbrGames.ToString & "</td>")
        Pages.WriteLine("     <td class=papi_r colspan=4>&nbsp;</td>")
        Pages.WriteLine("     <td class=papi_r>Total :</td>")
        ' Halves the points and shows one decimal, so 13 becomes 6.5.
        Pages.WriteLine("     <td class=papi_r>" & (NormePts / 2).ToString("0.0") & "</td>")
        Pages.WriteLine("    </tr>")

        Pages.WriteLine("   </table>")
        Pages.WriteLine("  </td>")
        Pages.WriteLine(" </tr>")

        Pages.WriteLine(" <tr class=papi_liste_c><td width=100%><table width=100% cellspacing=0 cellpadding=3 style=border-collapse:collapse;>")
        Pages.WriteLine("  <tr><td class=papi_l>Norm sought : " & GetoNormeType.GetFideTexte & "</td>")
        Pages.WriteLine("  <td class=papi_l>rating average (1.46c) : " & CType(NormeMoyenneElo, String) & "</td></tr>")
        ' Required and achieved scores are halved without a fixed format, so 12 shows as 6 and 13
        ' as 6.5.
        Pages.WriteLine("  <tr><td class=papi_l>Score required : " & (NormePointsMini / 2).ToString & "</td>")
        Pages.WriteLine("  <td class=papi_l>Score achieved : " & (NormePts / 2).ToString & "</td></tr>")
        ' The margin is (achieved minus required) / 2 and is negative when the score falls short;
        ' for example, 11 against 12 gives -0.5.
        Pages.WriteLine("  <tr height=60 valign=top><td class=papi_l>Exceeding norm by : " & ((NormePts - NormePointsMini) / 2).ToString & " points</td>")
        Pages.WriteLine("  <td class=papi_l>arbiter's signature</td></tr>")
        Pages.WriteLine("  <tr><td class=papi_l>Federation confirming the result : </td>")
        Pages.WriteLine("  <td class=papi_l>Name of federation official</td></tr>")
        Pages.WriteLine("  <tr height=60 valign=top><td class=papi_l>Signature of federation official</td>")
        Pages.WriteLine("  <td class=papi_l>date</td></tr>")
        Pages.WriteLine(" </table></td></tr>")

        Pages.WriteLine("</table>")
        Pages.WriteLine("</div>")

        Pages.WriteLine(Manifestation.PiedPage)
        Pages.Close()


        System.Diagnostics.Process.Start(filename)
    End Sub

#End Region

End Class
