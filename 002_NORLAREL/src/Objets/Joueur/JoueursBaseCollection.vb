Namespace Objets.Joueur

Public Class JoueursBaseCollection : Inherits Framework.Abstract.CoreSqlCollection(Of JoueurBaseClass)

    Public Sub New(ByVal db As Framework.Data.dBClass)
        MyBase.New(db, 20)
    End Sub

    ''' <summary>
    ''' Builds one JoueurBaseClass from the current reader row on the inherited zDb. Parent is set
    ''' before LoadReader runs, and the child is then appended to the collection.
    ''' </summary>
    Public Overrides Sub CreateChild(ByVal RD As Framework.Data.DataReaderClass)
        Dim JoueurBase As New JoueurBaseClass(zDb)
        JoueurBase.Parent = Me
        JoueurBase.LoadReader(RD)
        MyBase.Add(JoueurBase)
    End Sub

    Public Overrides ReadOnly Property SQLSelect() As String
        Get
            ' SQLSelectOnly ends with a space, so FROM can follow it directly. The LEFT JOIN keeps
            ' players whose ClubRef matches no club, and their ClubId, ClubNom and ClubLigue are
            ' then null.
            Return "SELECT " & SQLSelectOnly & "FROM JOUEUR AS X LEFT JOIN CLUB AS C ON X.ClubRef=C.Ref "
        End Get
    End Property

    ''' <summary>
    ''' Columns come from alias X for the player and C for the club, so any FROM clause using this
    ''' list must define both aliases. Overrides must also keep the trailing space.
    ''' </summary>
    Public Overridable ReadOnly Property SQLSelectOnly() As String
        Get
            Return "X.Ref AS Id, X.Nom AS Nom, X.Prenom AS Prenom, X.NrNORLAREL AS NrNORLAREL, AffType, X.Actif AS Actif, Elo, ClubRef, Rapide, NeLe, Sexe, Cat, Fide, X.Fide03 AS RapideFide, X.Elo06 AS Blitz, X.Fide06 AS BlitzFide, X.EMail AS EMail, X.Federation AS Federation, FideCode, FideTitre, Mute, C.Ref AS ClubId, C.Nom AS ClubNom, C.Ligue AS ClubLigue "
        End Get
    End Property

    ''' <summary>
    ''' licenciesOnly switches the source from the JOUEUR table to [_NETAffilies], and TOP 1000 caps
    ''' the rows before paging. The INNER JOIN drops players without a matching club, whereas
    ''' LoadByFiltreSansClub keeps them.
    ''' </summary>
    Public Sub LoadByFiltre(ByVal var1 As String, ByVal var2 As String, Optional ByVal page As Integer = 1, Optional ByVal licenciesOnly As Boolean = True)
        Dim SQL As String = "SELECT TOP 1000 " & SQLSelectOnly
        If licenciesOnly Then
            SQL &= "FROM [_NETAffilies] AS X "
        Else
            SQL &= "FROM JOUEUR AS X "
        End If
        SQL &= "INNER JOIN CLUB AS C ON X.ClubRef=C.Ref WHERE " & CalculerFiltre(var1, var2) & " ORDER BY X.Nom, X.Prenom"
        LoadByPage(SQL, page, True)
    End Sub

    Public Sub LoadByFiltreSansClub(ByVal var1 As String, ByVal var2 As String, Optional ByVal page As Integer = 1, Optional ByVal licenciesOnly As Boolean = True)
        Dim SQL As String = "SELECT TOP 1000 " & SQLSelectOnly
        If licenciesOnly Then
            SQL &= "FROM [_NETAffilies] AS X "
        Else
            SQL &= "FROM JOUEUR AS X "
        End If
        SQL &= "LEFT JOIN CLUB AS C ON X.ClubRef=C.Ref WHERE " & CalculerFiltre(var1, var2) & " ORDER BY X.Nom, X.Prenom"
        LoadByPage(SQL, page, True)
    End Sub

    ''' <summary>
    ''' Turns search input into a WHERE clause in one of three ways, chosen by the shape of var1.
    ''' Single quotes are doubled before var1 or Var2 is embedded.
    ''' </summary>
    Shared Function CalculerFiltre(ByVal var1 As String, ByVal Var2 As String) As String

        ' 1=2 is never true, so an empty var1, or a number longer than six characters, selects no
        ' rows.
        Dim Rtn As String = "1=2"

        If var1 <> String.Empty Then

            var1 = var1.Replace("'", "''")

            ' Fully numeric input that starts with a digit is treated as a Ref and inserted
            ' unquoted, e.g. "1234" gives X.Ref=1234.
            If IsNumeric(var1) And IsNumeric(var1.Substring(0, 1)) Then
                Rtn = "X.Ref=" & var1
            ElseIf var1.Substring(var1.Length - 1, 1) >= "0" And var1.Substring(var1.Length - 1, 1) <= "9" Then
                If var1.Length > 6 Then Return Rtn
                ' Shorter numbers are padded with zeros after the first character up to six
                ' characters: "A123" has length 4, so two zeros are added, giving A00123.
                If var1.Length < 6 Then var1 = var1.Substring(0, 1) & StrDup(6 - var1.Length, "0") & var1.Substring(1, var1.Length - 1)
                Rtn = "X.NrNORLAREL = '" & var1 & "'"
            Else
                ' Any other input is a name, and each * becomes the SQL % wildcard, so DUP* yields
                ' X.Nom LIKE 'DUP%'. Var2 filters Prenom the same way, but only in this branch.
                If var1.IndexOf("*") < 0 Then
                    Rtn = "X.Nom = '" & var1 & "'"
                Else
                    Rtn = "X.Nom LIKE '" & var1.Replace("*", "%") & "'"
                End If
                If Var2 <> String.Empty Then
                    Var2 = Var2.Replace("'", "''")
                    If Var2.IndexOf("*") < 0 Then
                        Rtn &= " AND X.Prenom = '" & Var2 & "'"
                    Else
                        Rtn &= " AND X.Prenom LIKE '" & Var2.Replace("*", "%") & "'"
                    End If
                End If
            End If

        End If

        Return Rtn

    End Function

    Public Sub SortByNom()
        MyBase.Sort(JoueurBaseClass.CompareByNom)
    End Sub
    Public Sub SortByElo()
        MyBase.Sort(JoueurBaseClass.CompareByElo)
    End Sub

End Class

End Namespace
