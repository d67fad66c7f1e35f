''' <summary>
''' Holds one shared dictionary that maps each ErreursEnum code to a prebuilt Exception with a
''' French message. DbCommandClass throws these same instances rather than creating new exceptions.
''' </summary>
Public Class Erreurs
    Public Shared ErrListe As New ErreursCollection
End Class

Public Class ErreursCollection : Inherits Dictionary(Of ErreursEnum, Exception)

    Sub New()
        MyBase.Add(ErreursEnum.Inconnue, New Exception("Erreur inconnue"))
        MyBase.Add(ErreursEnum.DbAcces, New Exception("Erreur dans l'acces à la base de donnée"))
        MyBase.Add(ErreursEnum.DbCantOpen, New Exception("Impossible d'accéder à la base de donnée"))
        MyBase.Add(ErreursEnum.XmlAcces, New Exception("Erreur dans l'acces au fichier de configuration"))
        MyBase.Add(ErreursEnum.RegistryAccess, New Exception("Erreur dans l'acces à la base des registres"))
    End Sub

End Class
