''' <summary>
''' Enumération représentant le niveau des accélérations de paires et impaires
''' </summary>
''' <remarks></remarks>
Public Enum AccelerationsNiveauEnum
    None
    HaleyFaible
    HaleyFort
    SADFaible
    SADMedian
    SADFort
End Enum

''' <summary>
''' Enumération représentant le niveau des accélérations à une descente (Haley ou SAD)
''' </summary>
''' <remarks></remarks>
Public Enum AccelerationNiveauEnum
    ''' <summary>
    ''' Members run from 0 in declaration order: None is 0 and SADFort is 5. Inserting a member
    ''' shifts every later value.
    ''' </summary>
    None
    HaleyFaible
    HaleyFort
    SADFaible
    SADMedian
    SADFort
End Enum
''' <summary>
''' Classement des participants selon la ronde considéré
''' </summary>
''' <remarks></remarks>
Public Enum ClassementTypeEnum
    Individuel
    ParClub
    ParLigue
End Enum

''' <summary>
''' Méthode d'établissement du classement
''' </summary>
''' <remarks></remarks>
Public Enum ClassementsMethodesEnum
    SommeDesPoints
    MoyenneDesPoints
    ALaPlace
    xPremiers
End Enum

''' <summary>
''' Données à afficher sur les cavaliers
''' </summary>
''' <remarks></remarks>
Public Enum CavaliersFormatEnum
    None
    Portrait
    PortraitPliable
    Etiquette
End Enum

''' <summary>
''' Liste des ways à propos des bases de données
''' </summary>
''' <remarks></remarks>
Public Enum DataBasesEnum
    None
    France
    Suisse
    Belgique
    Fide
End Enum

''' <summary>
''' Liste des départagés usuels
''' </summary>
''' <remarks></remarks>
Public Enum DepartagesEnum
    ''' <summary>
    ''' None is 0, the value an unset tie-break field holds. Manuel is 13, and inserting a
    ''' member shifts it.
    ''' </summary>
    None
    Solkoff
    Harkness
    Bresilien
    Cumulatif
    Performance
    SommeDesBuchholz
    Kashdan
    NbrVictoires
    SB
    Koya
    EchiquierMoyen
    NbrParties
    Manuel
End Enum

''' <summary>
''' Type de fichiers d'étiquettes à produire
''' </summary>
''' <remarks></remarks>
Public Enum EtiquettesFormatEnum
    Etiquettes
    Cavaliers
End Enum

''' <summary>
''' Types de tournois réglementairement réservés à certains joueurs
''' </summary>
''' <remarks></remarks>
Public Enum FestivalTypesEnum
    Festival
    GrandPrix
End Enum

''' <summary>
''' Filtres utilisables sur les joueurs
''' </summary>
''' <remarks></remarks>
Public Enum FiltresEnum
    ''' <summary>
    ''' None is 0, the value an unset filter field holds.
    ''' </summary>
    None
    Actifs
    Forfaits
    NonPointe
    SansCodeNORLAREL
    SansLicence
    SansRefBase
    SansCodeFide
End Enum

''' <summary>
''' Type de formatage des dates
''' </summary>
''' <remarks></remarks>
Public Enum FormatSaisieEnum
    International
    National
End Enum

''' <summary>
''' Leture des types de tournois existant
''' </summary>
''' <remarks></remarks>
Public Enum TournoisTypesEnum
    ''' <summary>
    ''' Values do not line up with PairingsTypesEnum: Suisse is 1 here and 0 there, Match 5
    ''' against 6, Coupe 6 against 8. A plain numeric cast between the two enums therefore maps
    ''' to the wrong type.
    ''' </summary>
    None
    Suisse
    Haley
    SAD
    ToutesRondes
    Match
    Coupe
End Enum


''' <summary>
''' Langues utilisables pour les éditions
''' </summary>
''' <remarks></remarks>
Public Enum LanguesEnum
    Francais
    Anglais
End Enum

''' <summary>
''' Types de dossiers et de bases de données utilisés
''' </summary>
''' <remarks></remarks>
Public Enum ManifestationsTypesEnum
    Database
    Tournoi
    Festival
End Enum

''' <summary>
''' Formats d'écriture utilisés pour la fabrication des sites internet
''' </summary>
''' <remarks></remarks>
Public Enum NetFormatsEnum
    htm
    inc
End Enum

