Option Strict Off
Option Explicit On 

Partial Public Class ZFormTournoiCreer
	Inherits System.Windows.Forms.Form
End Class
