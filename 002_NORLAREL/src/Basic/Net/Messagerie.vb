' Sends email through System.Net.Mail in two ways. EMailMessageClass builds the sender and
' recipient when it is constructed, then sends one plain-text message through a fresh SmtpClient
' on each Send. EMailAdvancedClass keeps one SmtpClient and one sender across sends. Call SetSmtp
' and SetMailSender first, SetMailReplyTo if needed, then SendMail for one recipient or a whole
' player collection.
Imports System.Text
Imports System.IO
Imports System.Net.Mail

Namespace Basic.Net

Public Class EMailMessageClass

  Private zSmtpServer As String
  Private zDestinataire As MailAddress
  Private zSender As MailAddress
  Private zSubject As String
  Private zBody As String

  Sub New _
  ( _
    ByVal destinataire As IEmailable, _
    ByVal senderAddress As String, _
    ByVal senderDisplay As String, _
    ByVal subject As String, _
    ByVal Body As String, _
    ByVal smtpServer As String _
  )
    MyBase.New()

    ' MailAddress checks the address here, so a malformed address throws from the constructor
    ' rather than from Send. Display names are encoded with the system default encoding.
    zDestinataire = New MailAddress(destinataire.Mail.URL, destinataire.MailDescription, System.Text.Encoding.Default)
    zSender = New MailAddress(senderAddress, senderDisplay, System.Text.Encoding.Default)
    zBody = Body
    zSubject = subject
    zSmtpServer = smtpServer

  End Sub

  Public Sub Send()
    ' Both the client and the message are disposed after each send.
    Using Smtp As New SmtpClient(zSmtpServer), Mail As New MailMessage(zSender, zDestinataire)

    Mail.Body = zBody
    Mail.Subject = zSubject
    Mail.IsBodyHtml = False

    Smtp.Send(Mail)
    End Using
  End Sub

End Class

Public Class EMailAdvancedClass

  Private zSmtp As New SmtpClient
  Private zMailSender As MailAddress
  Private zReplyTo As MailAddress
  ''' <summary>
  ''' Used for the subject, the body and the sender and reply-to display names; recipient names get
  ''' no explicit encoding.
  ''' </summary>
  Private textCodage As Encoding = System.Text.Encoding.Default

  Sub New()
    MyBase.New()
  End Sub

  ''' <summary>
  ''' Credentials are set only for a non-empty user, and a later call with an empty user leaves
  ''' earlier credentials in place.
  ''' </summary>
  Public Sub SetSmtp(ByVal port As Integer, ByVal server As String, ByVal user As String, ByVal password As String)

    zSmtp.Host = server
    zSmtp.Port = port
    If user <> String.Empty Then
      zSmtp.Credentials = New System.Net.NetworkCredential(user, password)
    End If

  End Sub
  Public Sub SetMailSender(ByVal mailFromURL As String, ByVal mailFromNom As String)
    zMailSender = New MailAddress(mailFromURL, mailFromNom, textCodage)
  End Sub
  Public Sub SetMailReplyTo(ByVal mailReplyToURL As String, ByVal mailReplyToNom As String)
    zReplyTo = New MailAddress(mailReplyToURL, mailReplyToNom, textCodage)
  End Sub

  Public Sub SendMail(ByVal destinataire As IEmailable, ByVal objet As String, ByVal message As String, Optional ByVal Ishtml As Boolean = False, Optional ByVal path As String = "")
    ' Every failure, from an invalid address to an SMTP error, is passed on to the caller.
    Try

      ' Both sender fields take zMailSender, so SetMailSender must run before any send.
      Using Mail As New MailMessage
      Mail.From = zMailSender
      Mail.Sender = zMailSender
      ' Without SetMailReplyTo, replies go to the sender.
      If zReplyTo Is Nothing Then
        Mail.ReplyTo = zMailSender
      Else
        Mail.ReplyTo = zReplyTo
      End If

      Dim display As String = destinataire.MailDescription
      ' Falls back to the address itself when the recipient has no description.
      If display = String.Empty Then display = destinataire.Mail.URL
      Mail.To.Add(New MailAddress(destinataire.Mail.URL, display))

      Mail.Body = message
      Mail.IsBodyHtml = Ishtml
      Mail.Subject = objet
      Mail.SubjectEncoding = textCodage
      Mail.BodyEncoding = textCodage

      ' The attachment is read from the file path and released when the message is disposed.
      If Not path = String.Empty Then
        Mail.Attachments.Add(New Attachment(path))
      End If

      zSmtp.Send(Mail)
      End Using
    Catch ex As Exception
      Throw
    End Try

  End Sub

  ''' <summary>
  ''' All players share one message's To list, so each recipient sees the others' addresses. Players
  ''' whose EMail.IsEMail is false are skipped. With none left, Send throws to the caller, as any
  ''' other failure does. The body is always plain text here.
  ''' </summary>
  Public Sub SendMail(ByVal destinataires As NORLAREL.Objets.Joueur.JoueursBaseCollection, ByVal objet As String, ByVal message As String, Optional ByVal path As String = "")

    Try
      Using Mail As New MailMessage
      Mail.From = zMailSender
      Mail.Sender = zMailSender
      If zReplyTo Is Nothing Then
        Mail.ReplyTo = zMailSender
      Else
        Mail.ReplyTo = zReplyTo
      End If

      ' The display name is computed even for players who are then skipped.
      For Each joueur As NORLAREL.Objets.Joueur.JoueurBaseClass In destinataires
        Dim display As String = joueur.MailDescription
        If display = String.Empty Then display = joueur.EMail.URL
        If joueur.EMail.IsEMail Then Mail.To.Add(New MailAddress(joueur.EMail.URL, display))
      Next
      Mail.Body = message
      Mail.IsBodyHtml = False
      Mail.Subject = objet
      Mail.SubjectEncoding = textCodage
      Mail.BodyEncoding = textCodage

      If Not path = String.Empty Then
        Mail.Attachments.Add(New Attachment(path))
      End If

      zSmtp.Send(Mail)
      End Using

    Catch ex As Exception
      Throw
    End Try

  End Sub

End Class

End Namespace
