' Nomenclature
'           I : interface
'           S : structure
'           As : usable directement avec DotNet 2.0

Public Interface IReferencable

    ''' <summary>
    ''' Id is writable, while Info is read-only text.
    ''' </summary>
    Property Id() As Integer
    ReadOnly Property Info() As String

End Interface
