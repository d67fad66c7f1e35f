' Wraps a StringBuilder whose text is rewritten in place by write-only "Set" properties. Each
' setter clears the buffer, appends the input with a chosen casing, and then runs private passes
' in a fixed order: remove odd characters, strip accents, then apply name, address or postcode
' casing rules. Read-only properties render the current text for HTML, as a SQL literal or as a
' parameter value. The validation getters IsNrNORLAREL and IsPassword only inspect the text,
' except that IsNrNORLAREL also rewrites it into a padded form on success. All the private passes
' work on the one shared buffer, so their order decides the result.
Imports System.Text

Namespace TexteTypes

    Public Class StringExClass
        ''' <summary>
        ''' Protected and mutable: subclasses and every pass below modify this same buffer rather
        ''' than building new strings.
        ''' </summary>
        Protected zTexte As StringBuilder

        Public Sub New()
            zTexte = New StringBuilder
        End Sub

#Region " Operators "

        ''' <summary>
        ''' Comparisons use VB string comparison on the current text, so results follow the
        ''' project's Option Compare setting.
        ''' </summary>
        Public Shared Operator >(ByVal str1 As StringExClass, ByVal str2 As StringExClass) As Boolean
            Return str1.zTexte.ToString > str2.zTexte.ToString
        End Operator

        Public Shared Operator <(ByVal str1 As StringExClass, ByVal str2 As StringExClass) As Boolean
            Return str1.zTexte.ToString < str2.zTexte.ToString
        End Operator


        Public Shared Operator =(ByVal str1 As StringExClass, ByVal str2 As StringExClass) As Boolean
            Return str1.zTexte.ToString = str2.zTexte.ToString
        End Operator

        Public Shared Operator <>(ByVal str1 As StringExClass, ByVal str2 As StringExClass) As Boolean
            Return str1.zTexte.ToString <> str2.zTexte.ToString
        End Operator

#End Region

