Option Strict Off
Option Explicit On 
''' <summary>
''' Reversibly scrambles a string with a password and carries the result as text. Coder adds the
''' code of a password character to each character's code, keeps the low 8 bits, then Str2Hex writes
''' two hex digits per character. Decoder first runs Hex2Str, then subtracts the same password
''' characters. Password characters are used cyclically, starting from the second one, and with an
''' empty password both directions only convert to or from hex.
''' </summary>
Public Class Codage

    Const LG_CP_MAX As Integer = 32

    Dim Password As String

    Sub New(ByVal passWord As String)
        Me.Password = passWord
    End Sub
    Public Function Coder(ByVal Phrase As String) As Object
        Dim res As String ' res a été ajoutée pour que la fonction soit bien initialisée
        Dim codint As Integer
        Dim i As Integer

        If Len(Password) Then
            For i = 1 To Len(Phrase)
                codint = Asc(CStr(Mid(Phrase, i, 1)))
                ' With password "abc", position 1 uses (1 Mod 3)+1 = 2, that is "b", and position
                ' 3 wraps round to "a".
                codint = codint + Asc(CStr(Mid(Password, (i Mod Len(Password)) + 1, 1)))
                ' Masking wraps sums above 255, and the same mask in Decoder undoes this after the
                ' subtraction.
                res = res & Chr(codint And &HFF)
            Next i
        Else
            res = Phrase
        End If
        Coder = Str2Hex(res)
    End Function

    Public Function Decoder(ByVal Phrase As String) As Object
        Dim res As String
        Dim i, codint As Integer
        Phrase = Hex2Str(Phrase)

        If Len(Password) Then
            For i = 1 To Len(Phrase)
                codint = Asc(CStr(Mid(Phrase, i, 1)))
                codint = codint - Asc(CStr(Mid(Password, (i Mod Len(Password)) + 1, 1)))
                res = res & Chr(codint And &HFF)
            Next i
        Else
            res = Phrase
        End If
        Decoder = res
    End Function
    Public Function Str2Hex(ByVal Phrase As String) As String

        Dim Byt As Byte
        Dim ipos As Integer
        Dim resultat As String

        Dim PtOut As Integer = 0
        Dim StrLength As Integer
        StrLength = Len(Phrase)
        ' Sized in advance at two characters per input character, then filled in place by the Mid
        ' statement.
        resultat = StrDup(StrLength * 2, " ")
        For ipos = 1 To StrLength
            Byt = Asc(CStr(Mid(Phrase, ipos, 1))) And &HFF
            Mid(resultat, PtOut + 1, 2) = Byte2Hex((Byt))
            PtOut = PtOut + 2
        Next

        Return resultat

    End Function
    Private Function Byte2Hex(ByVal x) As String
        x = x And &HFF
        ' Pads to two digits, e.g. 10 becomes "0A".
        If x < 16 Then
            Byte2Hex = "0" & Hex(x)
        Else
            Byte2Hex = Hex(x)
        End If
    End Function

    Public Function Hex2Str(ByVal strHex As String) As String
        Dim StrLength As Integer
        Dim ipos As Integer
        ' Integer division drops an odd trailing digit.
        StrLength = Len(strHex) \ 2
        Hex2Str = StrDup(StrLength, " ")
        For ipos = 0 To StrLength - 1
            Mid(Hex2Str, ipos + 1, 1) = Chr(Val("&H" & Mid(strHex, ipos * 2 + 1, 2)))
        Next
    End Function
End Class
