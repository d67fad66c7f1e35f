Module Berger
    ' Renvoit le numéro de Board à jouer entre les Joueurs Nr et Nr Board
    Function FindNrBoard(ByVal Nbr As Integer, ByVal Nr As Integer, ByVal Rde As Integer) As Integer
        Dim I, J, K, L, Res As Integer

        If Nbr Mod 2 = 1 Then Nbr = Nbr + 1

        If Nr = Nbr Then
            K = 1
            If Rde Mod 2 = 0 Then
                I = 1
            Else
                I = -1
            End If
        Else
            J = (Nbr - Nr) * 2 Mod (Nbr - 1)
            L = (J + Rde - 1) Mod (Nbr - 1)
            K = (((-1) ^ (L + 1)) * (Nbr - 1 - (2 * L)) + Nbr + 3) / 4
            I = 1
            If K = 1 And Nr - 1 >= Nbr / 2 Then I = -1
            If K > 1 And L Mod 2 = 0 Then I = -1
        End If

        Res = K * I

        FindNrBoard = Res
    End Function

    Function Pairing(ByVal Db As DbConnect, ByVal NbrJr As Integer, ByVal NbrRd As Integer) As Boolean

        Dim Res As Boolean
        Dim Rs As XRecordset
        Dim Num As String
        Dim TempN(24) As Integer
        Dim TempS(24) As Integer
        Dim I, J, K, Tot As Integer
        Dim Cmd As ADODB.Command

        Rs = New XRecordset
        Cmd = New ADODB.Command
        I = 1
        Try
            Tot = NbrJr
            If NbrJr Mod 2 = 0 Then Tot = Tot - 1
            If CInt(NbrRd / Tot) <> NbrRd / Tot _
               Then Throw New Exception("Le nombre de Joueurs ne correspond pas au nombre de rondes...")
            If NbrJr Mod 2 = 1 Then
                Rs.OpenReadWrite("SELECT * FROM JOUEUR", Db)
            Else
                Rs.OpenReadWrite("SELECT * FROM JOUEUR WHERE Ref > 1", Db)
            End If
            ' Saisie des numéros Berger
            While Not Rs.EOF
                Res = True
                While Res
                    Res = False
                    If Rs.GetInt("Ref") = 1 Then
                        If NbrJr Mod 2 = 1 Then Num = NbrJr + 1
                    Else
                        Num = InputBox("Numéro Berger de " & Rs.GetStr("Prenom") & " " & _
                            Rs.GetStr("Nom"), "Saisie des numéros Berger")
                        If Num = "" Then Throw New Exception("")
                        If CInt(Num) > NbrJr Or CInt(Num) < 1 Then
                            Res = True
                            MsgBox("Numéro Berger incorrect")
                        Else
                            For J = 1 To I
                                If TempN(J) = CInt(Num) Then
                                    Res = True
                                    MsgBox("Numéro Berger déjà attribué")
                                End If
                            Next J
                        End If
                    End If
                End While
                TempN(I) = CInt(Num)
                I = I + 1
                Rs.MoveNext()
            End While

            Rs.MoveFirst()
            I = 1

            ' Affectation des Nr
            Cmd.ActiveConnection = Db
            Cmd.CommandText = "UPDATE JOUEUR SET JOUEUR.Nr = Null"
            Cmd.Execute()
            While Not Rs.EOF
                Rs.SetInt("Nr", CStr(TempN(I)))
                Rs.Update()
                Rs.MoveNext()
                I = I + 1
            End While

            For J = 0 To (NbrRd / Tot) - 1
                For K = 1 To Tot

                    ' Board et couleur de chaque joueur
                    Rs.MoveFirst()
                    While Not Rs.EOF
                        I = FindNrBoard(NbrJr, Rs.GetInt("Nr"), K)
                        Rs.SetInt("Board", CStr(System.Math.Abs(I)))
                        If (I > 0 And J Mod 2 = 0) Or (I < 0 And J Mod 2 = 1) Then
                            Rs.SetStr("Rd" & Format(J * Tot + K, "00") & "Cl", "B")
                            TempN(System.Math.Abs(I)) = Rs.GetInt("Ref")
                        Else
                            Rs.SetStr("Rd" & Format(J * Tot + K, "00") & "Cl", "N")
                            TempS(System.Math.Abs(I)) = Rs.GetInt("Ref")
                        End If
                        Rs.Update()
                        Rs.MoveNext()
                    End While

                    Rs.MoveFirst()
                    While Not Rs.EOF
                        If Rs.GetStr("Rd" & Format(J * Tot + K, "00") & "Cl") = "B" Then
                            Rs.SetInt("Rd" & Format(J * Tot + K, "00") & "Adv", CStr(TempS(Rs.GetInt("Board"))))
                            If TempS(Rs.GetInt("Board")) = 1 Then
                                Rs.SetInt("Rd" & Format(J * Tot + K, "00") & "Res", CStr(6))
                            End If
                        Else
                            Rs.SetInt("Rd" & Format(J * Tot + K, "00") & "Adv", CStr(TempN(Rs.GetInt("Board"))))
                            If TempN(Rs.GetInt("Board")) = 1 Then
                                Rs.SetStr("Rd" & Format(J * Tot + K, "00") & "Res", CStr(6))
                            End If
                        End If
                        Rs.Update()
                        Rs.MoveNext()
                    End While
                Next K
            Next J

            Pairing = True

        Catch e As Exception
            Pairing = False
            If Rs.State = 1 Then Rs.CancelUpdate()
        Finally
            Rs.CloseIfOpen()
        End Try

    End Function


    Public Class BergerPairing

        Friend S1() As Object
        Friend S2() As Object
        Friend RoundNr As Integer

        ' S1 contient la première moitié de la table, S2 la seconde (en ordre inverse)
        ' Le controle de validité est à la charge de l'utilisateur pour garder la rapidité

        Public Sub New()
        End Sub

        Public Sub New(ByVal Tb() As Object)
            Dim I, J As Integer
            Dim NrTab As Object

            NrTab = UBound(Tb) + 1

            If NrTab Mod 2 = 1 Then ' if the current table has an odd number of elements
                NrTab = NrTab + 1
                ReDim Preserve Tb(UBound(Tb) + 1)

                For I = UBound(Tb) - 1 To 0 Step -1 ' shifting existing elements just right
                    Tb(I + 1) = Tb(I)
                Next I

                Tb(0) = Nothing ' mandatory: adding empty value to the first element

            End If

            ReDim Me.S1(NrTab / 2 - 1)
            ReDim Me.S2(NrTab / 2 - 1)

            J = 0

            For I = 0 To NrTab / 2 - 1 ' Initiating 1st subtable
                Me.S1(I) = Tb(J)
                J = J + 1 ' keep on pointing to the next element of the table
            Next I

            For I = NrTab / 2 - 1 To 0 Step -1 ' Initiating 2nd subtable in reverse order
                Me.S2(I) = Tb(J)
                J = J + 1 ' keep on pointing to the next element of the table
            Next I

            Me.RoundNr = 1 ' initiating round #1

        End Sub


        Friend Function clone() As BergerPairing
            Dim bpClone As New BergerPairing
            bpClone.S1 = CType(Me.S1.Clone(), Object())
            bpClone.S2 = CType(Me.S2.Clone(), Object())
            bpClone.RoundNr = Me.RoundNr
            Return bpClone
        End Function


        Public Sub NextRound()
            ' Let's determine the next round from a copy of
            ' this very object before updating its properties

            Dim i As Integer

            RoundNr = RoundNr + 1

            Dim BergerPairingClone As BergerPairing

            BergerPairingClone = Me.clone()

            If RoundNr Mod 2 = 0 Then ' even rounds

                Me.S2(0) = BergerPairingClone.S1(0)

                For i = 1 To UBound(BergerPairingClone.S1)
                    Me.S2(UBound(Me.S2) - i + 1) = BergerPairingClone.S1(i)
                Next i

                For i = 0 To UBound(BergerPairingClone.S2)
                    Me.S1(UBound(Me.S1) - i) = BergerPairingClone.S2(i)
                Next i

            Else ' odd rounds
                Me.S1(0) = BergerPairingClone.S2(0)
                Me.S2(0) = BergerPairingClone.S2(UBound(BergerPairingClone.S2))
                Me.S1(UBound(Me.S1)) = BergerPairingClone.S1(0)

                For i = 1 To UBound(BergerPairingClone.S1)
                    Me.S2(UBound(Me.S2) - i + 1) = BergerPairingClone.S1(i)
                Next i

                For i = 1 To UBound(BergerPairingClone.S2) - 1
                    Me.S1(UBound(Me.S1) - i) = BergerPairingClone.S2(i)
                Next i

            End If ' RoundNr Mod 2 = 0

        End Sub

    End Class


End Module
