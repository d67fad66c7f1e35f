Option Strict On
Option Explicit On 
Imports NORLAREL.Framework

''' <summary>
''' classe de définition d'un raccourci
''' </summary>
Public Class ShortCutClass
    Inherits NORLAREL.Framework.Items.ItemRegistrableClass(Of ShortsCutsEnum)

#Region "Propriétés"

    Private zKeyCode As Keys

    ' Obtenir ou définir le code de la touche
    Public Property KeyCode() As Keys
        Get
            Return zKeyCode
        End Get
        Set(ByVal value As Keys)
            zKeyCode = value
        End Set
    End Property

    ' Obtenir un booléen indiquant si cette touche est une touche de fonction
    Public ReadOnly Property IsFonction() As Boolean
        Get
            ' Codes 112 to 123 are Keys.F1 to Keys.F12. This tests the shortcut's current key, not
            ' a candidate key.
            If CInt(zKeyCode) >= 112 And CInt(zKeyCode) <= 123 Then Return True
            Return False
        End Get
    End Property

    ' Obtenir le nom de la touche (utilisé à l'affichage)
    Private ReadOnly Property SetDescription() As String
        Get
            ' Touches de A à Z et de 0 à 9
            If CInt(zKeyCode) >= 65 And CInt(zKeyCode) <= 90 Then
                ' Keys values for letters and digits equal their character codes, so Chr gives the
                ' label directly, e.g. Keys.P (80) gives "[P]".
                Return "[" & Chr(CInt(zKeyCode)) & "]"
            End If
            If CInt(zKeyCode) >= 48 And CInt(zKeyCode) <= 57 Then
                Return "[" & Chr(CInt(zKeyCode)) & "]"
            End If
            If zKeyCode = Keys.Delete Then Return "[Sup]"
            ' Touches de Numpad
            Select Case zKeyCode
                Case Keys.NumPad0
                    Return "[PN0]"
                Case Keys.NumPad1
                    Return "[PN1]"
                Case Keys.NumPad2
                    Return "[PN2]"
                Case Keys.NumPad3
                    Return "[PN3]"
                Case Keys.NumPad4
                    Return "[PN4]"
                Case Keys.NumPad5
                    Return "[PN5]"
                Case Keys.NumPad6
                    Return "[PN6]"
                Case Keys.NumPad7
                    Return "[PN7]"
                Case Keys.NumPad8
                    Return "[PN8]"
                Case Keys.NumPad9
                    Return "[PN9]"
                ' Touches de fonctions
                Case Keys.F1
                    Return "[F1]"
                Case Keys.F2
                    Return "[F2]"
                Case Keys.F3
                    Return "[F3]"
                Case Keys.F4
                    Return "[F4]"
                Case Keys.F5
                    Return "[F5]"
                Case Keys.F6
                    Return "[F6]"
                Case Keys.F7
                    Return "[F7]"
                Case Keys.F8
                    Return "[F8]"
                Case Keys.F9
                    Return "[F9]"
                Case Keys.F10
                    Return "[F10]"
                Case Keys.F11
                    Return "[F11]"
                Case Keys.F12
                    Return "[F12]"
                Case Else
                    ' Any other key gets an empty label, so the menu text shows no key.
                    Return String.Empty
            End Select
        End Get
    End Property

#End Region

#Region "Méthodes"

    ' Initialiser une nouvelle instance de {ShortCutClass}
    Public Sub New(ByVal index As ShortsCutsEnum, ByVal keyCode As Keys)
        MyBase.New(index, index.ToString)
        zKeyCode = keyCode
        ' The label is built from the default key here and rebuilt whenever the key is loaded or
        ' saved.
        zTexte = SetDescription
    End Sub

    ' Charger depuis la la base d'enregistrement
    Public Overrides Sub LoadFromReg(ByVal regKey As Microsoft.Win32.RegistryKey)
        ' A missing value is written with the default first, so the read below always finds a
        ' value and the default is kept in the registry.
        If regKey.GetValue(Me.Key) Is Nothing Then
            ' La clef n'existe pas, insértion d'une valeur...
            regKey.SetValue(Me.Key, CLng(zKeyCode))
        End If
        ' Chargement de la valeur...
        KeyCode = CType(regKey.GetValue(Me.Key), Keys)
        ' Mise a jour de la description de l'objet...
        zTexte = SetDescription
    End Sub

    ' Enregistrer dans la base d'enregistrement
    Public Overrides Sub SaveToReg(ByVal regKey As Microsoft.Win32.RegistryKey)
        ' Mise a jour de la description de l'objet...
        zTexte = SetDescription
        ' Enregistrement de la valeur...
        regKey.SetValue(Me.Key, CLng(zKeyCode))
    End Sub

    ' Obtenir le texte du menu
    Public Function GetMenuTexte(ByVal MenuTexte As String) As String
        ' The cut starts one character before "[", dropping the separating space. For example,
        ' "Joueurs [F3]" gives "Joueurs" and then "Joueurs [F5]". Text without "[" is kept whole,
        ' and an empty label leaves a trailing space.
        Dim i As Integer = MenuTexte.IndexOf("[") - 1
        If i < 0 Then i = MenuTexte.Length
        Return MenuTexte.Substring(0, i) & " " & zTexte
    End Function

    ' Est ce que la touche est utilisable?
    Public Function Check(ByVal k As Keys, Optional ByVal AvecMessage As Boolean = True) As Boolean
        ' The rule depends on the current key. A letter shortcut rejects every F key, and an F-key
        ' shortcut rejects every letter or digit.
        If IsFonction = False Then
            ' verification des touches "hors fonction"
            If CInt(k) < 46 Or CInt(k) > 109 Then
                If AvecMessage Then MsgBox("Cette touche n'est pas autorisée", MsgBoxStyle.Information)
                Return False
            End If
        Else
            ' La touche est une touche de fonction. Seules les touches F3 aux 12 sont utilisables
            If CInt(k) < 114 Or CInt(k) > 123 Then
                If AvecMessage Then MsgBox("Seules les touches F3 à F12 sont autorisées", MsgBoxStyle.Information)
                Return False
            End If
        End If
        Return True
    End Function

#End Region

End Class

''' <summary>
''' Liste des raccourcis
''' </summary>
Public Class ShortsCutsCollection
    Inherits NORLAREL.Framework.ListeRegistrable(Of ShortCutClass, ShortsCutsEnum)

    ' Créer un élément
    Public Sub Create(ByVal index As ShortsCutsEnum, ByVal keyCode As Keys)
        ' The item starts with its default key. Saved values only replace it once LoadFromReg
        ' runs.
        Dim ClasseShort As New ShortCutClass(index, keyCode)
        Add(ClasseShort)
    End Sub

    ' Initialiser une nouvelle instance de {ShortsCutsCollection}
    Public Sub New(ByVal regPath As String)
        MyBase.New(regPath)
    End Sub

    ' Vérifier si une touche est utilisée
    Public Function IsUsed(ByVal k As Keys) As Boolean
        For Each short1 As ShortCutClass In Me
            ' Only the key code is compared, so a shortcut's own current key counts as used.
            If short1.KeyCode = k Then Return True
        Next
        Return False
    End Function

