Imports NORLAREL.Framework.Data
Imports NORLAREL.Framework.Items


Namespace Abstract

    ''' <summary>
    ''' Classe mère pour les classes de données
    ''' </summary>
    Public MustInherit Class CoreClass

        ''' <summary>
        ''' Raised only by OnHasChanged; none of the Mark methods raises it, so callers must call
        ''' OnHasChanged themselves after a change.
        ''' </summary>
        Public Event HasChangedEvent(ByVal sender As Object, ByVal e As EventArgs)

        Public Overridable Sub OnHasChanged()
            RaiseEvent HasChangedEvent(Me, EventArgs.Empty)
        End Sub

        'Objet non modifié
        Private zIsDirty As Boolean
        'Objet non créée en dB
        Private zIsNew As Boolean
        'Objet (s'il est modifié) doit être sauvegardé
        Private zMustUpdate As Boolean

        ''' <summary>
        ''' A new instance starts clean, not yet in the database, and flagged to be saved.
        ''' </summary>
        Public Sub New()
            'Initialise la classe dans l'état NON DIRTY
            Me.zIsDirty = False
            'et NEW
            Me.zIsNew = True
            'et MUST-UPDATE
            Me.zMustUpdate = True

        End Sub

#Region " Propriétés "

        Public Overridable ReadOnly Property IsDirty() As Boolean
            Get
                Return Me.zIsDirty
            End Get
        End Property

        Public Overridable ReadOnly Property IsNew() As Boolean
            Get
                Return Me.zIsNew
            End Get
        End Property

        ''' <summary>
        ''' Independent of IsDirty: MarkUpdate and MarkCancel set it without touching the dirty or
        ''' new flags.
        ''' </summary>
        Public ReadOnly Property MustUpdate() As Boolean
            Get
                Return Me.zMustUpdate
            End Get
        End Property

#End Region

#Region " Functions "

        Public Sub MarkDirty()
            ' Si l'objet est déjà Dirty, pas besoin de refaire
            If Me.zIsDirty Then Exit Sub
            ' Déclare l'objet comme Dirty.
            Me.zIsDirty = True
        End Sub

        Public Sub MarkClean()
            ' Si déjà Clean pas besoin de refaire
            If Not Me.zIsDirty Then Exit Sub
            ' Déclare l'objet comme Clean.
            Me.zIsDirty = False
        End Sub

        Public Sub MarkNew()
            ' Si déjà New pas besoin de refaire
            If Me.zIsNew Then Exit Sub
            ' Déclare l'objet comme nouveau
            Me.zIsNew = True
        End Sub

        ''' <summary>
        ''' Call after a successful insert or load so the object is treated as existing in the
        ''' database.
        ''' </summary>
        Public Sub MarkOld()
            ' Si pas encore New pas besoin de refaire
            If Not Me.zIsNew Then Exit Sub
            ' Déclare l'objet comme Ancien
            Me.zIsNew = False
        End Sub

        Public Sub MarkUpdate()
            ' Déclare l'objet comme doit MAJ
            Me.zMustUpdate = True
        End Sub

        Public Sub MarkCancel()
            ' Déclare l'objet comme ne doit pas s'updater
            Me.zMustUpdate = False
        End Sub

#End Region

    End Class

End Namespace
