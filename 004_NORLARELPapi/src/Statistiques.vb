' Counts how often each key occurs and renders the counts as rows of an HTML table with a
' proportional bar. StatistiquesCollection.Add finds an entry by key and increments it, or creates
' one starting at 1. The two nested comparers let the list be sorted by key or by count before
' rendering. The indexer then sums all counts and has each entry write its own row scaled to that
' total.
Option Explicit On 

Imports System
Imports System.Collections
Imports System.Collections.Generic
Imports System.Text

Public Class StatistiqueClass

    Private zKey As String
    Private zCompteur As Integer

    Public ReadOnly Property Key() As String
        Get
            Return zKey
        End Get
    End Property
    Public Property Compteur() As Integer
        Get
            Return zCompteur
        End Get
        Set(ByVal Value As Integer)
            zCompteur = Value
        End Set
    End Property
    ''' <summary>
    ''' Shared comparer instances passed to List.Sort by StatistiquesCollection; both sort in
    ''' descending order.
    ''' </summary>
    Public Shared CompareByNom As New CompareByNomClass
    Public Shared CompareByCompteur As New CompareByCompteurClass
    ''' <summary>
    ''' The bar width is 400 times this entry's share of total, rounded. For example, a count of 5
    ''' out of a total of 20 gives a width of 100. The caller must pass a nonzero total.
    ''' </summary>
    Public Sub GetHtmlRow(ByVal str As StringBuilder, ByVal total As Integer)
        str.Append(" <tr>" & vbCrLf)
        str.Append("  <td class=papi_liste_c>" & zKey & " : </td>" & vbCrLf)
        str.Append("  <td class=papi_liste_c>" & zCompteur.ToString & " : </td>" & vbCrLf)
        str.Append("  <td><table width=" & CStr(Math.Round((400 * zCompteur) / total)) & "><tr class=papi_liste_f><td>&nbsp;</td></tr></table></td>" & vbCrLf)
        str.Append(" </tr>" & vbCrLf)
    End Sub

    Public Sub IncreaseCompteur()
        zCompteur += 1
    End Sub

    Public Sub New(ByVal key As String)
        zKey = key
        ' A new entry already represents one occurrence, so Add never needs to increment after
        ' creating it.
        zCompteur = 1
    End Sub

    Public Class CompareByNomClass
        Implements IComparer(Of StatistiqueClass)
        Public Function Compare(ByVal p1 As StatistiqueClass, ByVal p2 As StatistiqueClass) As Integer Implements IComparer(Of StatistiqueClass).Compare
            ' Returns -1 when p1 is greater, so larger keys sort first, in reverse alphabetical
            ' order.
            If p1.zKey > p2.zKey Then Return -1
            If p1.zKey < p2.zKey Then Return 1
            Return 0
        End Function
    End Class
    Public Class CompareByCompteurClass
        Implements IComparer(Of StatistiqueClass)
        Public Function Compare(ByVal p1 As StatistiqueClass, ByVal p2 As StatistiqueClass) As Integer Implements IComparer(Of StatistiqueClass).Compare
            ' Higher counts sort first. List.Sort is not stable, so entries with equal counts may
            ' come out in any order.
            If p1.zCompteur > p2.zCompteur Then Return -1
            If p1.zCompteur < p2.zCompteur Then Return 1
            Return 0
        End Function
    End Class
End Class


Public Class StatistiquesCollection
    Inherits List(Of StatistiqueClass)

    Private zTitre As String = String.Empty
    Private zTitreCompteur As String = String.Empty

    ''' <summary>
    ''' Sum of every entry's count, including any set to zero or below through the Compteur setter.
    ''' It is recomputed on each read.
    ''' </summary>
    ReadOnly Property GetTotal() As Integer
        Get
            Dim _cpt As Integer = 0
            For Each _stat As StatistiqueClass In Me
                _cpt += _stat.Compteur
            Next
            Return _cpt
        End Get
    End Property

    ''' <summary>
    ''' An empty list yields an empty string, so no title rows are emitted. Otherwise the output is
    ''' a title row, an optional row with the number of distinct keys, one row per entry with a
    ''' positive count, and a blank spacer row.
    ''' </summary>
    Default ReadOnly Property GetStatsHtml(ByVal cpt As Integer) As String
        Get
            If Me.Count < 1 Then Return String.Empty
            Dim str As New StringBuilder
            Dim total As Integer = GetTotal()
            cpt = cpt + 2
            str.Append(" <tr class=papi_liste_t>" & vbCrLf)
            str.Append("  <td align=center colspan=3>" & zTitre & "</td>" & vbCrLf)
            str.Append(" </tr>" & vbCrLf)
            ' The count row is shown only when a suffix text was given. It prints the number of
            ' distinct keys followed by that text.
            If zTitreCompteur <> String.Empty Then
                str.Append(" <tr class=papi_liste_t>" & vbCrLf)
                str.Append("  <td align=center colspan=3>" & Me.Count.ToString & zTitreCompteur & "</td>" & vbCrLf)
                str.Append(" </tr>" & vbCrLf)
            End If

            For Each statistique As StatistiqueClass In Me
                If statistique.Compteur > 0 Then
                    statistique.GetHtmlRow(str, total)
                    cpt += 1
                End If
            Next
            str.Append(" <tr><td colspan=3>&nbsp;</td></tr>")

            Return str.ToString
        End Get
    End Property

    Sub New(ByVal titre As String, ByVal titreCompteur As String)
        zTitre = titre
        zTitreCompteur = titreCompteur
    End Sub

    ''' <summary>
    ''' Appends without checking for an existing key, so calling it directly can create duplicate
    ''' keys.
    ''' </summary>
    Public Overloads Sub Create(ByVal key As String)
        Dim item As New StatistiqueClass(key)
        Me.Add(item)
    End Sub
    ''' <summary>
    ''' Linear search by exact key, so each Add costs O(n). Keys stay unique only if entries are
    ''' added through this method.
    ''' </summary>
    Public Overloads Sub Add(ByVal key As String)
        For Each _stat As StatistiqueClass In Me
            If _stat.Key = key Then
                _stat.IncreaseCompteur()
                Exit Sub
            End If
        Next
        Create(key)
    End Sub

    Public Sub SortByCompteur()
        Sort(StatistiqueClass.CompareByCompteur)
    End Sub

    Public Sub SortByNom()
        Sort(StatistiqueClass.CompareByNom)
    End Sub

End Class