''' <summary>
''' Normes utilisées pour les appariements (et j'en oublie peut être!)
''' </summary>
''' <remarks></remarks>
Public Enum NormesEnum
    None
    MI
    GM
    MF
    GF
End Enum

''' <summary>
''' Types d'appariements à utiliser
''' </summary>
''' <remarks></remarks>
Public Enum PairingsTypesEnum
    ''' <summary>
    ''' Numbering differs from TournoisTypesEnum, where None takes 0 and pushes Suisse to 1.
    ''' Only Haley (2), SAD (3) and ToutesRondes (4) hold the same number in both.
    ''' </summary>
    Suisse
    Standard
    Haley
    SAD
    ToutesRondes
    Nicois
    Match
    Berger
    Coupe
    HaleySoft
End Enum

''' <summary>
''' Possibilités de cumul des récompenses dans un tournoi
''' </summary>
''' <remarks></remarks>
Public Enum PrixCumulsEnum
    NonCumulable
    Cumulable
End Enum

''' <summary>
''' Types de récompenses utilisées dans un tournoi
''' </summary>
''' <remarks></remarks>
Public Enum PrixEnum
    ''' <summary>
    ''' General is 0, Elo1 to Elo10 run without a gap from 5 to 14, and EloNC is 15. Inserting a
    ''' member before them shifts the whole run.
    ''' </summary>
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
    EloNC
    Veteran
    Junior
    Cadet
    Minime
    Benjamin
    Pupille
    Poussin
    PetitPoussin
End Enum

''' <summary>
''' Types de partages des récompenses non cumulables entre joueurs équivalents
''' </summary>
''' <remarks></remarks>
Public Enum PrixPartagesEnum
    Integral
    Hort
    Place
End Enum

''' <summary>
''' Types de protection des joueurs dans le choix des adversaires
''' </summary>
''' <remarks></remarks>
Public Enum ProtectionCiblesEnum
    ''' <summary>
    ''' Club to Famille are 1 to 4, the same order as the pairs in ProtectionsEnum. Reordering
    ''' here breaks that correspondence.
    ''' </summary>
    None
    Club
    Ligue
    Federation
    Famille
End Enum

''' <summary>
''' Type de protection de la famille dans la saisie des conflits
''' </summary>
''' <remarks></remarks>
Public Enum ProtectionForcesEnum
    ''' <summary>
    ''' Absolu is 1 and Relatif 2, the same order as inside each pair of ProtectionsEnum.
    ''' </summary>
    None
    Absolu
    Relatif
End Enum

''' <summary>
''' Types de protection des joueurs
''' </summary>
''' <remarks></remarks>
Public Enum ProtectionsEnum
    ''' <summary>
    ''' Aucune is 0, then each target has an absolute member followed by a relative one, in the
    ''' order of ProtectionCiblesEnum. That gives value = (target - 1) * 2 + force, e.g.
    ''' LigueRelatif = (2 - 1) * 2 + 2 = 4.
    ''' </summary>
    Aucune
    ClubAbsolu
    ClubRelatif
    LigueAbsolu
    LigueRelatif
    FederationAbsolu
    FederationRelatif
    FamilleAbsolu
    FamilleRelatif
End Enum

''' <summary>
''' Pays pouvant être sélectionnés dans les données joueurs
''' </summary>
''' <remarks></remarks>
Public Enum RegionsEnum
    France
    SuisseFrancophone
    BelgiqueFrancophone
    International
End Enum

''' <summary>
''' Etat de saisie de la ronde
''' </summary>
''' <remarks></remarks>
Public Enum RondeStateEnum
    ''' <summary>
    ''' Members take 0 to 3 in declaration order, so PasCommence is the value of an unset field.
    ''' Reordering changes every stored number after it.
    ''' </summary>
    PasCommence
    EnCours
    Apparie
    Termine
End Enum

''' <summary>
''' Types de ruptures de classement utilisés dans les tournois
''' </summary>
''' <remarks></remarks>
Public Enum RupturesEnum
    None
    Cat
    Tranche
    Sexe
    TypeElo
    Club
    Ligue
    Fede
    Tournoi
End Enum

Public Enum StylesEnum
    BigFont
    SmallFont
    Titre
End Enum


''' <summary>
''' ResError (0) is the value of an unset variable. 100 to 115 mirror the SMS service's return
''' codes and must keep those numbers. PasEnvoye (200) lies outside that range.
''' </summary>
Public Enum SmsResultEnum

    ' Voir Code de retour dans API : http://sms.envoisms.com/Documents/ApiSms.pdf

    ' Code propre
    ResError = 0            ' Erreur du composant

    ' Codes de retour de l'API (sms)
    ResOk = 100             ' dépot valide
    ResDiffere = 101        ' date de diffusion différée acceptée
    ResNoCompte = 102       ' compte utilisateur non reconnu
    ResNoCredit = 103       ' pas de crédit disponible sur le compte
    ResCreditInsuffisant = 104 ' crédit de diffusions insuffisant
    ResNoXml = 105          ' problème de syntaxe dans le flux XML: Document mal formé (non respect des namespace, caractères spéciaux...)
    ResXmlDataInvalide = 106 ' problème de structure dans le flux XML: Document mal formé (non respect du schema)
    ResXmlClientInvalide = 107 ' problème de structure dans le flux XML: balise client en erreur
    ResXmlClientIncorrect = 108 ' le compte utilisé est associé à un compte XML différent
    ResXmlMessageInvalide = 109 ' problème de structure dans le flux XML: balise message en erreur
    ResNoMessage = 110      ' ce message n'est pas reconnu
    ResMessageTropLong = 111 ' message trop long
    ResXmlMobilePhoneInvalide = 112 ' balise mobilePhone en erreur: vérifier l'entête "mobilePhone G"
    ResNumeroInaccessible = 113 ' numéro mobile inaccessible
    ResNoPhone = 114        ' numéro inconnu
    ResXmlDateInvalide = 115 ' balise dateHeureRequest en erreur

    ' Code propre
    PasEnvoye = 200

End Enum
