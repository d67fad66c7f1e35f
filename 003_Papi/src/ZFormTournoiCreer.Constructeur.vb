Partial Public Class ZFormTournoiCreer
  Inherits System.Windows.Forms.Form

#Region " Code généré par le Concepteur Windows Form "

  ''' <summary>
  ''' Any setup that reads or changes the controls must come after InitializeComponent, because
  ''' every WithEvents field below is Nothing until it is assigned.
  ''' </summary>
  Public Sub New()
    MyBase.New()

    'Cet appel est requis par le Concepteur Windows Form.
    InitializeComponent()

    'Ajoutez une initialisation quelconque après l'appel InitializeComponent()
    ZFormTournoiCreer_Addhandler()

  End Sub

  'La méthode substituée Dispose du formulaire pour nettoyer la liste des composants.
  Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
    ' disposing is True only for an explicit Dispose or Close, not for the finalizer, so other
    ' managed objects are touched only in that case.
    If disposing Then
      ' components stays Nothing when the form holds no non-visual components, and this check
      ' avoids a NullReferenceException on disposal.
      If Not (components Is Nothing) Then
        components.Dispose()
      End If
    End If
    ' The base call runs whether or not disposing is True, so the form always releases its own
    ' window handle and child controls.
    MyBase.Dispose(disposing)
  End Sub

#End Region

End Class
