''' <summary>
''' Holds one pairing of two player refs for one round and reads and writes that round's columns in
''' the JOUEUR table through XRecordset. The column names are built from the round with
''' Format(Round, "00"), so round 3 uses Rd03Cl, Rd03Adv and Rd03Res. Apparier checks that both rows
''' are marked "R" for the round and asks the user about rematches and colours, then writes the
''' colour, the opponent and a starting result into both rows. Desapparier undoes a pairing,
''' Permuter swaps the two colours, and EcrireResultat writes BRes and NRes and keeps the NbrSansRes
''' counter up to date. Ref 1 is handled as the exempt and ref 0 as no opponent. Each method cancels
''' pending edits on error and closes its recordsets in Finally.
''' </summary>
<Serializable()> _
Public Class Board
    Implements IDisposable

    Public BRef As Integer                                      'joueur (BRef : Ref des Blancs qui est le top de l'appariement)
    Public NRef As Integer                                      'adversaire (NRef : Ref des Noirs qui est le bottom de l'appariement)
    ''' <summary>
    ''' BRes and NRes are set only by the second constructor; EcrireResultat writes them as they
    ''' stand.
    ''' </summary>
    Friend BRes As General.ResType, NRes As General.ResType     'résultat
    Public Db As DbConnect
    Public Round As Integer
    ''' <summary>
    ''' Changed only by EcrireResultat and never reset in this class, so its starting value must
    ''' come from the caller.
    ''' </summary>
    Public NbrSansRes As Integer                                'membre utilisé uniquement pour l'impression d'affichage

