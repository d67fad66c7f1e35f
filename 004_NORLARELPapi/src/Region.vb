Imports NORLAREL.Framework
Imports NORLAREL.Framework.Items
Imports NORLAREL.Basic.Federation

''' <summary>
''' What depends on the country the program is set up for: currency, federation, player base and
''' licence text.
''' </summary>
Public Class RegionClass
    Inherits ItemBaseClass(Of RegionsEnum)

#Region "Licence: Conditions Generales d'Utilisation"
    ''' <summary>
    ''' Licence text that the constructor gives to the France region only; vbCrLf joins its
    ''' sentences so each one shows on its own line.
    ''' </summary>
    Private Const LICENCE_FRA As String = "Vous devez lire avec attention les conditions d'utilisation avant d'utiliser ce logiciel." & vbCrLf & _
    "A moins que vous ayez un accord de licence spécifique, l'usage, la distribution et l'installation de cette copie de jalnoTix indique que vous acceptez les termes de cette licence." & vbCrLf & _
    "Si vous n'êtes pas d'accord avec un des termes de cette licence, n'installez pas, ne distribuez pas et n'utilisez pas cette copie de jalnoTix." & vbCrLf & _
    "Pour avoir le droit d'utiliser jalnoTix vous devez vous enregistrer auprés de jalnoTix Soft. " & vbCrLf & _
    "ACTUELLEMENT VOUS NE POSSEDEZ PAS DE LICENCE D'UTILISATION. Néanmoins vous pouvez utiliser Jalnotix pour faire des éssais mais pas pour gérer un tournoi réél." & vbCrLf & _
    "Vous pouvez demander deux types de licences: " & vbCrLf & _
    " - La licence Club est gratuite et permet d'utiliser JALNOTIX pour gérer des tournois dont le total des prix est inférieur à 500 euros et qui ne sont pas homologués par la FIDE" & vbCrLf & _
    " - La licence Organisateur qui permet d'utiliser JALNOTIX dans tous les tournois et qui coute 120 euros" & vbCrLf & _
    "Les conditions ci-dessous sont valables pour les 3 types de licences: Essai, Club et Organisateur" & vbCrLf & _
    "Cette copie de JALNOTIX peut soit être utilisée par une seule personne qui utilise le programme en propre sur un ou plusieurs ordinateurs, soit être installée sur un seul poste de travail qui peut être utilisé par plusieurs personnes, mais pas les deux. Il est possible d'utiliser JALNOTIX à partir d'un réseau pourvu que chaque poste client ait une licence individuelle. Par exemple si 8 postes de travails différents utilisent JALNOTIX sur un réseau, chaque poste client doit avoir sa propre licence que JALNOTIX soit utilisé simultanément ou pas." & vbCrLf & _
    "Ce logiciel et tous les fichiers qui l'accompagnent, données et code, sont distribués ""TEL QUEL"" sans garantie d'aucune sorte que ce soit pour des effêts directs ou indirects. Toute utilisation correcte nécessite qu'un programme soit testé en détail sur une machine avant d'être utilisé avec des données critiques. L'utilisateur assume totalement les risques liés à l'utilisation de JALNOTIX. Ce renoncement de garantie constitue une partie essentielle de l'accord." & vbCrLf & _
    "N'importe quelle responsabilité sera limitée exclusivement au remboursement du prix d'achat." & vbCrLf & _
    "En outre, en aucun cas jalnoTix Soft, ou n'importe quelle personne en relations avec le logiciel ne sauraient être responsables des dommages consécutifs à l'utilisation de JALNOTIX. De plus en aucun cas jalnoTix Soft n'autorise l'utilisation de Ce logiciel dans des applications ou un échec peut entrainer des dommages physiques ou entrainer la mort." & vbCrLf & _
    "Une telle utilisation serait faite sous votre entière responsabilité et vous vous engagez à ne pas tenir JALNOTIX pour responsable de telles utilisations illicites." & vbCrLf & _
    "Tous les droits qui ne sont pas expréssement décrits dans cet accord sont exclusivement pour et par jalnoTix Soft. En particulier, vous ne devez pas vendre, louer, traduire, décompiler, désassembler ou créer des logiciels dérivés de JALNOTIX." & vbCrLf & _
    "Copyright © 2000-2003 par jalnoTix Soft, Inc. Tous droits réservés."
    Private Const LICENCE_SUI As String = ""
