Partial Public Class Tournoi
    Inherits System.Windows.Forms.Form

    Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem16 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem19 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuDiversVeterans As System.Windows.Forms.MenuItem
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
    Friend WithEvents ZoneJoueurs As System.Windows.Forms.Panel
    Friend WithEvents ZonePairings As System.Windows.Forms.Panel
    Friend WithEvents ProgressPairing As System.Windows.Forms.ProgressBar
    Friend WithEvents MenuAppariementsInformations As System.Windows.Forms.MenuItem
    Friend WithEvents MenuAppariementsDesapparier As System.Windows.Forms.MenuItem
    Friend WithEvents ComboTri As System.Windows.Forms.ComboBox
    Friend WithEvents ComboFiltre As System.Windows.Forms.ComboBox
    Friend WithEvents ComboAffichage As System.Windows.Forms.ComboBox
    Friend WithEvents MenuCtxJoueur As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuCtxJoueurCopier As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCtxJoueurColler As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCtxJoueurAjouter As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCtxJoueurModifier As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCtxJoueurSupprimer As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCtxJoueurForfait As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCtxJoueurExempt As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCtxJoueurBlanc As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCtxJoueurNoir As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCtxJoueurResGainForfait As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCtxJoueurResNulleForfait As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCtxJoueurResNone As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCtxJoueurForfaitGeneral As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCtxJoueurRappelerGeneral As System.Windows.Forms.MenuItem
    Friend WithEvents Prison As System.Windows.Forms.Label
    Friend WithEvents Cafe As System.Windows.Forms.Label
    Friend WithEvents Poubelle As System.Windows.Forms.Label
    Friend WithEvents MenuCtxPairing As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuCtxPairingGainBlanc As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCtxPairingGainNoir As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCtxPairingNulle As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCtxPairingSansRes As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCtxPairingGainBlancForfait As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCtxPairingGainNoirForfait As System.Windows.Forms.MenuItem

End Class