End Class

''' <summary>
''' Liste des raccourcis de Papi
''' </summary>
Public Class ShortCutsPapi
    Inherits ShortsCutsCollection

    Sub New(ByVal regPath As String)
        MyBase.New(regPath)
        ' The defaults are all distinct and all pass Check. New entries should keep both
        ' properties.
        Create(ShortsCutsEnum.BaseJoueur, Keys.F3)
        Create(ShortsCutsEnum.CreerJoueur, Keys.F5)
        Create(ShortsCutsEnum.ChercherJoueur, Keys.F4)
        Create(ShortsCutsEnum.BaseClub, Keys.F6)
        Create(ShortsCutsEnum.Actualiser, Keys.F7)
        Create(ShortsCutsEnum.ResNone, Keys.D0)
        Create(ShortsCutsEnum.ResGain, Keys.D1)
        Create(ShortsCutsEnum.ResDefaite, Keys.D2)
        Create(ShortsCutsEnum.ResNulle, Keys.D3)
        Create(ShortsCutsEnum.ResGainForfait, Keys.D4)
        Create(ShortsCutsEnum.ResDefaiteForfait, Keys.D5)
        Create(ShortsCutsEnum.ResNulleForfait, Keys.D6)
        Create(ShortsCutsEnum.ResDoubleForfait, Keys.D7)
        Create(ShortsCutsEnum.ResPermuter, Keys.P)
        Create(ShortsCutsEnum.ResDesapparier, Keys.D)
        Create(ShortsCutsEnum.ApparierBlanc, Keys.B)
        Create(ShortsCutsEnum.ApparierNoir, Keys.N)
        Create(ShortsCutsEnum.Forfait, Keys.F)
        Create(ShortsCutsEnum.ApparierExempt, Keys.X)
        Create(ShortsCutsEnum.Rappeler, Keys.R)
        Create(ShortsCutsEnum.Ecrire, Keys.E)
        Create(ShortsCutsEnum.Modifier, Keys.M)
        Create(ShortsCutsEnum.Supprimer, Keys.Delete)
        Create(ShortsCutsEnum.Ajouter, Keys.A)
        Create(ShortsCutsEnum.Copier, Keys.C)
        Create(ShortsCutsEnum.Coller, Keys.V)
    End Sub

End Class

''' <summary>
''' Les raccourcis clavier de Papi
''' </summary>
Public Enum ShortsCutsEnum
    BaseJoueur
    CreerJoueur
    ChercherJoueur
    BaseClub
    Actualiser
    ResNone
    ResGain
    ResDefaite
    ResNulle
    ResGainForfait
    ResDefaiteForfait
    ResNulleForfait
    ResDoubleForfait
    ResPermuter
    ResDesapparier
    ApparierBlanc
    ApparierNoir
    Forfait
    ApparierExempt
    Rappeler
    Ecrire
    Modifier
    Supprimer
    Ajouter
    Copier
    Coller
End Enum
