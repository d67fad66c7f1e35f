Imports NORLAREL.Framework.Data
Imports NORLAREL.Papi.Pairings
Imports NORLAREL.Framework.NullTypes

#Region " Classes de gestion des Joueurs"

#Region "Classes de base"

#Region "Interfaces"

#End Region
#End Region
#End Region
