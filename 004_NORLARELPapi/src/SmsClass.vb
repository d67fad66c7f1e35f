' Sends one text message through an HTTP service and records the numeric code the service answers.
' GetURL builds the whole request from the shared provider, login and password settings plus this
' message and number, with the data wrapped in a small XML block and passed as one query
' parameter. Send fetches that URL, reads the code from the reply, and turns any failure into
' ResError. The result stays PasEnvoye until Send is called.
#Region "IMPORTS"

Imports System
Imports System.IO
Imports System.Net
Imports System.Text
Imports NORLAREL.Basic
Imports NORLAREL.Framework
Imports NORLAREL.Framework.Abstract
Imports NORLAREL.Framework.NullTypes
Imports NORLAREL.Framework.Dates
Imports NORLAREL.Framework.Data

#End Region

#Region "SMSCLASS"

Public Class SmsClass

#Region "INITIAL DATA"

    Private zNumero As String
    Private zDestinataireId As Integer
    Private zDestinataire As String
    Private zMessage As String
    Private zResult As String
    Private zResCode As SmsResultEnum = SmsResultEnum.PasEnvoye
    Public Shared Provider As String = "http://www.msinnovations.com/smsmod/amsmodule.sendsms.v1.php"
    Public Shared Login As String = "YOUR_LOGIN"
    Public Shared Password As String = "YOUR_PASSWORD"
    Public Shared Prix As Double = 0.3


#End Region

#Region "PROPRIETES"

    Public Property Message() As String
        Get
            Return zMessage
        End Get
        Set(ByVal value As String)
            zMessage = value
        End Set
    End Property

    Public Property DestinataireId() As Integer
        Get
            Return zDestinataireId
        End Get
        Set(ByVal value As Integer)
            zDestinataireId = value
        End Set
    End Property

    Public Property Destinataire() As String
        Get
            Return zDestinataire
        End Get
        Set(ByVal value As String)
            zDestinataire = value
        End Set
    End Property

    Public Property Numero() As String
        Get
            Return zNumero
        End Get
        Set(ByVal value As String)
            zNumero = value
        End Set
    End Property

    Public ReadOnly Property GetResultat() As SmsResultEnum
        Get
            Return zResCode
        End Get
    End Property

    ''' <summary>
    ''' When the message is longer than nbcar, it keeps nbcar - 1 characters and adds the HTML
    ''' ellipsis entity: nbcar 10 on a 15-character message gives 9 characters plus "&amp;hellip;".
    ''' nbcar must then be at least 1, and Message must not be Nothing.
    ''' </summary>
    Public ReadOnly Property GetMessageShort(ByVal nbcar As Integer) As String
        Get
            If zMessage.Length <= nbcar Then
                Return zMessage
            Else
                Return zMessage.Substring(0, nbcar - 1) + "&hellip;"
            End If
        End Get
    End Property

    Public ReadOnly Property GetURL() As String
        Get
            Dim strbURL As StringBuilder
            ' Login and password are escaped for the query string, while the XML values are
            ' escaped as XML first, and the whole XML is then escaped again as a single query
            ' value.
            strbURL = New StringBuilder(SmsClass.Provider & "?clientcode=" & Uri.EscapeDataString(SmsClass.Login) & "&passcode=" & Uri.EscapeDataString(SmsClass.Password))
            Dim strbXml As New StringBuilder("<DATA>")
            strbXml.Append("<CLIENT>" & System.Security.SecurityElement.Escape(SmsClass.Login.ToUpper) & "</CLIENT>")
            strbXml.Append("<MESSAGE>" & System.Security.SecurityElement.Escape(If(zMessage, String.Empty)) & "</MESSAGE>")
            ' Numero must have at least 10 characters; its first character is dropped and the next
            ' nine follow "33", so "0612345678" becomes "33612345678".
            strbXml.Append("<MOBILEPHONE>33" & System.Security.SecurityElement.Escape(zNumero.Substring(1, 9)) & "</MOBILEPHONE>")
            strbXml.Append("</DATA>")
            strbURL.Append("&XMLFlow=" & Uri.EscapeDataString(strbXml.ToString))
            Return strbURL.ToString
        End Get
    End Property

#End Region

#Region "METHODS"

    Public Sub Send()
        Try
            Dim req As WebRequest = WebRequest.Create(GetURL)
            Using resp As WebResponse = req.GetResponse()
                Dim reponseStream As Stream = resp.GetResponseStream()
                ' GetEncoding(0) selects the system's default code page for reading the reply.
                Using myReadStream As StreamReader = New StreamReader(reponseStream, System.Text.Encoding.GetEncoding(0))
                    zResult = myReadStream.ReadToEnd()
                End Using
            End Using
            ' The code is the three characters after the first '='; a reply "res=200" gives 200.
            ' With no '=', IndexOf returns -1, so the first three characters are read.
            Dim indexdeb As Integer = zResult.IndexOf("="c) + 1
            zResult = zResult.Substring(indexdeb, 3)
            zResCode = CType(CInt(zResult), SmsResultEnum)
        Catch ex As Exception
            zResCode = SmsResultEnum.ResError
        End Try


    End Sub

#End Region

End Class
#End Region
