''' <summary>
''' Defines badge format items, each pairing a CavaliersFormatEnum value with its display text, and
''' a list type whose Create method builds an item and appends it. CavaliersPapi fills that list in
''' its constructor with three formats, so a new instance is already populated.
''' </summary>
Public Class CavalierClass
    Inherits Framework.Items.ItemBaseClass(Of CavaliersFormatEnum)

    Public Sub New(ByVal index As CavaliersFormatEnum, ByVal texte As String)
        MyBase.New(index, texte)
    End Sub
End Class

Public Class CavaliersCollection
    Inherits Framework.ListeRegistrable(Of CavalierClass, CavaliersFormatEnum)

    Public Sub Create(ByVal index As CavaliersFormatEnum, ByVal texte As String)
        Dim Nouveau As New CavalierClass(index, texte)
        Me.Add(Nouveau)
    End Sub
End Class

''' <summary>
''' The badge formats offered, each with its display text, in this order.
''' </summary>
Public Class CavaliersPapi
    Inherits CavaliersCollection

    Public Sub New()
        ' Items are appended in call order, so Portrait is always first.
        Call Create(CavaliersFormatEnum.Portrait, "Portrait")
        Call Create(CavaliersFormatEnum.PortraitPliable, "Portrait pliable")
        Call Create(CavaliersFormatEnum.Etiquette, "Etiquette")
    End Sub

End Class
