Namespace Pairings

    ''' <summary>
    ''' Types de pauses que l'on peut provoquer lors du déroulement des appariements
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum BreakPointType
        ''' <summary>
        ''' Toujours is 0, so an unset field holds Toujours, not Jamais (10).
        ''' </summary>
        Toujours
        Essai
        EssaiReussi
        Level
        LevelReussi
        Groupe
        GroupeReussi
        ToGroupe
        ToEnd
        Ecrire
        Jamais
    End Enum

    ''' <summary>
    ''' Type de compatibilité entre joueurs
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum CompatibiliteType
        None
        Absolue
        Standard
        FortFaible
    End Enum

    ''' <summary>
    ''' Types de messages récupérables lors du traitement des appariements
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum DebugInfoType
        None
        Message
        Level
        Groupe
        Debut
        Fin
    End Enum

    ''' <summary>
    ''' Type de moteur d'appariement utilisés
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum EngineType
        None
        Fide
        Papi
        PapiLastChance
    End Enum

    ''' <summary>
    ''' Types de flotteurs possibles d'un joueur
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum FlotteurType
        None
        Up
        Down
    End Enum

    ''' <summary>
    ''' Etats possibles de cohérence d'un Level
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum LevelConsistanceType
        Homogene
        Heterogene
        TresHetero
    End Enum

    ''' <summary>
    ''' Niveaux de prise en compte dans la traitement des appariements
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum LevelNiveauType
        Principal
        Residuel
    End Enum

    ''' <summary>
    ''' Contraintes sur l'autorisation à apparier
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum PairingAutorisationType
        ''' <summary>
        ''' Interdit is the only negative member, so EnCours, Autorise and Absolu follow as 0, 1 and
        ''' 2.
        ''' </summary>
        Interdit = -1
        EnCours
        Autorise
        Absolu
    End Enum

    ''' <summary>
    ''' Type de résultat retourné suite aux appariements
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum PairingResultType
        ''' <summary>
        ''' Numbering starts at 1, so an uninitialised variable holds 0, which matches no member,
        ''' not even Ok.
        ''' </summary>
        Ok = 1
        Echec = 2
        Annuler = 3
        Simplifier = 4
        Erreur = 5
    End Enum

    ''' <summary>
    ''' Type de technique applicable pour la fabrication des appariements
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum PairingTechniqueType
        FIDE
        Simplifie
        Express
    End Enum

    Public Enum PrefClType
        ''' <summary>
        ''' White is positive and black negative with equal magnitude per strength. Negating a value
        ''' swaps colour at the same strength: -BlancFort (2) equals NoirFort (-2). None is 0.
        ''' </summary>
        BlancAbsolu = 3
        BlancFort = 2
        BlancFaible = 1
        None = 0
        NoirFaible = -1
        NoirFort = -2
        NoirAbsolu = -3
    End Enum

    Public Enum SensPairingType
        ''' <summary>
        ''' No member is 0, so a default-initialised variable holds neither direction.
        ''' </summary>
        Down = -1
        Up = 1
    End Enum

    Public Enum TraceType
        Debug
        File
        Visual
    End Enum

End Namespace
