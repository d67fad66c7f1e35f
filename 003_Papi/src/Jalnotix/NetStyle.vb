' Keeps the shared list of font settings used when writing web pages, and converts each setting to
' and from a colon-separated text form. InitializeNetStyles fills NetStyles so that each entry's
' position equals its NetStyleType value, which lets the NetDoc header read BigFont, SmallFont and
' H1 by number. Entries can be found by position or by key. Font name, size and style stay
' writable after creation, so later changes appear in headers built afterwards.
Imports Papi
Namespace Global.Jalnotix
Module NetStyle

    '***** Liste des styles associés au Web
    Public NetStyles As NetStyleCollection = New NetStyleCollection

    ''' <summary>
    ''' The same ordering rule applies as in InitializeNetDocs: each Create inserts at its enum
    ''' value, so the calls must run from 0 upward. Sizes are in points, as the pt suffix in the
    ''' generated CSS shows.
    ''' </summary>
    Public Sub InitializeNetStyles()
        NetStyles.Create(NetStyleType.BigFont, "BigFont", "Arial", 10, FontStyle.Regular)
        NetStyles.Create(NetStyleType.SmallFont, "SmallFont", "Arial", 8, FontStyle.Regular)
        NetStyles.Create(NetStyleType.H1, "H1", "Arial", 12, FontStyle.Regular)
    End Sub

    Enum NetStyleType
        BigFont = 0
        SmallFont
        H1
    End Enum

    Public Class NetStyleCollection
        Inherits CollectionBase

        Default Public Property Item(ByVal index As Integer) As NetStyleClass
            Get
                Return CType(InnerList.Item(index), NetStyleClass)
            End Get
            Set(ByVal Value As NetStyleClass)
                InnerList.Item(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Scans in order and returns the first style whose key matches, or Nothing when none does.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal key As String) As NetStyleClass
            Get
                Dim style As NetStyleClass
                For Each style In InnerList
                    If style.Key = key Then Return style
                Next
                Return Nothing
            End Get
        End Property

        Public Sub Add(ByVal value As NetStyleClass)
            InnerList.Add(value)
        End Sub

        Public Sub Insert(ByVal index As Integer, ByVal value As NetStyleClass)
            InnerList.Insert(index, value)
        End Sub

        ''' <summary>
        ''' The index both positions the entry and becomes its Index; it must lie between 0 and
        ''' Count, or Insert throws.
        ''' </summary>
        Public Sub Create(ByVal index As Integer, ByVal key As String, ByVal fontName As String, _
                          ByVal fontSize As Integer, ByVal fontAttribute As FontStyle)
            Dim NouveauNetStyle As New NetStyleClass(index, key, fontName, fontSize, fontAttribute)
            Insert(index, NouveauNetStyle)
        End Sub

    End Class

    Public Class NetStyleClass

#Region " Contantes & propriétés "

        ' *************** Constantes ***************
        Public ReadOnly Property Index() As Integer
            Get
                Return _Index
            End Get
        End Property
        Private _Index As Integer

        Public ReadOnly Property Key() As String
            Get
                Return _Key
            End Get
        End Property
        Private _Key As String

        Public Property FontName() As String
            Get
                Return _FontName
            End Get
            Set(ByVal value As String)
                _FontName = value
            End Set
        End Property
        Private _FontName As String

        Public Property FontSize() As Integer
            Get
                Return _FontSize
            End Get
            Set(ByVal value As Integer)
                _FontSize = value
            End Set
        End Property
        Private _FontSize As Integer

        Public Property FontAttribute() As FontStyle
            Get
                Return _FontAttribute
            End Get
            Set(ByVal Value As FontStyle)
                _FontAttribute = Value
            End Set
        End Property
        Private _FontAttribute As FontStyle

#End Region

        Public Sub New(ByVal Index As Integer, ByVal Key As String, ByVal fontName As String, ByVal fontSize As Integer, ByVal fontAttribute As FontStyle)
            MyBase.New()
            _Index = Index
            _Key = Key
            _FontName = fontName
            _FontSize = fontSize
            _FontAttribute = fontAttribute
        End Sub

        ''' <summary>
        ''' The style is written as its number, so BigFont becomes Arial:10:0, where 0 is
        ''' FontStyle.Regular.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return _FontName & ":" & _FontSize & ":" & _FontAttribute
        End Function

        ''' <summary>
        ''' Reverses ToString by splitting on colons: Arial:10:0 sets name Arial, size 10 and style
        ''' 0, and leaves Index and Key unchanged. A font name that contains a colon shifts the
        ''' fields. Fewer than three parts throws IndexOutOfRangeException, and non-numeric size or
        ''' style text makes CInt throw InvalidCastException.
        ''' </summary>
        Public Sub FromString(ByVal StrDescription As String)
            Dim journal() As String

            journal = Split(StrDescription, ":")

            _FontName = journal(0)
            _FontSize = CInt(journal(1))
            _FontAttribute = CInt(journal(2))

        End Sub

    End Class


End Module
End Namespace