#End Region

    ''' <summary>
    ''' The constructor sets all five fields from the region index alone, and the read-only
    ''' properties below only return them, so a RegionClass keeps the same values after it is built.
    ''' </summary>
    Private zFederation As FederationsEnum
    Private zDbFormat As DataBasesEnum
    ''' <summary>
    ''' Only France and Suisse Francophone set this in the constructor; Belgique Francophone and
    ''' every Case Else region leave it Nothing, so code that reads Licence must allow for Nothing.
    ''' </summary>
    Private zLicence As String
    Private zIdName As String
    ''' <summary>
    ''' Text shown for the currency. Every region except Suisse Francophone gets the HTML entity
    ''' "&amp;euro;", which displays as the euro sign only in HTML output; Suisse Francophone gets
    ''' "FS".
    ''' </summary>
    Private zMoney As String

    Public ReadOnly Property Federation() As FederationsEnum
        Get
            Return zFederation
        End Get
    End Property

    Public ReadOnly Property DbFormat() As DataBasesEnum
        Get
            Return zDbFormat
        End Get
    End Property

    Public ReadOnly Property Licence() As String
        Get
            Return zLicence
        End Get
    End Property

    Public ReadOnly Property IdName() As String
        Get
            Return zIdName
        End Get
    End Property

    Public ReadOnly Property Money() As String
        Get
            Return zMoney
        End Get
    End Property

    ''' <summary>
    ''' The index and texte are first passed to the base class; after that, only index chooses the
    ''' values. For example, RegionsEnum.BelgiqueFrancophone gives FederationsEnum.BEL,
    ''' DataBasesEnum.Belgique, IdName "Id", "&amp;euro;" and no licence.
    ''' </summary>
    Public Sub New(ByVal index As RegionsEnum, ByVal texte As String)
        MyBase.New(index, texte)
        Select Case index
            Case RegionsEnum.France
                zFederation = FederationsEnum.FRA
                zDbFormat = DataBasesEnum.France
                zLicence = LICENCE_FRA
                zIdName = "NrNORLAREL"
                zMoney = "&euro;"
            Case RegionsEnum.SuisseFrancophone
                zFederation = FederationsEnum.SUI
                zDbFormat = DataBasesEnum.Suisse
                zLicence = LICENCE_SUI
                zIdName = "PELRAVIA"
                zMoney = "FS"
            Case RegionsEnum.BelgiqueFrancophone
                zFederation = FederationsEnum.BEL
                zDbFormat = DataBasesEnum.Belgique
                zIdName = "Id"
                zMoney = "&euro;"
            ' International, and any RegionsEnum value not named above, falls here and gets the
            ' FIDE federation and database.
            Case Else
                zFederation = FederationsEnum.FID
                zDbFormat = DataBasesEnum.Fide
                zIdName = "Id"
                zMoney = "&euro;"
        End Select
    End Sub
End Class

''' <summary>
''' A list holding one RegionClass for each of the four regions built in New, typed by RegionsEnum
''' through ListeRegistrable.
''' </summary>
Public Class RegionsCollectionPapi
    Inherits ListeRegistrable(Of RegionClass, RegionsEnum)

    ''' <summary>
    ''' Adds the regions in a fixed order: France, Suisse Francophone, Belgique Francophone,
    ''' International. Each string is the texte passed to RegionClass, and from there to the base
    ''' class.
    ''' </summary>
    Public Sub New()
        Me.Add(New RegionClass(RegionsEnum.France, "France"))
        Me.Add(New RegionClass(RegionsEnum.SuisseFrancophone, "Suisse Francophone"))
        Me.Add(New RegionClass(RegionsEnum.BelgiqueFrancophone, "Belgique Francophone"))
        Me.Add(New RegionClass(RegionsEnum.International, "International"))
    End Sub
End Class