#Region " Read Only Properties "

        Public ReadOnly Property [ToString]() As String
            Get
                Return zTexte.ToString
            End Get
        End Property

        Public Overridable ReadOnly Property ToHtml() As String
            Get
                Return ConvertToHtml(zTexte.ToString)
            End Get
        End Property

        Public Overridable ReadOnly Property ToDb() As String
            Get
                Return ConvertToDb(zTexte.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Empty text becomes DBNull.Value, so an empty field is sent as a database null parameter.
        ''' </summary>
        Public ReadOnly Property ToProc() As Object
            Get
                If zTexte.ToString = String.Empty Then
                    Return DBNull.Value
                Else
                    Return zTexte.ToString
                End If
            End Get
        End Property

#End Region

#Region " Read Only methods "

        ''' <summary>
        ''' Accepts one letter followed by one to five digits, and on success pads the text in place
        ''' to six characters with zeros after the letter. For example, "A12" has length 3, so 6 - 3
        ''' = 3 zeros are inserted, giving "A00012". A six-character input gets no padding.
        ''' </summary>
        Public ReadOnly Property IsNrNORLAREL() As Boolean
            Get
                Dim i As Integer
                Dim str As StringBuilder

                ' Length must be between 2 and 6 inclusive; anything else returns False before any
                ' character is checked.
                If zTexte.Length < 2 Or zTexte.Length > 6 Then Return False

                ' 1er caractère alpha
                If Not Char.IsLetter(zTexte.Chars(0)) Then
                    Return False
                End If

                ' Les autres num
                For i = 1 To zTexte.Length - 1
                    If Not Char.IsDigit(zTexte.Chars(i)) Then
                        Return False
                    End If
                Next

                ' Passons en format standard
                str = New StringBuilder
                str.Append(zTexte.Chars(0))
                str.Append("0"c, 6 - zTexte.Length)

                For i = 1 To zTexte.Length - 1
                    str.Append(zTexte.Chars(i))
                Next

                ' Replacing the buffer means later ToString calls return the padded form; the
                ' getter is not side-effect free.
                zTexte = str

                Return True
            End Get
        End Property

        ''' <summary>
        ''' Stores the string verbatim, with no cleaning pass.
        ''' </summary>
        Public Sub SetFromString(ByVal str As String)
            Me.Clear()
            zTexte.Append(str)
        End Sub

        Public WriteOnly Property SetNonASCII() As String
            Set(ByVal Value As String)
                Me.Clear()
                zTexte.Append(Value)

                Me.SupprNonASCII()
            End Set
        End Property

        ''' <summary>
        ''' Uppercasing comes before the cleaning passes, so SupprAccent meets uppercase accented
        ''' letters and maps them to plain capitals.
        ''' </summary>
        Public WriteOnly Property SetNom() As String
            Set(ByVal Value As String)
                Me.Clear()
                zTexte.Append(Value.ToUpper)

                Me.SupprNonASCII()
                Me.SupprAccent()
            End Set
        End Property

        ''' <summary>
        ''' Lowercases, cleans, and then capitalises each word start. For example, "JEAN-PIERRE"
        ''' gives "Jean-Pierre".
        ''' </summary>
        Public WriteOnly Property SetPrenom() As String
            Set(ByVal Value As String)
                Me.Clear()
                zTexte.Append(Value.ToLower)

                Me.SupprNonASCII()
                Me.SupprAccent()
                Me.FormaterPrenom()
            End Set
        End Property

        ''' <summary>
        ''' Example: "12 RUE DE LA PAIX" is lowercased, capitalised word by word to "12 Rue De La
        ''' Paix", and then FormaterPrepositions lowers the listed words, giving "12 rue de la
        ''' Paix".
        ''' </summary>
        Public WriteOnly Property SetAdresse() As String
            Set(ByVal Value As String)
                Me.Clear()
                zTexte.Append(Value.ToLower)

                Me.SupprNonASCII()
                Me.SupprAccent()
                Me.FormaterNomCompose()
                Me.FormaterPrepositions()
            End Set
        End Property

        ''' <summary>
        ''' FormaterCP upper-cases the whole line, so the lower-casing here only feeds the cleaning
        ''' steps. A slash becomes " sur " first, since SupprNonASCII drops it.
        ''' </summary>
        Public WriteOnly Property SetCP() As String
            Set(ByVal Value As String)
                Me.Clear()
                zTexte.Append(Value.ToLower.Replace("/", " sur "))

                Me.SupprNonASCII()
                Me.SupprAccent()
                Me.FormaterCP()
            End Set
        End Property

        ''' <summary>
        ''' Requires 6 to 15 characters, all letters or Char.IsNumber characters; any space or
        ''' punctuation fails.
        ''' </summary>
        Public ReadOnly Property IsPassword() As Boolean
            Get
                Dim i As Integer

                If zTexte.Length < 6 Or zTexte.Length > 15 Then Return False

                For i = 0 To zTexte.Length - 1
                    If Not Char.IsLetter(zTexte.Chars(i)) And Not Char.IsNumber(zTexte.Chars(i)) Then Return False
                Next

                Return True
            End Get
        End Property

#End Region

#Region " private methods "

        Private Sub Clear()
            If zTexte.Length > 0 Then
                zTexte.Remove(0, zTexte.Length)
            End If
        End Sub

        ''' <summary>
        ''' Accented letters count as letters here and survive, which leaves them for SupprAccent.
        ''' Control characters such as CR and LF are also kept, so multi-line addresses keep their
        ''' line breaks.
        ''' </summary>
        Private Sub SupprNonASCII()
            Dim i, lenbef As Integer

            ' supprimons tous les caracteres bizarres
            For i = 0 To zTexte.Length - 1
                If Not Char.IsControl(zTexte.Chars(i)) And Not Char.IsLetter(zTexte.Chars(i)) And Not Char.IsNumber(zTexte.Chars(i)) Then
                    Select Case zTexte.Chars(i)
                        Case "'", "-", "."
                            ' caracteres ok
                        Case Else
                            zTexte.Chars(i) = " "
                    End Select
                End If
            Next

            ' traitons les espaces adjacents
            i = 0 : lenbef = 0
            ' Repeats until the length stops changing, because one StringBuilder.Replace pass only
            ' halves a run. For example, "a   b" (three spaces) becomes "a  b", then "a b", and
            ' the third pass changes nothing and exits. The loop also turns "--" into "_" and "''"
            ' into "'".
            Do While lenbef <> zTexte.Length
                lenbef = zTexte.Length

                zTexte.Replace("  ", " ")
                zTexte.Replace("--", "_")
                zTexte.Replace("''", "'")
            Loop

            ' les espaces de debut et fin si besoin
            If zTexte.Length > 0 AndAlso zTexte.Chars(0) = " "c Then
                zTexte.Remove(0, 1)
            End If
            If zTexte.Length > 0 AndAlso zTexte.Chars(zTexte.Length - 1) = " "c Then
                zTexte.Remove(zTexte.Length - 1, 1)
            End If
        End Sub

        ''' <summary>
        ''' Maps Latin-1 accented letters to their base letter, and Æ/æ to A/a. Any other character
        ''' above 'z' that is not listed, such as ß, becomes a space.
        ''' </summary>
        Private Sub SupprAccent()
            Dim i As Integer

            For i = 0 To zTexte.Length - 1
                Select Case zTexte.Chars(i)
                    Case "À"c, "Á"c, "Â"c, "Ã"c, "Ä"c, "Å"c, "Æ"c
                        zTexte.Chars(i) = "A"c
                    Case "Ç"c
                        zTexte.Chars(i) = "C"c
                    Case "È"c, "É"c, "Ê"c, "Ë"c
                        zTexte.Chars(i) = "E"c
                    Case "Ì"c, "Í"c, "Î"c, "Ï"c
                        zTexte.Chars(i) = "I"c
                    Case "Ñ"c
                        zTexte.Chars(i) = "N"c
                    Case "Ò"c, "Ó"c, "Ô"c, "Õ"c, "Ö"c, "Ø"c
                        zTexte.Chars(i) = "O"c
                    Case "Ù"c, "Ú"c, "Û"c, "Ü"c
                        zTexte.Chars(i) = "U"c
                    Case "Ý"c
                        zTexte.Chars(i) = "Y"c
                    Case "à"c, "á"c, "â"c, "ã"c, "ä"c, "å"c, "æ"c
                        zTexte.Chars(i) = "a"c
                    Case "ç"c
                        zTexte.Chars(i) = "c"c
                    Case "è"c, "é"c, "ê"c, "ë"c
                        zTexte.Chars(i) = "e"c
                    Case "ì"c, "í"c, "î"c, "ï"c
                        zTexte.Chars(i) = "i"c
                    Case "ñ"c
                        zTexte.Chars(i) = "n"c
                    Case "ò"c, "ó"c, "ô"c, "õ"c, "ö"c, "ø"c
                        zTexte.Chars(i) = "o"c
                    Case "ù"c, "ú"c, "û"c, "ü"c
                        zTexte.Chars(i) = "u"c
                    Case "ý"c, "ÿ"c
                        zTexte.Chars(i) = "y"c
                    Case Else
                        If zTexte.Chars(i) > "z"c Then
                            zTexte.Chars(i) = " "c
                        End If
                End Select
            Next
        End Sub

        ''' <summary>
        ''' Uppercases the first character and any character that follows a space, hyphen or
        ''' apostrophe. For example, "d'artagnan" becomes "D'Artagnan".
        ''' </summary>
        Private Sub FormaterPrenom()
            Dim i As Integer
            Dim f As Boolean = True

            For i = 0 To zTexte.Length - 1
                If f Then zTexte.Chars(i) = Char.ToUpper(zTexte.Chars(i))

                If zTexte.Chars(i) = " " Or zTexte.Chars(i) = "-" Or zTexte.Chars(i) = "'" Then
                    f = True
                Else
                    f = False
                End If
            Next
        End Sub

        ''' <summary>
        ''' Applies the same word-start rule as FormaterPrenom, used here for addresses.
        ''' </summary>
        Private Sub FormaterNomCompose()
            Dim i As Integer
            Dim f As Boolean = True

            For i = 0 To zTexte.Length - 1
                If f Then zTexte.Chars(i) = Char.ToUpper(zTexte.Chars(i))

                If zTexte.Chars(i) = " " Or zTexte.Chars(i) = "-" Or zTexte.Chars(i) = "'" Then
                    f = True
                Else
                    f = False
                End If
            Next
        End Sub

        Private Sub FormaterPrepositions()
            Dim c As Integer

            ' The temporary trailing space lets a word at the very end match the " X " patterns.
            ' The first word has no space before it, so it keeps its capital.
            zTexte.Append(" ")

            zTexte.Replace(" A ", " a ")
            zTexte.Replace(" Allee ", " allee ")
            zTexte.Replace(" Ave ", " ave ")
            zTexte.Replace(" Avenue ", " avenue ")
            zTexte.Replace(" Au ", " au ")
            zTexte.Replace(" Aux ", " aux ")
            zTexte.Replace(" Bis ", " bis ")
            zTexte.Replace(" Boulevard ", " boulevard ")
            zTexte.Replace(" Bd ", " bd ")
            zTexte.Replace(" D'", " d'")
            zTexte.Replace(" De ", " de ")
            zTexte.Replace(" Des ", " des ")
            zTexte.Replace(" Du ", " du ")
            zTexte.Replace(" En ", " en ")
            zTexte.Replace(" Et ", " et ")
            zTexte.Replace(" Impasse ", " impasse ")
            zTexte.Replace(" Le ", " le ")
            zTexte.Replace(" La ", " la ")
            zTexte.Replace(" L'", " l'")
            zTexte.Replace(" Les ", " les ")
            zTexte.Replace(" Place ", " place ")
            zTexte.Replace(" Route ", " route ")
            zTexte.Replace(" Rue ", " rue ")
            zTexte.Replace(" Sur ", " sur ")
            zTexte.Replace(" Sous ", " sous ")
            zTexte.Replace(" Ter ", " ter ")
            zTexte.Replace(" Un ", " un ")
            zTexte.Replace(" Une ", " une ")

            zTexte.Replace(" Ii ", " II ")
            zTexte.Replace(" Iii ", " III ")
            zTexte.Replace(" Iv ", " IV ")
            zTexte.Replace(" Vi ", " VI ")
            zTexte.Replace(" Vii ", " VII ")
            zTexte.Replace(" Viii ", " VIII ")
            zTexte.Replace(" Ix ", " IX ")
            zTexte.Replace(" Xi ", " XI ")
            zTexte.Replace(" Xii ", " XII ")
            zTexte.Replace(" Xiii ", " XIII ")
            zTexte.Replace(" Xiv ", " XIV ")
            zTexte.Replace(" Xv ", " XV ")
            zTexte.Replace(" Xvi ", " XVI ")
            zTexte.Replace(" Xvii ", " XVII ")
            zTexte.Replace(" Xviii ", " XVIII ")
            zTexte.Replace(" Xix ", " XIX ")
            zTexte.Replace(" Xx ", " XX ")

            ' These patterns have no leading space, so they also match at the start of the text.
            zTexte.Replace("Bp ", "BP ")
            zTexte.Replace("bp ", "BP ")
            zTexte.Replace("Ces ", "CES ")
            zTexte.Replace("Cidex ", "CIDEX ")
            zTexte.Replace("Hlm ", "HLM ")
            zTexte.Replace("Mjc ", "MJC ")

            ' Uppercases any lowercase letter before a period, which also hits abbreviations such
            ' as "Bat." and makes "BaT.". The replacements just after this loop restore the
            ' intended casing for a few of them.
            For c = Asc("a") To Asc("z")
                zTexte.Replace(Chr(c).ToString & ".", Chr(c).ToString.ToUpper & ".")
            Next

            zTexte.Replace("BaT.", "Bat.")
            zTexte.Replace("AV.", "Av.")
            zTexte.Replace("LoT.", "Lot.")
            zTexte.Replace("AppT.", "Appt.")
            zTexte.Replace("ReS.", "Res.")

            ' Removes the space added at the start. The single Replace then merges one level of
            ' doubled spaces.
            zTexte.Remove(zTexte.Length - 1, 1)
            zTexte.Replace("  ", " ")

            ' A lone lowercase letter at the end after a space is uppercased again. For example,
            ' "chemin a" is capitalised to "Chemin A", lowered to "Chemin a" by the " A " rule,
            ' and then restored to "Chemin A" here.
            If zTexte.Length > 2 Then
                For c = Asc("a") To Asc("z")
                    If zTexte.Chars(zTexte.Length - 1) = Chr(c).ToString And zTexte.Chars(zTexte.Length - 2) = " "c Then
                        zTexte.Chars(zTexte.Length - 1) = CChar(Chr(c).ToString.ToUpper)
                    End If
                Next
            End If
        End Sub

        ''' <summary>
        ''' Uppercases the whole line and turns hyphens into spaces before the SAINT rules, so
        ''' hyphenated names match. For example, "75000 paris/saint-denis" becomes "75000 PARIS SUR
        ''' ST DENIS". " SAINT " cannot match inside "SAINTE", because it needs a space after the T.
        ''' </summary>
        Private Sub FormaterCP()
            Dim str As String

            str = zTexte.ToString.ToUpper
            Me.Clear()
            zTexte.Append(str)

            zTexte.Replace("-", " ")

            zTexte.Replace(" SAINT ", " ST ")
            ' The start-of-text rule requires at least one character after "SAINT ", so a line
            ' that is only "SAINT " is left unchanged.
            If zTexte.Length > 6 AndAlso zTexte.ToString.Substring(0, 6) = "SAINT " Then _
                zTexte.Replace("SAINT ", "ST ")
            zTexte.Replace(" SAINTE ", " STE ")
            If zTexte.Length > 7 AndAlso zTexte.ToString.Substring(0, 7) = "SAINTE " Then _
                zTexte.Replace("SAINTE ", "STE ")

            zTexte.Replace(" CDX", " CEDEX")
            zTexte.Replace(" SS ", " SOUS ")
            zTexte.Replace("'", " ")
        End Sub

        ''' <summary>
        ''' Empty text gives a non-breaking space. CR LF pairs survive HtmlEncode and are then
        ''' turned into &lt;br /&gt;.
        ''' </summary>
        Private Function ConvertToHtml(ByVal Value As String) As String
            If Value = String.Empty Then
                Return "&nbsp;"
            Else
                Return System.Net.WebUtility.HtmlEncode(Value).Replace(ControlChars.CrLf, "<br />")
            End If
        End Function

        ''' <summary>
        ''' Doubles apostrophes for a single-quoted SQL literal and shortens "--" to "-". The
        ''' replacements cannot make the text empty, so empty input still gives the unquoted NULL.
        ''' </summary>
        Private Function ConvertToDb(ByVal Value As String) As String
            Value = Value.Replace("'", "''")
            Value = Value.Replace("--", "-")

            If Value = String.Empty Then
                Return "NULL"
            Else
                Return "'" & Value & "'"
            End If
        End Function

#End Region

#Region " Public methods "

        ''' <summary>
        ''' The target receives this object's StringBuilder itself, so afterwards both objects share
        ''' one buffer.
        ''' </summary>
        Public Sub CopyTo(ByVal Str As StringExClass)
            Str.zTexte = Me.zTexte
        End Sub

#End Region

    End Class

End Namespace
