Option Strict Off
Option Explicit On

Imports ADODB
Module FestivalClass

#Region "FesTivalTournoi"
    'RQ : FestivalTournoi à une ligne dans la tableTournoi de la base Db principale
    '     Elle n'a pas nécessairement de connexion ADO Db associée

    Public Class FestivalTournoi
        Friend Db As DbConnect

        ' Si FesTivalTournoi a une connexion, c'est celle du tournoi associé
        '   le path est calculé à partir du path de la base du festival
        Friend Abreviation As String
        Friend Nom As String
        Friend Path As String
        Friend Ref As Integer

        Sub New(ByVal db As DbConnect, ByVal path As String)
            Dim DirT As String

            Me.Db = db
            DirT = System.IO.Path.GetDirectoryName(Me.Db.Server)

            'Enléve le premier répertoire si c'est celui de Festival.mdb
            If Left$(path, Len(DirT) + 1) = DirT & "\" Then
                ' When the path lies in the festival database's folder, that folder and the
                ' following separator are dropped, so "C:\Fest\T1.mdb" with folder "C:\Fest" is
                ' kept as "T1.mdb".
                path = Right$(path, Len(path) - Len(DirT) - 1)
            End If

            Me.Path = path
            ' Only the last 8 characters of the file name are kept, so "Championnat.mdb" gives
            ' "mpionnat"; shorter names are kept whole.
            Me.Abreviation = Right$(System.IO.Path.GetFileNameWithoutExtension(path), 8)
        End Sub

        ''' <summary>
        ''' Only Ref is set here; Nom, Path and Abreviation stay empty, which is enough for
        ''' Supprimer.
        ''' </summary>
        Sub New(ByVal db As DbConnect, ByVal ref As Integer)
            Me.Db = db
            Me.Ref = ref
        End Sub

        Public Function Ajouter() As Boolean

            Dim Db_Tournoi As DbConnect
            Dim infoT As XRecordset
            Dim TournoiF As XRecordset

            infoT = New XRecordset
            TournoiF = New XRecordset

            Try
                'Variable locale : Path du tournoi
                Dim TournoiPath As String
                TournoiPath = Path

                ' Fabrique un path absolu à partir du path relatif du fichier Festival
                If Not System.IO.Path.IsPathRooted(Path) Then
                    ' A relative path is resolved against the festival database's folder only to
                    ' open the file; the TOURNOI row still gets the relative form.
                    TournoiPath = System.IO.Path.GetDirectoryName(Db.Server) & _
                        "\" & Path
                End If

                'Ouvre la base de données du tournoi
                Db_Tournoi = New DbConnect("ACCESS", TournoiPath, "", "", "", "")
                Db_Tournoi.Open("", "", "", -1)

                'Lit les informations sur le tournoi
                infoT.OpenReadOnly("SELECT Value FROM INFO WHERE Variable='Nom'", Db_Tournoi)
                ' A tournament file with no 'Nom' entry in INFO is rejected before any TOURNOI row
                ' is added.
                If infoT.EOF = True Then
                    Throw New System.Exception("Problème lors de l'accès au tournoi")
                End If
                Nom = infoT.GetStr("Value")
                TournoiF.OpenReadWrite("TOURNOI", Me.Db)
                TournoiF.AddNew()
                TournoiF.SetStr("Path", Path)
                TournoiF.SetStr("Nom", Nom)
                TournoiF.SetStr("Abreviation", Abreviation)
                TournoiF.Update()
                Return True
            Catch ex As System.Exception
                ' Any failure shows its message and returns False.
                Ajouter = False
                MsgBox(ex.Message)
            Finally
                infoT.CloseIfOpen()
                If Not Db_Tournoi Is Nothing Then Db_Tournoi.CloseIfOpen()
                TournoiF.CloseIfOpen()

                infoT = Nothing
                Db_Tournoi = Nothing
                TournoiF = Nothing

            End Try

        End Function
        Public Function Supprimer() As Boolean
            Dim JoueurF As XRecordset
            Dim TournoiF As XRecordset

            JoueurF = New XRecordset
            TournoiF = New XRecordset

            Try
                ' Teste s'il existe des joueurs dans ce tournoi
                JoueurF.OpenReadOnly("SELECT * FROM JOUEUR WHERE TournoiRef=" & Ref, Db)
                ' Any JOUEUR row pointing to this Ref blocks the deletion.
                If JoueurF.EOF = False Then
                    Throw New System.Exception("Impossible de supprimer un Tournoi qui a des joueurs")
                End If
                TournoiF.OpenReadWrite("SELECT * FROM TOURNOI WHERE Ref=" & Ref, Db)
                If TournoiF.EOF = True Then
                    Throw New System.Exception("Le Tournoi à supprimer n'existe pas")
                End If
                ' Cancel raises an exception with an empty message, so the function ends through
                ' the Catch and returns False.
                If MsgBox("Confirmez-vous la suppression du " & TournoiF.GetStr("Nom"), MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then _
                    Throw New System.Exception("")
                TournoiF.Delete()
                Return True
            Catch ex As System.Exception
                If TournoiF.State = 1 Then
                    TournoiF.CancelUpdate()
                End If
                ' The empty message from a user cancel shows no box.
                If ex.Message <> "" Then MsgBox(ex.Message)
            Finally
                JoueurF.CloseIfOpen()
                TournoiF.CloseIfOpen()
            End Try
        End Function
    End Class
#End Region

#Region "ComboListTournoi"
    ' Utilisé par Festival et FrmOptions
    ' RQ : Les Proprietes doivent concorder avec la requete generique dans FestivalConnect

    Public Class ComboListTournoi
        Public _Ref As Integer
        Public _Path As String

        Public Property MyPath() As String
            Get
                MyPath = _Path
            End Get
            Set(ByVal Value As String)
                _Path = Value
            End Set
        End Property

        Public Property MyRef() As Integer
            Get
                MyRef = _Ref
            End Get
            Set(ByVal Value As Integer)
                _Ref = Value
            End Set
        End Property

        ''' <summary>
        ''' Drop-down lists show the tournament by its path.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return _Path
        End Function

        Public Sub New(ByVal ref As Integer, ByVal path As String)
            Me._Ref = ref
            Me._Path = path
        End Sub
    End Class
#End Region
End Module
