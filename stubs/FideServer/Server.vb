' Replaces the FIDE ratings web site (plain HTTP on port 80) for the ratings update of the players.
''' <summary>
''' Answers GET /card.phtml?event=ID, the address that JoueurPapiClass.GetFideURL builds, with the
''' player's card built from fide.csv: name, title and the three ratings in the cells that ParseFide
''' reads. An id that the file lacks, or any other page, gets 404 Not Found and a page without card.
''' </summary>
Public Module Server

    Public DataFile As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "fide.csv")
    Private ReadOnly Latin1 As Encoding = Encoding.GetEncoding("iso-8859-1")

    ''' <summary>
    ''' FideServer.exe [port [data file]]: port 80 and fide.csv beside the program by default.
    ''' </summary>
    Sub Main(ByVal args() As String)
        Dim port As Integer = If(args.Length > 0, CInt(args(0)), 80)
        If args.Length > 1 Then DataFile = args(1)
        Dim listener As TcpListener = Start(port)
        Console.WriteLine("FIDE stand-in on http://127.0.0.1:" & port & "/card.phtml?event=ID, data " & DataFile)
        Serve(listener)
    End Sub

    ''' <summary>
    ''' Listens on this machine only.
    ''' </summary>
    Public Function Start(ByVal port As Integer) As TcpListener
        Dim listener As New TcpListener(Net.IPAddress.Loopback, port)
        listener.Start()
        Return listener
    End Function

    ''' <summary>
    ''' Answers one request per connection, then closes it, until the listener is stopped.
    ''' </summary>
    Public Sub Serve(ByVal listener As TcpListener)
        Do
            Dim client As TcpClient
            Try
                client = listener.AcceptTcpClient
            Catch ex As Exception
                Exit Sub
            End Try
            Try
                Dim stream As NetworkStream = client.GetStream
                Dim reader As New StreamReader(stream, Latin1)
                Dim request() As String = (reader.ReadLine & "").Split(" "c)
                Do While reader.ReadLine <> String.Empty
                Loop
                Dim card As String = If(request.Length > 1, GetCard(request(1)), Nothing)
                Dim body As Byte() = Latin1.GetBytes(If(card, "<html><body>No record found</body></html>"))
                Dim head As String = "HTTP/1.1 " & If(card Is Nothing, "404 Not Found", "200 OK") & vbCrLf _
                    & "Content-Type: text/html; charset=iso-8859-1" & vbCrLf _
                    & "Content-Length: " & body.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf
                stream.Write(Latin1.GetBytes(head), 0, head.Length)
                stream.Write(body, 0, body.Length)
            Catch ex As IOException
            Finally
                client.Close()
            End Try
        Loop
    End Sub

    ''' <summary>
    ''' The card page of the id in "event=", read from the data file at each request, or Nothing.
    ''' </summary>
    Public Function GetCard(ByVal url As String) As String
        If Not url.StartsWith("/card.phtml?") Then Return Nothing
        Dim id As String = Nothing
        For Each p As String In url.Substring(12).Split("&"c)
            If p.StartsWith("event=") Then id = p.Substring(6)
        Next
        For Each line As String In File.ReadAllLines(DataFile, Encoding.UTF8)
            Dim f() As String = line.Split(";"c)
            If line.StartsWith("#") OrElse f.Length < 6 OrElse f(0).Trim <> id Then Continue For
            Return "<html><head><title>FIDE card " & f(0) & "</title></head><body><table>" & vbCrLf _
                & "<tr><td>FIDE ID</td><td>" & f(0) & "</td></tr>" & vbCrLf _
                & "<tr><td>Name</td><td>" & f(1) & "</td></tr>" & vbCrLf _
                & "<tr><td>Title</td><td>" & If(f(2) = "", "None", f(2)) & "</td></tr>" & vbCrLf _
                & "<tr><td><small>std.</small><br>" & Rating(f(3)) & "</td>" _
                & "<td><small>rapid</small><br><font color=red>" & Rating(f(4)) & "</font></td>" _
                & "<td><small>blitz</small><br><font color=blue>" & Rating(f(5)) & "</font></td></tr>" & vbCrLf _
                & "</table></body></html>"
        Next
        Return Nothing
    End Function

    Private Function Rating(ByVal value As String) As String
        Return If(Val(value) > 0, CInt(Val(value)).ToString, "Not rated")
    End Function

End Module
