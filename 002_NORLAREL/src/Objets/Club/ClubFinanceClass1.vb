' Subclass of ClubBaseClass that adds one private Boolean and five private Single fields.
Namespace Objets.Club
Public Class ClubFinanceClass1
    Inherits ClubBaseClass

    Private zIsNouveau As Boolean = False

    Private zRegleTotal As Single

    Private zDuCotisation As Single
    Private zDuLicencesNORLAREL As Single
    Private zDuLicencesLigue As Single
    Private zDuReport As Single


End Class
End Namespace
