''' <summary>
''' Groups players into teams and scores each team. Equipes.LireFromJrs reads each player's team
''' name through reflection from the Jr field named at construction and starts a new team whenever
''' that name changes from the previous filled entry, storing a clone of each player in the current
''' team. CalculerClassement then calls EquipeClass.CalculerPts on every team with the shared
''' method, minimum player count and place limit, and CompareByPts orders teams by the resulting
''' Pts. Because grouping follows consecutive runs, a team's players must be adjacent in the input
''' or the team is created more than once.
''' </summary>
Module Equipe
    Public Class EquipeClass
        Public Nom As String
        Public Jrs() As Jr
        Public Pts As Single = 0

        ReadOnly Property NbrJrs() As Integer
            Get
                If Jrs IsNot Nothing Then
                    Return (Jrs.GetUpperBound(0))
                Else
                    Return (0)
                End If
            End Get
        End Property

        Sub New(ByVal nom As String)
            Me.Nom = nom
        End Sub

        ''' <summary>
        ''' Adds onto the current Pts instead of resetting it, so each team is scored once after
        ''' creation. A Methode string matching no case leaves Pts unchanged. For the first three
        ''' methods, a team with fewer than NbrMini players gets -1.
        ''' </summary>
        Public Sub CalculerPts(ByVal Methode As String, ByVal NbrMini As Integer, ByVal PlaceMaxi As Integer)
            Dim i As Integer
            Select Case Methode
                Case "Somme des Points"
                    ' Sorts members by points, highest first, then sums the best NbrMini and
                    ' halves the total: points 6, 4, 2 with NbrMini 2 give (6+4)/2 = 5.
                    Array.Sort(Jrs, Jr.CompareParField("Pts", "", General.TriSensType.Decroissant))
                    For i = 0 To NbrMini - 1
                        If i <= Jrs.GetUpperBound(0) Then
                            Pts += Jrs(i).Pts
                        End If
                    Next
                    Pts = Pts / 2
                    ' With 2 players and NbrMini 3, UBound is 1, which is less than 2, so the team
                    ' is marked -1.
                    If UBound(Jrs) < NbrMini - 1 Then
                        Pts = -1
                    End If

                Case "Moyenne des Points"

                    For i = 0 To Jrs.GetUpperBound(0)
                        Pts += Jrs(i).Pts
                    Next
                    ' Averages over all members and halves the result: points 6, 4, 2 give
                    ' 12/(2*3) = 2.
                    Pts = Pts / (2 * (Jrs.GetUpperBound(0) + 1))
                    If Jrs.GetUpperBound(0) < NbrMini - 1 Then
                        Pts = -1
                    End If

                Case "A la Place"
                    ' Sorts by place, smallest first, and sums the NbrMini best places: places 1,
                    ' 5, 9 with NbrMini 2 give 6.
                    Array.Sort(Jrs, Jr.CompareParField("Place", "", General.TriSensType.Croissant))

                    For i = 0 To NbrMini - 1
                        If i <= Jrs.GetUpperBound(0) Then
                            Pts += Jrs(i).Place
                        End If
                    Next
                    If Jrs.GetUpperBound(0) < NbrMini - 1 Then
                        Pts = -1
                    End If

                Case "Dans les x Premiers"
                    ' Each member placed within PlaceMaxi scores PlaceMaxi - Place + 1, so with
                    ' PlaceMaxi 10 first place is worth 10, tenth place 1 and eleventh place
                    ' nothing. No minimum player count applies here.
                    For i = 0 To Jrs.GetUpperBound(0)
                        If Jrs(i).Place <= PlaceMaxi Then
                            Pts += PlaceMaxi - Jrs(i).Place + 1
                        End If
                    Next
            End Select
        End Sub
        Friend Shared Function CompareParPts(ByVal sens As General.TriSensType) As System.Collections.IComparer
            Return New CompareByPts(sens)
        End Function
        Public Class CompareByPts
            Implements System.Collections.IComparer

            Private Sens As General.TriSensType

            Public Sub New(ByVal sens As General.TriSensType)
                Me.Sens = sens
            End Sub

            Public Function Compare(ByVal o1 As Object, ByVal o2 As Object) As Integer Implements System.Collections.IComparer.Compare
                ' Nothing entries compare as larger than any team, so under a positive Sens they
                ' sort after all teams.
                If o1 Is Nothing And o2 Is Nothing Then Return (0)
                If o1 Is Nothing Then Return (1)
                If o2 Is Nothing Then Return (-1)
                Dim e1 As EquipeClass = CType(o1, EquipeClass)
                Dim e2 As EquipeClass = CType(o2, EquipeClass)

                ' The sign of the points difference is multiplied by Sens, so the numeric value of
                ' the TriSensType member sets the sort direction.
                If e1.Pts > e2.Pts Then Return (1 * Sens)
                If e1.Pts < e2.Pts Then Return (-1 * Sens)
                Return (0)
            End Function

            Public Sub New()
            End Sub
        End Class
    End Class

    Public Class Equipes
        Private Db As DbConnect
        Private FieldEquipeNom As String
        Private ClassElo As String
        Public Ek() As EquipeClass
        Public Methode As String
        Public NbrMini As Integer
        Public PlaceMaxi As Integer

        Sub New(ByRef db As DbConnect, ByVal fieldEquipeNom As String, ByVal classElo As String, ByVal methode As String, _
                ByVal nbrMini As Integer, ByVal placeMaxi As Integer)
            Me.Db = db
            Me.FieldEquipeNom = fieldEquipeNom
            Me.ClassElo = classElo
            Me.Methode = methode
            Me.NbrMini = nbrMini
            Me.PlaceMaxi = placeMaxi
        End Sub

        ''' <summary>
        ''' Filled entries whose team field is empty are skipped. Names A, A, B, A in that order
        ''' give three teams: A with 2 players, B with 1 and A again with 1. A FieldEquipeNom that
        ''' names no Jr field leaves f as Nothing, and the first GetValue call then throws.
        ''' </summary>
        Function LireFromJrs(ByVal Jrs() As Jr) As Boolean
            Dim i As Integer
            Dim EquipeEnCours As String = ""
            Dim Jr As Jr
            Dim f As Reflection.FieldInfo = New Jr().GetType().GetField(Me.FieldEquipeNom)

            For i = 0 To UBound(Jrs)
                If Jrs(i) IsNot Nothing Then
                    If f.GetValue(Jrs(i)) <> "" Then
                        If f.GetValue(Jrs(i)) <> EquipeEnCours Then
                            If Me.Ek Is Nothing Then
                                ReDim Ek(0)
                            Else
                                ' Teams and their player arrays grow by one slot for each
                                ' addition, and new entries always go into the last team.
                                ReDim Preserve Ek(Ek.GetUpperBound(0) + 1)
                            End If
                            Me.Ek(Ek.GetUpperBound(0)) = New EquipeClass(f.GetValue(Jrs(i)))
                            EquipeEnCours = f.GetValue(Jrs(i))
                        End If
                        If Me.Ek(Ek.GetUpperBound(0)).Jrs Is Nothing Then
                            ReDim Me.Ek(Ek.GetUpperBound(0)).Jrs(0)
                        Else
                            ReDim Preserve Me.Ek(Ek.GetUpperBound(0)).Jrs(Ek(Ek.GetUpperBound(0)).Jrs.GetUpperBound(0) + 1)
                        End If
                        Jr = New Jr
                        Jr = CType(Jrs(i).clone(), Jr)
                        Me.Ek(Ek.GetUpperBound(0)).Jrs(Ek(Ek.GetUpperBound(0)).Jrs.GetUpperBound(0)) = Jr
                    End If
                End If
            Next

        End Function
        ''' <summary>
        ''' Needs at least one team from LireFromJrs; with Ek still Nothing, UBound throws.
        ''' </summary>
        Function CalculerClassement()
            Dim i As Integer
            For i = 0 To UBound(Ek)
                Me.Ek(i).CalculerPts(Me.Methode, Me.NbrMini, Me.PlaceMaxi)
            Next
        End Function

    End Class
End Module
