Namespace Basic.Affiliation
''' <summary>
''' Members take implicit values 0, 1 and 2 in declaration order, so inserting or reordering members
''' changes the integer behind each later name.
''' </summary>
Public Enum AffiliationsEnum
    N
    B
    A
End Enum
End Namespace

Namespace Basic.Categorie
''' <summary>
''' Values come in three blocks with the same name order: unsuffixed from 0 to 9, M from 11 to 20
''' and F from 22 to 31. Each M value is the unsuffixed one plus 11, and each F value is that one
''' plus 22, e.g. Cad is 2, CadM is 13 and CadF is 24. The values 10 and 21 are unused.
''' </summary>
Public Enum CategoriesEnum
    Sen = 0
    Jun = 1
    Cad = 2
    Min = 3
    Ben = 4
    Pup = 5
    Pou = 6
    Ppo = 7
    Vet = 8
    Sep = 9
    SenM = 11
    JunM = 12
    CadM = 13
    MinM = 14
    BenM = 15
    PupM = 16
    PouM = 17
    PpoM = 18
    VetM = 19
    SepM = 20
    SenF = 22
    JunF = 23
    CadF = 24
    MinF = 25
    BenF = 26
    PupF = 27
    PouF = 28
    PpoF = 29
    VetF = 30
    SepF = 31
End Enum
End Namespace

Namespace Basic.Elo
''' <summary>
''' Values are implicit from position, from S at 0 to Fide1600 at 7, so new members go at the end if
''' existing values must keep their meaning.
''' </summary>
Public Enum ElosTypesEnum
    S
    E
    N
    F
    R
    B
    FideRapide
    Fide1600
End Enum
End Namespace

Namespace Basic.EtatCivil
''' <summary>
''' Explicit values tie each name to its integer whatever the member order.
''' </summary>
Public Enum EtatsCivilsEnum
    Monsieur = 0
    Madame = 1
    Mademoiselle = 2
End Enum
End Namespace

Namespace Basic.Federation

