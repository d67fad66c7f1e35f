''' <summary>
''' Holds one shared instance of each Papi catalogue: pairing types, tournaments, entry formats,
''' protections, prizes, rankings, tie-breaks, festivals, filters, sorts, regions, formats, norms
''' and others. Each is created when the class is first used, so any code can reach it through
''' PapiTools without building its own.
''' </summary>
Public Class PapiTools
	Public Shared PairingsPapi As New NORLAREL.Papi.PairingsTypesPapi
	Public Shared TournoisPapi As New NORLAREL.Papi.TournoisTypesPapi
	Public Shared SaisiePapi As New NORLAREL.Papi.FormatSaisiePapi
	Public Shared ProtectionsPairing As New NORLAREL.Papi.ProtectionsPapi
	Public Shared PrixPartages As New NORLAREL.Papi.PrixPartagesPapi
	Public Shared PrixCumuls As New NORLAREL.Papi.PrixCumulsPapi
	Public Shared ClassementsMethodes As New NORLAREL.Papi.ClassementMethodesPapi
	Public Shared Departages As New NORLAREL.Papi.DepartagesNORLAREL
	Public Shared FestivalsPapi As New NORLAREL.Papi.FestivalsTypesPapi
	Public Shared RupturesPapi As New NORLAREL.Papi.RupturesPapiCollection
	Public Shared FiltresPapi As New NORLAREL.Papi.FiltresPapiCollection
	Public Shared TrisPapi As New NORLAREL.Basic.Presentation.Tri.TrisNORLAREL
	Public Shared Regions As New NORLAREL.Papi.RegionsCollectionPapi
	Public Shared NetFormats As New NORLAREL.Papi.NetFormatsPapi
	Public Shared Cavaliers As New Papi.CavaliersPapi
	Public Shared Normes As New NORLAREL.Papi.NormesNORLAREL
End Class
