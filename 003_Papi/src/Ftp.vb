' Wraps one Xceed FTP client, set up once by the constructor and reused by every transfer. The two
' path helpers build server-relative names from UploadDirectory and UploadBaseFileName, which
' callers set beforehand. GetFiles downloads a remote folder after checking the remote file date
' against General.DateLastUpdate, and PutFiles sends one file. Each connects only when
' disconnected and disconnects in Finally. Progress shows in BarrInfo: text in panel 2, and a bar
' through panel 7's MinWidth, which FTP_FileTransferStatus updates. Both transfers use BarrInfo
' without a null check, so it must be set first.
Option Strict Off

Imports System
Imports System.Windows.Forms

Imports XceedFtpLib

Public Class FTP

    Friend BarrInfo As StatusBar   ' Barre d'Info pour la progression
    Friend UploadDirectory As String
    Friend UploadBaseFileName As String

    Friend CoreFTP As New XceedFtpClass


    Public Sub New(ByVal url As String, ByVal login As String, ByVal password As String, ByVal port As Integer)

        CoreFTP.License("YOUR-XCEED-FTP-LICENSE-KEY")
        CoreFTP.ServerAddress = url
        CoreFTP.UserName = login
        CoreFTP.Password = password
        CoreFTP.ServerPort = port

    End Sub

    ''' <summary>
    ''' Example: with UploadDirectory \web\papi, UploadBaseFileName T1 and extension _r3, the result
    ''' is web/papi/T1_r3.htm. An empty directory gives /T1_r3.htm, because the slash is appended
    ''' after the strip step.
    ''' </summary>
    Public Function CalculRemotePath(ByVal UploadExtension As String) As String

        CalculRemotePath = Replace(UploadDirectory, "\", "/")

        If Left(CalculRemotePath, 1) = "/" Then CalculRemotePath = Right(CalculRemotePath, Len(CalculRemotePath) - 1)
        If Right(CalculRemotePath, 1) <> "/" Then CalculRemotePath = CalculRemotePath & "/"

        CalculRemotePath = CalculRemotePath & UploadBaseFileName & UploadExtension & ".htm"

    End Function

    ' ********************************
    ' Renvoi un fichier avec extension .papi ou .fapi
    Public Function CalculRenvoiPath(ByVal TypeObject As General.ObjPapiType) As String

        CalculRenvoiPath = Replace(UploadDirectory, "\", "/")

        If Left(CalculRenvoiPath, 1) = "/" Then CalculRenvoiPath = Right(CalculRenvoiPath, Len(CalculRenvoiPath) - 1)
        If Right(CalculRenvoiPath, 1) <> "/" Then CalculRenvoiPath = CalculRenvoiPath & "/"

        ' Names the file by the whole days from 1 January 2000 to now, so calls on the same day
        ' give the same name; on 1 January 2001 this is 366, since 2000 is a leap year.
        CalculRenvoiPath &= CStr(DateDiff(DateInterval.Day, DateSerial(CInt("2000"), CInt("1"), CInt("1")), Now()))

        ' Only Tournoi gives .papi; Base and Festival both give .fapi.
        If TypeObject = General.ObjPapiType.Tournoi Then
            CalculRenvoiPath &= ".papi"
        Else
            CalculRenvoiPath &= ".fapi"
        End If

    End Function

    ' ********************************
    ' GetFiles Télécharge les fichiers de données
    ' Paramétres
    ' * Liste des fichiers à transférer
    Public Function GetFiles(ByVal LocalPath As String, ByVal RemotePath As String) As Boolean

        ' Keeps the default Date when the listing has no file entries; that is earlier than any
        ' saved date, so the up-to-date prompt then appears.
        Dim DateLastUpdate As Date

        Try

            BarrInfo.Panels(2).Text = "Connexion en cours"

            If CoreFTP.CurrentState = EXFState.EXFS_DISCONNECTED Then
                CoreFTP.Connect()
            End If

            Dim items As XceedFtpFolderItems = CoreFTP.GetFolderContents(RemotePath, EXFContentsFormat.EXFF_FOLDER)
            Dim item As XceedFtpFolderItem

            ' Keeps the date of the last file entry in listing order, not the latest one; folder
            ' entries are skipped.
            For Each item In items
                With item
                    If .ItemType = EXFFolderItemType.EXFF_FILE Then
                        DateLastUpdate = .Date
                    End If
                End With

            Next

            If DateLastUpdate <= General.DateLastUpdate Then
                If MsgBox("Votre Fichier est déjà à Jour, continuer le téléchargement ?", MsgBoxStyle.OKCancel) = MsgBoxResult.Cancel Then
                    ' The empty message sends the cancel path through Catch, which returns False
                    ' and shows no message box.
                    Throw New Exception("")
                End If
            End If

            CoreFTP.ReceiveMultipleFiles(RemotePath, LocalPath, False)

            ' Sauvegarde de la date de mise à jour (ne peut faire avant, car doit être connecté)
            General.DateLastUpdate = DateLastUpdate
            ' Reached only after ReceiveMultipleFiles returned, so a failed download leaves the
            ' stored date unchanged for the next comparison.
            Registre.RegMainSave()

            GetFiles = True

            BarrInfo.Panels(7).MinWidth = BarrInfo.Panels(7).Width
            BarrInfo.Refresh()
            GetFiles = True

        Catch ex As Exception

            GetFiles = False
            If ex.Message <> "" Then MsgBox(ex.Message)

        Finally

            ' Ferme la connection
            BarrInfo.Panels(7).MinWidth = 0
            BarrInfo.Refresh()

            ' Runs on success, error and cancel alike, closing any connection the call opened or
            ' found open.
            If CoreFTP.CurrentState <> XceedFtpLib.EXFState.EXFS_DISCONNECTED Then
                CoreFTP.Disconnect()
            End If

        End Try

    End Function

    ' ********************************
    ' PutFiles Uploade les fichiers de données
    ' Paramétres
    ' * Liste des fichiers à transférer
    Public Function PutFiles(ByVal LocalPath As String, ByVal RemotePath As String) As Long


        Try

            BarrInfo.Panels(2).Text = "Connexion en cours"

            If CoreFTP.CurrentState = EXFState.EXFS_DISCONNECTED Then
                CoreFTP.Connect()
            End If

            BarrInfo.Panels(7).MinWidth = 0
            BarrInfo.Refresh()

            CoreFTP.SendFile(LocalPath, 0, RemotePath, False)

            BarrInfo.Panels(2).Text = "Transfert achevé avec succès"

        Catch ex As Exception
            ' Errors are reported only as panel 2 text; the exception is not rethrown.
            BarrInfo.Panels(2).Text = "Erreur lors du Transfert"
        Finally

            ' Ferme la connection

            BarrInfo.Panels(7).MinWidth = 0
            BarrInfo.Refresh()

            If CoreFTP.CurrentState <> XceedFtpLib.EXFState.EXFS_DISCONNECTED Then
                CoreFTP.Disconnect()
            End If

        End Try
    End Function

    ' ********************************
    ' FTP_FileTransferStatus Affiche les informations durant les transferts de fichiers
    ' Paramétres
    ' * Evénement Xceed ...
    Public Sub FTP_FileTransferStatus(ByVal sLocalFilename As String, ByVal sRemoteFilename As String, _
        ByVal lFileSize As Integer, ByVal lBytesTransferred As Integer, _
        ByVal nBytesPercent As Int16, ByVal lTotalSize As Integer, _
        ByVal lTotalBytesTransferred As Integer, _
        ByVal nTotalBytesPercent As Int16, ByVal lTotalFiles As Integer, _
        ByVal lTotalFilesTransferred As Integer, ByVal nTotalFilesPercent As Int16, _
         ByVal lBytesPerSecond As Integer, ByVal lTotalBytesPerSecond As Integer)

        ' The null check lets this handler run with no status bar attached. CInt rounds halves to
        ' even, so both 1536 and 2560 bytes show as 2 ko. Panel 7's MinWidth takes the percentage
        ' directly, so the bar grows from 0 to 100 pixels.
        If Not (BarrInfo Is Nothing) Then
            BarrInfo.Panels(2).Text = "Transfert : " & CStr(CInt(lBytesTransferred / 1024)) & " ko sur " & CStr(CInt(lFileSize / 1024)) & " ko"
            BarrInfo.Panels(7).MinWidth = nBytesPercent
            BarrInfo.Refresh()
        End If

    End Sub

End Class
