' Holds a player's rating as a value plus a rating type, and formats it for display and for
' national or FIDE export. A new instance starts as an estimated 1399. The arithmetic and
' comparison operators work on the value alone and ignore the type.
Imports NORLAREL.Basic.Elo

Namespace Basic.Elo

Public Class EloClass

  Private zEloType As ElosTypesEnum = ElosTypesEnum.E
  Private zEloValeur As Integer = 1399

  Public Property EloType() As ElosTypesEnum
    Get
      Return zEloType
    End Get
    Set(ByVal Value As ElosTypesEnum)
      zEloType = Value
    End Set
  End Property
  Public Property EloValeur() As Integer
    Get
      Return zEloValeur
    End Get
    Set(ByVal Value As Integer)
      zEloValeur = Value
    End Set
  End Property
  ''' <summary>
  ''' Finds the type's text in the shared Tools.ElosTypes list; the cast throws if that entry is not
  ''' an EloTypeClass.
  ''' </summary>
  Public ReadOnly Property EloTypeDescription() As String
    Get
      Return DirectCast(NORLAREL.Basic.Tools.ElosTypes.Item(zEloType), NORLAREL.Basic.Elo.EloTypeClass).Texte
    End Get
  End Property
  Public ReadOnly Property Description() As String
    Get
      ' Type S shows nothing; "&nbsp;" keeps value and type on one HTML line.
      If zEloType = ElosTypesEnum.S Then Return String.Empty
      ' A value of 1850 with type F gives "1850&nbsp;F", using the enum member name.
      Return zEloValeur.ToString & "&nbsp;" & zEloType.ToString
    End Get
  End Property

  ''' <summary>
  ''' Sets only the value and leaves the type alone. Text that is not numeric gives 0, and CInt
  ''' rounds decimals, so "1850.6" becomes 1851.
  ''' </summary>
  Public WriteOnly Property SetFromString() As String
    Set(ByVal value As String)
      If IsNumeric(value) Then
        zEloValeur = CInt(value)
      Else
        zEloValeur = 0
      End If
    End Set
  End Property
  ''' <summary>
  ''' Five characters for values up to 9999: a FIDE rating of 850 becomes "#0850", and any other
  ''' type gives " 0850".
  ''' </summary>
  ReadOnly Property GetExportEloNational() As String
    Get
      If EloType = ElosTypesEnum.F Then
        Return "#" & zEloValeur.ToString.PadLeft(4, "0"c)
      Else
        Return " " & zEloValeur.ToString.PadLeft(4, "0"c)
      End If
    End Get
  End Property
  ''' <summary>
  ''' Non-FIDE ratings export as four spaces, which keeps the field width.
  ''' </summary>
  ReadOnly Property GetExportEloFide() As String
    Get
      If zEloType = NORLAREL.Basic.Elo.ElosTypesEnum.F Then
        Return zEloValeur.ToString
      Else
        Return "    "
      End If
    End Get
  End Property
  ''' <summary>
  ''' Any non-FIDE type returns the fixed value 1000.
  ''' </summary>
  ReadOnly Property GetEloFideNorme() As Integer
    Get
      If zEloType = NORLAREL.Basic.Elo.ElosTypesEnum.F Then
        Return zEloValeur
      Else
        Return 1000
      End If
    End Get
  End Property

  ''' <summary>
  ''' Every operator reads EloValeur from both sides, so a Nothing operand throws
  ''' NullReferenceException, and an E rating of 1500 equals an F rating of 1500.
  ''' </summary>
  Public Overloads Shared Operator +(ByVal elo1 As EloClass, ByVal elo2 As EloClass) As Integer
    Return elo1.EloValeur + elo2.EloValeur
  End Operator
  Public Overloads Shared Operator +(ByVal elo1 As EloClass, ByVal elo2 As Integer) As Integer
    Return elo1.EloValeur + elo2
  End Operator
  Public Overloads Shared Operator -(ByVal elo1 As EloClass, ByVal elo2 As EloClass) As Integer
    Return elo1.EloValeur - elo2.EloValeur
  End Operator
  Public Overloads Shared Operator -(ByVal elo1 As EloClass, ByVal elo2 As Integer) As Integer
    Return elo1.EloValeur - elo2
  End Operator
  Public Overloads Shared Operator >(ByVal elo1 As EloClass, ByVal elo2 As EloClass) As Boolean
    Return elo1.EloValeur > elo2.EloValeur
  End Operator
  Public Overloads Shared Operator <(ByVal elo1 As EloClass, ByVal elo2 As EloClass) As Boolean
    Return elo1.EloValeur < elo2.EloValeur
  End Operator
  Public Overloads Shared Operator =(ByVal elo1 As EloClass, ByVal elo2 As EloClass) As Boolean
    Return elo1.EloValeur = elo2.EloValeur
  End Operator
  Public Overloads Shared Operator <>(ByVal elo1 As EloClass, ByVal elo2 As EloClass) As Boolean
    Return elo1.EloValeur <> elo2.EloValeur
  End Operator

End Class

End Namespace
