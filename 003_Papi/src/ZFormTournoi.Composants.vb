Imports PapiObjets.Papi

Imports Papi.SortPlayers
Imports Papi.SortRankings
Imports Papi.SortControles
Imports Papi.SortKnockOuts

Imports PapiObjets

Imports Papi.Correspondances
Imports Papi.CorrespondancesLitterales


Partial Public Class ZFormTournoi
	Inherits System.Windows.Forms.Form

#Region "Composants Windows Forms"

#End Region

End Class
