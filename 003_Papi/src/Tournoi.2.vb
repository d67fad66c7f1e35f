#Region "Imports"
Imports System.ComponentModel
#End Region

Partial Public Class Tournoi
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region
End Class
