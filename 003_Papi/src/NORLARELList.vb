' NORLARELList : Codes des Federations et Ligues

Public Module NORLARELList

    ''' <summary>
    ''' Three code-to-number tables, empty until Main runs the initialisers below. Keys are
    ''' case-sensitive because DictionaryBase stores them in a Hashtable with the default comparer:
    ''' FederationList(FRA) gives 49, but FederationList(fra) gives -1.
    ''' </summary>
    Public AffTypeList As New IntegerDictionary
    Public FederationList As New IntegerDictionary
    Public LigueList As New IntegerDictionary

    ''' <summary>
    ''' Maps B to 0 and A to 1; a second call throws, because Add rejects keys that are already
    ''' present.
    ''' </summary>
    Public Sub InitializeAffTypeList()

        AffTypeList.Add("B", 0)
        AffTypeList.Add("A", 1)

    End Sub

    ''' <summary>
    ''' Fills 157 codes numbered 0 to 156 in the order they are added. The numbers are not strictly
    ''' alphabetical: SRB is 123, between RUS and SCO, so an index must be read from the table, not
    ''' worked out by sorting the codes.
    ''' </summary>
    Public Sub InitializeFederations()

        FederationList.Add("AFG", 0)
        FederationList.Add("AHO", 1)
        FederationList.Add("ALB", 2)
        FederationList.Add("ALG", 3)
        FederationList.Add("AND", 4)
        FederationList.Add("ANG", 5)
        FederationList.Add("ANT", 6)
        FederationList.Add("ARG", 7)
        FederationList.Add("ARM", 8)
        FederationList.Add("AUS", 9)
        FederationList.Add("AUT", 10)
        FederationList.Add("AZE", 11)
        FederationList.Add("BAH", 12)
        FederationList.Add("BAN", 13)
        FederationList.Add("BAR", 14)
        FederationList.Add("BEL", 15)
        FederationList.Add("BER", 16)
        FederationList.Add("BIH", 17)
        FederationList.Add("BLR", 18)
        FederationList.Add("BLZ", 19)
        FederationList.Add("BOL", 20)
        FederationList.Add("BOT", 21)
        FederationList.Add("BRA", 22)
        FederationList.Add("BRN", 23)
        FederationList.Add("BRU", 24)
        FederationList.Add("BUL", 25)
        FederationList.Add("BUR", 26)
        FederationList.Add("CAN", 27)
        FederationList.Add("CHI", 28)
        FederationList.Add("CHN", 29)
        FederationList.Add("COL", 30)
        FederationList.Add("CRC", 31)
        FederationList.Add("CRO", 32)
        FederationList.Add("CUB", 33)
        FederationList.Add("CYP", 34)
        FederationList.Add("CZE", 35)
        FederationList.Add("DEN", 36)
        FederationList.Add("DJI", 37)
        FederationList.Add("DOM", 38)
        FederationList.Add("ECU", 39)
        FederationList.Add("EGY", 40)
        FederationList.Add("ENG", 41)
        FederationList.Add("ESA", 42)
        FederationList.Add("ESP", 43)
        FederationList.Add("EST", 44)
        FederationList.Add("ETH", 45)
        FederationList.Add("FAI", 46)
        FederationList.Add("FIJ", 47)
        FederationList.Add("FIN", 48)
        FederationList.Add("FRA", 49)
        FederationList.Add("GAM", 50)
        FederationList.Add("GCI", 51)
        FederationList.Add("GEO", 52)
        FederationList.Add("GER", 53)
        FederationList.Add("GHA", 54)
        FederationList.Add("GRE", 55)
        FederationList.Add("GUA", 56)
        FederationList.Add("GUY", 57)
        FederationList.Add("HAI", 58)
        FederationList.Add("HKG", 59)
        FederationList.Add("HON", 60)
        FederationList.Add("HUN", 61)
        FederationList.Add("INA", 62)
        FederationList.Add("IND", 63)
        FederationList.Add("IRI", 64)
        FederationList.Add("IRL", 65)
        FederationList.Add("IRQ", 66)
        FederationList.Add("ISB", 67)
        FederationList.Add("ISL", 68)
        FederationList.Add("ISR", 69)
        FederationList.Add("ISV", 70)
        FederationList.Add("ITA", 71)
        FederationList.Add("JAM", 72)
        FederationList.Add("JCI", 73)
        FederationList.Add("JOR", 74)
        FederationList.Add("JPN", 75)
        FederationList.Add("KAZ", 76)
        FederationList.Add("KEN", 77)
        FederationList.Add("KGZ", 78)
        FederationList.Add("KOR", 79)
        FederationList.Add("KUW", 80)
        FederationList.Add("LAT", 81)
        FederationList.Add("LBA", 82)
        FederationList.Add("LIB", 83)
        FederationList.Add("LIE", 84)
        FederationList.Add("LTU", 85)
        FederationList.Add("LUX", 86)
        FederationList.Add("MAC", 87)
        FederationList.Add("MAD", 88)
        FederationList.Add("MAR", 89)
        FederationList.Add("MAS", 90)
        FederationList.Add("MAU", 91)
        FederationList.Add("MDA", 92)
        FederationList.Add("MEX", 93)
        FederationList.Add("MGL", 94)
        FederationList.Add("MKD", 95)
        FederationList.Add("MLI", 96)
        FederationList.Add("MLT", 97)
        FederationList.Add("MNC", 98)
        FederationList.Add("MNE", 99)
        FederationList.Add("MRI", 100)
        FederationList.Add("MYA", 101)
        FederationList.Add("NAM", 102)
        FederationList.Add("NCA", 103)
        FederationList.Add("NED", 104)
        FederationList.Add("NEP", 105)
        FederationList.Add("NGR", 106)
        FederationList.Add("NOR", 107)
        FederationList.Add("NZL", 108)
        FederationList.Add("PAK", 109)
        FederationList.Add("PAN", 110)
        FederationList.Add("PAR", 111)
        FederationList.Add("PER", 112)
        FederationList.Add("PHI", 113)
        FederationList.Add("PLE", 114)
        FederationList.Add("PNG", 115)
        FederationList.Add("POL", 116)
        FederationList.Add("POR", 117)
        FederationList.Add("PUR", 118)
        FederationList.Add("QAT", 119)
        FederationList.Add("ROU", 120)
        FederationList.Add("RSA", 121)
        FederationList.Add("RUS", 122)
        FederationList.Add("SRB", 123)
        FederationList.Add("SCO", 124)
        FederationList.Add("SEN", 125)
        FederationList.Add("SEY", 126)
        FederationList.Add("SIN", 127)
        FederationList.Add("SLO", 128)
        FederationList.Add("SMR", 129)
        FederationList.Add("SRI", 130)
        FederationList.Add("SUD", 131)
        FederationList.Add("SUI", 132)
        FederationList.Add("SUR", 133)
        FederationList.Add("SVK", 134)
        FederationList.Add("SWE", 135)
        FederationList.Add("SYR", 136)
        FederationList.Add("TAN", 137)
        FederationList.Add("THA", 138)
        FederationList.Add("TJK", 139)
        FederationList.Add("TKM", 140)
        FederationList.Add("TRI", 141)
        FederationList.Add("TUN", 142)
        FederationList.Add("TUR", 143)
        FederationList.Add("UAE", 144)
        FederationList.Add("UGA", 145)
        FederationList.Add("UKR", 146)
        FederationList.Add("URU", 147)
        FederationList.Add("USA", 148)
        FederationList.Add("UZB", 149)
        FederationList.Add("VEN", 150)
        FederationList.Add("VIA", 151)
        FederationList.Add("WLS", 152)
        FederationList.Add("YEM", 153)
        FederationList.Add("YUG", 154)
        FederationList.Add("ZAM", 155)
        FederationList.Add("ZIM", 156)

    End Sub

    ''' <summary>
    ''' Fills 28 codes numbered 0 to 27. This table is separate from FederationList, so a code in
    ''' both gets different numbers: MAR is 89 there and 19 here, POL is 116 and 25, GUA is 56 and
    ''' 12.
    ''' </summary>
    Public Sub InitializeLigues()

        ' Only these 28 codes are present; a lookup for any other code, such as FRA, returns -1.
        LigueList.Add("ALS", 0)
        LigueList.Add("AQU", 1)
        LigueList.Add("AUV", 2)
        LigueList.Add("BNO", 3)
        LigueList.Add("BRE", 4)
        LigueList.Add("BRG", 5)
        LigueList.Add("CAZ", 6)
        LigueList.Add("CHA", 7)
        LigueList.Add("CRS", 8)
        LigueList.Add("CVL", 9)
        LigueList.Add("DSA", 10)
        LigueList.Add("FRC", 11)
        LigueList.Add("GUA", 12)
        LigueList.Add("HNO", 13)
        LigueList.Add("IDF", 14)
        LigueList.Add("LAN", 15)
        LigueList.Add("LIM", 16)
        LigueList.Add("LOR", 17)
        LigueList.Add("LYO", 18)
        LigueList.Add("MAR", 19)
        LigueList.Add("MPY", 20)
        LigueList.Add("NPC", 21)
        LigueList.Add("PCH", 22)
        LigueList.Add("PDL", 23)
        LigueList.Add("PIC", 24)
        LigueList.Add("POL", 25)
        LigueList.Add("PRO", 26)
        LigueList.Add("REU", 27)

    End Sub
    ''' <summary>
    ''' Typed wrapper over DictionaryBase: string keys map to Integer values stored boxed in the
    ''' inner Hashtable, and reads return -1 for a missing key.
    ''' </summary>
    Public Class IntegerDictionary : Inherits DictionaryBase

        Public Sub Add(ByVal key As String, ByVal value As Integer)

            ' Goes through the Hashtable, so a key already present raises ArgumentException and a
            ' Nothing key raises ArgumentNullException; the Item setter is the way to replace a
            ' value.
            Dictionary.Add(key, value)

        End Sub

        ''' <summary>
        ''' Default property, so callers write FederationList(code); reading a missing string key
        ''' does not throw.
        ''' </summary>
        Default Public Property Item(ByVal key As String) As Integer

            Get

                ' A missing key gives Nothing from the inner table, IsNumeric(Nothing) is False,
                ' and the getter returns -1. For example, LigueList(XXX) gives -1 while
                ' LigueList(IDF) gives 14. A stored -1 therefore reads the same as an absent key.
                If IsNumeric(Dictionary(key)) Then
                    ' The value is looked up a second time and unboxed back to Integer.
                    Return CType(Dictionary(key), Integer)
                Else
                    Return -1
                End If

            End Get

            Set(ByVal Value As Integer)

                ' Unlike Add, the setter inserts the key when it is missing and overwrites it when
                ' present, so it does not fail on a key already there.
                Dictionary(key) = Value

            End Set

        End Property

    End Class

End Module
