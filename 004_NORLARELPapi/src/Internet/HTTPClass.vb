' Fetches a web page over plain HTTP on port 80 through a raw TCP socket. It returns the whole
' response, status line and headers included, or an empty string on any error.
Namespace Internet

Public Class HTTPClass
    ''' <summary>
    ''' Une méthode qui lit n'importe quel pager HTTP dont l'url est connue
    ''' </summary>
    ''' <param name="URL">
    ''' l'URL à lire
    ''' </param>
    ''' <returns>
    ''' Les données lues
    ''' </returns>
    ''' <remarks></remarks>
    Public Shared Function GetHTTP(ByVal URL As String, Optional ByVal codePage As String = "iso-8859-1") As String
        Dim i As Integer, Serveur As String = "", fichier As String = "", Reponse As String = "", Requete As String = "", Page As String = ""

        Dim TCP As New System.Net.Sockets.TcpClient
        Try
            Dim StR As IO.StreamReader
            Dim StW As IO.StreamWriter
            Dim NS As System.Net.Sockets.NetworkStream

            i = InStr(UCase(URL), "HTTP://")
            If i > 0 Then
                Serveur = Mid(URL, i + 7)
            Else
                Serveur = URL
            End If

            i = InStr(Serveur, "/")
            If i > 0 Then
                fichier = Mid(Serveur, 1, i - 1)
                Page = Mid(Serveur, i)
            Else
                fichier = Serveur
                Page = "/"
            End If

            ' "Connection: Close" makes the server end the connection, which is what lets
            ' ReadToEnd return.
            Requete = "GET " & Page & " HTTP/1.1" & vbCrLf & "Host: " & fichier & vbCrLf & "Connection: Close" & vbCrLf & vbCrLf

            TCP.Connect(fichier, 80)
            NS = TCP.GetStream
            StW = New System.IO.StreamWriter(NS)
            StW.Write(Requete)
            StW.Flush()

            StR = New IO.StreamReader(NS, System.Text.Encoding.GetEncoding(codePage))
            Reponse = StR.ReadToEnd
            NS.Close()
            TCP.Close()

            Return Reponse

        Catch
            TCP.Close()
            Return String.Empty
        End Try
    End Function

End Class
End Namespace
