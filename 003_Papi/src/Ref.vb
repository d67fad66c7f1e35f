''' <summary>
''' Wraps one row of the JOUEUR table, found by its Ref on a DbConnect, together with the owner kind
''' (base, tournament or festival) that decides which checks and queries apply. Supprimer,
''' EcrireForfait and EcrireReintegration each open that row read-write through an XRecordset and
''' work on the 24 per-round column groups RdNNCl, RdNNAdv and RdNNRes. The derived JoueurComplet
''' loads the player's details when it is constructed, and Coller copies them into another database
''' as a new row. Errors are shown in a message box rather than raised, and the caller sees False or
''' 0 instead.
''' </summary>
<Serializable()> Public Class JoueurRef

  ''' <summary>
  ''' Key of the JOUEUR row, joined directly into every WHERE clause below.
  ''' </summary>
  Friend Ref As Integer
  Friend Db As DbConnect
  ''' <summary>
  ''' Owner kind: Supprimer checks pairings only for Tournoi, and Read picks its query from it.
  ''' </summary>
  Friend Proprietaire As General.ObjPapiType

  Friend Sub New(ByVal Ref As Integer, ByVal Db As DbConnect, ByVal proprietaire As General.ObjPapiType)
    Me.Ref = Ref
    Me.Db = Db
    Me.Proprietaire = Proprietaire
  End Sub


  ''' <summary>
  ''' Returns True only once the row is deleted; a user cancel or any exception leaves False.
  ''' </summary>
  Friend Function Supprimer() As Boolean
    Dim Rd As Integer
    Dim TestJr As New XRecordset

    Try

      Supprimer = False

      With TestJr
        .OpenReadWrite("SELECT * FROM JOUEUR WHERE Ref=" & Ref, Db)
        ' In a tournament every round from 1 to 24 must be "R" or "F" with no positive opponent,
        ' so a round marked "R" with Adv 3 still blocks deletion.
        If Proprietaire = General.ObjPapiType.Tournoi Then
          For Rd = 1 To 24
            If .GetStr("Rd" & Format(Rd, "00") & "Cl") <> "R" And .GetStr("Rd" & Format(Rd, "00") & "Cl") <> "F" Then
              Throw New Exception("Impossible de supprimer un joueur apparié")
            ElseIf .GetInt("Rd" & Format(Rd, "00") & "Adv") > 0 Then
              Throw New Exception("Impossible de supprimer un joueur apparié")
            End If
          Next
        End If
        ' Style 1 shows OK and Cancel, and Cancel leaves the function returning False.
        If MsgBox("Confirmez-vous la suppression de " & .GetStr("Nom") & " " & .GetStr("Prenom"), 1, Nothing) = vbCancel Then Exit Function
        .Delete()
      End With

      Supprimer = True

    Catch ex As Exception
      ' Pending edits are dropped before Finally closes the recordset.
      If TestJr.State = ADODB.ObjectStateEnum.adStateOpen Then TestJr.CancelUpdate()
      MsgBox(ex.Message)

    Finally
      TestJr.CloseIfOpen()
      TestJr = Nothing

    End Try

  End Function


  'ECRITURE **************************************************************************
  Public Function EcrireForfait(ByVal Rde As Integer, ByVal AskAllRondes As Boolean) As Boolean
    Dim Rf As Integer
    Dim Rd As Integer

    Dim TestJr As New XRecordset

    Try

      EcrireForfait = False

      ' Rde 0 means every round: 1 to 24. Any other value touches that round alone, so Rde 5 loops
      ' from 5 to 5.
      Rf = Rde
      If Rde = 0 Then Rde = 1 : Rf = 24
      If AskAllRondes Then
      End If

      With TestJr
        .OpenReadWrite("SELECT * FROM JOUEUR WHERE Ref=" & Ref, Db)
        If .EOF Then Throw New Exception("Le Joueur n'est pas accessible...")
        For Rd = Rde To Rf
          ' Only rounds still "R" become forfeits "F", with the opponent cleared and the result
          ' zeroed. Each changed round is saved by its own Update.
          If .GetStr("Rd" & Format(Rd, "00") & "Cl") = "R" Then
            .SetStr("Rd" & Format(Rd, "00") & "Cl", "F")
            .SetInt("Rd" & Format(Rd, "00") & "Adv", "")
            .SetInt("Rd" & Format(Rd, "00") & "Res", "0")
            .Update()
          End If
        Next
      End With

      EcrireForfait = True

    Catch ex As Exception
      MsgBox(ex.Message, vbInformation)
      If TestJr.State = ADODB.ObjectStateEnum.adStateOpen Then TestJr.CancelUpdate()

    Finally
      TestJr.CloseIfOpen()
      TestJr = Nothing

    End Try

  End Function


  Public Function EcrireReintegration(ByVal Rde As Integer, ByVal AskAllRondes As Boolean) As Boolean
    Dim Rf As Integer
    Dim Rd As Integer

    Dim TestJr As New XRecordset

    Try

      EcrireReintegration = False

      Rf = Rde
      If Rde = 0 Then Rde = 1 : Rf = 24
      If AskAllRondes Then
      End If

      With TestJr
        .OpenReadWrite("SELECT * FROM JOUEUR WHERE Ref=" & Ref, Db)
        If .EOF Then Throw New Exception("Le Joueur n'est pas accessible...")
        For Rd = Rde To Rf
          ' Mirror of EcrireForfait: only "F" rounds go back to "R", with the opponent and result
          ' reset in the same way.
          If .GetStr("Rd" & Format(Rd, "00") & "Cl") = "F" Then
            .SetStr("Rd" & Format(Rd, "00") & "Cl", "R")
            .SetInt("Rd" & Format(Rd, "00") & "Adv", "")
            .SetInt("Rd" & Format(Rd, "00") & "Res", 0)
            .Update()
          End If
        Next
      End With

      EcrireReintegration = True

    Catch ex As Exception
      MsgBox(ex.Message, vbInformation)
      If TestJr.State = ADODB.ObjectStateEnum.adStateOpen Then TestJr.CancelUpdate()

    Finally
      TestJr.CloseIfOpen()
      TestJr = Nothing

    End Try

  End Function


  ''' <summary>
  ''' Leaves Ref at 0 and Db unset, so the data methods need those fields set before use.
  ''' </summary>
  Public Sub New()
  End Sub

End Class


''' <summary>
''' Adds the player's descriptive fields, which are filled by Read from the database and written out
''' by Coller.
''' </summary>
Public Class JoueurComplet
  Inherits JoueurRef

  'proprietes à lecture seule
  Public RefNORLAREL As Integer
  Public NrNORLAREL As String
  Public Nom As String
  Public Prenom As String
  Public Elo As Integer
  Public Rapide As Integer
  Public Federation As String
  Public Sexe As String
  Public NeLe As String
  Public Cat As String
  Public ClubRef As Integer
  Public Fide As String
  Public FideCode As String
  Public FideTitre As String
  Public AffType As String
  Public Actif As String

  Public ClubNom As String
  Public Ligue As String

  Public Adresse As String
  Public CP As String
  Public Tel As String
  Public EMail As String
  Public InscriptionDu As String
  Public InscriptionRegle As String



  ''' <summary>
  ''' The row is read at once. If that fails, a message is shown and the fields stay empty, so a
  ''' later Coller returns 0 because Nom is "".
  ''' </summary>
  Friend Sub New(ByVal Ref As Integer, ByVal db As DbConnect, ByVal proprietaire As General.ObjPapiType)
    MyBase.New(Ref, db, proprietaire)

    Read()

  End Sub

  Friend Function Read() As Boolean
    Dim TestJr As New XRecordset
    Dim sSQL As String

    Try
      Read = True

      Select Case Proprietaire
        Case General.ObjPapiType.Base
          ' In the rating base the player's own Ref is read as RefNORLAREL, and the club name and
          ' league come from CLUB.
          sSQL = "SELECT JOUEUR.Ref AS RefNORLAREL, JOUEUR.NrNORLAREL, JOUEUR.Nom, JOUEUR.Prenom, JOUEUR.Elo, JOUEUR.Rapide, JOUEUR.Federation, JOUEUR.Sexe, JOUEUR.NeLe, JOUEUR.Cat, " &
          "JOUEUR.ClubRef, JOUEUR.Fide, JOUEUR.FideCode, JOUEUR.FideTitre, JOUEUR.AffType, JOUEUR.Actif, CLUB.Nom AS Club, CLUB.Ligue FROM JOUEUR LEFT JOIN CLUB ON JOUEUR.ClubRef=CLUB.Ref WHERE JOUEUR.Ref = " & Ref
          ' For ACE databases the league is taken from JOUEUR instead of CLUB; the club name still
          ' comes from the join.
          If Region.CurrentRegion.DbFormat = Region.DbType.ACE Then
            sSQL = "SELECT JOUEUR.Ref AS RefNORLAREL, JOUEUR.NrNORLAREL, JOUEUR.Nom, JOUEUR.Prenom, JOUEUR.Elo, JOUEUR.Rapide, JOUEUR.Federation, JOUEUR.Sexe, JOUEUR.NeLe, JOUEUR.Cat, " &
            "JOUEUR.ClubRef, JOUEUR.Fide, JOUEUR.FideCode, JOUEUR.FideTitre, JOUEUR.AffType, JOUEUR.Actif, CLUB.Nom AS Club, JOUEUR.Ligue FROM JOUEUR LEFT JOIN CLUB ON JOUEUR.ClubRef=CLUB.Ref WHERE JOUEUR.Ref = " & Ref
          End If
        Case General.ObjPapiType.Tournoi, General.ObjPapiType.Festival
          ' Tournament and festival rows already hold RefNORLAREL, Club and Ligue as their own
          ' columns, as written by Coller.
          sSQL = "SELECT * FROM JOUEUR WHERE JOUEUR.Ref = " & Ref
      End Select

      With TestJr
        .OpenReadOnly(sSQL, Db)

        If .EOF Then Throw New Exception("Le Joueur n'est plus accessible")


        RefNORLAREL = .GetInt("RefNORLAREL")
        NrNORLAREL = .GetStr("NrNORLAREL")
        Nom = .GetStr("Nom")
        Prenom = .GetStr("Prenom")
        Elo = .GetInt("Elo")
        Rapide = .GetInt("Rapide")
        ' A missing rapid rating falls back to Elo: Elo 1850 with Rapide 0 gives 1850.
        If Rapide = 0 Then Rapide = Elo
        Federation = .GetStr("Federation")
        Sexe = .GetStr("Sexe")
        NeLe = .GetDate("NeLe")
        Cat = .GetStr("Cat")
        ' A four-character category is cut to its first three, so "ABCD" becomes "ABC".
        If Len(Cat) = 4 Then Cat = Left(Cat, 3)
        ClubRef = .GetInt("ClubRef")
        Fide = .GetStr("Fide")
        FideCode = .GetStr("FideCode")
        FideTitre = .GetStr("FideTitre").Trim
        AffType = .GetStr("AffType").Trim
        If Proprietaire = General.ObjPapiType.Base Then
          Actif = .GetStr("Actif")
          ' In the base, a player whose Actif differs from the current General.SysSaison gets
          ' AffType "N".
          If Actif <> General.SysSaison Then AffType = "N"
        End If

        ClubNom = .GetStr("Club")
        Ligue = .GetStr("Ligue")

        ' A successful read shows the player's name and icon on the main form's copy panel; the
        ' Catch below clears both.
        General.MyPrincipal.PanelJoueurCopie.Icon = General.MyPrincipal.PanelJrCopieIcon.Icon
        General.MyPrincipal.PanelJoueurCopie.Text = Nom & " " & Prenom

      End With

      Exit Function

    Catch ex As Exception
      MsgBox(ex.Message, vbInformation)
      General.MyPrincipal.PanelJoueurCopie.Icon = Nothing
      General.MyPrincipal.PanelJoueurCopie.Text = ""

    Finally
      TestJr.CloseIfOpen()
    End Try

  End Function


  ''' <summary>
  ''' Returns the Ref of the new row in DbDestination, or 0 when Nom is empty or any step fails.
  ''' </summary>
  Friend Function Coller(ByVal ObjDestination As General.ObjPapiType, ByVal DbDestination As DbConnect, ByVal TournoiGenre As String, ByVal Round As Integer) As Integer
    Dim RdCl As Integer

    Dim TestJr As New XRecordset

    Try
      Coller = 0
      If Nom = "" Then Exit Function

      With TestJr
        ' The Ref = 0 filter is used only to get a writable recordset on JOUEUR for AddNew.
        .OpenReadWrite("SELECT * FROM JOUEUR WHERE Ref = 0", DbDestination)


        .AddNew()
        .SetInt("RefNORLAREL", RefNORLAREL)
        .SetStr("NrNORLAREL", NrNORLAREL)
        .SetStr("Nom", Nom)
        .SetStr("Prenom", Prenom)
        .SetStr("Federation", Federation)
        .SetStr("Sexe", Sexe)
        .SetDate("NeLe", NeLe)
        .SetStr("Cat", Cat)
        .SetStr("Fide", Fide)
        .SetInt("Elo", Elo)
        .SetInt("Rapide", Rapide)
        .SetStr("FideCode", FideCode)
        .SetStr("FideTitre", FideTitre)
        .SetStr("AffType", AffType)

        .SetStr("Club", ClubNom)
        .SetStr("Ligue", Ligue)

        .SetStr("Adresse", Adresse)
        .SetStr("CP", CP)
        .SetStr("Tel", Tel)
        .SetInt("InscriptionDu", InscriptionDu)

        ' A tournament destination starts with 24 "X" in Flotteur and every round "R" with no
        ' opponent and result 0. Rounds before Round are then marked forfeit, so Round 4 makes
        ' rounds 1 to 3 "F" and leaves rounds 4 to 24 as "R".
        If ObjDestination = General.ObjPapiType.Tournoi Then
          .SetStr("Flotteur", StrDup(24, "X"))
          For RdCl = 1 To 24
            .SetStr("Rd" & Format(RdCl, "00") & "Cl", "R")
            .SetInt("Rd" & Format(RdCl, "00") & "Adv", "")
            .SetInt("Rd" & Format(RdCl, "00") & "Res", 0)
          Next
          For RdCl = 1 To Round - 1
            .SetStr("Rd" & Format(RdCl, "00") & "Cl", "F")
          Next
        End If

        ' In every destination the Nr is cleared and both point totals start at zero.
        .SetInt("Nr", "")
        .SetInt("PtA", 0)
        .SetInt("Pts", 0)

        .Update()

        ' The new row's Ref is read back from the recordset after Update.
        Coller = .GetInt("Ref")

      End With

    Catch ex As Exception
      If TestJr.State = ADODB.ObjectStateEnum.adStateOpen Then TestJr.CancelUpdate()
      MsgBox(ex.Message, vbInformation)

    Finally
      TestJr.CloseIfOpen()
      TestJr = Nothing

    End Try

  End Function


  ''' <summary>
  ''' Unlike the other constructor, this one skips Read and leaves every field at its default.
  ''' </summary>
  Public Sub New()
  End Sub

End Class
