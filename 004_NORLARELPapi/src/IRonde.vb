Imports NORLAREL.Basic.Resultat
Imports NORLAREL.Framework.NullTypes
Imports NORLAREL.Basic.PairingColor

Public Interface IRonde

    Property Nr() As Integer       'Numéro du round
    Property Board() As Integer       'Numéro de l'échiquier
    Property Adv() As NullIntClass 'Adversaire
    Property Cl() As PairingsColorEnum
    Property State() As PairingStateEnum
    Property Res() As ResEnum 'Type de résultat
    ''' <summary>
    ''' IsPlayed has no setter, so callers cannot assign it; each implementation decides its
    ''' value.
    ''' </summary>
    ReadOnly Property IsPlayed() As Boolean

End Interface
