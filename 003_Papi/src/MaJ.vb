' Keeps player rows in step across three stores: the current database, the reference base
' dbNORLAREL, and a tournament file opened as Access at a given path. ControleRef links local
' JOUEUR rows to reference rows and then refreshes the linked rows from the reference.
' Festival2Tournois pushes the players of one festival tournament into the tournament file.
' Tournois2Festival computes that file's standings and writes each player, with points and place,
' back to the festival table. ControleRef, Festival2Tournois and Tournois2Festival each match
' players on RefNORLAREL, widen a status bar panel to a share of 100 as rows are processed, and
' return False after showing the exception message.
Imports ADODB

Module MaJ
    ''' <summary>
    ''' Checks this database's players against the reference base dbNORLAREL in three passes: link by
    ''' NrNORLAREL, link by FideCode, then refresh every linked player. Returns False and shows the error
    ''' message if any step throws. When Progress is Nothing, no counts are run and no bar is drawn.
    ''' </summary>
    Public Function ControleRef(ByRef Db As DbConnect, ByRef Progress As StatusBar, ByRef PanelNr As Integer) As Boolean
        Dim rst As New XRecordset
        Dim rstNORLAREL As New XRecordset
        Dim rstTmp As New XRecordset
        Dim IsRef As Boolean
        Dim Sql, L As String
        Dim NbrRec As Integer
        Dim Screen As Integer

        Try
            ' Every column read from rstNORLAREL below must be in this list, because all three lookups
            ' select only these columns.
            L = "Ref, AffType, NrNORLAREL, Nom, Prenom, Elo, Rapide, Federation, Actif, ClubRef, FideTitre, FideCode, Fide, Cat, NeLe"


            ' Screen counts the rows processed in the current pass. The bar width is 100 * Screen
            ' / (NbrRec + 1), and both counters are reset before each pass.
            Screen = 0
            If Not Progress Is Nothing Then
                ' The count only scales the bar. The pass itself reopens the same filter
                ' read-write.
                rst.OpenReadOnly("SELECT Count(*) AS Nbr FROM JOUEUR WHERE RefNORLAREL Is Null AND NrNORLAREL Is Not Null", Db)
                NbrRec = rst.GetInt("Nbr")
                Progress.Panels(PanelNr).MinWidth = Screen
                Progress.Refresh()
                rst.CloseIfOpen()
            End If

            rst.OpenReadWrite("SELECT * FROM JOUEUR WHERE RefNORLAREL Is Null AND NrNORLAREL Is Not Null", Db)
            Do While Not rst.EOF
                ' Numbers shorter than six characters are reformatted and saved before the lookup,
                ' so the lookup uses the formatted value.
                If Len(rst.GetStr("NrNORLAREL")) < 6 Then
                    rst.SetStr("NrNORLAREL", BasConvert.FormaterNrNORLAREL(rst.GetStr("NrNORLAREL")))
                    rst.Update()
                End If
                ' Single quotes are doubled so that a number containing one stays inside the SQL
                ' literal. Only whether a reference row exists matters for IsRef, and the first
                ' row returned supplies Ref and the names.
                rstNORLAREL.OpenReadOnly("SELECT " & L & " FROM JOUEUR WHERE NrNORLAREL='" & Replace(rst.GetStr("NrNORLAREL"), "'", "''") & "'", dbNORLAREL)
                IsRef = Not rstNORLAREL.EOF
                If Not IsRef Then
                    If MsgBox("Le Code NORLAREL de " & rst.GetStr("Nom") & " " &
                    rst.GetStr("Prenom") & " n'existe pas" & ControlChars.CrLf &
                    "voulez-vous supprimer le code ?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        ' Only NrNORLAREL is cleared. RefNORLAREL stays null, so the row can still
                        ' be linked by FideCode in the next pass.
                        rst.Fields("NrNORLAREL").Value = Nothing
                        rst.Update()
                    End If
                Else
                    ' Both Nom and Prenom must be equal for a silent link. And evaluates both
                    ' comparisons, and any difference sends the choice to the user.
                    If rst.GetStr("Nom") = rstNORLAREL.GetStr("Nom") And rst.GetStr("Prenom") = rstNORLAREL.GetStr("Prenom") Then
                        ' Once RefNORLAREL is set, the row leaves the FideCode pass below and is
                        ' included in the refresh pass, which is opened after these updates.
                        rst.SetInt("RefNORLAREL", rstNORLAREL.GetInt("Ref"))
                        rst.Update()
                    Else
                        If MsgBox("Le code NORLAREL de " & rst.GetStr("Nom") & " " & rst.GetStr("Prenom") & " appartient à " &
                        rstNORLAREL.GetStr("Nom") & " " & rstNORLAREL.GetStr("Prenom") & ControlChars.CrLf &
                        "Mettre à jour avec le nom de la base ?", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                            ' On Ok, the local names take the reference spelling. On Cancel, the
                            ' row stays unlinked and remains eligible for the FideCode pass.
                            rst.SetInt("RefNORLAREL", rstNORLAREL.GetInt("Ref"))
                            rst.SetStr("Nom", rstNORLAREL.GetStr("Nom"))
                            rst.SetStr("Prenom", rstNORLAREL.GetStr("Prenom"))
                            rst.Update()
                        End If
                    End If
                End If
                ' rstNORLAREL is reused for every row, so it has to be closed before the next
                ' OpenReadOnly.
                rstNORLAREL.Close()

                rst.MoveNext()
                If Not Progress Is Nothing Then
                    Screen = Screen + 1
                    ' "/" yields a fractional value that is rounded into MinWidth. With NbrRec = 4
                    ' the panel goes to 20, 40, 60 and 80. The + 1 keeps the divisor above zero
                    ' when the count is 0, and it stops the bar short of 100.
                    Progress.Panels(PanelNr).MinWidth = 100 * Screen / (NbrRec + 1)
                    Progress.Refresh()
                End If
            Loop
            rst.Close()

            If Not Progress Is Nothing Then
                ' The count is taken after the first pass, so rows that pass linked are not
                ' counted.
                rst.Open("SELECT Count(*) AS Nbr FROM JOUEUR WHERE RefNORLAREL Is Null AND FideCode Is Not Null", Db)
                NbrRec = rst.GetInt("Nbr")
                Screen = 0
                Progress.Panels(PanelNr).MinWidth = Screen
                Progress.Refresh()
                rst.CloseIfOpen()
            End If

            ' Rows linked by NrNORLAREL in the first pass already have RefNORLAREL set, so they are not
            ' checked again here.
            rst.OpenReadWrite("SELECT * FROM JOUEUR WHERE RefNORLAREL Is Null AND FideCode Is Not Null", Db)
            Do While Not rst.EOF
                ' FideCode uses the same formatter as NrNORLAREL, but here the length threshold is 8.
                If Len(rst.GetStr("FideCode")) < 8 Then
                    ' As in the first pass, the reformatted code is saved before the lookup that
                    ' uses it.
                    rst.SetStr("FideCode", BasConvert.FormaterNrNORLAREL(rst.GetStr("FideCode")))
                    rst.Update()
                End If
                rstNORLAREL.OpenReadOnly("SELECT " & L & " FROM JOUEUR WHERE FideCode='" & Replace(rst.GetStr("FideCode"), "'", "''") & "'", dbNORLAREL)
                IsRef = Not rstNORLAREL.EOF
                If Not IsRef Then
                    If MsgBox("Le Code Fide de " & rst.GetStr("Nom") & " " &
                    rst.GetStr("Prenom") & " n'existe pas" & ControlChars.CrLf &
                    "voulez-vous supprimer le code ?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        ' A row whose FideCode is cleared here stays unlinked, since the last pass
                        ' only selects rows whose RefNORLAREL is set.
                        rst.Fields("FideCode").Value = Nothing
                        rst.Update()
                    End If
                Else
                    If rst.GetStr("Nom") = rstNORLAREL.GetStr("Nom") And rst.GetStr("Prenom") = rstNORLAREL.GetStr("Prenom") Then
                        rst.SetInt("RefNORLAREL", rstNORLAREL.GetInt("Ref"))
                        rst.Update()
                    Else
                        If MsgBox("Le code Fide de " & rst.GetStr("Nom") & " " & rst.GetStr("Prenom") & " appartient à " &
                        rstNORLAREL.GetStr("Nom") & " " & rstNORLAREL.GetStr("Prenom") & ControlChars.CrLf &
                        "Mettre à jour avec le nom de la base ?", vbYesNo) = vbYes Then
                            rst.SetInt("RefNORLAREL", rstNORLAREL.GetInt("Ref"))
                            rst.SetStr("Nom", rstNORLAREL.GetStr("Nom"))
                            rst.SetStr("Prenom", rstNORLAREL.GetStr("Prenom"))
                            rst.Update()
                        End If
                    End If
                End If
                rstNORLAREL.CloseIfOpen()

                rst.MoveNext()
                If Not Progress Is Nothing Then
                    Screen = Screen + 1
                    Progress.Panels(PanelNr).MinWidth = 100 * Screen / (NbrRec + 1)
                    Progress.Refresh()
                End If
            Loop

            rst.CloseIfOpen()
            If Not Progress Is Nothing Then
                ' This count is taken after both linking passes, so it includes every row they
                ' linked.
                rst.OpenReadOnly("SELECT Count(*) AS Nbr FROM JOUEUR WHERE RefNORLAREL Is Not Null", Db)
                NbrRec = rst.GetInt("Nbr")
                Screen = 0
                Progress.Panels(PanelNr).MinWidth = Screen
                Progress.Refresh()
                rst.CloseIfOpen()
            End If

            rst.OpenReadWrite("SELECT * FROM JOUEUR WHERE RefNORLAREL Is Not Null", Db)
            Do While Not rst.EOF
                ' The lookup uses the reference key Ref, which is the value the earlier passes
                ' stored in RefNORLAREL.
                rstNORLAREL.OpenReadWrite("SELECT " & L & " FROM JOUEUR WHERE Ref=" & rst.GetInt("RefNORLAREL"), dbNORLAREL)
                If Not rstNORLAREL.EOF Then
                    ' If either name differs, the user is asked. Yes copies the reference names
                    ' and No clears RefNORLAREL. The field copy below runs after either answer,
                    ' and all changes are saved together by the Update further down.
                    If Not (rst.GetStr("Nom") = rstNORLAREL.GetStr("Nom")) Or Not (rst.GetStr("Prenom") = rstNORLAREL.GetStr("Prenom")) Then
                        If MsgBox("La référence de " & rst.GetStr("Nom") & " " & rst.GetStr("Prenom") & " est celle de " &
                        rstNORLAREL.GetStr("Nom") & " " & rstNORLAREL.GetStr("Prenom") & ControlChars.CrLf &
                        "Mettre à jour avec le nom de la base ?", vbYesNo) = vbYes Then
                            rst.SetStr("Nom", rstNORLAREL.GetStr("Nom"))
                            rst.SetStr("Prenom", rstNORLAREL.GetStr("Prenom"))
                        Else
                            rst.Fields("RefNORLAREL").Value = Nothing
                        End If
                    End If

                    ' Reference values overwrite the local ones. Rapide is kept when the reference
                    ' value is 0 or less. ClubRef, Club and Ligue are kept when the reference
                    ' ClubRef is 0 or less.
                    rst.SetStr("NrNORLAREL", rstNORLAREL.GetStr("NrNORLAREL"))
                    rst.SetInt("Elo", rstNORLAREL.GetInt("Elo"))
                    If rstNORLAREL.GetInt("Rapide") > 0 Then rst.SetInt("Rapide", rstNORLAREL.GetInt("Rapide"))
                    'Gestion de la mutation des juniors en seniors
                    If Not dbNORLAREL.Fournisseur = "SQL SERVER" Then
                        rst.SetStr("AffType", rstNORLAREL.GetStr("AffType"))
                    Else
                        If rstNORLAREL.GetStr("Actif") = SysSaison Then
                            rst.SetStr("AffType", rstNORLAREL.GetStr("AffType"))
                        Else
                            rst.SetStr("AffType", "N")
                        End If
                    End If
                    rst.SetStr("Federation", rstNORLAREL.GetStr("Federation"))
                    rst.SetStr("FideCode", rstNORLAREL.GetStr("FideCode"))
                    rst.SetStr("Fide", rstNORLAREL.GetStr("Fide"))
                    rst.SetStr("FideTitre", rstNORLAREL.GetStr("FideTitre"))
                    ' Only the first three characters are kept. A shorter Cat is kept whole.
                    rst.SetStr("Cat", Left(rstNORLAREL.GetStr("Cat"), 3))
                    rst.SetDate("NeLe", rstNORLAREL.GetDate("NeLe"))
                    If rstNORLAREL.GetInt("ClubRef") > 0 Then
                        rst.SetInt("ClubRef", rstNORLAREL.GetInt("ClubRef"))
                        If dbNORLAREL.Provider = "SQL SERVER 7" Then
                            ' For SQL SERVER 7 the league is LIGUE.Abreviation, reached through
                            ' CLUB.ComiteRef and COMITE.LigueRef. The columns are aliased so both
                            ' queries return Nom and Ligue.
                            Sql = "SELECT CLUB.Nom As Nom, LIGUE.Abreviation As Ligue FROM (CLUB INNER JOIN COMITE ON CLUB.ComiteRef=COMITE.Ref) " &
                                "INNER JOIN LIGUE ON COMITE.LigueRef=LIGUE.Ref " &
                                "WHERE CLUB.Ref=" & rstNORLAREL.GetInt("ClubRef")
                        Else
                            Sql = "SELECT Nom, Ligue FROM CLUB Where Ref=" & rstNORLAREL.GetInt("ClubRef")
                        End If
                        rstTmp.OpenReadOnly(Sql, dbNORLAREL)
                        ' If no club row is found, ClubRef is still updated but Club and Ligue
                        ' keep their previous values.
                        If Not rstTmp.EOF Then
                            rst.SetStr("Club", rstTmp.GetStr("Nom"))
                            rst.SetStr("Ligue", rstTmp.GetStr("Ligue"))
                        End If
                        rstTmp.CloseIfOpen()
                    End If

                    rst.Update()
                Else
                    ' A reference that no longer exists is only reported. The row keeps its
                    ' RefNORLAREL and is not updated.
                    MsgBox("La Référence de " & rst.GetStr("Nom") & " " &
                    rst.GetStr("Prenom") & " n'a pu être trouvée dans la base")
                End If
                rstNORLAREL.Close()
                rst.MoveNext()
                If Not Progress Is Nothing Then
                    Screen = Screen + 1
                    Progress.Panels(PanelNr).MinWidth = 100 * Screen / (NbrRec + 1)
                    Progress.Refresh()
                End If
            Loop
            If Not Progress Is Nothing Then
                Progress.Panels(PanelNr).MinWidth = 0
                Progress.Refresh()
            End If

            ControleRef = True
        Catch ex As Exception
            ' State 1 is ADODB's open state. CancelUpdate drops unsaved edits to the current row,
            ' but rows already saved by Update stay written.
            If rst.State = 1 Then rst.CancelUpdate()
            ControleRef = False
            MsgBox(ex.Message)
        Finally
            ' All three recordsets are closed whether the function succeeded or failed.
            rstTmp.CloseIfOpen()
            rst.CloseIfOpen()
            rstNORLAREL.CloseIfOpen()
        End Try
    End Function
    Public Function MaJBase(ByRef Db As DbConnect, ByRef Progress As StatusBar, ByRef PanelNr As Integer)
    End Function
    ''' <summary>
    ''' Copies the festival players entered in tournament TournoiRef into the Access tournament
    ''' file, matching on RefNORLAREL. Existing rows keep their pairing and score data, and only identity
    ''' and registration fields are overwritten.
    ''' </summary>
    Public Function Festival2Tournois(ByVal DbFst As DbConnect, ByVal TournoiPath As String, ByVal TournoiRef As Integer,
                ByRef Progress As StatusBarPanel) As Boolean
        Dim Db As DbConnect
        Dim rstFst As New XRecordset
        Dim rst As New XRecordset
        Dim Screen, NbrRec As Integer
        Dim L As Integer

        Try
            ' The tournament file is always opened as an Access database at TournoiPath.
            Db = New DbConnect("ACCESS", TournoiPath, "", "", "", "")
            Db.Open("", "", "", -1)

            ' The whole tournament JOUEUR table is opened once and searched again for each
            ' festival player.
            rst.OpenReadWrite("SELECT * FROM JOUEUR", Db)
            Screen = 0
            If Not Progress Is Nothing Then
                rstFst.OpenReadOnly("SELECT Count(*) As Nbr FROM JOUEUR WHERE TournoiRef=" & TournoiRef, DbFst)
                NbrRec = rstFst.GetInt("Nbr")
                Progress.MinWidth = Screen
                Progress.Parent.Refresh()
                rstFst.CloseIfOpen()
            End If
            rstFst.Open("SELECT * FROM JOUEUR WHERE TournoiRef=" & TournoiRef, DbFst)
            Do While Not rstFst.EOF
                ' Find runs only when the recordset has rows. MoveFirst makes each search start at
                ' the top, because Find searches forward from the current record. When nothing
                ' matches, or the table is empty, the recordset is at EOF and a new row is added.
                If Not rst.EOF Or Not rst.BOF Then
                    rst.MoveFirst()
                    rst.Find("RefNORLAREL=" & rstFst.GetInt("RefNORLAREL"))
                End If
                If rst.EOF Then
                    rst.AddNew()
                    ' A new row gets empty tournament data: a Flotteur of 24 X characters and, for
                    ' each round 1 to 24, fields named with a two-digit number. For example, L = 3
                    ' sets Rd03Cl to R, Rd03Adv to null and Rd03Res to 0.
                    rst.SetStr("Flotteur", StrDup(24, "X"))
                    For L = 1 To 24
                        rst.SetStr("Rd" & Format(L, "00") & "Cl", "R")
                        rst.Fields("Rd" & Format(L, "00") & "Adv").Value = Nothing
                        rst.SetInt("Rd" & Format(L, "00") & "Res", 0)
                    Next
                    rst.Fields("Nr").Value = Nothing
                    rst.SetInt("PtA", 0)
                    rst.SetInt("Pts", 0)
                    rst.SetInt("PtF", 0)
                    rst.SetInt("RefNORLAREL", rstFst.GetInt("RefNORLAREL"))
                End If

                ' Assigning Value directly carries nulls from the festival row into the tournament
                ' row unchanged.
                rst.Fields("NrNORLAREL").Value = rstFst.Fields("NrNORLAREL").Value
                rst.Fields("Nom").Value = rstFst.Fields("Nom").Value
                rst.Fields("Prenom").Value = rstFst.Fields("Prenom").Value
                rst.Fields("Federation").Value = rstFst.Fields("Federation").Value
                rst.Fields("Sexe").Value = rstFst.Fields("Sexe").Value
                rst.Fields("NeLe").Value = rstFst.Fields("NeLe").Value
                rst.Fields("Cat").Value = rstFst.Fields("Cat").Value
                rst.Fields("Fide").Value = rstFst.Fields("Fide").Value
                rst.Fields("Elo").Value = rstFst.Fields("Elo").Value
                rst.Fields("Rapide").Value = rstFst.Fields("Rapide").Value
                rst.Fields("FideCode").Value = rstFst.Fields("FideCode").Value
                rst.Fields("FideTitre").Value = rstFst.Fields("FideTitre").Value
                rst.Fields("AffType").Value = rstFst.Fields("AffType").Value
                rst.Fields("Club").Value = rstFst.Fields("Club").Value
                rst.Fields("Ligue").Value = rstFst.Fields("Ligue").Value
                rst.Fields("Adresse").Value = rstFst.Fields("Adresse").Value
                rst.Fields("CP").Value = rstFst.Fields("CP").Value
                rst.Fields("Tel").Value = rstFst.Fields("Tel").Value
                rst.Fields("InscriptionDu").Value = rstFst.Fields("InscriptionDu").Value
                rst.Fields("InscriptionRegle").Value = rstFst.Fields("InscriptionRegle").Value
                rst.Fields("Commentaire").Value = rstFst.Fields("Commentaire").Value
                rst.Fields("EMail").Value = rstFst.Fields("EMail").Value
                rst.Update()

                rstFst.MoveNext()
                If Not Progress Is Nothing Then
                    Screen = Screen + 1
                    ' This uses the same scaling as ControleRef. With 3 festival players the panel
                    ' reaches 25, 50 and 75.
                    Progress.MinWidth = 100 * Screen / (NbrRec + 1)
                    Progress.Parent.Refresh()
                End If
            Loop

            Festival2Tournois = True
        Catch ex As Exception
            ' Rows saved by Update before the exception remain in the tournament file.
            If rst.State = 1 Then rst.CloseIfOpen()
            Festival2Tournois = False
            MsgBox(ex.Message)
        Finally
            ' Both connections are closed, and the panel is reset to 0, on success and on failure
            ' alike.
            Db.CloseIfOpen()
            rstFst.CloseIfOpen()
            rst.CloseIfOpen()
            If Not Progress Is Nothing Then
                Progress.MinWidth = 0
                Progress.Parent.Refresh()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Recomputes the standings in the Access tournament file at TournoiPath and writes each of its
    ''' players into the festival JOUEUR table of Db. Each row gets TournoiRef plus the points and
    ''' place columns for that tournament. ClassElo and Rupture are passed to the tournament
    ''' calculation. Returns False and shows the message if any step throws.
    ''' </summary>
    Public Function Tournois2Festival(ByVal Db As Connection, ByVal TournoiPath As String, ByVal TournoiRef As Integer,
                    ByVal Rupture As TriModule.TriClass, ByVal ClassElo As String,
                    ByVal Progress As StatusBarPanel) As Boolean
        Dim Dba As DbConnect
        Dim cmdd As New Command
        Dim rst As New XRecordset
        Dim L As Integer
        Dim TInt(1) As Integer
        Dim TPrixTournoi As Prix.PrixTournoi
        Dim TnJ As PapiCalcul.TournoiCalcul

        Try
            Dba = New DbConnect("ACCESS", TournoiPath, "", "", "", "")

            cmdd.ActiveConnection = Db
            ' Every festival player is detached from this tournament first. The loop below sets
            ' TournoiRef again for each player still in the file, so players removed from the
            ' tournament stay detached. The UPDATE runs before the file is read, so it stays in
            ' effect if a later step throws.
            cmdd.CommandText = "UPDATE JOUEUR SET JOUEUR.TournoiRef = Null WHERE JOUEUR.TournoiRef=" & TournoiRef
            cmdd.Execute()

            Dba.Open("", "", "", -1)
            TPrixTournoi = New Prix.PrixTournoi
            TPrixTournoi.Initialiser("Elo")

            TnJ = New PapiCalcul.TournoiCalcul(Dba)
            TnJ.ClassElo = ClassElo
            ' CalculerPts, LireJrs and CalculerDep run in this order on the tournament file. Any
            ' False return stops the transfer with the same generic message.
            If TnJ.CalculerPts(24) = False Then Throw New Exception("Erreur lors de l'accès au Tournoi")
            If TnJ.LireJrs(Nothing, 0, "Elo") = False Then Throw New Exception("Erreur lors de l'accès au Tournoi")

            If TnJ.CalculerDep(24) = False Then Throw New Exception("Erreur lors de l'accès au Tournoi")

            ' TInt holds the two values 0 and 3000, which are handed to EcrireRupture together
            ' with Rupture.
            TInt(0) = 0 : TInt(1) = 3000
            TnJ.J.EcrireRupture(Rupture, TInt)
            ' Players are sorted by place. ClassementByRupture runs only when Rupture.Index is not
            ' 0.
            TnJ.J.SortByPlace()
            If Rupture.Index <> 0 Then TnJ.J.ClassementByRupture()
            If Not Progress Is Nothing Then
                Progress.MinWidth = 0
                Progress.Parent.Refresh()
                rst.CloseIfOpen()
            End If

            rst.OpenReadWrite("SELECT * FROM JOUEUR", Db)
            If Not TnJ.J.Jrs Is Nothing Then
                ' Empty slots in Jrs are skipped. Players are matched on RefNORLAREL across the
                ' whole festival table, not only this tournament's rows, so a row found under
                ' another tournament is reassigned to this one.
                For L = 0 To TnJ.J.Jrs.GetUpperBound(0)
                    If Not TnJ.J.Jrs(L) Is Nothing Then
                        If Not rst.EOF Or Not rst.BOF Then
                            rst.MoveFirst()
                            rst.Find("RefNORLAREL=" & TnJ.J.Jrs(L).RefNORLAREL)
                        End If
                        If rst.EOF Then rst.AddNew()

                        rst.SetInt("TournoiRef", TournoiRef)
                        rst.SetInt("RefNORLAREL", TnJ.J.Jrs(L).RefNORLAREL)
                        rst.SetStr("NrNORLAREL", TnJ.J.Jrs(L).NrNORLAREL)
                        rst.SetStr("Nom", TnJ.J.Jrs(L).Nom)
                        rst.SetStr("Prenom", TnJ.J.Jrs(L).Prenom)
                        rst.SetStr("Federation", TnJ.J.Jrs(L).Federation)
                        rst.SetStr("Sexe", CStr(TnJ.J.Jrs(L).Sexe))
                        rst.SetDate("NeLe", TnJ.J.Jrs(L).NeLe)
                        rst.SetStr("Cat", TnJ.J.Jrs(L).Cat)
                        rst.SetStr("Fide", TnJ.J.Jrs(L).Fide)
                        rst.SetInt("Elo", TnJ.J.Jrs(L).Elo)
                        rst.SetStr("FideCode", TnJ.J.Jrs(L).FideCode)
                        rst.SetStr("FideTitre", TnJ.J.Jrs(L).FideTitre)
                        rst.SetStr("AffType", CStr(TnJ.J.Jrs(L).AffType))
                        rst.SetStr("Club", TnJ.J.Jrs(L).Club)
                        rst.SetStr("Ligue", TnJ.J.Jrs(L).Ligue)
                        rst.SetStr("Adresse", TnJ.J.Jrs(L).Adresse)
                        rst.SetStr("CP", TnJ.J.Jrs(L).CP)
                        rst.SetStr("Tel", TnJ.J.Jrs(L).Tel)
                        rst.SetInt("InscriptionDu", TnJ.J.Jrs(L).InscriptionDu)
                        rst.SetInt("InscriptionRegle", TnJ.J.Jrs(L).InscriptionRegle)
                        ' The result columns are named from the tournament number. TournoiRef = 3
                        ' writes Trn03Pts and Trn03Place, and 12 writes Trn12Pts and Trn12Place.
                        rst.SetInt("Trn" & Format(TournoiRef, "00") & "Pts", TnJ.J.Jrs(L).Pts)
                        rst.SetInt("Trn" & Format(TournoiRef, "00") & "Place", TnJ.J.Jrs(L).Place)
                        rst.Update()


                        ' L is zero-based, so with 10 players the last one sets the panel to 100 *
                        ' 9 / 11, about 82.
                        If Not Progress Is Nothing Then Progress.MinWidth = 100 * L / (TnJ.J.Jrs.Length + 1)
                        If Not Progress Is Nothing Then Progress.Parent.Refresh()

                    End If
                Next
            End If


            Tournois2Festival = True
        Catch ex As Exception
            ' Players already written to the festival table stay written. Only the pending edit of
            ' the current row is dropped.
            If rst.State = 1 Then rst.CancelUpdate()
            Tournois2Festival = False
            MsgBox(ex.Message)
        Finally
            ' The tournament connection and the festival recordset are closed, and the panel is
            ' reset, whether the transfer succeeded or failed.
            Dba.CloseIfOpen()
            rst.CloseIfOpen()
            If Not Progress Is Nothing Then
                Progress.MinWidth = 0
                Progress.Parent.Refresh()
            End If
        End Try

    End Function
End Module
