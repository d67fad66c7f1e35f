Partial Public Class ZFormTournoi
    Inherits System.Windows.Forms.Form

End Class
