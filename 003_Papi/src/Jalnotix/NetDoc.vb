' Registers the web document kinds the program can write and produces the opening and closing
' markup for each kind. InitializeNetDocs fills the shared NetDocs list so that each entry sits at
' the position equal to its NetDocType value. CurrentNetDoc holds the kind in use and starts as
' htm. HeaderHtml and FooterHtml choose their markup from the entry's index: htm gets a full head
' with inline styles, css links an external stylesheet, and asp and php emit server-side include
' directives. The htm header reads font names and sizes from NetStyles, so InitializeNetStyles
' must run before it.
Imports Papi
Namespace Global.Jalnotix
Module NetDoc

    '***** Liste des Docs supportés
    Public NetDocs As NetDocCollection = New NetDocCollection
    ''' <summary>
    ''' Built apart from NetDocs, so it is a separate object from the collection's htm entry, even
    ''' though its index, key and extension are the same.
    ''' </summary>
    Public CurrentNetDoc As NetDocClass = New NetDocClass(0, "htm", "htm")

    ''' <summary>
    ''' Each Create inserts at its enum value, so the calls must stay in ascending order from 0;
    ''' inserting at 3 into a two-entry list throws ArgumentOutOfRangeException. A second call puts
    ''' a new set at the front and pushes the first set down the list.
    ''' </summary>
    Public Sub InitializeNetDocs()
        NetDocs.Create(NetDocType.htm, "htm", "htm")
        ' The css kind still writes files with the htm extension; only its header differs, linking
        ' an external stylesheet instead of inline styles.
        NetDocs.Create(NetDocType.css, "css", "htm")
        NetDocs.Create(NetDocType.asp, "asp", "asp")
        ' aspx also writes htm files; HeaderHtml has no aspx branch, and FooterHtml returns an
        ' empty string for it.
        NetDocs.Create(NetDocType.aspx, "aspx", "htm")
        NetDocs.Create(NetDocType.php, "php", "php")
    End Sub


#Region "class NetDocType & NetDocCollection"

    ''' <summary>
    ''' These values serve as list positions in NetDocs and as the selector in HeaderHtml and
    ''' FooterHtml, so a new kind also needs a Create call at the matching position.
    ''' </summary>
    Enum NetDocType
        htm = 0
        css
        asp
        aspx
        php
    End Enum

    Public Class NetDocCollection
        Inherits CollectionBase

        ''' <summary>
        ''' The integer is a list position from 0 to Count-1, otherwise the underlying ArrayList
        ''' throws ArgumentOutOfRangeException; it equals a NetDocType value only when
        ''' InitializeNetDocs filled the list.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As NetDocClass
            Get
                Return CType(InnerList.Item(index), NetDocClass)
            End Get
            Set(ByVal Value As NetDocClass)
                InnerList.Item(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Scans the list in order and returns the first entry whose key matches, so a later entry
        ''' with a duplicate key cannot be reached here; an unknown key returns Nothing rather than
        ''' raising an error.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal key As String) As NetDocClass
            Get
                Dim doc As NetDocClass
                For Each doc In InnerList
                    If doc.Key = key Then Return doc
                Next
                Return Nothing
            End Get
        End Property

        Public Sub Add(ByVal value As NetDocClass)
            InnerList.Add(value)
        End Sub

        Public Sub Insert(ByVal index As Integer, ByVal value As NetDocClass)
            InnerList.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Inserts rather than appends, so index both places the entry and becomes its Index; it
        ''' must lie between 0 and Count, and entries at or after that position move down by one.
        ''' </summary>
        Public Sub Create(ByVal index As Integer, ByVal key As String, ByVal extension As String)
            Dim NouveauNetDoc As New NetDocClass(index, key, extension)
            Insert(index, NouveauNetDoc)
        End Sub

    End Class

    Public Class NetDocClass

#Region " Proprietes "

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

        Public ReadOnly Property Extension() As String
            Get
                Return _Extension
            End Get
        End Property
        Private _Extension As String

        Private _HeaderHtml As String
        Private _FooterHtml As String

        ''' <summary>
        ''' Default property, so indexing a NetDocClass with a title string returns this header. For
        ''' htm it writes a head with the charset of the system default encoding, six list classes
        ''' (c, f and t for BigFont and for SmallFont, with f on a grey background and t bold) and
        ''' the title classes, then opens the body. For asp and php it is a one-line include of
        ''' inc_top. For aspx no branch matches and the result is Nothing.
        ''' </summary>
        Default Public ReadOnly Property HeaderHtml(ByVal TitrePage As String) As String
            Get
                Dim LigneHtml As String

                'Choix de la page
                Select Case _Index
                    Case NetDocType.htm
                        LigneHtml = "<html>" & vbCrLf
                        LigneHtml = LigneHtml & "<head>" & vbCrLf
                        LigneHtml = LigneHtml & "<meta http-equiv='Content-Type' content='text/html; charset=" & System.Text.Encoding.Default.BodyName & "'>"
                        LigneHtml = LigneHtml & "<title>" & TitrePage & "</title>" & vbCrLf
                        LigneHtml = LigneHtml & "<style type='text/css'>" & vbCrLf
                        'jalnotix_liste_c & f & t
                        LigneHtml = LigneHtml & " .jalnotix_liste_c {font-family:" & NetStyles(NetStyleType.BigFont).FontName & "; font-size:" & NetStyles(NetStyleType.BigFont).FontSize & "pt; color: #000000; background-color: #FFFFFF;}" & vbCrLf
                        LigneHtml = LigneHtml & " .jalnotix_liste_f {font-family:" & NetStyles(NetStyleType.BigFont).FontName & "; font-size:" & NetStyles(NetStyleType.BigFont).FontSize & "pt; color: #000000; background-color: #E0E0E0;}" & vbCrLf
                        LigneHtml = LigneHtml & " .jalnotix_liste_t {font-family:" & NetStyles(NetStyleType.BigFont).FontName & "; font-size:" & NetStyles(NetStyleType.BigFont).FontSize & "pt; color: #000000; background-color: #FFFFFF; font-weight: bold;}" & vbCrLf
                        LigneHtml = LigneHtml & " .jalnotix_small_c {font-family:" & NetStyles(NetStyleType.SmallFont).FontName & "; font-size:" & NetStyles(NetStyleType.SmallFont).FontSize & "pt; color: #000000; background-color: #FFFFFF;}" & vbCrLf
                        LigneHtml = LigneHtml & " .jalnotix_small_f {font-family:" & NetStyles(NetStyleType.SmallFont).FontName & "; font-size:" & NetStyles(NetStyleType.SmallFont).FontSize & "pt; color: #000000; background-color: #E0E0E0;}" & vbCrLf
                        LigneHtml = LigneHtml & " .jalnotix_small_t {font-family:" & NetStyles(NetStyleType.SmallFont).FontName & "; font-size:" & NetStyles(NetStyleType.SmallFont).FontSize & "pt; color: #000000; background-color: #FFFFFF; font-weight: bold;}" & vbCrLf
                        'jalnotix_titre & big
                        LigneHtml = LigneHtml & " .jalnotix_titre {font-family:" & NetStyles(NetStyleType.H1).FontName & "; font-size:" & NetStyles(NetStyleType.H1).FontSize & "pt; font-weight:bold; height:50px}" & vbCrLf
                        ' The big title class is fixed at Arial 24pt and does not follow
                        ' NetStyles.
                        LigneHtml = LigneHtml & " .jalnotix_titre_big {font-family:Arial; font-size:24pt; font-weight:bold;}" & vbCrLf
                        LigneHtml = LigneHtml & "</style>" & vbCrLf
                        LigneHtml = LigneHtml & "</head>" & vbCrLf
                        LigneHtml = LigneHtml & "<body topmargin='4' leftmargin='4'>"

                    Case NetDocType.css
                        LigneHtml = "<html>" & vbCrLf
                        LigneHtml = LigneHtml & "<head>" & vbCrLf
                        LigneHtml = LigneHtml & "<meta http-equiv='Content-Type' content='text/html; charset=" & System.Text.Encoding.Default.BodyName & "'>" & vbCrLf
                        LigneHtml = LigneHtml & "<link href='jalnotix.css' rel='stylesheet' type='text/css'>" & vbCrLf
                        LigneHtml = LigneHtml & "</head>" & vbCrLf
                        LigneHtml = LigneHtml & "<body topmargin='4' leftmargin='4'>"

                    Case NetDocType.asp
                        ' A virtual include resolves from the web site root, so inc_top.asp must
                        ' exist there on the server.
                        LigneHtml = "<!-- #include virtual=""/inc_top.asp"" -->"

                    Case NetDocType.php
                        ' DOCUMENT_ROOT makes the include path absolute on the server; the doubled
                        ' quotes produce literal quotes in the PHP code.
                        LigneHtml = "<? include($_SERVER['DOCUMENT_ROOT'] . ""/inc_top.php""); ?>"

                End Select

                Return LigneHtml
            End Get
        End Property

        ''' <summary>
        ''' Returns the closing markup that matches HeaderHtml: htm and css close div, body and
        ''' html, asp and php include inc_bottom, and aspx gets an empty string. Any other index
        ''' falls through the Select and also returns the empty string assigned just before it.
        ''' </summary>
        Public ReadOnly Property FooterHtml(ByVal Licence As Boolean) As String
            Get
                Dim LigneHtml As String

                LigneHtml = "<font class='jalnotix_small_c'>Page réalisée par JALNOTIX " & JalnotixVersion & " - &copy; Atelier Logiciel - <a href='http://editeur.example'>http://editeur.example</a>"
                LigneHtml = LigneHtml & "</font>" & vbCrLf

                'On indique la page de fin au document
                LigneHtml = ""
                'Choix de la page
                Select Case _Index
                    Case NetDocType.htm, NetDocType.css
                        LigneHtml = LigneHtml & "</div>" & vbCrLf
                        LigneHtml = LigneHtml & "</body>" & vbCrLf
                        LigneHtml = LigneHtml & "</html>"

                    Case NetDocType.asp
                        LigneHtml = LigneHtml & "<!-- #include virtual=""/inc_bottom.asp"" -->"

                    Case NetDocType.aspx
                        LigneHtml = ""

                    Case NetDocType.php
                        LigneHtml = LigneHtml & "<? include($_SERVER['DOCUMENT_ROOT'] . ""/inc_bottom.php""); ?>"

                End Select

                Return LigneHtml
            End Get
        End Property

#End Region

        ''' <summary>
        ''' Stores the values as given. Nothing checks that index is a NetDocType value, so an
        ''' out-of-range index gets Nothing from HeaderHtml and an empty FooterHtml.
        ''' </summary>
        Public Sub New(ByVal index As Integer, ByVal key As String, ByVal extension As String)
            MyBase.New()
            _Index = index
            _Key = key
            _Extension = extension
        End Sub

    End Class

#End Region

End Module
End Namespace