''' <summary>
''' Values run without gaps from FID at 0 to ZIM at 213, each member one more than the one before.
''' </summary>
Public Enum FederationsEnum
FID = 0
AFG = 1
ALB = 2
ALG = 3
GER = 4
''' <summary>
''' The brackets are needed because And is a Visual Basic keyword.
''' </summary>
[AND] = 5
ENG = 6
ANG = 7
ANT = 8
AHO = 9
KSA = 10
ARG = 11
ARM = 12
ARU = 13
AUS = 14
AUT = 15
AZE = 16
BAH = 17
BRN = 18
BAN = 19
BAR = 20
BEL = 21
BIZ = 22
BEN = 23
BER = 24
BHU = 25
BLR = 26
BOL = 27
BIH = 28
BOT = 29
BRA = 30
BRU = 31
BUL = 32
BUR = 33
BDI = 34
CAM = 35
CMR = 36
CAN = 37
CPV = 38
CHI = 39
CHN = 40
CYP = 41
COL = 42
COM = 43
PKR = 44
KOR = 45
CRC = 46
CIV = 47
CRO = 48
CUB = 49
DEN = 50
DJI = 51
DMA = 52
SCO = 53
EGY = 54
UAE = 55
ECU = 56
ERI = 57
ESP = 58
EST = 59
USA = 60
ETH = 61
EUR = 62
FIN = 63
FRA = 64
GAB = 65
GAM = 66
GEO = 67
GHA = 68
GRE = 69
GRN = 70
GUM = 71
GUA = 72
GCI = 73
GUI = 74
GBS = 75
GEQ = 76
GUY = 77
HAI = 78
HON = 79
HKG = 80
HUN = 81
MRI = 82
CAY = 83
COK = 84
FAI = 85
FIJ = 86
MHL = 87
SOL = 88
ISV = 89
IVB = 90
IND = 91
INA = 92
IRQ = 93
IRI = 94
IRL = 95
ISL = 96
ISR = 97
ITA = 98
JAM = 99
JPN = 100
JCI = 101
JOR = 102
KAZ = 103
KEN = 104
KGZ = 105
KIR = 106
KOS = 107
KUW = 108
LAO = 109
ESA = 110
LES = 111
LAT = 112
LBN = 113
LBR = 114
LBA = 115
LIE = 116
LTU = 117
LUX = 118
MAC = 119
MKD = 120
MAD = 121
MAS = 122
MAW = 123
MDV = 124
MLI = 125
MLT = 126
MAR = 127
MTN = 128
MEX = 129
FSM = 130
MDA = 131
MNC = 132
MGL = 133
MNE = 134
MOZ = 135
MYA = 136
NAM = 137
NRU = 138
NEP = 139
NCA = 140
NIG = 141
NGR = 142
NOR = 143
NZL = 144
OMA = 145
UGA = 146
UZB = 147
PAK = 148
PLW = 149
PLE = 150
PAN = 151
PNG = 152
PAR = 153
WLS = 154
NED = 155
PER = 156
PHI = 157
POL = 158
PUR = 159
POR = 160
QAT = 161
CAR = 162
COD = 163
DOM = 164
CGO = 165
RSA = 166
CZE = 167
ROU = 168
RUS = 169
RWA = 170
LCA = 171
SKN = 172
SMR = 173
VIN = 174
SAM = 175
ASA = 176
STP = 177
SEN = 178
SRB = 179
SEY = 180
SLE = 181
SGP = 182
SVK = 183
SLO = 184
SOM = 185
SUD = 186
SRI = 187
SWE = 188
SUI = 189
SUR = 190
SWZ = 191
SYR = 192
TJK = 193
TPE = 194
TAN = 195
CHA = 196
THA = 197
TLS = 198
TOG = 199
TGA = 200
TTO = 201
TUN = 202
TKM = 203
TUR = 204
TUV = 205
UKR = 206
URU = 207
VAN = 208
VEN = 209
VIE = 210
YEM = 211
ZAM = 212
ZIM = 213
End Enum
End Namespace

Namespace Basic.Ligue
''' <summary>
''' Implicit values run from 0 to 3; Tools builds its two LiguesNORLAREL lists with Tournois and
''' SelectionLigue.
''' </summary>
Public Enum LiguesTypeEnum
    Ligue
    Tournois
    SelectionLigue
    Homologateur
End Enum

''' <summary>
''' NONE holds 0, and the other members follow consecutively from 1 to 41.
''' </summary>
Public Enum LiguesEnum
    NONE = 0
    ALS = 1
    AQU = 2
    ARA = 3
    AUV = 4
    BFC = 5
    BNO = 6
    BRE = 7
    BRG = 8
    CAZ = 9
    CHA = 10
    CRS = 11
    CVL = 12
    DSA = 13
    EST = 14
    FRC = 15
    GUA = 16
    GUY = 17
    HDF = 18
    HNO = 19
    IDF = 20
    LAN = 21
    LIM = 22
    LOR = 23
    LYO = 24
    MAR = 25
    MPY = 26
    NAQ = 27
    NCA = 28
    NOR = 29
    NPC = 30
    OCC = 31
    PAC = 32
    PCH = 33
    PDL = 34
    PIC = 35
    POL = 36
    PRO = 37
    REU = 38
    INS = 39
    NORLAREL = 40
    EXP = 41
End Enum
End Namespace

Namespace Basic.Net
''' <summary>
''' Implementers expose a mail address as an EMailClass together with a text describing it, both
''' read-only.
''' </summary>
Public Interface IEmailable
    ReadOnly Property MailDescription() As String
    ReadOnly Property Mail() As Framework.TexteTypes.EMailClass
End Interface
End Namespace

Namespace Basic.PairingColor
''' <summary>
''' Exempt also appears in PairingStateEnum, with the same value 3 in both, but the two are distinct
''' types.
''' </summary>
Public Enum PairingsColorEnum
    None
    Blanc
    Noir
    Exempt
End Enum

Public Enum PairingStateEnum
    Ready
    Forfait
    Apparie
    Exempt
    VirtualPairing
End Enum
End Namespace

Namespace Basic.Presentation.Tri
''' <summary>
''' Implicit values run from Nom at 0 to Tournoi at 8.
''' </summary>
Public Enum TrisEnum
    Nom
    Elo
    Ref
    Classement
    Appariement
    Federation
    Ligue
    Club
    Tournoi
