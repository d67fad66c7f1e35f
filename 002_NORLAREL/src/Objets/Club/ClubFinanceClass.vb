' Extends ClubBaseClass with the zIsNouveau flag, initially False, and five Single fields; no
' methods use them yet.
Imports System.Data.OleDb
Imports NORLAREL.Constantes
Imports NORLAREL.BasesClubClass
Namespace Objets.Club
Public Class ClubFinanceClass : Inherits ClubBaseClass
    Private zIsNouveau As Boolean = False
    ''' <summary>
    ''' These Single fields start at zero and carry only about seven significant digits.
    ''' </summary>
    Private zRegleTotal, zDuCotisation, zDuLicencesNORLAREL, zDuLicencesLigue, zDuReport As Single


End Class
End Namespace