#Region "Gestion base de donnée"
    ''' <summary>
    ''' Releases nothing; the DbConnect given to the constructor is not closed here.
    ''' </summary>
    Friend Sub Dispose() Implements IDisposable.Dispose

    End Sub
#End Region

    ''' <summary>
    ''' Leaves BRes and NRes at their default, so use the other constructor before calling
    ''' EcrireResultat.
    ''' </summary>
    Friend Sub New(ByVal bl As Integer, ByVal nr As Integer, ByVal round As Integer, ByVal db As DbConnect)
        BRef = bl
        NRef = nr
        Me.Round = round
        Me.Db = db
    End Sub
    Friend Sub New(ByVal bl As Integer, ByVal nr As Integer, ByVal round As Integer, ByVal db As DbConnect, ByVal blRes As General.ResType, ByVal nrRes As General.ResType)
        BRef = bl
        NRef = nr
        Me.Round = round
        Me.Db = db
        BRes = blRes
        NRes = nrRes
    End Sub


    ''' <summary>
    ''' Créé un appariement entre deux joueurs et écrit cet appariement dans la BD
    ''' </summary>
    ''' <returns>Retourne True si tout se passe bien</returns>
    Public Function Apparier() As Boolean
        ' Both recordsets are created before the Try so that Catch and Finally can cancel and
        ' close them whichever one got opened.
        Dim BRs As New XRecordset, NRs As New XRecordset            ' RecordSets pour blancs et noirs
        Dim JrB As New Pairings.JoueurApp, JrN As New Pairings.JoueurApp        ' JoueurApp pour blancs et noirs
        Dim couleurs() As String

        Try

            ' A zero ref on either side makes the product zero. The function then leaves without
            ' touching the database and returns the default False, with Finally still running.
            If BRef * NRef = 0 Then Exit Function
            If BRef = NRef Then Throw New Exception("Il est impossible d'apparier un joueur avec lui même")
            ' Only NRef may be the exempt, because the write section below tests NRef = 1 alone.
            If BRef = 1 Then Throw New Exception("Il faut apparier l'exempt avec les noirs")


            ' ***************************
            ' ** Lecture du RecordSet **
            ' ***************************
            BRs.OpenReadWrite("SELECT * FROM JOUEUR WHERE Ref=" & BRef, Db)
            NRs.OpenReadWrite("SELECT * FROM JOUEUR WHERE Ref=" & NRef, Db)

            ' EOF means no JOUEUR row carries that Ref.
            If BRs.EOF Then Throw New Exception("Le numéro des Blancs n'est pas attribué")
            If NRs.EOF Then Throw New Exception("Le numéro des Noirs n'est pas attribué")

            'On teste si les joueurs sont dispos
            If BRs.GetStr("Rd" & Format(Round, "00") & "Cl") <> "R" Then Throw New Exception("Impossible d'apparier " & BRs.GetStr("Nom") & " " & BRs.GetStr("Prenom"))
            ' A player is free for the round only when its colour column holds "R". The exempt
            ' (NRef = 1) skips this test.
            If NRef > 1 And NRs.GetStr("Rd" & Format(Round, "00") & "Cl") <> "R" Then Throw New Exception("Impossible d'apparier " & NRs.GetStr("Nom") & " " & NRs.GetStr("Prenom"))

            ' Lecture des joueurs dans des objets
            JrB.Read(BRs, Round)
            JrN.Read(NRs, Round)

            ' ********************************************
            ' ** Tests pour voir si les joueurs se voient **
            ' ********************************************
            If JrB.CompatibiliteDejaJoue(JrN, Round, False) Then
                ' Each refusal here and below is raised as an exception, which Catch turns into
                ' False before anything is written.
                If MsgBox("Ces joueurs se sont déjà rencontrés " & vbCrLf & "Voulez-vous quand même les apparier ensemble ?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                    Throw New Exception("Les appariements ont été annulés")
                End If
            End If

            ' ********************************************************
            ' ** Tentative d'application des préférences de couleur **
            ' ********************************************************
            ReDim couleurs(1)
            ' couleurs(0) goes to the BRef row and couleurs(1) to the NRef row.
            couleurs(0) = "B"
            couleurs(1) = "N"

            ' Only the in-memory colour JrB.Rd(Round).Cl is read back from this call; the database
            ' is written from couleurs.
            JrB.AttribuerCouleur(JrN, Round, "B")

            'Vérification
            If Round > 1 AndAlso (JrB.Rd(Round).Cl = "N") AndAlso MsgBox("Les couleurs attribuées ne sont pas bonnes" & vbCrLf & "Voulez-vous les inverser ?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                couleurs(0) = "N"
                couleurs(1) = "B" ' on inverse les couleurs => les noirs vont en haut
            End If

            ' Les appariements fonctionnent maintenant
            If (couleurs(0) = "B" And JrB.Pref = Pairings.PrefClType.BlancAbsolu) Or (couleurs(0) = "N" And JrB.Pref = Pairings.PrefClType.NoirAbsolu) Then
                If MsgBox(BRs.GetStr("Nom") & " " & BRs.GetStr("Prenom") & " ne devrait pas avoir cette couleur" & vbCrLf & "Voulez-vous quand même l'apparier ?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                    Throw New Exception("Les appariements ont été annulés")
                End If
            End If
            If (couleurs(1) = "B" And JrN.Pref = Pairings.PrefClType.BlancAbsolu) Or (couleurs(1) = "N" And JrN.Pref = Pairings.PrefClType.NoirAbsolu) Then
                If MsgBox(NRs.GetStr("Nom") & " " & NRs.GetStr("Prenom") & " ne devrait pas avoir cette couleur" & vbCrLf & "Voulez-vous quand même l'apparier ?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                    Throw New Exception("Les appariements ont été annulés")
                End If
            End If


            ' ********************************
            ' ** Ecriture des appariements ***
            ' ********************************
            BRs.SetStr("Rd" & Format(Round, "00") & "Cl", couleurs(0))
            ' Each row stores the other's Ref, which Desapparier, Permuter and EcrireResultat
            ' later check.
            BRs.Fields("Rd" & Format(Round, "00") & "Adv").Value = NRef
            ' Against the exempt, the BRef row starts with result 6 and the exempt row with 4
            ' (exempt and black forfeit in Ronde's codes). An ordinary pairing starts at 0, which
            ' means unknown.
            If NRef = 1 Then
                BRs.SetInt("Rd" & Format(Round, "00") & "Res", 6)
            Else
                BRs.SetInt("Rd" & Format(Round, "00") & "Res", 0)
            End If

            NRs.SetStr("Rd" & Format(Round, "00") & "Cl", couleurs(1))
            NRs.Fields("Rd" & Format(Round, "00") & "Adv").Value = BRef
            If NRef = 1 Then
                NRs.SetInt("Rd" & Format(Round, "00") & "Res", 4)
            Else
                NRs.SetInt("Rd" & Format(Round, "00") & "Res", 0)
            End If

            ' Both updates come last, so any refusal above leaves both rows unchanged.
            BRs.Update()
            NRs.Update()

            Return True

        Catch ex As Exception
            ' State 1 is read as open; the pending edits are dropped before Finally closes the
            ' recordset.
            If BRs.State = 1 Then BRs.CancelUpdate()
            If NRs.State = 1 Then NRs.CancelUpdate()
            Return False
        Finally
            JrB.Dispose()
            JrN.Dispose()
            BRs.CloseIfOpen()
            NRs.CloseIfOpen()
            BRs = Nothing
            NRs = Nothing
        End Try

    End Function


    ''' <summary>
    ''' Reverses Apparier after checking that BRef's row still points at NRef. Unlike Apparier,
    ''' errors are shown to the user in a message box. The result is True unless an exception
    ''' occurs.
    ''' </summary>
    Public Function Desapparier() As Boolean

        Dim Rs As New XRecordset

        Desapparier = True
        Try
            With Rs
                ' Lecture des deux joueurs
                .OpenReadWrite("SELECT * FROM JOUEUR WHERE Ref=" & BRef, Db)
                If .GetInt("Rd" & Format(Round, "00") & "Adv") <> NRef Then Throw New Exception("Incohérence dans les appariements")
                .SetStr("Rd" & Format(Round, "00") & "Cl", "R")
                .SetInt("Rd" & Format(Round, "00") & "Adv", "")
                .SetInt("Rd" & Format(Round, "00") & "Res", "0")
                .SetInt("Board", "")
                .Update()

                ' One recordset is reused for both rows, so it must be closed before it is
                ' reopened on NRef.
                .Close()

                .OpenReadWrite("SELECT * FROM JOUEUR WHERE Ref=" & NRef, Db)
                ' The exempt row gets back "N", the colour Apparier gives it by default, while a
                ' normal player is made free again with "R".
                If NRef = 1 Then
                    .SetStr("Rd" & Format(Round, "00") & "Cl", "N")
                Else
                    .SetStr("Rd" & Format(Round, "00") & "Cl", "R")
                End If
                .SetInt("Rd" & Format(Round, "00") & "Adv", "")
                .SetInt("Rd" & Format(Round, "00") & "Res", "")
                .SetInt("Board", "")
                .Update()
            End With

        Catch ex As Exception
            Desapparier = False
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            If Rs.State = 1 Then Rs.CancelUpdate()
        Finally
            Rs.CloseIfOpen()
            Rs = Nothing
        End Try
    End Function

    ' Permuter la couleur des deux joueurs
    Public Function Permuter() As Boolean
        ' Writes "N" to BRef's row and "B" to NRef's row whatever they held before, so a second
        ' call does not swap them back. BRef and NRef are not exchanged in this object.
        Dim Rs As New XRecordset

        Permuter = True
        Try
            If NRef = 1 Then Throw New Exception("Impossible de permuter l'Exempt")
            With Rs
                ' Lecture des deux joueurs
                .OpenReadWrite("SELECT * FROM JOUEUR WHERE Ref=" & BRef, Db)
                If (.GetInt("Rd" & Format(Round, "00") & "Adv")) <> NRef Then Throw New Exception("Incohérence dans les appariements")
                .SetStr("Rd" & Format(Round, "00") & "Cl", "N")
                .Update()

                .Close()

                .OpenReadWrite("SELECT * FROM JOUEUR WHERE Ref=" & NRef, Db)
                .SetStr("Rd" & Format(Round, "00") & "Cl", "B")
                .Update()
            End With

        Catch ex As Exception
            Permuter = False
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            If Rs.State = 1 Then Rs.CancelUpdate()
        Finally
            Rs.CloseIfOpen()
            Rs = Nothing
        End Try
    End Function


    ''' <summary>
    ''' Ecrit le résultat de la partie dans la base de donnée. Il faut que l'objet "Board" soit initialisé avec un résultat dans BRes et NRes
    ''' </summary>
    Friend Function EcrireResultat() As Boolean
        ' OldRes is read only from BRef's row, before it is overwritten. It drives both the change
        ' warning and the NbrSansRes update.
        Dim Rs As New XRecordset, OldRes As General.ResType

        Try
            With Rs
                .OpenReadWrite("SELECT * FROM JOUEUR WHERE Ref=" & BRef, Db)
                If .EOF Then Throw New Exception("Impossible d'atteindre le joueur")
                OldRes = .GetInt("Rd" & Format(Round, "00") & "Res")

                '**************************************************
                '*** Test pour avertissement (si config autorise) 
                If General.Avertissements Then
                    ' With NRef = 0 a non-None NRes counts as joker points. A No here makes Exit
                    ' Try skip every write, and the function returns the default False.
                    If NRef = 0 And Not NRes = General.ResType.None Then 'Joker
                        If MsgBox("Confirmez-vous l'attribution de points Joker ?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Try
                    End If
                    ' Warns only when a result already stored is replaced by a different, non-None
                    ' one.
                    If Not OldRes = General.ResType.None And Not BRes = General.ResType.None Then
                        If OldRes <> BRes Then
                            If MsgBox("Confirmez-vous la modification du Résultat ?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Try
                        End If
                    End If
                End If

                '***************************************
                '*** Ecriture du résultat du joueur BL
                If NRef = 1 Then Throw New Exception("Impossibe de donner un résultat à l'exempt")
                ' The opponent check is skipped when NRef is 0, since there is then no opponent
                ' row.
                If NRef > 0 AndAlso NRef <> .GetInt("Rd" & Format(Round, "00") & "Adv") Then Throw New Exception("Incohérence dans les adversaires, éssayer de désapparier la ronde...")
                .Fields("Rd" & Format(Round, "00") & "Res").Value = BRes
                .Update()

                .Close()
                '***************************************
                '*** Ecriture du résultat du joueur NR
                If NRef > 0 Then
                    .OpenReadWrite("SELECT * FROM JOUEUR WHERE Ref=" & NRef, Db)
                    If .EOF Then Throw New Exception("Le Joueur n'existe pas")
                    .Fields("Rd" & Format(Round, "00") & "Res").Value = NRes
                    .Update()
                End If
            End With

            ' Each side counts separately. For example, with NbrSansRes = 10, OldRes None, BRes 3
            ' and NRes 1, the counter becomes 8. With OldRes set and both new results None, it
            ' becomes 12.
            If OldRes = General.ResType.None Then
                If BRes <> General.ResType.None Then NbrSansRes -= 1
                If NRes <> General.ResType.None Then NbrSansRes -= 1
            Else
                If BRes = General.ResType.None Then NbrSansRes += 1
                If NRes = General.ResType.None Then NbrSansRes += 1
            End If

            Return True

        Catch ex As Exception
            ' On any failure the pending edit is cancelled and False is returned; a row already
            ' updated stays written.
            If Rs.State = 1 Then Rs.CancelUpdate()
            Return False
        Finally
            Rs.CloseIfOpen()
            Rs = Nothing
        End Try
    End Function


End Class
