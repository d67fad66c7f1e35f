Option Strict On
Option Explicit On 
Imports NORLAREL.Framework.Items
Imports NORLAREL.Framework
''' <summary>
''' Lsite des couleurs enregistrées dans la base
''' </summary>
Public Class ZonesColorCollection
    Inherits NORLAREL.Framework.ListeRegistrable(Of ZoneColorClass, ZonesColorEnum)

    ' Créer un élément
    Public Sub Create(ByVal index As ZonesColorEnum, ByVal cl As Color)
        ' The enum member name is passed as the item name.
        Dim couleur As New ZoneColorClass(index, index.ToString, cl)
        Add(couleur)
    End Sub

    ' Initialiser une nouvelle instance de {ZonesColorCollection}
    Public Sub New(ByVal regpath As String)
        MyBase.New(regpath)
    End Sub
End Class

''' <summary>
''' Liste des couleurs de Papi
''' </summary>
Public Class ZonesColorPapi
    Inherits ZonesColorCollection

    ' Initialiser une nouvelle instance de {ZonesColorPapi}
    Sub New(ByVal regPath As String)
        MyBase.New(regPath)
        ' These are the defaults until saved values are loaded.
        Create(ZonesColorEnum.GridBackColor, Color.White)
        Create(ZonesColorEnum.GridForeColor, Color.Black)
        Create(ZonesColorEnum.GridInactiveColor, Color.DarkGray)
        ' GridLineColor matches GridBackColor, so grid lines are invisible by default.
        Create(ZonesColorEnum.GridLineColor, Color.White)
        Create(ZonesColorEnum.GridSelectionBackColor, Color.DarkBlue)
        Create(ZonesColorEnum.GridSelectionForeColor, Color.White)
        ' Known colors follow the Windows theme instead of fixed values.
        Create(ZonesColorEnum.FormBackColor, Color.FromKnownColor(KnownColor.Control))
        Create(ZonesColorEnum.TextBackColor, Color.FromKnownColor(KnownColor.Window))
        Create(ZonesColorEnum.TextForeColor, Color.FromKnownColor(KnownColor.WindowText))
        Create(ZonesColorEnum.SearchBackColor, Color.FromKnownColor(KnownColor.Info))
        Create(ZonesColorEnum.SearchForeColor, Color.FromKnownColor(KnownColor.WindowText))
    End Sub

End Class

''' <summary>
''' Couleur d'une zone de l'interface, enregistrée dans la base de registres
''' </summary>
Public Class ZoneColorClass
    Inherits NORLAREL.Framework.Items.ItemRegistrableClass(Of ZonesColorEnum)

    Private zCl As Color

    ' Obtenir ou définir la couleur
    Public Property Cl() As Color
        Get
            Return zCl
        End Get
        Set(ByVal value As Color)
            zCl = value
        End Set
    End Property

    ' Initialiser une nouvelle instance de {ZoneColorClass}
    Public Sub New(ByVal index As ZonesColorEnum, ByVal texte As String, ByVal cl As Color)
        MyBase.New(index, texte)
        zCl = cl
    End Sub

    ' Charger depuis la base d'enregistrement (la valeur est le ToArgb de la couleur)
    Public Overrides Sub LoadFromReg(ByVal regKey As Microsoft.Win32.RegistryKey)
        If regKey.GetValue(Me.Key) Is Nothing Then regKey.SetValue(Me.Key, zCl.ToArgb)
        zCl = Color.FromArgb(CInt(regKey.GetValue(Me.Key)))
    End Sub

    ' Enregistrer dans la base d'enregistrement
    Public Overrides Sub SaveToReg(ByVal regKey As Microsoft.Win32.RegistryKey)
        regKey.SetValue(Me.Key, zCl.ToArgb)
    End Sub

End Class
