Partial Public Class Tournoi
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "


    Friend WithEvents CmdFirstRound As System.Windows.Forms.Button
    Friend WithEvents CmdPreviousRound As System.Windows.Forms.Button
    Friend WithEvents Rd As System.Windows.Forms.Button
    Friend WithEvents CmdNextRound As System.Windows.Forms.Button
    Friend WithEvents CmdLastRound As System.Windows.Forms.Button
    Friend WithEvents LbTitre As System.Windows.Forms.Label
    Friend WithEvents BarrEtat As System.Windows.Forms.StatusBar
    Friend WithEvents MenuMain As System.Windows.Forms.MainMenu
    Friend WithEvents MenuTournoi As System.Windows.Forms.MenuItem
    Friend WithEvents MenuTournoiEnregistrerSous As System.Windows.Forms.MenuItem
    Friend WithEvents MenuTournoiSauvegarder As System.Windows.Forms.MenuItem
    Friend WithEvents MenuTournoiRenvoyer As System.Windows.Forms.MenuItem
    Friend WithEvents MenuTournoiCompacter As System.Windows.Forms.MenuItem
    Friend WithEvents MenuTournoiEditer As System.Windows.Forms.MenuItem
    Friend WithEvents MenuTournoiFermer As System.Windows.Forms.MenuItem
#End Region
    Friend WithEvents MenuAppariements As System.Windows.Forms.MenuItem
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
    Friend WithEvents MenuExportImportMaster As System.Windows.Forms.MenuItem
    Friend WithEvents MenuExportExportMaster As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuExportPGN As System.Windows.Forms.MenuItem
    Friend WithEvents MenuExportElo As System.Windows.Forms.MenuItem
    Friend WithEvents MenuExportFide As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem12 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuExportMaJ As System.Windows.Forms.MenuItem
    Friend WithEvents MenuDiversListePrix As System.Windows.Forms.MenuItem
    Friend WithEvents MenuDiversCalculPrix As System.Windows.Forms.MenuItem
    Friend WithEvents MenuDiversRecus As System.Windows.Forms.MenuItem
    Friend WithEvents MenuDiversDroits As System.Windows.Forms.MenuItem
End Class
