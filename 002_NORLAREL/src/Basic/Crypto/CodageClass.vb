' Builds two kinds of strings: a digit string cut from a SHA-1 hash of a text, and a random run of
' uppercase letters.
Imports System.Security.Cryptography
Imports System.Text

Namespace Basic.Crypto
Public Class CodageClass
    Public Shared Function CoderSha(ByVal Texte As String, ByVal lgMax As Integer) As String
        Dim SH As New SHA1Managed
        Dim Bt() As Byte = System.Text.Encoding.ASCII.GetBytes(Texte)
        SH.ComputeHash(Bt)
        Dim Hsh() As Byte = SH.Hash

        Dim cpt As Integer

        Dim SB As New StringBuilder
        For cpt = 0 To Hsh.GetUpperBound(0)
            SB.Append(Hsh(cpt).ToString)
        Next

        ' Each hash byte becomes 1 to 3 decimal digits with no separator, so the string is 20 to
        ' 60 characters long; an lgMax above that length or below 0 makes Substring throw.
        Return SB.ToString.Substring(0, lgMax)

    End Function

    Public Function GetPassword(ByVal lg As Integer) As String
        Dim SB As New StringBuilder
        For i As Integer = 1 To lg
            SB.Append(RndChar)
        Next
        Return SB.ToString
    End Function

    Private Function RndChar() As Char
        Dim buffer(3) As Byte
        Using rng As New RNGCryptoServiceProvider
            rng.GetBytes(buffer)
        End Using
        ' Four random bytes are read as a UInt32, reduced modulo 26 and raised by 65, which gives
        ' a code from 65 to 90 (A to Z); for example 30 gives 4 + 65 = 69, "E".
        Dim Macaron As Integer = CInt((BitConverter.ToUInt32(buffer, 0) Mod 26UI) + 65UI)
        Return Chr(Macaron)
    End Function
End Class
End Namespace
