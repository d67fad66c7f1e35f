' Wraps a FestivalTypesEnum value with its display text in a base item.
Option Explicit On
Option Strict On

Public Class FestivalTypesClass
    Inherits Framework.Items.ItemBaseClass(Of FestivalTypesEnum)

    Public Sub New(ByVal index As FestivalTypesEnum, ByVal texte As String)
        MyBase.New(index, texte)

    End Sub

End Class
