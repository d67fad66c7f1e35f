Imports NORLAREL.Framework
Imports NORLAREL.Framework.Items

''' <summary>
''' One pairing protection: how strong it is and which JOUEUR column makes a group. Famille
''' groups players by surname (Nom).
''' </summary>
Public Class ProtectionClass
    Inherits ItemBaseClass(Of ProtectionsEnum)

    ''' <summary>
    ''' Both fields are fixed at construction.
    ''' </summary>
    Private zForce As ProtectionForcesEnum
    Private zCible As ProtectionCiblesEnum

    Public ReadOnly Property Force() As ProtectionForcesEnum
        Get
            Return zForce
        End Get
    End Property

    Public ReadOnly Property Cible() As ProtectionCiblesEnum
        Get
            Return zCible
        End Get
    End Property

    Public ReadOnly Property GroupeField() As String
        Get
            ' The returned string names the column whose equal values form one protected group.
            Select Case zCible
                Case ProtectionCiblesEnum.Club
                    Return "Club"
                Case ProtectionCiblesEnum.Ligue
                    Return "Ligue"
                Case ProtectionCiblesEnum.Federation
                    Return "Federation"
                Case ProtectionCiblesEnum.Famille
                    ' Famille has no column of its own, so players are grouped by equal surname.
                    Return "Nom"
                ' Any other target, including None, gets an empty column name.
                Case Else
                    Return String.Empty
            End Select
        End Get
    End Property

    Public Sub New(ByVal index As ProtectionsEnum, ByVal texte As String, ByVal force As ProtectionForcesEnum, ByVal cible As ProtectionCiblesEnum)
        MyBase.New(index, texte)
        zForce = force
        zCible = cible
    End Sub
End Class

Public Class ProtectionsPapi
    Inherits ListeRegistrable(Of ProtectionClass, ProtectionsEnum)

    ''' <summary>
    ''' Create is a helper so the constructor can list each protection on one line.
    ''' </summary>
    Public Sub Create(ByVal index As ProtectionsEnum, ByVal texte As String, ByVal force As ProtectionForcesEnum, ByVal cible As ProtectionCiblesEnum)
        Me.Add(New ProtectionClass(index, texte, force, cible))
    End Sub

    Public Sub New()
        ' Aucune is given Absolu force but no target, so its GroupeField is empty. Every other
        ' target has an absolute entry and a relative one, shown as "Faible".
        Create(ProtectionsEnum.Aucune, "Aucune", ProtectionForcesEnum.Absolu, ProtectionCiblesEnum.None)
        Create(ProtectionsEnum.ClubAbsolu, "Club Absolue", ProtectionForcesEnum.Absolu, ProtectionCiblesEnum.Club)
        Create(ProtectionsEnum.ClubRelatif, "Club Faible", ProtectionForcesEnum.Relatif, ProtectionCiblesEnum.Club)
        Create(ProtectionsEnum.LigueAbsolu, "Ligue Absolue", ProtectionForcesEnum.Absolu, ProtectionCiblesEnum.Ligue)
        Create(ProtectionsEnum.LigueRelatif, "Ligue Faible", ProtectionForcesEnum.Relatif, ProtectionCiblesEnum.Ligue)
        Create(ProtectionsEnum.FederationAbsolu, "Fédération Absolue", ProtectionForcesEnum.Absolu, ProtectionCiblesEnum.Federation)
        Create(ProtectionsEnum.FederationRelatif, "Fédération faible", ProtectionForcesEnum.Relatif, ProtectionCiblesEnum.Federation)
        Create(ProtectionsEnum.FamilleAbsolu, "Famille Absolue", ProtectionForcesEnum.Absolu, ProtectionCiblesEnum.Famille)
        Create(ProtectionsEnum.FamilleRelatif, "Famille Faible", ProtectionForcesEnum.Relatif, ProtectionCiblesEnum.Famille)
    End Sub
End Class
