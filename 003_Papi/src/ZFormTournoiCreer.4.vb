Imports PapiObjets.Tournoi
Imports PapiObjets.PapiGlobal

Imports Papi.ZFormTournoiXls

Partial Public Class ZFormTournoiCreer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' RESSOURCES FORMS
    ''' </summary>
#Region "Fentre"
#End Region


End Class
