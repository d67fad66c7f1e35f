' Computes how a tournament's prize money is handed out: a general ranking prize plus special
' prizes (women, French federation, league, club, ten rating bands, unrated players and age
' categories), each kept in the Ps slot whose index is its PrixType value. Initialiser must run
' first, once the chosen league, club, sharing and cumulation options and each band's rating
' limits are set; it builds every prize's label, sharing mode, cumulation flag and SQL WHERE
' clause, then derives Limites. Calculer then reads the JOUEUR table in ranking order, fills each
' prize's places, shares tied general places when asked, and records non-cumulable winnings per
' player through AjoutPrime. When a player holds two non-cumulable prizes, AjoutPrime excludes
' them from the lesser one and the whole pass restarts, so the exclusion lists grow until a pass
' ends without conflict.
Option Strict Off
Option Explicit On 
Public Module Prix


    ''' <summary>
    ''' Only prizes marked NonCumulable are recorded in Prime and compared by AjoutPrime; cumulable
    ''' ones never exclude anybody.
    ''' </summary>
    Public Enum PrixCumulType
        Cumulable
        NonCumulable
    End Enum


    ''' <summary>
    ''' Each value doubles as an index into PrixTournoi.Ps, so this order must match the
    ''' constructor: 0 general, 1 to 4 women, French, league and club, 5 to 14 the ten rating bands,
    ''' 15 unrated, 16 to 22 the age categories.
    ''' </summary>
    Public Enum PrixType
        General
        Feminin
        Francais
        Ligue
        Club
        Elo1
        Elo2
        Elo3
        Elo4
        Elo5
        Elo6
        Elo7
        Elo8
        Elo9
        Elo10
        NC
        Veteran
        Junior
        Cadet
        Minime
        Benjamin
        Pupille
        Poussin
    End Enum

    ''' <summary>
    ''' How tied general places split money: Place pays each slot its planned amount, Integral
    ''' shares the tied group's total evenly, Hort averages that even share with each slot's own
    ''' planned amount.
    ''' </summary>
    Public Enum PrixPartageType
        Integral
        Place
        Hort
    End Enum

    Public Const NBR_PRIX_GENERAL = 20
    Public Const NBR_PRIX_SPECIAUX = 3
    ''' <summary>
    ''' NBR_PRIX_CATEGORIE sets how many rating-band prizes the constructor names, matching the ten
    ''' Elo values of PrixType.
    ''' </summary>
    Public Const NBR_PRIX_CATEGORIE = 10

    Public Class PrixTournoi

        ''' <summary>
        ''' Applies to the general ranking only; Initialiser sets every other prize to Place.
        ''' </summary>
        Friend PrixAttribution As PrixPartageType
        Friend PrixSpeciauxCumul As PrixCumulType
        Friend PrixEloCumul As PrixCumulType
        Friend PrixCatCumul As PrixCumulType
        ''' <summary>
        ''' When True, each youth prize also admits every younger category, both in its label and in
        ''' its WHERE clause.
        ''' </summary>
        Friend PrixCatInferieur As Boolean
        Friend PrixClubChoisi As String
        Friend PrixLigueChoisie As String

        ''' <summary>
        ''' Twenty-three slots, one per PrixType value, all created in the constructor.
        ''' </summary>
        Friend Ps(22) As PrixSpecial
        ''' <summary>
        ''' At most one record per player holding a non-cumulable prize, read from index 1; Calculer
        ''' resets it and AjoutPrime grows it.
        ''' </summary>
        Friend Prime() As Primes
        ''' <summary>
        ''' Rating band upper limits in descending order, bracketed by 3000 and 0.
        ''' </summary>
        Friend Limites() As Integer

        ''' <summary>
        ''' Labels, filters and flags stay empty until Initialiser runs.
        ''' </summary>
        Public Sub New()

            Dim i As Integer

            For i = 0 To 22
                Ps(i) = New PrixSpecial
            Next i


            Ps(0).VarNom = "Prix"

            Ps(1).VarNom = "PrixFeminin"
            Ps(2).VarNom = "PrixFrancais"
            Ps(4).VarNom = "PrixClub"
            Ps(3).VarNom = "PrixLigue"


            ' Band i goes to slot 5 + i - 1, so PrixElo1 to PrixElo10 land on PrixType.Elo1 to
            ' Elo10.
            For i = 1 To NBR_PRIX_CATEGORIE
                Ps(5 + i - 1).VarNom = "PrixElo" & i
            Next i


            Ps(15).VarNom = "PrixNC"

            Ps(16).VarNom = "PrixVeteran"
            Ps(17).VarNom = "PrixJunior"
            Ps(18).VarNom = "PrixCadet"
            Ps(19).VarNom = "PrixMinime"
            Ps(NBR_PRIX_GENERAL).VarNom = "PrixBenjamin"
            Ps(21).VarNom = "PrixPupille"
            Ps(22).VarNom = "PrixPoussin"
        End Sub

        ''' <summary>
        ''' ClassElo is a column name pasted straight into the rating-band clauses, so it must name
        ''' a JOUEUR column; Calculer uses the same value in its SELECT lists.
        ''' </summary>
        Friend Sub Initialiser(ByVal ClassElo As String)

            Dim Limite As String
            Dim i As Integer

            Ps(0).Appelation = "<b>Classement Général</b><br>"
            Ps(1).Appelation = "<b>Prix Féminin</b><br>"
            Ps(2).Appelation = "<b>Prix Français</b><br>"


            Ps(3).Appelation = "<b>Prix de la Ligue de " & Me.PrixLigueChoisie & "</b><br>"
            Ps(4).Appelation = "<b>Prix du Club de " & Me.PrixClubChoisi & "</b><br>"

            For i = 5 To 14
                ' A lower limit of 0 gives an open band: LimiteMini 0 and LimiteMaxi 1399 give
                ' "moins de 1399", while 1600 and 1799 give "1600 - 1799".
                If Ps(i).LimiteMini = 0 Then
                    Limite = "moins de "
                Else
                    Limite = Ps(i).LimiteMini & " - "
                End If
                Ps(i).Appelation = "<b>Prix de la catégorie " & Limite & Ps(i).LimiteMaxi & "</b><br>"
            Next i

            Ps(15).Appelation = "Prix Non-Classé<br>"

            Ps(16).Appelation = "<b>Prix Vétéran</b><br>"
            Ps(17).Appelation = "<b>Prix Junior"
            Ps(18).Appelation = "<b>Prix Cadet"
            Ps(19).Appelation = "<b>Prix Minime"
            Ps(NBR_PRIX_GENERAL).Appelation = "<b>Prix Benjamin"
            Ps(21).Appelation = "<b>Prix Pupille"
            Ps(22).Appelation = "<b>Prix Poussin"

            ' Junior to Poussin labels were left with the bold tag open, so it is closed here,
            ' with " et moins" inside it when younger categories are admitted.
            For i = 17 To 22
                If Me.PrixCatInferieur Then
                    Ps(i).Appelation &= " et moins</b><br>"
                Else
                    Ps(i).Appelation &= "</b><br>"
                End If
            Next i

            Select Case Me.PrixAttribution
                Case PrixPartageType.Place
                    Ps(0).Partage = PrixPartageType.Place
                    Ps(0).Appelation &= "Prix non partagés"

                Case PrixPartageType.Hort
                    Ps(0).Partage = PrixPartageType.Hort
                    Ps(0).Appelation &= "Prix partagés au système Hort"

                Case Else
                    Ps(0).Partage = PrixPartageType.Integral
                    Ps(0).Appelation &= "Prix intégralement partagés"
            End Select

            ' Special prizes are never shared, whatever PrixAttribution says.
            For i = 1 To 22
                Ps(i).Partage = PrixPartageType.Place
                Ps(i).Appelation &= "Prix non partagés - "
            Next i

            ' Three options drive the cumulation flag and text: slots 1 to 4 follow
            ' PrixSpeciauxCumul, 5 to 15 (unrated included) PrixEloCumul, 16 to 22 PrixCatCumul.
            For i = 1 To 4
                If Me.PrixSpeciauxCumul = PrixCumulType.Cumulable Then
                    Ps(i).Cumulable = PrixCumulType.Cumulable
                    Ps(i).Appelation &= "Cumulables"
                Else
                    Ps(i).Cumulable = PrixCumulType.NonCumulable
                    Ps(i).Appelation &= "Non cumulables"
                End If
            Next i

            For i = 5 To 15
                If Me.PrixEloCumul = PrixCumulType.Cumulable Then
                    Ps(i).Cumulable = PrixCumulType.Cumulable
                    Ps(i).Appelation &= "Cumulables"
                Else
                    Ps(i).Cumulable = PrixCumulType.NonCumulable
                    Ps(i).Appelation &= "Non cumulables"
                End If
            Next i

            For i = 16 To 22
                If Me.PrixCatCumul = PrixCumulType.Cumulable Then
                    Ps(i).Cumulable = PrixCumulType.Cumulable
                    Ps(i).Appelation &= "cumulables"
                Else
                    Ps(i).Cumulable = PrixCumulType.NonCumulable
                    Ps(i).Appelation &= "Non cumulables"
                End If
            Next i

            ' Runs after the cumulation text, so a youth label can end in "Non cumulables et
            ' moins".
            For i = 17 To 22
                If Me.PrixCatInferieur Then
                    Ps(i).Appelation &= " et moins"
                End If
            Next i


            'Elaboration des clauses WHERE pour l'attribution.
            'Chaque prix est proprietaire de toutes ses donnees
            'Elles peuvent diverger totalement suivant le prix.
            Ps(0).SQLWhere = "WHERE 1=1"
            Ps(1).SQLWhere = "WHERE Sexe = 'F'"
            Ps(2).SQLWhere = "WHERE Federation = 'FRA'"
            ' Single quotes in the chosen name are doubled so the value stays inside the SQL
            ' string literal.
            Ps(3).SQLWhere = "WHERE Ligue = '" & Replace(Me.PrixLigueChoisie, "'", "''") & "'"
            Ps(4).SQLWhere = "WHERE Club = '" & Replace(Me.PrixClubChoisi, "'", "''") & "'"

            For i = 5 To 14
                ' BETWEEN includes both limits; players whose Fide is 'E' are left out here and
                ' fall under the unrated prize in slot 15.
                Ps(i).SQLWhere = "WHERE Fide <> 'E' AND " & ClassElo & " BETWEEN " & Ps(i).LimiteMini & " AND " & Ps(i).LimiteMaxi
            Next i

            Ps(15).SQLWhere = "WHERE Fide = 'E'"

            Ps(16).SQLWhere = "WHERE Cat IN('Vet','VetM','VetF')"


            ' Each list holds its own category codes plus those of every younger category, so one
            ' player can match several youth prizes.
            If Me.PrixCatInferieur Then

                Ps(17).SQLWhere = "WHERE Cat IN('Jun','JunM','JunF','Cad','CadM','CadF','Min','MinM','MinF','Ben','BenM','BenF','Pup','PupM','PupF','Pou','PouM','PouF','Ppo','PpoM','PpoF')"
                Ps(18).SQLWhere = "WHERE Cat IN('Cad','CadM','CadF','Min','MinM','MinF','Ben','BenM','BenF','Pup','PupM','PupF','Pou','PouM','PouF','Ppo','PpoM','PpoF')"
                Ps(19).SQLWhere = "WHERE Cat IN('Min','MinM','MinF','Ben','BenM','BenF','Pup','PupM','PupF','Pou','PouM','PouF','Ppo','PpoM','PpoF')"
                Ps(20).SQLWhere = "WHERE Cat IN('Ben','BenM','BenF','Pup','PupM','PupF','Pou','PouM','PouF','Ppo','PpoM','PpoF')"
                Ps(21).SQLWhere = "WHERE Cat IN('Pup','PupM','PupF','Pou','PouM','PouF','Ppo','PpoM','PpoF')"
                Ps(22).SQLWhere = "WHERE Cat IN('Pou','PouM','PouF','Ppo','PpoM','PpoF')"

            Else

                Ps(17).SQLWhere = "WHERE Cat IN('Jun','JunM','JunF')"
                Ps(18).SQLWhere = "WHERE Cat IN('Cad','CadM','CadF')"
                Ps(19).SQLWhere = "WHERE Cat IN('Min','MinM','MinF')"
                Ps(20).SQLWhere = "WHERE Cat IN('Ben','BenM','BenF')"
                Ps(21).SQLWhere = "WHERE Cat IN('Pup','PupM','PupF')"
                Ps(22).SQLWhere = "WHERE Cat IN('Pou','PouM','PouF')"

            End If

            Me.ReadLimitesElo()

        End Sub

        ''' <summary>
        ''' Adds each positive band LimiteMaxi to 3000 and 0, sorts ascending, then reverses; maxima
        ''' 1399 and 1799 give {3000, 1799, 1399, 0}, and bands whose maximum is 0 are skipped.
        ''' </summary>
        Friend Function ReadLimitesElo()

            Dim Tmp As PrixType
            Dim TmpData() As Integer

            ReDim TmpData(1)
            TmpData(0) = 3000
            TmpData(1) = 0

            For Tmp = PrixType.Elo1 To PrixType.Elo10

                If Ps(Tmp).LimiteMaxi > 0 Then

                    ReDim Preserve TmpData(0 To UBound(TmpData, 1) + 1)
                    TmpData(UBound(TmpData, 1)) = Ps(Tmp).LimiteMaxi

                End If

            Next Tmp
            Array.Sort(TmpData)
            Array.Reverse(TmpData)
            Limites = TmpData

        End Function

        ''' <summary>
        ''' Returns True after a pass with no conflict; on an exception it shows the message and
        ''' returns False. Each prize's Place array must already be filled from index 1 with planned
        ''' amounts, a slot with MontantPrevu 0 ending the paid places; J gives each player's points
        ''' by Ref for tie detection.
        ''' </summary>
        Public Function Calculer(ByVal ClassElo As String, ByRef Db As DbConnect, ByRef J As Joueurs) As Boolean
            Dim Jrs As New XRecordset

            Try
                Dim PrixUn As Integer
                Dim PrixDeux As Integer
                Dim PrixTrois As Integer
                Dim PointsAValider As Integer
                Dim StrSql As String
                Dim Rep As MsgBoxResult
                Dim Monnaie As Single
                Dim cnt As Integer
                Dim PrixEnCour As PrixType

                ' Index 0 stays unused; AjoutPrime appends from index 1.
                ReDim Prime(0)

                ' Cleared once per call, before the retry loop, so exclusions added by AjoutPrime
                ' carry over into every later pass.
                For PrixEnCour = PrixType.General To PrixType.Poussin
                    Array.Clear(Ps(PrixEnCour).JoueurAExclure, 0, UBound(Ps(PrixEnCour).JoueurAExclure, 1))
                Next PrixEnCour

                ' Each pass recomputes every prize; it repeats whenever a non-cumulable special
                ' prize hands back Retry.
                Rep = MsgBoxResult.Retry
                While Rep = MsgBoxResult.Retry

                    Rep = MsgBoxResult.Ok

                    For PrixUn = 1 To UBound(Ps(0).Place, 1)
                        Ps(0).Place(PrixUn).MontantAttribue = 0
                    Next PrixUn

                    PrixUn = 1
                    ' The list opens with 1 so the IN clause always has a value; exclusions are
                    ' read from index 1 until the first zero.
                    StrSql = "WHERE REF NOT IN (1"
                    While Ps(0).JoueurAExclure(PrixUn) > 0
                        StrSql = StrSql & "," & Ps(0).JoueurAExclure(PrixUn)
                        PrixUn = PrixUn + 1
                    End While
                    StrSql = StrSql & ")"

                    StrSql = "SELECT Ref, Nom, Prenom, Cat, Federation, " & ClassElo & ", Pts, Place FROM JOUEUR " & StrSql & " ORDER BY Place"

                    Jrs.OpenReadOnly(StrSql, Db)
                    PrixUn = 1

                    ' Winners are taken in ranking order while paid slots and players remain;
                    ' PointsAValider ends as the last winner's points.
                    While (PrixUn < UBound(Ps(0).Place, 1) + 1) AndAlso Ps(0).Place(PrixUn).MontantPrevu > 0 AndAlso Not Jrs.EOF()

                        Ps(0).Place(PrixUn).Beneficiaire = Jrs.GetInt("Ref")
                        Ps(0).Place(PrixUn).BeneficiaireInfo = Jrs.GetStr("Nom") & " " & Jrs.GetStr("Prenom")
                        PointsAValider = Jrs.GetInt("Pts")

                        PrixUn = PrixUn + 1
                        Jrs.MoveNext()

                    End While

                    ' With sharing, each further player level with that last winner gets an extra
                    ' slot planned at 0: three paid places with two more players level with the
                    ' third add slots 4 and 5.
                    If Not Me.PrixAttribution = PrixPartageType.Place Then

                        While Not Jrs.EOF AndAlso Jrs.GetInt("Pts") = PointsAValider

                            ReDim Preserve Ps(0).Place(0 To PrixUn)

                            Ps(0).Place(PrixUn) = New PrixUnitaire(0)
                            Ps(0).Place(PrixUn).Beneficiaire = Jrs.GetInt("Ref")
                            Ps(0).Place(PrixUn).BeneficiaireInfo = Jrs.GetStr("Nom") & " " & Jrs.GetStr("Prenom")

                            PrixUn = PrixUn + 1
                            Jrs.MoveNext()

                        End While

                    End If
                    ' PrixTrois counts all filled general slots, the extra tied ones included.
                    PrixTrois = PrixUn - 1

                    If Me.PrixAttribution = PrixPartageType.Place Then

                        For PrixUn = 1 To PrixTrois

                            Ps(0).Place(PrixUn).MontantAttribue = Ps(0).Place(PrixUn).MontantPrevu
                            ' The result is not checked here, so only special prizes can start
                            ' another pass.
                            AjoutPrime(PrixUn, PrixType.General)

                        Next PrixUn

                    Else

                        PrixUn = 1
                        ' Slots are walked in runs of equal points from J; each run pools its
                        ' planned amounts into Monnaie over cnt players.
                        While PrixUn <= PrixTrois

                            PointsAValider = J.Jrs(J.Idx(Ps(PrixType.General).Place(PrixUn).Beneficiaire)).Pts

                            Monnaie = 0
                            cnt = 0

                            While J.Jrs(J.Idx(Ps(PrixType.General).Place(PrixUn).Beneficiaire)).Pts = PointsAValider

                                Monnaie = Monnaie + Ps(PrixType.General).Place(PrixUn).MontantPrevu
                                cnt = cnt + 1
                                PrixUn = PrixUn + 1

                                If PrixUn > PrixTrois Then
                                    Exit While
                                End If

                            End While

                            ' With planned 100, 60, 40 and a fourth player tied with places 2 and
                            ' 3, slots 2 to 4 pool 100 over 3: Integral gives 33.33 each, Hort
                            ' gives 46.67, 36.67 and 16.67, still totalling 100.
                            For PrixDeux = PrixUn - cnt To PrixUn - 1

                                If Me.PrixAttribution = PrixPartageType.Integral Then
                                    Ps(PrixType.General).Place(PrixDeux).MontantAttribue = Monnaie / cnt
                                Else
                                    Ps(PrixType.General).Place(PrixDeux).MontantAttribue = (Monnaie / cnt + Ps(PrixType.General).Place(PrixDeux).MontantPrevu) / 2
                                End If

                                AjoutPrime(PrixDeux, PrixType.General)

                            Next PrixDeux

                        End While

                    End If

                    ' Closed before the same recordset object is reopened for each special prize.
                    Jrs.Close()

                    For PrixEnCour = PrixType.Feminin To PrixType.Poussin
                        'On calcule les autres prix
                        For PrixUn = 1 To UBound(Ps(PrixEnCour).Place, 1)
                            Ps(PrixEnCour).Place(PrixUn).MontantAttribue = 0
                        Next PrixUn

                        'Preparation de l'exclusion des joueurs généraux des prix spéciaux
                        PrixUn = 1
                        ' Appended after the prize's own WHERE clause, hence the leading AND.
                        StrSql = " AND Ref NOT IN (1"
                        While Ps(PrixEnCour).JoueurAExclure(PrixUn) > 0
                            StrSql = StrSql & "," & Ps(PrixEnCour).JoueurAExclure(PrixUn)
                            PrixUn = PrixUn + 1
                        End While
                        StrSql = StrSql & ")"

                        StrSql = "SELECT Ref, Nom, Prenom, Sexe, Cat, Ligue, Club, Federation, " & ClassElo & ", Pts, Place FROM JOUEUR " & Ps(PrixEnCour).SQLWhere & StrSql & " ORDER BY Place"

                        Jrs.OpenReadOnly(StrSql, Db)
                        PrixUn = 1

                        ' Only this prize's own exclusion list applies, so a general winner can
                        ' also be picked here and AjoutPrime settles the clash.
                        While PrixUn <= UBound(Ps(PrixEnCour).Place, 1) AndAlso Ps(PrixEnCour).Place(PrixUn).MontantPrevu > 0 AndAlso Not Jrs.EOF()

                            Ps(PrixEnCour).Place(PrixUn).Beneficiaire = Jrs.GetInt("Ref")
                            Ps(PrixEnCour).Place(PrixUn).BeneficiaireInfo = Jrs.GetStr("Nom") & " " & Jrs.GetStr("Prenom")

                            'Les prix spéciaux sont intégraux
                            Ps(PrixEnCour).Place(PrixUn).MontantAttribue = Ps(PrixEnCour).Place(PrixUn).MontantPrevu

                            ' A Retry abandons this pass at once and the whole calculation
                            ' restarts with the updated exclusion lists.
                            If Ps(PrixEnCour).Cumulable = PrixCumulType.NonCumulable Then
                                Rep = AjoutPrime(PrixUn, PrixEnCour)
                                If Rep = MsgBoxResult.Retry Then Exit While
                            End If

                            PrixUn = PrixUn + 1
                            If PrixUn > UBound(Ps(PrixEnCour).Place, 1) Then Exit While

                            Jrs.MoveNext()

                        End While

                        Jrs.Close()

                        If Rep = MsgBoxResult.Retry Then Exit For

                    Next PrixEnCour

                End While

                Return True

            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                ' Runs on every exit path, so the recordset does not stay open after an exception.
                Jrs.CloseIfOpen()
            End Try
        End Function

        ''' <summary>
        ''' Keeps, for each player, the best non-cumulable prize. A new player is appended and the
        ''' same prize seen again returns OK; otherwise the player joins the lesser prize's
        ''' exclusion list, the record moves to the new prize only if its amount is strictly higher,
        ''' and Retry is returned.
        ''' </summary>
        Private Function AjoutPrime(ByVal PrixNr As Integer, ByVal PrixTp As PrixType) As DialogResult

            Dim PrimeIdx As Integer
            Dim ExclIdx As Integer

            PrimeIdx = 1
            ExclIdx = 1
            ' The scan stops at the end of the array or at a record whose Joueur is not positive.
            While PrimeIdx <= UBound(Prime, 1) AndAlso Prime(PrimeIdx).Joueur > 0
                If Prime(PrimeIdx).Joueur = Ps(PrixTp).Place(PrixNr).Beneficiaire Then
                    If Prime(PrimeIdx).PrixIntitule = PrixTp Then
                        'Cas du même prix deux fois
                        Return DialogResult.OK
                    ElseIf Prime(PrimeIdx).PrixMaxi >= Ps(PrixTp).Place(PrixNr).MontantAttribue Then
                        'L'ancien prix reste
                        While Ps(PrixTp).JoueurAExclure(ExclIdx) > 0
                            ExclIdx = ExclIdx + 1
                        End While
                        ' On equal amounts the earlier prize stays and the player is excluded from
                        ' the current one.
                        Ps(PrixTp).JoueurAExclure(ExclIdx) = Ps(PrixTp).Place(PrixNr).Beneficiaire
                    Else
                        'Nouveau prix
                        While Ps(Prime(PrimeIdx).PrixIntitule).JoueurAExclure(ExclIdx) > 0
                            ExclIdx = ExclIdx + 1
                        End While
                        ' For example, 40 in General then 50 in Feminin excludes the player from
                        ' General and moves the record to Feminin; PrixMaxi is a Long, so the
                        ' amount is stored rounded to a whole number.
                        Ps(Prime(PrimeIdx).PrixIntitule).JoueurAExclure(ExclIdx) = Ps(PrixTp).Place(PrixNr).Beneficiaire
                        Prime(PrimeIdx).PrixIntitule = PrixTp
                        Prime(PrimeIdx).PrixMaxi = Ps(PrixTp).Place(PrixNr).MontantAttribue
                    End If
                    Return DialogResult.Retry
                End If
                PrimeIdx = PrimeIdx + 1

            End While

            ' After a full scan PrimeIdx equals the new last index.
            ReDim Preserve Prime(0 To UBound(Prime, 1) + 1)
            Prime(PrimeIdx) = New Primes
            Prime(PrimeIdx).Joueur = Ps(PrixTp).Place(PrixNr).Beneficiaire
            Prime(PrimeIdx).PrixIntitule = PrixTp
            Prime(PrimeIdx).PrixMaxi = Ps(PrixTp).Place(PrixNr).MontantAttribue
            Return DialogResult.OK

        End Function

    End Class

    ''' <summary>
    ''' Which prize a player currently keeps and its amount, compared by AjoutPrime.
    ''' </summary>
    Friend Class Primes
        Friend Joueur As Integer
        Friend PrixIntitule As PrixType
        Friend PrixMaxi As Long

        Friend Sub New()
        End Sub
    End Class

    ''' <summary>
    ''' Place is read from index 1; JoueurAExclure holds player Refs from index 1, and the list ends
    ''' at the first zero.
    ''' </summary>
    Public Class PrixSpecial
        Friend NbrPrix As Integer
        Friend Place() As PrixUnitaire
        Friend Cumulable As PrixCumulType
        Friend SQLWhere As String
        Friend JoueurAExclure(50) As Integer
        Friend Appelation As String
        Friend Partage As PrixPartageType
        Friend LimiteMini As Integer
        Friend LimiteMaxi As Integer
        Friend VarNom As String
    End Class

    ''' <summary>
    ''' Slots created with 0 are the extra tied places added by Calculer; they get money only
    ''' through sharing.
    ''' </summary>
    Public Class PrixUnitaire
        Friend MontantPrevu As Single
        Friend MontantAttribue As Single
        Friend Beneficiaire As Integer
        Friend BeneficiaireInfo As String

        Public Sub New(ByVal PrixMontant As Single)
            Me.MontantPrevu = PrixMontant
            Me.MontantAttribue = 0
            Me.Beneficiaire = 0
            Me.BeneficiaireInfo = ""
        End Sub

    End Class

End Module
