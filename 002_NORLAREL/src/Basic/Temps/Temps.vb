' Provides lists for picking a month and a year. MoisCollection adds the twelve French month names
' in calendar order, optionally preceded by a None entry whose text comes from
' Framework.ApplicationBase.Translate. AnneesCollection maps 1-based positions to year strings
' over an inclusive range.
Imports NORLAREL.Framework.Items
Imports NORLAREL.Framework

Namespace Basic.Temps
    Public Class MoisClass
        Inherits ItemBaseClass(Of MoisEnum)

        Public Sub New(index As MoisEnum, texte As String)
            MyBase.New(index, texte)
        End Sub

    End Class

    Public Class MoisCollection
        Inherits ListeBase(Of MoisClass, MoisEnum)

        Public Sub Create(index As MoisEnum, texte As String)
            Dim NewItem As New MoisClass(index, texte)
            Me.Add(NewItem)
        End Sub

        Public Sub New(Optional MoisVide As Boolean = False)
            If MoisVide Then Me.Create(MoisEnum.None, Framework.ApplicationBase.Translate(353))
            Me.Create(MoisEnum.janvier, "janvier")
            Me.Create(MoisEnum.fevrier, "février")
            Me.Create(MoisEnum.mars, "mars")
            Me.Create(MoisEnum.avril, "avril")
            Me.Create(MoisEnum.mai, "mai")
            Me.Create(MoisEnum.juin, "juin")
            Me.Create(MoisEnum.juillet, "juillet")
            Me.Create(MoisEnum.aout, "août")
            Me.Create(MoisEnum.septembre, "septembre")
            Me.Create(MoisEnum.octobre, "octobre")
            Me.Create(MoisEnum.novembre, "novembre")
            Me.Create(MoisEnum.decembre, "décembre")
        End Sub
    End Class


    Public Class AnneesCollection
        Inherits Dictionary(Of String, String)

        Public Sub New(AnneeDebut As Integer, AnneeFin As Integer, Optional AnneeVide As Boolean = False)
            Me.Clear()
            ' Key "0" cannot clash with the year keys, which start at 1.
            If AnneeVide Then Me.Add("0", "Annuel")
            ' The range is inclusive: 10 to 12 gives "1"→"10", "2"→"11", "3"→"12". If AnneeFin is
            ' below AnneeDebut, the loop adds nothing.
            For cpt As Integer = AnneeDebut To AnneeFin
                Me.Add((cpt - AnneeDebut + 1).ToString, cpt.ToString)
            Next
        End Sub

    End Class

End Namespace
