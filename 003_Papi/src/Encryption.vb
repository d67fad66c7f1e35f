Option Explicit On 
Option Strict On 
Imports System.IO
Imports System.Text
Imports System.Security
Imports System.Security.Cryptography

Public Class Encryption
    Private TheKey As Byte()
    Private Vector As Byte()
    Private BlockSize As Integer
    ''' <summary>
    ''' The same bytes serve as both the DES key and the initialisation vector, so Cle must have a
    ''' valid DES key length. blockSize is used only to size and trim the output.
    ''' </summary>
    Public Sub New(ByVal Cle As Byte(), ByVal blockSize As Integer)
        TheKey = Cle
        Vector = Cle
        Me.BlockSize = blockSize
    End Sub
    Public Function Encrypt(ByVal message As String) As String
        Dim TheDESProvider As New DESCryptoServiceProvider()
        Dim strLen, c As Integer
        Dim Buffer As Byte()
        strLen = message.Length
        If strLen = 0 Then Return ""
        Dim Outstream As CryptoStream

        ' The upper bound strLen + BlockSize leaves room for the padding block.
        Dim scrt_msg() As Byte = New [Byte](strLen + Me.BlockSize) {}
        ' ASCII encoding turns non-ASCII characters into '?'.
        Buffer = ASCIIEncoding.ASCII.GetBytes(message.ToCharArray)
        Dim ms As New MemoryStream(scrt_msg, True)
        Outstream = New CryptoStream(ms, TheDESProvider.CreateEncryptor(Me.TheKey, Me.Vector), CryptoStreamMode.Write)
        Outstream.Write(Buffer, 0, strLen)
        ' Closing the stream flushes the final padded block into scrt_msg.
        Outstream.Close()

        ' Rounds the length up to a whole number of blocks. For example, 10 bytes with blockSize 8
        ' gives 10\8 = 1 with remainder 2, so 2 blocks = 16 bytes.
        Dim outlen As Integer = strLen \ Me.BlockSize
        If strLen Mod Me.BlockSize > 0 Then outlen += 1
        outlen *= Me.BlockSize

        Encrypt = ""
        For c = 0 To outlen - 1
            ' Writes each byte as two lowercase hex digits.
            Encrypt &= Right("0" & scrt_msg(c).ToString("x"), 2)
        Next
    End Function
    Public Function Decrypt(ByVal message As String) As String
        Dim TheDESProvider As New DESCryptoServiceProvider()
        Try
            Dim strLen, c As Integer
            Dim chrs() As Char
            Dim Buffer As Byte(), szzz As String
            strLen = message.Length
            If strLen = 0 Then Return ""
            Buffer = New Byte(CInt(strLen / 2 + 8)) {}
            Dim ms As MemoryStream
            Dim clr_msg() As Byte = New [Byte](CInt(strLen / 2 + 8)) {}
            chrs = message.ToCharArray()
            For c = 0 To strLen - 1 Step 2
                ' Parses each pair of characters as one hex byte.
                Buffer(c \ 2) = CByte("&h" & chrs(c) & chrs(c + 1))
            Next c
            ms = New MemoryStream(clr_msg, True)
            Dim Outstream As New CryptoStream(ms, TheDESProvider.CreateDecryptor(Me.TheKey, Me.Vector), CryptoStreamMode.Write)
            Outstream.Write(Buffer, 0, CInt(strLen / 2))
            Outstream.Close()
            chrs = ASCIIEncoding.ASCII.GetChars(clr_msg, 0, CInt(strLen / 2))
            szzz = New String(chrs)
            Decrypt = szzz
        Catch
            Decrypt = ""
        End Try
    End Function
End Class
