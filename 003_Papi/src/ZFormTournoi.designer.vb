Option Compare Text

Partial Public Class ZFormTournoi
    Inherits System.Windows.Forms.Form

    Friend WithEvents MenuListes As System.Windows.Forms.MenuItem
    Friend WithEvents MenuDivers As System.Windows.Forms.MenuItem
    Friend WithEvents MenuAppariementsApparier As System.Windows.Forms.MenuItem
    Friend WithEvents MenuAppariementsSimplifies As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuAppariementsEchiquiers As System.Windows.Forms.MenuItem
    Friend WithEvents MenuListesParticipants As System.Windows.Forms.MenuItem
    Friend WithEvents MenuListesAppariements As System.Windows.Forms.MenuItem
    Friend WithEvents MenuListesClassement As System.Windows.Forms.MenuItem
    Friend WithEvents MenuListesClassementParClub As System.Windows.Forms.MenuItem
    Friend WithEvents MenuListesClassementParLigue As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuListesGrilleBerger As System.Windows.Forms.MenuItem
    Friend WithEvents MenuListesFiches As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem14 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuListesPerfsFIDE As System.Windows.Forms.MenuItem
    Friend WithEvents MenuListesStatistiques As System.Windows.Forms.MenuItem
    Friend WithEvents MenuListesAppariementsParTable As System.Windows.Forms.MenuItem
    Friend WithEvents MenuListesAppariementsParTableAvecNr As System.Windows.Forms.MenuItem
    Friend WithEvents MenuListesAppariementsAlpha As System.Windows.Forms.MenuItem
    Friend WithEvents MenuListesFichesCompletes As System.Windows.Forms.MenuItem
    Friend WithEvents MenuListesFichesFIDE As System.Windows.Forms.MenuItem
    Friend WithEvents MenuListesFichesAppariements As System.Windows.Forms.MenuItem
    Friend WithEvents MenuExport As System.Windows.Forms.MenuItem
    Friend WithEvents MenuExportPGN As System.Windows.Forms.MenuItem
    Friend WithEvents MenuExportElo As System.Windows.Forms.MenuItem
    Friend WithEvents MenuExportFide As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem12 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuExportMaJ As System.Windows.Forms.MenuItem
    Friend WithEvents MenuDiversListePrix As System.Windows.Forms.MenuItem
    Friend WithEvents MenuDiversCalculPrix As System.Windows.Forms.MenuItem
    Friend WithEvents MenuDiversRecus As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem19 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuDiversCavaliers As System.Windows.Forms.MenuItem
    Friend WithEvents MenuDiversEtiquettes As System.Windows.Forms.MenuItem
    Friend WithEvents MenuDiversPerfs As System.Windows.Forms.MenuItem
    Friend WithEvents MenuDiversTombola As System.Windows.Forms.MenuItem
    Friend WithEvents MenuListesAppariementsBerger As System.Windows.Forms.MenuItem
    Friend WithEvents MenuListesGrilleAmericaine As System.Windows.Forms.MenuItem
    Friend WithEvents PanelTypeTournoi As System.Windows.Forms.StatusBarPanel
    Friend WithEvents PanelNbrJoueurs As System.Windows.Forms.StatusBarPanel
    Friend WithEvents PanelRonde As System.Windows.Forms.StatusBarPanel
    Friend WithEvents PanelNonApparies As System.Windows.Forms.StatusBarPanel
    Friend WithEvents PanelSansRes As System.Windows.Forms.StatusBarPanel
    Friend WithEvents PanelMoyenneElo As System.Windows.Forms.StatusBarPanel
    Friend WithEvents PanelProgress As System.Windows.Forms.StatusBarPanel
    Friend WithEvents MenuTournoiCreerJoueur As System.Windows.Forms.MenuItem
End Class
