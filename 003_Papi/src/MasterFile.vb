' Converts player lists in both directions between a dBase "Master" tournament file, reached
' through the ODBC dBASE driver, and the JOUEUR and INFO tables of the Papi database. Import
' counts the Master rows and finds how many round columns are mostly filled. It then copies each
' row into JOUEUR and stores that round count in INFO. Export creates a new FICHn.dbf table and
' copies into it the JOUEUR rows whose Ref is above 1. Both paths share one MasterRecord buffer: a
' Read call fills its fields and the matching Write call emits them, so every Write must follow a
' Read. When a status bar is set, its panel 6 shows progress and is reset to zero at the end.
Option Strict Off
Option Explicit On
Imports ADODB
Public Class MasterFile
	
	''' <summary>
	''' Number of rounds in the Master layout. It sets how many ADVERn/Cn/PPAn/S_Tn column groups
	''' are created and read, and the size of the MasterRecord round arrays.
	''' </summary>
	Private Const MASTER_NBR_RDES As Integer = 24
	
	'---------------------------------------------------------------------
	' PRIVATE
	'---------------------------------------------------------------------
	Private DbTrn As New DbConnect
	''' <summary>
	''' Folder holding the .dbf files. It becomes the connection's Initial Catalog and is used to
	''' build file paths.
	''' </summary>
	Private DbPath As String
	Private DbMaster As New DbConnect
	''' <summary>
	''' Table read by Import. Export overwrites it with the generated FICHn.dbf name, so a later
	''' Import on the same instance reads that file.
	''' </summary>
	Private TbMasterName As String
	Private TbMaster As New XRecordset
	Private TbTrn As New XRecordset
	''' <summary>
	''' Single record buffer reused for every row in both directions. Its fields carry over from one
	''' row to the next unless a Read method assigns them again.
	''' </summary>
	Private MasterJr As New MasterRecord
    ''' <summary>
    ''' Prefix of the three tie-break columns in the created table, chosen by the user in Export.
    ''' </summary>
    Private Version As String
	
	'---------------------------------------------------------------------
	' PUBLIC
	'---------------------------------------------------------------------
	Friend Progress As System.Windows.Forms.StatusBar
	
	'---------------------------------------------------------------------
	' Constructeur
	'---------------------------------------------------------------------
	Sub New(ByVal pDbPath As String, ByVal pTbMasterName As String, ByVal pDbTrn As DbConnect)
		DbPath = pDbPath
		TbMasterName = pTbMasterName
		' The Papi connection belongs to the caller. This class reads and writes JOUEUR and INFO
		' through it but never opens or closes it.
		DbTrn = pDbTrn
	End Sub
	
	'======================================= IMPORTATION D'UN FIC MASTER
	Function Import(ByVal NbrRondesPrevues As Integer) As Boolean
		Dim NbrRondesMin As Integer
		Dim NbrRecord, NbrNullField As Integer
		Dim count1 As Integer
		Dim TbInfo As New XRecordset
		
		Try
			Import = False
			' InStr returns the position of the first space, and any non-zero position counts as
			' True here, so any path containing a space is refused.
			If InStr(1, DbPath & "\" & TbMasterName, " ") Then
                Throw New Exception("Il ne doit pas y avoir d'espace dans le chemin d'accés au fichier")
			End If
			If Len(TbMasterName) > 11 Then Throw New Exception("Le nom du Fichier dBase ne doit pas avoir plus de 8 caractères")
			
			' With the "dBASE Files" data source and the folder as catalog, each .dbf in DbPath is
			' reachable as a table, so TbMasterName is used directly in the SQL.
			DbMaster.ConnectionString = "Provider=MSDASQL.1;Persist Security Info=False;Data Source=dBASE Files;Initial Catalog=" & DbPath
			DbMaster.Open()
			
			'-----------------------------------------------------------
            'Read number of required rounds
			'-----------------------------------------------------------
			TbMaster.OpenReadOnly("SELECT Count(*) As Nbr FROM " & TbMasterName, DbMaster)
			' The total row count serves both as the majority threshold for the round detection
			' below and as the progress denominator.
			NbrRecord = TbMaster.GetInt("Nbr")
			TbMaster.CloseIfOpen()
			If Not Progress Is Nothing Then
				Progress.Panels(6).MinWidth = 0
				Progress.Refresh()
			End If
			
			' Counts rounds from C1 upward and stops at the first Cn column where more than half
			' the rows are null. Example: with 40 rows, if C1 to C7 each have at most 20 nulls and
			' C8 has 25, the loop exits with count1 = 8, so 7 rounds. CInt rounds half to even, so
			' 41 rows give a threshold of 20. With an empty table the threshold is 0, no column
			' exceeds it, and all 24 rounds are counted.
			count1 = 1
			Do Until count1 > MASTER_NBR_RDES
				TbMaster.OpenReadOnly("SELECT Count(*) As Nbr FROM " & TbMasterName & " WHERE C" & CStr(count1) & " IS NULL", DbMaster)
				NbrNullField = TbMaster.GetInt("Nbr")
				TbMaster.CloseIfOpen()
				If NbrNullField > CInt(NbrRecord / 2) Then Exit Do
				count1 = count1 + 1
			Loop 
			NbrRondesMin = count1 - 1
			
			'-----------------------------------------------------------
			'Ouverture des fichiers
			'-----------------------------------------------------------
			TbMaster.OpenReadOnly("SELECT * FROM " & TbMasterName, DbMaster)
			' JOUEUR is opened writable so that WriteToPapiFile can append one row per Master
			' record.
			TbInfo.OpenReadWrite("SELECT * FROM JOUEUR", DbTrn)
			
			'-----------------------------------------------------------
			'Transfert des Joueurs
			'-----------------------------------------------------------
			count1 = 0
			Do Until TbMaster.EOF
				' The message is empty because both record methods display their own error. The
				' Catch skips empty messages, so the user sees only one box.
				If Not MasterJr.ReadFromDbFile(TbMaster) Then Throw New Exception("")
				If Not MasterJr.WriteToPapiFile(TbInfo, NbrRondesMin) Then Throw New Exception("")
				If Not Progress Is Nothing Then
					count1 = count1 + 1
					If count1 Mod 5 = 0 Then
						' Updates the progress every 5 records. Adding 1 to the denominator avoids
						' division by zero and keeps the value below 100. Example: 50 records,
						' 25th record gives 2500/51, about 49.
						Progress.Panels(6).MinWidth = 100 * count1 / (NbrRecord + 1)
						Progress.Refresh()
					End If
				End If
				TbMaster.MoveNext()
			Loop 
			' Closed before the same recordset object is reopened on INFO.
			TbInfo.CloseIfOpen()
			
			'-----------------------------------------------------------
			'Mise a jour du nombre de rondes en cours
			'-----------------------------------------------------------
			TbInfo.OpenReadWrite("SELECT Value FROM INFO WHERE Variable='RondeActive'", DbTrn)
			' If INFO has no RondeActive row, nothing is written and the import still succeeds.
			If Not TbInfo.EOF Then
				TbInfo.SetStr("Value", CStr(NbrRondesMin))
				TbInfo.Update()
			End If
			' NbrRondes is raised only when more rounds were detected than planned and the user
			' confirms. It is never lowered here.
			If NbrRondesMin > NbrRondesPrevues Then
				If MsgBox("Le Tournoi Master comporte " & NbrRondesMin & " Voulez-vous ajuster le nombre de Rondes ?", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                    TbInfo.CloseIfOpen()
					TbInfo.OpenReadWrite("SELECT Value FROM INFO WHERE Variable='NbrRondes'", DbTrn)
					If Not TbInfo.EOF Then
						TbInfo.SetStr("Value", CStr(NbrRondesMin))
						TbInfo.Update()
					End If
				End If
			End If
			Import = True
			
		Catch Exc As Exception
			If Exc.Message <> "" Then MsgBox(Exc.Message, MsgBoxStyle.Critical)
			
		Finally
			TbInfo.CloseIfOpen()
			TbMaster.CloseIfOpen()
			If DbMaster.State = ADODB.ObjectStateEnum.adStateOpen Then DbMaster.Close()
			If Not Progress Is Nothing Then
				Progress.Panels(6).MinWidth = 0
				Progress.Refresh()
			End If
			' Fresh recordset and connection objects are created so that the next Import starts
			' from unused objects.
			TbInfo = Nothing
			TbMaster = New XRecordset
			DbMaster = New DbConnect
		End Try
	End Function
	
	'------------------------------------------------- EXPORTATION NORLAREL
	Function Export() As Boolean
		Dim count As Integer
		Dim NbrJr As Integer
		Dim Cmd As Command
		
		Try
			Export = False
			MsgBox("ATTENTION: Seuls les joueurs sont exportés dans le fichier Master" & Chr(13) & Chr(10) & "Ni les appariements ni les résultats ne sont exportés", MsgBoxStyle.Exclamation)
            Version = InputBox("Version DOS ou Windows ?", "Génération du fichier pour Master", "DOS")
            ' Any answer other than "windows", in any case, gives DEPARTAGE. This includes an
            ' empty answer from Cancel. Only "windows" gives DEPART.
            If UCase(Version) = "WINDOWS" Then Version = "DEPART" Else Version = "DEPARTAGE"

			DbMaster.ConnectionString = "Provider=MSDASQL.1;Persist Security Info=False;Data Source=dBASE Files;Initial Catalog=" & DbPath
			DbMaster.Open()
			
			'-----------------------------------------------------------
			' Creation d'un Fichier MASTER VIDE
			'-----------------------------------------------------------
			Cmd = New Command
			Cmd.ActiveConnection = DbMaster
			count = 1
			Do While True
				' Probes FICH1.dbf, FICH2.dbf and so on, and keeps the first name with no existing
				' file, so an existing file is never overwritten.
				If System.IO.File.Exists(DbPath & "\FICH" & CStr(count) & ".dbf") = False Then Exit Do
				count = count + 1
			Loop 
			TbMasterName = "FICH" & CStr(count) & ".dbf"
			Cmd.CommandText = "CREATE TABLE " & TbMasterName & " (" & _
				"NOM char(15), PRENOM char(12), FEDERATION char(3), LIGUE char(5), " & _
				"CLUB char(10), NORLAREL char(6), ELO int, INJES int, CAT char(3), " & _
				"TITRE char(3), NO char(3), "
			' Adds four columns per round: ADVERn, Cn, PPAn and S_Tn for n = 1 to 24. C25 and C26
			' come after them, so they never collide with a round's Cn.
			For count = 1 To MASTER_NBR_RDES
				Cmd.CommandText = Cmd.CommandText & "ADVER" & CStr(count) & " char(4), " & _
					"C" & CStr(count) & " char(1), PPA" & CStr(count) & " int, S_T" & CStr(count) & " int, "
			Next 
			Cmd.CommandText = Cmd.CommandText & _
				"C25 char(3) , C26 char(1), D_N date, SEXE char(1), " & _
				Version & "1 int, " & Version & "2 int, " & Version & "3 int, PERFO int, " & _
                "IDENT char(8), ETAT char(2), RESAD char(120), ANTI bit, PROV int, FLOTTEUR char(60), TEC int, NBFB int, NBFN int, ELO_C int, REF int)"
			' Creates the empty table file in DbPath before any row is written.
			Cmd.Execute()
			
			
			'-----------------------------------------------------------
			' Process
			'-----------------------------------------------------------
			TbTrn.OpenReadOnly("SELECT Count(*) As Nbr FROM JOUEUR", DbTrn)
			' Counts every JOUEUR row for the progress denominator, while the copy below takes
			' only rows with Ref above 1.
			NbrJr = TbTrn.GetInt("Nbr")
			TbTrn.CloseIfOpen()
			If Not Progress Is Nothing Then
				Progress.Panels(6).MinWidth = 0
				Progress.Refresh()
			End If
			
			TbTrn.OpenReadOnly("SELECT * FROM JOUEUR WHERE Ref > 1", DbTrn)
			' The table is addressed here by its full path, not by its bare name as in Import.
			TbMaster.OpenReadWrite("SELECT * FROM " & DbPath & "\" & TbMasterName, DbMaster)
			count = 0
			Do Until TbTrn.EOF
				If Not MasterJr.ReadFromPapiFile(TbTrn) Then Throw New Exception("Erreur dansd la lecture du Fichier Papi")
				If Not MasterJr.WriteToDbaseFile(TbMaster) Then Throw New Exception("Erreur dand l'écriture du Fichier Master")
				If Not Progress Is Nothing Then
					count = count + 1
					If count Mod 5 = 0 Then
						Progress.Panels(6).MinWidth = 100 * count / (NbrJr + 1)
						Progress.Refresh()
					End If
				End If
				TbTrn.MoveNext()
			Loop 
			
			MsgBox("Le Fichier Master a été créé sous " & DbPath & "\" & TbMasterName, MsgBoxStyle.OkOnly, "Création d'un Fichier de tournoi Master")
			
			'-----------------------------------------------------------
			'Termine
			'-----------------------------------------------------------
			Export = True
			
		Catch Exc As Exception
			MsgBox(Exc.Message)
			Export = False
		Finally
			' Closes both recordsets and the dBase connection but keeps the objects for reuse.
			' Export does not recreate them the way Import does.
			TbMaster.CloseIfOpen()
			TbTrn.CloseIfOpen()
			DbMaster.CloseIfOpen()
			If Not Progress Is Nothing Then
				Progress.Panels(6).MinWidth = 0
				Progress.Refresh()
			End If
		End Try
	End Function
	
	'==================================================================
	'Enregistrement MASTER
	'==================================================================
	Class MasterRecord
		Dim Ref As Integer
		Dim RefNORLAREL As Integer
		Dim Nom As String
		Dim Prenom As String
		Dim Federation As String
		Dim Ligue As String
		Dim Club As String
		Dim NrNORLAREL As String
		Dim Elo As Integer
		Dim Rapide As Integer
		Dim Cat As String
		Dim FideTitre As String
		Dim NeLe As String
		Dim Sexe As String
		Dim FideCode As String
		Dim Flotteur As String
		''' <summary>
		''' Round n is stored at index n - 1, giving indices 0 to 23.
		''' </summary>
		Dim Adv(MASTER_NBR_RDES - 1) As String
		Dim Cl(MASTER_NBR_RDES - 1) As String
		Dim Etat As String
		''' <summary>
		''' Copies the Master columns into the fields. On an error it shows the message and returns
		''' False; fields read before the failure keep their new values.
		''' </summary>
		Public Function ReadFromDbFile(ByRef Tb As XRecordset) As Boolean
			Dim count As Integer
			
			Try
				ReadFromDbFile = True
				Nom = Tb.GetStr("NOM")
				Prenom = Tb.GetStr("PRENOM")
				Federation = Tb.GetStr("FEDERATION")
				Ligue = Tb.GetStr("LIGUE")
				Club = Tb.GetStr("CLUB")
				NrNORLAREL = Tb.GetStr("NORLAREL")
				Elo = Tb.GetInt("ELO")
				Rapide = Tb.GetInt("INJES")
				Cat = Tb.GetStr("CAT")
				FideTitre = Tb.GetStr("TITRE")
				Sexe = Tb.GetStr("SEXE")
				NeLe = Tb.GetDate("D_N")
				FideCode = Tb.GetStr("IDENT")
				Etat = Tb.GetStr("ETAT")
				For count = 1 To MASTER_NBR_RDES
					Adv(count - 1) = Tb.GetStr("ADVER" & CStr(count))
					Cl(count - 1) = Tb.GetStr("C" & CStr(count))
				Next 
				
			Catch Exc As Exception
				ReadFromDbFile = False
				MsgBox(Exc.Message)
			End Try
		End Function
		
		''' <summary>
		''' Returns False without any message when a read fails. Export then raises its own error
		''' text.
		''' </summary>
		Public Function ReadFromPapiFile(ByRef Tb As XRecordset) As Boolean
			Dim TbClub As New XRecordset
			Dim Fide As String
			
			Try
				ReadFromPapiFile = True
				
				Nom = UCase(Left(Tb.GetStr("Nom"), 15))
				Prenom = UCase(Left(Tb.GetStr("Prenom"), 12))
				Federation = Tb.GetStr("Federation")
				' Builds the league as the Papi league, then "_", then a letter from AffType: B
				' gives A, A gives L, anything else gives "_". Example: "IDF" with AffType "A"
				' becomes "IDF_L".
				Ligue = Tb.GetStr("Ligue") & "_"
				Select Case Tb.GetStr("AffType")
					Case "B"
						Ligue = Ligue & "A"
					Case "A"
						Ligue = Ligue & "L"
					Case Else
						Ligue = Ligue & "_"
				End Select
				Club = Tb.GetStr("Club")
				' Club names longer than two characters are replaced by their NORLAREL number, or
				' emptied if not found. When the NORLAREL base is closed, the name is kept.
				If Len(Club) > 2 Then
					If General.dbNORLAREL.State = ADODB.ObjectStateEnum.adStateOpen Then
						' Single quotes in the club name are doubled so the name stays one SQL
						' literal.
						TbClub.OpenReadOnly("SELECT Nom, NrNORLAREL FROM CLUB WHERE Nom='" & Replace(Club, "'", "''") & "'", General.dbNORLAREL)
						If Not TbClub.EOF Then
							Club = TbClub.GetStr("NrNORLAREL")
						Else
							Club = ""
						End If
					End If
				End If
				TbClub.CloseIfOpen()
				NrNORLAREL = Tb.GetStr("NrNORLAREL")
				Elo = Tb.GetInt("Elo")
				Rapide = Tb.GetInt("Rapide")
				Cat = UCase(Left(Tb.GetStr("Cat"), 3))
				Sexe = Tb.GetStr("Sexe")
				Ref = Tb.GetInt("Ref")
				RefNORLAREL = Tb.GetInt("RefNORLAREL")
				NeLe = Tb.GetDate("NeLe")
				FideCode = Tb.GetStr("FideCode")
				FideTitre = ""
				' A title is set only for Fide values "F" or "A", and any unmapped or blank code
				' then becomes "CF". Other players get an empty title.
				If Tb.GetStr("Fide") = "F" Or Tb.GetStr("Fide") = "A" Then
					Fide = Trim(Tb.GetStr("FideTitre"))
					Select Case Fide
						Case "g"
							FideTitre = "GMI"
						Case "gf"
							FideTitre = "GMF"
						Case "m"
							FideTitre = "MI"
						Case "mf"
							FideTitre = "MIF"
						Case "f"
							FideTitre = "MF"
						Case "ff"
							FideTitre = "MFF"
						Case Else
							FideTitre = "CF"
					End Select
				End If
				
			Catch Exc As Exception
				ReadFromPapiFile = False
			End Try
		End Function
		
		'-------------------------------------------------------------------------------
		'Ecriture dans la table Papi des données de la table Master
		'-------------------------------------------------------------------------------
		Public Function WriteToPapiFile(ByRef Tb As XRecordset, ByVal NbrRondes As Integer) As Boolean
			Dim Dup As String
			Dim TbClub As New XRecordset
			Dim Fide As Object
			Dim Titre As Object
			Dim Flot As String
			Dim Code As String
			Dim count1 As Integer
			Dim Champ As String
			Dim StrTmp As String
			
			Try
				Tb.AddNew()
				Tb.SetStr("Nom", BasConvert.FormaterNom(Nom))
				Tb.SetStr("Prenom", BasConvert.FormaterPrenom(Prenom))
				Tb.SetStr("NrNORLAREL", BasConvert.FormaterNrNORLAREL(NrNORLAREL))
				Tb.SetStr("Federation", Federation)
				' Keeps only the first three characters, so a league built as "IDF_L" by
				' ReadFromPapiFile would come back as "IDF".
				Tb.SetStr("Ligue", Left(Ligue, 3))
				Tb.SetStr("Sexe", Sexe)
				' Category and sex are joined into one field.
				Tb.SetStr("Cat", BasConvert.FormaterPrenom(Cat) & Sexe)
				Tb.SetDate("NeLe", NeLe)
				Tb.SetStr("FideCode", BasConvert.FormaterCodeFide(FideCode))
				Tb.SetInt("Elo", CStr(Elo))
				Tb.SetInt("Rapide", CStr(Rapide))
				
				' Reverse of the lookup in ReadFromPapiFile: the stored NORLAREL number is
				' replaced by the club name when found. The number is kept as is when the club is
				' not found or the base is closed.
				If Club <> "" AndAlso General.dbNORLAREL.State = ADODB.ObjectStateEnum.adStateOpen Then
					TbClub.OpenReadOnly("SELECT Nom FROM CLUB WHERE NrNORLAREL='" & Replace(Club, "'", "''") & "'", General.dbNORLAREL)
					If TbClub.EOF Then
						Tb.SetStr("Club", Club)
					Else
						Tb.SetStr("Club", TbClub.GetStr("Nom"))
					End If
					TbClub.CloseIfOpen()
					TbClub = Nothing
				Else
					Tb.SetStr("Club", Club)
				End If
				
				'Titre Fide
				Fide = "F"
				Titre = ""
				Select Case FideTitre
					Case "GMI"
						Titre = "g"
					Case "GMF"
						Titre = "gf"
					Case "MI"
						Titre = "m"
					Case "MIF"
						Titre = "mf"
					Case "MF"
						Titre = "f"
					Case "MFF"
						Titre = "ff"
					Case "CF"
					Case Else
						If Elo Mod 10 = 9 Then
							Fide = "E"
						Else
							Fide = "N"
						End If
				End Select
				Tb.SetStr("Fide", Fide)
				Tb.SetStr("FideTitre", Titre)
				
				' Starts with 24 "X" characters. Each "+n" or "-n" marker in Flotteur places H or
				' B at position n. Example: "+3-5" gives "XXHXBX" followed by X characters.
				Dup = StrDup(MASTER_NBR_RDES, "X")
				Flot = Flotteur
				Do While Len(Flot) > 0
					If Left(Flot, 1) = "+" Then Code = "H"
					If Left(Flot, 1) = "-" Then Code = "B"
					Flot = Right(Flot, Len(Flot) - 1)
					StrTmp = ""
					Do While Len(Flot) > 0
						If Left(Flot, 1) < "0" Or Left(Flot, 1) > "9" Then Exit Do
						StrTmp = StrTmp & Left(Flot, 1)
						Flot = Right(Flot, Len(Flot) - 1)
					Loop 
					' Rebuilds the string around position n, using n - 1 characters on the left
					' and 24 - n on the right, so its length stays 24.
					Dup = Left(Dup, CInt(StrTmp) - 1) & Code & Right(Dup, MASTER_NBR_RDES - CInt(StrTmp))
				Loop 
				Tb.SetStr("Flotteur", Dup)
				
				' Calcul des rondes 1 a nbrrondes
                For count1 = 1 To NbrRondes
                    Champ = "Rd" & Format(count1, "00")
                    If Adv(count1 - 1) = "" Then
                        Tb.SetStr(Champ & "Cl", "F")
                        Tb.SetInt(Champ & "Res", CStr(0))
                    Else
                        Select Case Left(Adv(count1 - 1), 1)
                            Case "+"
                                Tb.SetInt(Champ & "Res", CStr(3))
                            Case "=", "/"
                                Tb.SetInt(Champ & "Res", CStr(2))
                            Case "-"
                                Tb.SetInt(Champ & "Res", CStr(1))
                            Case "<"
                                Tb.SetInt(Champ & "Res", CStr(4))
                                Tb.SetStr(Champ & "Cl", "N")
                            Case ">"
                                Tb.SetInt(Champ & "Res", CStr(6))
                                Tb.SetStr(Champ & "Cl", "B")
                            Case Else
                                Tb.SetStr(Champ & "Res", CStr(0))
                        End Select
                        ' "+EXE" overrides the "+" case with opponent 1, colour B and result 6.
                        ' Otherwise the last three characters are read as the opponent number plus
                        ' one. Example: "+012" gives result 3 and opponent 13.
                        If Adv(count1 - 1) = "+EXE" Then
                            Tb.SetInt(Champ & "Adv", CStr(1))
                            Tb.SetStr(Champ & "Cl", "B")
                            Tb.SetInt(Champ & "Res", CStr(6))
                        Else
                            Tb.SetInt(Champ & "Adv", CStr(CInt(Right(Adv(count1 - 1), 3)) + 1))
                        End If
                        ' A non-blank Cn colour from the Master file overrides any colour set
                        ' above.
                        If Cl(count1 - 1) <> "" Then Tb.SetStr(Champ & "Cl", Cl(count1 - 1))
                    End If
                Next
                ' Rounds after NbrRondes up to 24 are marked with colour R and result 0.
                For count1 = (NbrRondes + 1) To MASTER_NBR_RDES
                    Champ = "Rd" & Format(count1, "00")
                    Tb.SetStr(Champ & "Cl", "R")
                    Tb.SetInt(Champ & "Res", CStr(0))
                Next
                Tb.Update()
                WriteToPapiFile = True
            Catch Exc As Exception
                Tb.CancelUpdate()
                MsgBox("Le Fichier Master est endommagé pour le Joueur " & Nom & " " & Prenom & Chr(13) & Chr(10) & Exc.Message, MsgBoxStyle.Critical)
                WriteToPapiFile = False
            End Try
        End Function

        'Ecriture du champ dans la table Master
        '-------------------------------------
        Public Function WriteToDbaseFile(ByRef Tb As XRecordset) As Boolean
            Try
                Tb.AddNew()
                Tb.SetStr("NOM", Nom)
                Tb.SetStr("PRENOM", Prenom)
                Tb.SetStr("FEDERATION", Federation)
                Tb.SetStr("LIGUE", Ligue)
                Tb.SetStr("CLUB", Club)
                Tb.SetStr("NORLAREL", NrNORLAREL)
                Tb.SetInt("ELO", CStr(Elo))
                Tb.SetInt("INJES", CStr(Rapide))
                Tb.SetStr("CAT", Cat)
                Tb.SetStr("TITRE", FideTitre)
                Tb.SetStr("IDENT", FideCode)
                Tb.SetStr("SEXE", Sexe)
                Tb.SetDate("D_N", NeLe)
                ' REF takes RefNORLAREL, while C25 below takes the Papi Ref.
                Tb.SetInt("REF", CStr(RefNORLAREL))
                ' C25 receives the Papi Ref and REF receives RefNORLAREL.
                Tb.SetInt("C25", CStr(Ref))
                Tb.Update()
                WriteToDbaseFile = True
            Catch Exc As Exception
                Tb.CancelUpdate()
                WriteToDbaseFile = False
            End Try
        End Function
    End Class 'MasterRecord
End Class