End Enum

''' <summary>
''' The values are signs rather than indexes: multiplying an ascending comparison result by
''' Decroissant (-1) reverses its order, while Croissant (1) leaves it unchanged.
''' </summary>
Public Enum TriSensEnum
    Croissant = 1
    Decroissant = -1
End Enum
End Namespace

Namespace Basic.Resultat
''' <summary>
''' Values fall into three ranges: 0 to 9, 10 to 20 for the Admin names, and 100 to 109 for the Papi
''' names, leaving 21 to 99 unused.
''' </summary>
Public Enum ResEnum
    None = 0
    Nulle = 1
    GainBlanc = 2
    GainNoir = 3
    DoubleDefaite = 4
    GainBlancForfait = 5
    GainNoirForfait = 6
    NonAttribue = 7
    Ajourne = 8
    DoubleForfait = 9
    ''' <summary>
    ''' Each Admin name pairs a side prefix (Noir, Blanc, Double) with an outcome, three per side
    ''' from 10 to 18, followed by the two forfeit variants at 19 and 20.
    ''' </summary>
    AdminNoirNulle = 10
    AdminNoirGainBlanc = 11
    AdminNoirGainNoir = 12
    AdminBlancNulle = 13
    AdminBlancGainBlanc = 14
    AdminBlancGainNoir = 15
    AdminDoubleNulle = 16
    AdminDoubleGainBlanc = 17
    AdminDoubleGainNoir = 18
    AdminBlancForfaitNoir = 19
    AdminNoirForfaitBlanc = 20
    ''' <summary>
    ''' The Papi names are numbered in their own block starting at 100, so the range alone tells
    ''' which block a value belongs to.
    ''' </summary>
    PapiNone = 100
    PapiDefaite = 101
    PapiNulle = 102
    PapiGain = 103
    PapiDefaiteForfait = 104
    PapiDoubleForfait = 105
    PapiGainForfait = 106
    PapiAjournee = 107
    PapiDoubleDefaite = 108
    PapiExempt = 109

End Enum
End Namespace

Namespace Basic.Sexe
''' <summary>
''' M is 0 and F is 1.
''' </summary>
Public Enum SexesEnum
    M
    F
End Enum
End Namespace

Namespace Basic.Tarif
''' <summary>
''' None is 0. The A names reuse the first eight CategoriesEnum names in the same order, at 1 to 8,
''' and the B names reuse only the first two, at 9 and 10.
''' </summary>
Public Enum TarifsEnum
    None
    ASen
    AJun
    ACad
    AMin
    ABen
    APup
    APou
    APpo
    BSen
    BJun
End Enum
End Namespace


Namespace Basic.Temps
''' <summary>
''' None takes 0, so janvier is 1 and decembre is 12, matching the usual month numbers.
''' </summary>
Public Enum MoisEnum
    None
    janvier
    fevrier
    mars
    avril
    mai
    juin
    juillet
    aout
    septembre
    octobre
    novembre
    decembre
End Enum
End Namespace

Namespace Basic.Titre
''' <summary>
''' None is 0, and the six titles follow from 1 to 6.
''' </summary>
Public Enum TitresEnum
    None
    f
    m
    g
    ff
    mf
    gf
End Enum
End Namespace
