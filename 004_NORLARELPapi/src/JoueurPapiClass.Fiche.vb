Partial Public Class JoueurPapiClass

	''' <summary>
	''' Surname then first name, as the lists show it and the pairing engine reports it.
	''' </summary>
	Public ReadOnly Property NomComplet() As String Implements IFicheSuisse.Info
		Get
			Return MailDescription
		End Get
	End Property

	Private ReadOnly Property FicheId() As Integer Implements IFicheSuisse.Id
		Get
			Return zId
		End Get
	End Property

	''' <summary>
	''' Groups by rupture, then by Id ascending. Null entries sort first.
	''' </summary>
	Partial Public Class CompareByIdClass
		Public Function Compare(ByVal p1 As JoueurPapiClass, ByVal p2 As JoueurPapiClass) As Integer Implements System.Collections.Generic.IComparer(Of JoueurPapiClass).Compare
			If p1 Is Nothing And p2 Is Nothing Then
				Return 0
			End If
			If p1 Is Nothing Then
				Return -1
			End If
			If p2 Is Nothing Then
				Return 1
			End If

			If p1.GetRuptureValue > p2.GetRuptureValue Then
				Return 1
			End If
			If p1.GetRuptureValue < p2.GetRuptureValue Then
				Return -1
			End If

			Return p1.zId.CompareTo(p2.zId)
		End Function
	End Class

End Class
