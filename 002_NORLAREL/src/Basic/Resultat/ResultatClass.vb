' Describes one game result and carries its point value and every text form it is shown or
' exported in, all fixed at construction. ToPapi folds the many result codes, including the
' administrative and forfeit variants, into the smaller set of Papi codes. The tie-break
' properties (Kashdan, NbrVictoires, Cumulatif, SB, Koya) derive numbers either from the result
' code or from zPoints. Points are in half-point units, as DisplayPointsHtml renders them: 1 shows
' as one half and 2 as one.
Imports NORLAREL.Framework.Items
Imports NORLAREL.Framework
Imports System.Runtime.CompilerServices
Namespace Basic.Resultat
    Public Class ResultatClass
        Inherits ItemBaseClass(Of ResEnum)

#Region "Propriétés"
        ''' <summary>
        ''' Stored as an Integer and cast back to ResEnum by Reverse.
        ''' </summary>
        Private zReverse As Integer
        ''' <summary>
        ''' Returned unchanged by PapiIndex; only the full constructor sets it.
        ''' </summary>
        Private zPapiDbValue As Integer
        Private zPoints As Integer = 0
        Private zPointsAjustes As Integer = 0

        Private zDisplay As String = String.Empty
        Private zDisplayIndiv As String = String.Empty
        ''' <summary>
        ''' In PGN notation this marks an unknown or unfinished result, and it stays so until a real
        ''' value is given.
        ''' </summary>
        Private zDisplayPgn As String = "*"
        Private zHtml As String = String.Empty
        Private zHtmlJeune As String = String.Empty
        Private zDisplayFide As String = String.Empty
        Private zExportElo As String = " "
        Private zPointsPourElo As Integer = 0
        Private zDisplayFiche As String = String.Empty

        Public ReadOnly Property PapiIndex As Integer
            Get
                Return zPapiDbValue
            End Get
        End Property

        ''' <summary>
        ''' Maps by zIndex. The GainBlanc family, admin forms included, becomes PapiGain; the
        ''' GainNoir family becomes PapiDefaite; the Nulle family becomes PapiNulle. Forfeits and
        ''' the double results map to their Papi counterparts, and PapiGain, PapiDefaite, PapiNulle,
        ''' PapiGainForfait and PapiDefaiteForfait map to themselves. Example: AdminDoubleGainNoir
        ''' gives PapiDefaite. Any code not listed, such as None, gives PapiNone.
        ''' </summary>
        Public ReadOnly Property ToPapi As ResEnum
            Get
                Select Case zIndex
                    Case ResEnum.GainBlanc, ResEnum.AdminNoirGainBlanc, ResEnum.AdminBlancGainBlanc,
                         ResEnum.AdminDoubleGainBlanc, ResEnum.PapiGain
                        Return ResEnum.PapiGain
                    Case ResEnum.GainNoir, ResEnum.AdminNoirGainNoir, ResEnum.AdminBlancGainNoir,
                         ResEnum.AdminDoubleGainNoir, ResEnum.PapiDefaite
                        Return ResEnum.PapiDefaite
                    Case ResEnum.Nulle, ResEnum.AdminNoirNulle, ResEnum.AdminBlancNulle,
                         ResEnum.AdminDoubleNulle, ResEnum.PapiNulle
                        Return ResEnum.PapiNulle
                    Case ResEnum.DoubleDefaite
                        Return ResEnum.PapiDoubleDefaite
                    Case ResEnum.GainBlancForfait, ResEnum.AdminBlancForfaitNoir, ResEnum.PapiGainForfait
                        Return ResEnum.PapiGainForfait
                    Case ResEnum.GainNoirForfait, ResEnum.AdminNoirForfaitBlanc, ResEnum.PapiDefaiteForfait
                        Return ResEnum.PapiDefaiteForfait
                    Case ResEnum.DoubleForfait
                        Return ResEnum.PapiDoubleForfait
                    Case Else
                        Return ResEnum.PapiNone
                End Select
            End Get
        End Property

        Public ReadOnly Property Reverse As ResEnum
            Get
                Return CType(zReverse, ResEnum)
            End Get
        End Property

        Public Property Points As Integer
            Get
                Return zPoints
            End Get
            Set(ByVal value As Integer)
                zPoints = value
            End Set
        End Property

        Public Property PointsAjustes As Integer
            Get
                Return zPointsAjustes
            End Get
            Set(ByVal value As Integer)
                zPointsAjustes = value
            End Set
        End Property

        Public ReadOnly Property Display As String
            Get
                Return zDisplay
            End Get

        End Property

        Public ReadOnly Property DisplayIndiv As String
            Get
                Return zDisplayIndiv
            End Get

        End Property

        Public ReadOnly Property DisplayPgn As String
            Get
                Return zDisplayPgn
            End Get
        End Property

        Public ReadOnly Property DisplayFide As String
            Get
                Return zDisplayFide
            End Get
        End Property

        ''' <summary>
        ''' Renders zPoints in half-point units as HTML: 0→"0", 1→½, 2→"1", 3→1½, 4→"2", 6→"3". Any
        ''' other value, such as 5 or a negative one, gives an empty string, as do the None and
        ''' PapiNone results.
        ''' </summary>
        Public ReadOnly Property DisplayPointsHtml As String
            Get
                If zIndex = ResEnum.None Then Return String.Empty
                If zIndex = ResEnum.PapiNone Then Return String.Empty
                Select Case zPoints
                    Case 0
                        Return "0"
                    Case 1
                        Return "&frac12;"
                    Case 2
                        Return "1"
                    Case 3
                        Return "1&frac12;"
                    Case 4
                        Return "2"
                    Case 6
                        Return "3"
                    Case Else
                        Return String.Empty
                End Select
            End Get
        End Property

        Public ReadOnly Property ToHtml As String
            Get
                Return zHtml
            End Get
        End Property
        Public ReadOnly Property ToHtmlJeune As String
            Get
                Return zHtmlJeune
            End Get
        End Property

        Public ReadOnly Property ExportElo As String
            Get
                Return zExportElo
            End Get
        End Property

        Public ReadOnly Property PointsPourElo As Integer
            Get
                Return zPointsPourElo
            End Get

        End Property

        Public ReadOnly Property DisplayFiche As String
            Get
                Return zDisplayFiche
            End Get
        End Property
