''' <summary>
''' Jrs may hold Nothing entries. Idx maps a player Ref to its position in Jrs.
''' </summary>
Public Class Joueurs

    Friend Jrs() As Jr
    Friend Idx() As Integer

    ''' <summary>
    ''' (Re)Classe les joueurs par ordre alphabétique des noms
    ''' Index la table "Jrs" ou chaque Jr trouve sa place comme premier Ref
    ''' Mais il ne subsiste plus désormais aucun trou de données dans le tableau ou de nouveaux joueurs ont été inclus
    ''' </summary>
    Public Sub SortByNom()
        If Jrs Is Nothing Then Exit Sub
        ' Idx has the same size as Jrs, so Indexer needs every Ref to be no greater than the upper
        ' bound of Jrs.
        ReDim Idx(Jrs.GetUpperBound(0))
        ' The comparer receives the Nothing entries too.
        Array.Sort(Jrs, Jr.CompareParNom)
        Nettoyer()
        Indexer()
    End Sub


    ''' <summary>
    ''' (Re)Classe les joueurs par ordre progressif des Places (numéros dans le tournoi)
    ''' Inscrit ces numéros de Place dans la DB et dans la Table "Jrs"
    ''' Index la table "Jrs" ou chaque Jr trouve sa place comme premier Ref
    ''' Mais il ne subsiste plus désormais aucun trou de données dans le tableau ou de nouveaux joueurs ont été inclus
    ''' </summary>
    Public Sub SortByPlace()
        If Jrs Is Nothing Then Exit Sub
        ReDim Idx(Jrs.GetUpperBound(0))
        Array.Sort(Jrs, Jr.CompareParPlace)
        Nettoyer()
        Indexer()
        EcrirePlace()

    End Sub


    ''' <summary>
    ''' Cette procedure classe la table "Jrs" par le champ indiqué
    ''' </summary>
    Public Sub SortByField(ByVal fieldName As String, ByVal sens As General.TriSensType, Optional ByVal fieldName2 As String = "")
        If Jrs Is Nothing Then Exit Sub
        ReDim Idx(Jrs.GetUpperBound(0))                                       ' Index pour les recherches par numéro de Ref joueur
        Array.Sort(Jrs, Jr.CompareParField(fieldName, fieldName2, sens))
        Nettoyer()                                                      ' Supprime les trous laissés par les joueurs recalés en fin de liste
        Indexer()                                                       ' Réalise l'index
    End Sub


    ''' <summary>
    ''' Gives each player a group number in Rupture. Index 0 means no grouping; 2 sorts descending.
    ''' </summary>
    Public Sub EcrireRupture(ByVal Rupture As TriModule.TriClass, ByRef Ruptures() As Integer)
        Dim R As Integer = 0
        Dim sens As General.TriSensType = General.TriSensType.Croissant

        If Rupture.Index = 2 Then sens = General.TriSensType.Decroissant
        If Rupture.Index = 0 Then Exit Sub

        ' On classe les joueurs pour que les places soient croissantes du plus haut au plus bas Elo
        SortByField(Rupture.Criterium(0).FieldName, sens)

        ' On crée un joueur vide pour connaitre le type du champ de classement
        Dim j As New Jr()
        Dim fieldname As String = Rupture.Criterium(0).FieldName
        ' The criterion must name a public field of Jr, otherwise finfo is Nothing and the next
        ' line fails.
        Dim finfo As System.Reflection.FieldInfo = j.GetType().GetField(fieldname)
        ' On incrémente R chaque fois que le critère change entre deux joueurs
        Dim i As Integer
        ' Text fields start a new group at each change of value. Leading players with an empty
        ' value stay in group 0.
        If finfo.FieldType.FullName = "System.String" Or finfo.FieldType.FullName = "System.Char" Then
            Dim PrecS As String = ""
            For i = 0 To UBound(Jrs)
                If Jrs(i) IsNot Nothing Then
                    If finfo.GetValue(Jrs(i)) <> PrecS Then
                        R += 1
                        PrecS = CStr(finfo.GetValue(Jrs(i)))
                    End If
                    Jrs(i).Rupture = R
                End If
            Next
        Else
            For i = 0 To UBound(Jrs)
                If Jrs(i) IsNot Nothing Then
                    ' Numeric fields move to the next group when the value is at or below
                    ' Ruptures(R). For example, with Ruptures(0)=2200, a player at 2200 gives 2200
                    ' < 2201, so R becomes 1. R moves at most one step per player, and Ruptures
                    ' needs one more entry than the number of thresholds crossed.
                    If CInt(finfo.GetValue(Jrs(i))) < Ruptures(R) + 1 Then
                        R += 1
                    End If
                    Jrs(i).Rupture = R
                End If
            Next
        End If

    End Sub


    ''' <summary>
    ''' Procedure qui calcule les places de chaque joueur SANS toucher l'ordre du classement, à partir de la rupture qu'il possède. Les résultats sont enregistrés uniquement dans la propriété 'Place'
    ''' </summary>
    Public Sub ClassementByRupture()
        Dim PlaceRupt As Integer, J As Jr, DerRupt As Integer = 0

        ' Classement par ruptures successives
        For Each J In Jrs
            If J Is Nothing Then Continue For
            ' Places restart at 1 only when the group number rises, so Jrs must already be sorted
            ' by group. For example, groups 1,1,2 give places 1,2,1.
            If J.Rupture > DerRupt Then
                PlaceRupt = 0 : DerRupt = J.Rupture
            End If
            PlaceRupt += 1
            J.Place = PlaceRupt
        Next


    End Sub


    Private Sub Indexer()
        Dim i As Integer

        For i = 0 To UBound(Jrs)
            If Jrs(i) IsNot Nothing Then
                ' Refs with no player keep 0, which is also a valid position.
                Idx(Jrs(i).Ref) = i
            End If
        Next
    End Sub

    Private Sub Nettoyer()

        ' On commence par faire disparaitre les joueur confirmés absents de la database
        Jrs = Array.FindAll(Jrs, Function(x As Jr) x IsNot Nothing)

    End Sub

    ''' <summary>
    ''' Ecrit les places des joueurs dans les champs Place
    ''' </summary>
    Public Sub EcrirePlace()
        Dim P As Integer = 0, i As Integer

        For i = 0 To Jrs.GetUpperBound(0)
            If Jrs(i) Is Nothing Then Continue For
            ' Nothing entries are skipped, so places run 1..n without gaps.
            P += 1
            Jrs(i).Place = P
        Next
    End Sub

End Class
