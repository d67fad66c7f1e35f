' Holds registration fee amounts for three categories (default, youth, titled), each with a raised
' amount that takes over after the MajorationLe date. The plain properties only store and return
' the nullable values. The Actuel properties choose, for each category, which of the two amounts
' applies at the current moment.
Imports NORLAREL.Framework
Imports NORLAREL.Framework.NullTypes

Imports NORLAREL.Framework.Abstract

Public Class DroitInscriptionClass
    Inherits CoreClass

    Private zDefaut As New NullIntClass
    Private zJeune As New NullIntClass
    Private zTitre As New NullIntClass
    Private zMajorationLe As New NullDateClass
    Private zMajoreeDefaut As New NullIntClass
    Private zMajoreeJeune As New NullIntClass
    Private zMajoreeTitre As New NullIntClass

    Public Property Defaut() As NullIntClass
        Get
            Return zDefaut
        End Get
        Set(ByVal value As NullIntClass)
            zDefaut = value
        End Set
    End Property

    Public Property Jeune() As NullIntClass
        Get
            Return zJeune
        End Get
        Set(ByVal value As NullIntClass)
            zJeune = value
        End Set
    End Property

    Public Property Titre() As NullIntClass
        Get
            Return zTitre
        End Get
        Set(ByVal value As NullIntClass)
            zTitre = value
        End Set
    End Property


    Public Property MajorationLe() As NullDateClass
        Get
            Return zMajorationLe
        End Get
        Set(ByVal value As NullDateClass)
            zMajorationLe = value
        End Set
    End Property

    Public Property MajoreeDefaut() As NullIntClass
        Get
            Return zMajoreeDefaut
        End Get
        Set(ByVal value As NullIntClass)
            zMajoreeDefaut = value
        End Set
    End Property

    Public Property MajoreeJeune() As NullIntClass
        Get
            Return zMajoreeJeune
        End Get
        Set(ByVal value As NullIntClass)
            zMajoreeJeune = value
        End Set
    End Property

    Public Property MajoreeTitre() As NullIntClass
        Get
            Return zMajoreeTitre
        End Get
        Set(ByVal value As NullIntClass)
            zMajoreeTitre = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the raised amount only when MajorationLe holds a date, the current local time is
    ''' strictly after it and MajoreeDefaut is numeric. In every other case, including an unset date
    ''' or a missing raised amount, it returns the base amount, which may itself be empty.
    ''' </summary>
    Public ReadOnly Property ActuelDefaut() As NullIntClass
        Get
            If zMajorationLe.IsDate Then
                If Now > zMajorationLe.Value Then
                    If zMajoreeDefaut.IsNumeric Then
                        Return zMajoreeDefaut
                    Else
                        Return zDefaut
                    End If
                Else
                    Return zDefaut
                End If
            Else
                Return zDefaut
            End If
        End Get
    End Property

    ''' <summary>
    ''' Applies the same rule to the youth fee: before or at the date, or with no numeric raised
    ''' amount, Jeune applies.
    ''' </summary>
    Public ReadOnly Property ActuelJeune() As NullIntClass
        Get
            If zMajorationLe.IsDate Then
                If Now > zMajorationLe.Value Then
                    If zMajoreeJeune.IsNumeric Then
                        Return zMajoreeJeune
                    Else
                        Return zJeune
                    End If
                Else
                    Return zJeune
                End If
            Else
                Return zJeune
            End If
        End Get
    End Property

    ''' <summary>
    ''' Applies the same rule to the titled fee; a missing MajoreeTitre falls back to Titre even
    ''' after the date.
    ''' </summary>
    Public ReadOnly Property ActuelTitre() As NullIntClass
        Get
            If zMajorationLe.IsDate Then
                If Now > zMajorationLe.Value Then
                    If zMajoreeTitre.IsNumeric Then
                        Return zMajoreeTitre
                    Else
                        Return zTitre
                    End If
                Else
                    Return zTitre
                End If
            Else
                Return zTitre
            End If
        End Get
    End Property

End Class