#End Region
#Region "Méthodes"
        ''' <summary>
        ''' Default indexed property that weights zPoints by the rounds left, counting the current
        ''' one. Example: round 3 of 7 with zPoints 2 gives (7 - 3 + 1) × 2 = 10. A round past nbrRd
        ''' gives zero or less, e.g. round 9 of 7 gives -2.
        ''' </summary>
        Default Public ReadOnly Property Cumulatif(currentRd As Integer, nbrRd As Integer) As Integer
            Get
                Return (nbrRd - currentRd + 1) * zPoints
            End Get
        End Property

        ''' <summary>
        ''' Tests Index, so only Papi codes reach the 4 and 2 cases. Wins and forfeit wins give 4,
        ''' draws and PapiAjournee give 2, and every other code, non-Papi ones included, gives 1.
        ''' </summary>
        Public ReadOnly Property Kashdan As Integer
            Get
                Select Case Index
                    Case ResEnum.PapiGain, ResEnum.PapiGainForfait
                        Return 4
                    Case ResEnum.PapiNulle, ResEnum.PapiAjournee
                        Return 2
                    Case Else
                        Return 1
                End Select
            End Get
        End Property

        ''' <summary>
        ''' Counts 1 only for PapiGain and PapiGainForfait; every other Index, forfeit losses
        ''' included, counts 0.
        ''' </summary>
        Public ReadOnly Property NbrVictoires As Integer
            Get
                Select Case Index
                    Case ResEnum.PapiGain, ResEnum.PapiGainForfait
                        Return 1
                    Case ResEnum.PapiDefaiteForfait, ResEnum.PapiDoubleForfait
                        Return 0
                    Case Else
                        Return 0
                End Select
            End Get
        End Property

        ''' <summary>
        ''' Multiplies the opponent's points by this result's points. With both in half-point units,
        ''' a win (2) against an opponent with 9 gives 18.
        ''' </summary>
        Public ReadOnly Property SB(PtsAdv As Integer) As Integer
            Get
                Return PtsAdv * zPoints
            End Get
        End Property

        ''' <summary>
        ''' Gives zero when the opponent scored less than half of ptsMax, tested as ptsAdv × 2 &lt;
        ''' ptsMax so the check stays in integers; otherwise it gives zPoints doubled. Example: with
        ''' ptsMax 9, ptsAdv 4 gives 8 &lt; 9, so 0, while ptsAdv 5 gives 10, so zPoints × 2.
        ''' </summary>
        Public ReadOnly Property Koya(ptsAdv As Integer, ptsMax As Integer) As Integer
            Get
                If ptsAdv * 2 < ptsMax Then Return 0
                Return zPoints * 2
            End Get
        End Property
#End Region

#Region "Constructeurs"
        ''' <summary>
        ''' Creates a placeholder result with the None code. The HTML forms get a non-breaking space
        ''' so a table cell still renders, and the other fields keep their declared initial values,
        ''' e.g. ExportElo stays a single space.
        ''' </summary>
        Public Sub New()
            MyBase.New(ResEnum.None, "Sélectionnez le résultat")
            zReverse = 0
            zPapiDbValue = 0
            zPoints = 0
            zPointsAjustes = 0

            zDisplay = String.Empty
            zDisplayIndiv = String.Empty
            zDisplayPgn = "*"
            zHtml = "&nbsp;"
            zHtmlJeune = "&nbsp;"

        End Sub

        ''' <summary>
        ''' Takes every form exactly as given, without checks, and stores reverse as its Integer
        ''' value.
        ''' </summary>
        Public Sub New(index As ResEnum, reverse As ResEnum, papiDbValue As Integer,
                       texte As String, points As Integer, pointsAjustes As Integer,
                       display As String, displayIndiv As String, displayPgn As String, displayHtml As String,
                       displayHtmlJeune As String, displayFide As String, exportElo As String, pointsPourElo As Integer, displayFiche As String)
            MyBase.New(index, texte)
            zReverse = CInt(reverse)
            zPapiDbValue = papiDbValue
            zTexte = texte
            zPoints = points
            zPointsAjustes = pointsAjustes
            zDisplay = display
            zDisplayIndiv = displayIndiv
            zDisplayPgn = displayPgn
            zHtml = displayHtml
            zHtmlJeune = displayHtmlJeune
            zDisplayFide = displayFide
            zExportElo = exportElo
            zPointsPourElo = pointsPourElo
            zDisplayFiche = displayFiche
        End Sub
#End Region

    End Class

End Namespace
