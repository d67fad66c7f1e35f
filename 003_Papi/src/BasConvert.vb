''' <summary>
''' Conversion and formatting helpers for database values, HTML cells, phone numbers, names, licence
''' and rating codes, age categories and the season. FormaterNom chains three private steps in a
''' fixed order: SupprAccent, then StrASCIIOnly, then SupprDoubleEspace. FormaterPrenom builds on
''' FormaterNom's output. CatNORLAREL takes its age from AgeNORLAREL. Its three-letter codes are the
''' same prefixes that EstimationElo maps to a rating.
''' </summary>
Module BasConvert
    ''' <summary>
    ''' Only DBNull is mapped; any other value is converted to String on return.
    ''' </summary>
    Function Null2Str(ByVal Phrase) As String
        'Retourne une chaine de caractère vide si c'est un objet null
        If IsDBNull(Phrase) Then
            Return ""
        Else
            Return Phrase
        End If
    End Function
    ''' <summary>
    ''' Returns a String despite the name: "12" stays "12", while DBNull or "abc" gives "0".
    ''' </summary>
    Function Null2Int(ByVal Phrase) As String
        'Retourne 0 si une chaine null ou de caractère non numérique
        If IsNumeric(Phrase) Then
            Return Phrase
        Else
            Return 0
        End If
    End Function
    Function Null2Nbsp(ByVal Phrase) As String
        'Retourne un espace insécable si un element HTML est vide
        'Necessaire pour l'affichage correct des italiques dans un navigateur

        If IsDBNull(Phrase) OrElse Phrase = Nothing Then 'Pour les dates ?
            Return "&nbsp;"
        End If

        If IsDBNull(Phrase) Or Phrase = "" Then
            Return "&nbsp;"
        Else
            Return Phrase
        End If
    End Function
    ''' <summary>
    ''' Only a value of exactly 10 characters is split into pairs, e.g. "0123456789" gives
    ''' "01-23-45-67-89". Any other length is returned unchanged, and DBNull gives "". An exception
    ''' is swallowed, and the last value assigned is returned.
    ''' </summary>
    Function FormaterTel(ByVal Value) As String
        'Formate le contenu d'un edit box de facon à avoir toujours le meme format (88-88-88-88-88)
        'Entrées : Value  Chaine contenant le n° de tel
        'Sorties : FormaterTel  : Chaine contenant le n° de tel formaté
        Try

            FormaterTel = ""

            If IsDBNull(Value) Then Exit Function

            'Vérification de la longueur de la chaine pour le traitement
            FormaterTel = Value
            If Len(Value) <> 10 Then Exit Function

            'Formatage de la chaine
            FormaterTel = Mid(Value, 1, 2) & "-" & Mid(Value, 3, 2) & "-" & _
                Mid(Value, 5, 2) & "-" & Mid(Value, 7, 2) & "-" & Mid(Value, 9, 2)
        Catch Exp As Exception
        End Try
    End Function
    ''' <summary>
    ''' Lowercasing comes first because SupprAccent only maps lowercase accents, e.g. "  Éloïse
    ''' Dupré " becomes "ELOISE DUPRE". Characters outside codes 10 to 122 are then dropped.
    ''' </summary>
    Function FormaterNom(ByVal Phrase As String) As String
        'Interdit les accents et autres caractères pour les nom propres de facon à obtenir un traitement
        'homogène dans les tris comme dans les comparaisons
        Phrase = SupprAccent(LCase(Phrase))
        Phrase = StrASCIIOnly(Phrase)
        FormaterNom = UCase(SupprDoubleEspace(Phrase))
    End Function
    ''' <summary>
    ''' The text is already uppercased and stripped by FormaterNom, so it is lowered except the
    ''' first letter. Then each letter after "-", a space or "'" is raised. Each step keeps the
    ''' length, so the loop bound stays valid and Indice+1 always exists. Example: "Marie d'Arc"
    ''' becomes "Marie D'arc", then the apostrophe raises the A and lowers the D before it, giving
    ''' "Marie d'Arc".
    ''' </summary>
    Function FormaterPrenom(ByVal Phrase As String) As String

        Phrase = FormaterNom(Phrase)
        Phrase = Left(Phrase, 1) & LCase(Mid(Phrase, 2))
        Dim Indice As Integer
        Dim LeSep As String
        For Indice = 1 To Len(Phrase) - 1
            LeSep = Mid(Phrase, Indice, 1)
            Select Case LeSep
                Case "-", " " 'Première lettre de chaque mot composant le prenom en Majuscule
                    LeSep = Mid(Phrase, Indice + 1, 1)
                    Phrase = Left(Phrase, Indice) & UCase(LeSep) & Right(Phrase, Len(Phrase) - Indice - 1)

                Case "'" 'Première lettre de chaque mot composant le prenom en Majuscule
                    LeSep = Mid(Phrase, Indice + 1, 1)
                    Phrase = Left(Phrase, Indice) & UCase(LeSep) & Right(Phrase, Len(Phrase) - Indice - 1)
                    If Indice > 2 Then
                        LeSep = Mid(Phrase, Indice - 1, 1)
                        Phrase = Left(Phrase, Indice - 2) & LCase(LeSep) & Right(Phrase, Len(Phrase) - Indice + 1)
                    End If
            End Select
        Next

        Return Phrase
    End Function
    ''' <summary>
    ''' The first character is kept and uppercased, and the rest is read with Val and padded to five
    ''' digits: "a123" gives "A00123" and "A12B3" gives "A00012". Trimmed input longer than 6 gives
    ''' "". Empty input makes Right get a negative length, which throws, and the Catch leaves "".
    ''' </summary>
    Function FormaterNrNORLAREL(ByVal CodeNORLAREL) As String
        Try
            FormaterNrNORLAREL = ""

            CodeNORLAREL = Trim(CodeNORLAREL)

            If Len(CodeNORLAREL) > 6 Then
                Exit Function
            End If

            FormaterNrNORLAREL = UCase(Left(CodeNORLAREL, 1)) &
              Format(Val(Right(CodeNORLAREL, Len(CodeNORLAREL) - 1)), "00000")
            ' "0" pads to "000000", which is treated as no code.
            If FormaterNrNORLAREL = "000000" Then
                FormaterNrNORLAREL = ""
            End If

        Catch
        End Try
    End Function
    ''' <summary>
    ''' Input is read with Val and padded to 8 digits: "12345" gives "00012345". Non-numeric or zero
    ''' input gives "00000000", which becomes "". Input longer than 8 characters gives "".
    ''' </summary>
    Function FormaterCodeFide(ByVal CodeFide) As String
        Try
            FormaterCodeFide = ""
            CodeFide = Trim(CodeFide)

            If Len(CodeFide) > 8 Then
                Exit Function
            End If

            FormaterCodeFide = Format(Val(CodeFide), "00000000")

            If FormaterCodeFide = "00000000" Then
                FormaterCodeFide = ""
            End If
        Catch
        End Try
    End Function
    ''' <summary>
    ''' Non-String input gives "". Only lowercase accents are handled, and ":", ";" and "," become
    ''' spaces so that SupprDoubleEspace can tidy them.
    ''' </summary>
    Private Function SupprAccent(ByVal Phrase) As String
        Dim Resultat As String = ""
        If VarType(Phrase) = VariantType.String Then
            Phrase = Replace(Phrase, "ä", "a")
            Phrase = Replace(Phrase, "â", "a")
            Phrase = Replace(Phrase, "à", "a")
            Phrase = Replace(Phrase, "é", "e")
            Phrase = Replace(Phrase, "è", "e")
            Phrase = Replace(Phrase, "ë", "e")
            Phrase = Replace(Phrase, "ê", "e")
            Phrase = Replace(Phrase, "î", "i")
            Phrase = Replace(Phrase, "ï", "i")
            Phrase = Replace(Phrase, "ö", "o")
            Phrase = Replace(Phrase, "ô", "o")
            Phrase = Replace(Phrase, "ù", "u")
            Phrase = Replace(Phrase, "ü", "u")
            Phrase = Replace(Phrase, "û", "u")
            Phrase = Replace(Phrase, "ÿ", "y")
            Phrase = Replace(Phrase, "ç", "c")

            Phrase = Replace(Phrase, ":", " ")
            Phrase = Replace(Phrase, ";", " ")
            Phrase = Replace(Phrase, ",", " ")
            Resultat = Phrase
        End If
        Return Resultat
    End Function
    Private Function StrASCIIOnly(ByVal Phrase) As String
        Dim Indice, Ascii As Integer
        Dim Resultat As String = ""
        If VarType(Phrase) = VariantType.String Then

            Indice = 0
            ' Len is re-read on each pass. After a removal Indice steps back so the character that
            ' moved into that spot is tested too.
            While Indice < Len(Phrase)
                Indice = Indice + 1
                Ascii = Asc(Mid(Phrase, Indice, 1))
                If (Ascii < 10) Or (Ascii > 122) Then
                    Phrase = Left(Phrase, Indice - 1) & Right(Phrase, Len(Phrase) - Indice)
                    Indice = Indice - 1
                End If
            End While
            Resultat = Phrase
        End If
        Return Resultat
    End Function
    ''' <summary>
    ''' Trims and halves doubled spaces. A hyphen or apostrophe touching a space is removed so that
    ''' FormaterPrenom does not see it.
    ''' </summary>
    Private Function SupprDoubleEspace(ByVal Phrase)
        Dim Resultat As Object = ""
        If VarType(Phrase) = VariantType.String Then
            Phrase = Trim(Phrase)
            Phrase = Replace(Phrase, "  ", " ")
            Phrase = Replace(Phrase, " -", " ")
            Phrase = Replace(Phrase, "- ", " ")
            Resultat = Replace(Phrase, " '", " ")
        End If
        Return Resultat
    End Function
    ''' <summary>
    ''' "0" stays "0", "1" gives "1er" and any other value gets "ème", e.g. "3" gives "3ème".
    ''' </summary>
    Function Ordinal(ByVal Phrase) As String
        Ordinal = ""
        Select Case Phrase
            Case "0"
                Ordinal = Phrase
            Case "1"
                Ordinal = Phrase & "er"
            Case Else
                Ordinal = Phrase & "ème"
        End Select
    End Function
    Function EstimationElo(ByVal Cat As String) As Integer
        'A partir d'une categorie fide, donne une evaluation du niveau correspondant
        EstimationElo = 1499
        ' Only the first three letters count, so "CadF" and "CadM" both give 1299, and "Sen" or
        ' any unknown value falls to 1499.
        Cat = Left(Cat, 3)
        Select Case Cat
            Case "Ppo"
                EstimationElo = 1009
            Case "Pou"
                EstimationElo = 1009
            Case "Pup"
                EstimationElo = 1099
            Case "Ben"
                EstimationElo = 1199
            Case "Min"
                EstimationElo = 1199
            Case "Cad"
                EstimationElo = 1299
            Case "Jun"
                EstimationElo = 1399
            Case Else
                EstimationElo = 1499
        End Select
    End Function
    ''' <summary>
    ''' The age is the season year minus the birth year, with the month ignored. A non-date or a
    ''' negative age gives 100, which CatNORLAREL files under "Sen".
    ''' </summary>
    Private Function AgeNORLAREL(ByVal NeLe, ByVal Saison) As Integer
        AgeNORLAREL = 100
        If IsDate(NeLe) Then
            AgeNORLAREL = CInt(Saison) - Year(CDate(NeLe))
            If AgeNORLAREL < 0 Then AgeNORLAREL = 100
        End If
    End Function
    ''' <summary>
    ''' The result is an age band plus "F", or "M" for any other Sexe value. With season S and birth
    ''' year S−14, the age is 14, giving "BenF" or "BenM". A non-date gives "Sen".
    ''' </summary>
    Function CatNORLAREL(ByVal NeLe As Object, ByVal Sexe As Object, ByVal Saison As String) As String
        CatNORLAREL = "Sen"
        If IsDate(NeLe) Then
            Select Case AgeNORLAREL(NeLe, Saison)
                Case Is <= 8
                    CatNORLAREL = "Ppo"
                Case 9 To 10
                    CatNORLAREL = "Pou"
                Case 11 To 12
                    CatNORLAREL = "Pup"
                Case 13 To 14
                    CatNORLAREL = "Ben"
                Case 15 To 16
                    CatNORLAREL = "Min"
                Case 17 To 18
                    CatNORLAREL = "Cad"
                Case 19 To 20
                    CatNORLAREL = "Jun"
                Case Is > 20
                    CatNORLAREL = "Sen"
            End Select
        End If

        If Sexe = "F" Then
            CatNORLAREL &= "F"
        Else
            CatNORLAREL &= "M"
        End If
    End Function
    Function CalculerSaison() As String
        'Calcule la saison en cours en fonction d'une annee
        Dim LaSaison As Integer

        LaSaison = Year(Now)
        ' From September on, the season is counted as the next year's.
        If Month(Now) > 8 Then
            LaSaison += 1
        End If

        ' Str puts a leading space before a positive number, and Right(…, 4) drops it.
        CalculerSaison = Right(Str(LaSaison), 4)

    End Function
End Module
