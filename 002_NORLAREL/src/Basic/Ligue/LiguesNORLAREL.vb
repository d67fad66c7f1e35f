' Builds the list of leagues for one use, chosen by ligueType, and can narrow it to a single
' league code. The constructor first adds header entries that depend on the list type. The
' Homologateur type then appends its own shorter league list and exits. Every other type falls
' through to the general list after the Select, where each code is added when UneLigue is empty or
' equals that code. Entries go through the inherited Create in the order the calls run, so the
' order of the calls is the order of the list.
Namespace Basic.Ligue

    ''' <summary>
    ''' Holds no fields of its own, so its content comes entirely from the constructor arguments.
    ''' </summary>
    Public Class LiguesNORLAREL
        Inherits LiguesCollection

        ''' <summary>
        ''' AvecVide controls only the leading NONE entry for Tournois, Homologateur and Ligue;
        ''' SelectionLigue adds its prompt either way. UneLigue is compared with the three-letter
        ''' codes exactly as written, and each code appears once per list, so a code matches at most
        ''' one league. A code that matches nothing leaves only the header entries. Example:
        ''' New(Ligue, True, "BRE") gives NONE with empty text followed by Bretagne.
        ''' </summary>
        Public Sub New(ligueType As LiguesTypeEnum, Optional AvecVide As Boolean = True, Optional UneLigue As String = "")
            ' There is no Case Else, so any other type value adds no header and goes straight to
            ' the general list.
            Select Case ligueType
                Case LiguesTypeEnum.SelectionLigue
                    ' The prompt is added whatever AvecVide says, and with no Exit Sub the whole
                    ' general list follows it.
                    Me.Create(LiguesEnum.NONE, "Sélectionner la Ligue")
                ' INS and NORLAREL appear only when no single league is requested. With a code,
                ' only that league from the general list follows the optional "Aucune".
                Case LiguesTypeEnum.Tournois
                    ' Tournois keeps the general list afterwards too, so with UneLigue empty the
                    ' order is Aucune (if requested), INS, NORLAREL, then the 39 general entries.
                    If AvecVide Then Me.Create(LiguesEnum.NONE, "Aucune")
                    If UneLigue = String.Empty Then Me.Create(LiguesEnum.INS, "Compétitions NORLAREL")
                    If UneLigue = String.Empty Then Me.Create(LiguesEnum.NORLAREL, "Tournois Nationaux")
                Case LiguesTypeEnum.Homologateur
                    ' Unlike Tournois, the empty entry here has empty text.
                    If AvecVide Then Me.Create(LiguesEnum.NONE, "")
                    If UneLigue = String.Empty Then
                        ' NORLAREL shows as "F.F.E." here and is dropped when a single league is
                        ' requested.
                        Me.Create(LiguesEnum.NORLAREL, "F.F.E.")
                    End If
                    ' This list has 22 codes, fewer than the general one. Codes found only in the
                    ' general list, such as ALS or LYO, match nothing here and yield just the
                    ' header entries. Example: New(Homologateur, False, "ALS") ends up empty.
                    If UneLigue = String.Empty Or UneLigue = "ARA" Then : Me.Create(LiguesEnum.ARA, "Auvergne-Rhône-Alpes") : End If
                    If UneLigue = String.Empty Or UneLigue = "BFC" Then : Me.Create(LiguesEnum.BFC, "Bourgogne-Franche Comté") : End If
                    If UneLigue = String.Empty Or UneLigue = "BRE" Then : Me.Create(LiguesEnum.BRE, "Bretagne") : End If
                    If UneLigue = String.Empty Or UneLigue = "CAZ" Then : Me.Create(LiguesEnum.CAZ, "Côte d'Azur") : End If
                    If UneLigue = String.Empty Or UneLigue = "CRS" Then : Me.Create(LiguesEnum.CRS, "Corse") : End If
                    If UneLigue = String.Empty Or UneLigue = "CVL" Then : Me.Create(LiguesEnum.CVL, "Centre Val-de-Loire") : End If
                    If UneLigue = String.Empty Or UneLigue = "EST" Then : Me.Create(LiguesEnum.EST, "Grand Est") : End If
                    If UneLigue = String.Empty Or UneLigue = "GUA" Then : Me.Create(LiguesEnum.GUA, "Guadeloupe") : End If
                    If UneLigue = String.Empty Or UneLigue = "GUY" Then : Me.Create(LiguesEnum.GUY, "Guyane") : End If
                    If UneLigue = String.Empty Or UneLigue = "HDF" Then : Me.Create(LiguesEnum.HDF, "Hauts-de-France") : End If
                    If UneLigue = String.Empty Or UneLigue = "IDF" Then : Me.Create(LiguesEnum.IDF, "Ile-de-France") : End If
                    If UneLigue = String.Empty Or UneLigue = "LAN" Then : Me.Create(LiguesEnum.LAN, "Languedoc") : End If
                    If UneLigue = String.Empty Or UneLigue = "MAR" Then : Me.Create(LiguesEnum.MAR, "Martinique") : End If
                    If UneLigue = String.Empty Or UneLigue = "MPY" Then : Me.Create(LiguesEnum.MPY, "Midi-Pyrénées") : End If
                    If UneLigue = String.Empty Or UneLigue = "NAQ" Then : Me.Create(LiguesEnum.NAQ, "Nouvelle Aquitaine") : End If
                    If UneLigue = String.Empty Or UneLigue = "NCA" Then : Me.Create(LiguesEnum.NCA, "Nouvelle-Calédonie") : End If
                    If UneLigue = String.Empty Or UneLigue = "NOR" Then : Me.Create(LiguesEnum.NOR, "Normandie") : End If
                    If UneLigue = String.Empty Or UneLigue = "PDL" Then : Me.Create(LiguesEnum.PDL, "Pays-de-Loire") : End If
                    If UneLigue = String.Empty Or UneLigue = "POL" Then : Me.Create(LiguesEnum.POL, "Polynésie") : End If
                    If UneLigue = String.Empty Or UneLigue = "PRO" Then : Me.Create(LiguesEnum.PRO, "Provence") : End If
                    If UneLigue = String.Empty Or UneLigue = "REU" Then : Me.Create(LiguesEnum.REU, "Réunion") : End If
                    If UneLigue = String.Empty Or UneLigue = "EXP" Then : Me.Create(LiguesEnum.EXP, "Expatriés") : End If
                    ' This exit is needed to skip the general list below. Without it, every
                    ' Homologateur list would also get the 39 general entries appended, and a
                    ' single code such as BRE would appear twice.
                    Exit Sub
                Case LiguesTypeEnum.Ligue
                    ' Ligue adds only the optional empty entry; all the leagues themselves come
                    ' from the general list.
                    If AvecVide Then Me.Create(LiguesEnum.NONE, "")
            End Select

            ' The general list is shared by SelectionLigue, Tournois, Ligue and any other type
            ' value. With UneLigue empty all 39 lines add their league; with a code, only the
            ' matching line does.
            If UneLigue = String.Empty Or UneLigue = "ALS" Then : Me.Create(LiguesEnum.ALS, "Alsace") : End If
            If UneLigue = String.Empty Or UneLigue = "AQU" Then : Me.Create(LiguesEnum.AQU, "Aquitaine") : End If
            If UneLigue = String.Empty Or UneLigue = "ARA" Then : Me.Create(LiguesEnum.ARA, "Auvergne-Rhône-Alpes") : End If
            If UneLigue = String.Empty Or UneLigue = "AUV" Then : Me.Create(LiguesEnum.AUV, "Auvergne") : End If
            If UneLigue = String.Empty Or UneLigue = "BFC" Then : Me.Create(LiguesEnum.BFC, "Bourgogne-Franche Comté") : End If
            If UneLigue = String.Empty Or UneLigue = "BNO" Then : Me.Create(LiguesEnum.BNO, "Basse-Normandie") : End If
            If UneLigue = String.Empty Or UneLigue = "BRE" Then : Me.Create(LiguesEnum.BRE, "Bretagne") : End If
            If UneLigue = String.Empty Or UneLigue = "BRG" Then : Me.Create(LiguesEnum.BRG, "Bourgogne") : End If
            If UneLigue = String.Empty Or UneLigue = "CAZ" Then : Me.Create(LiguesEnum.CAZ, "Côte d'Azur") : End If
            If UneLigue = String.Empty Or UneLigue = "CHA" Then : Me.Create(LiguesEnum.CHA, "Champagne-Ardennes") : End If
            If UneLigue = String.Empty Or UneLigue = "CRS" Then : Me.Create(LiguesEnum.CRS, "Corse") : End If
            If UneLigue = String.Empty Or UneLigue = "CVL" Then : Me.Create(LiguesEnum.CVL, "Centre Val-de-Loire") : End If
            If UneLigue = String.Empty Or UneLigue = "DSA" Then : Me.Create(LiguesEnum.DSA, "Dauphiné-Savoie") : End If
            If UneLigue = String.Empty Or UneLigue = "EST" Then : Me.Create(LiguesEnum.EST, "Grand Est") : End If
            If UneLigue = String.Empty Or UneLigue = "FRC" Then : Me.Create(LiguesEnum.FRC, "Franche-Comte") : End If
            If UneLigue = String.Empty Or UneLigue = "GUA" Then : Me.Create(LiguesEnum.GUA, "Guadeloupe") : End If
            If UneLigue = String.Empty Or UneLigue = "GUY" Then : Me.Create(LiguesEnum.GUY, "Guyane") : End If
            If UneLigue = String.Empty Or UneLigue = "HDF" Then : Me.Create(LiguesEnum.HDF, "Hauts-de-France") : End If
            If UneLigue = String.Empty Or UneLigue = "HNO" Then : Me.Create(LiguesEnum.HNO, "Haute-Normandie") : End If
            If UneLigue = String.Empty Or UneLigue = "IDF" Then : Me.Create(LiguesEnum.IDF, "Ile-de-France") : End If
            If UneLigue = String.Empty Or UneLigue = "LAN" Then : Me.Create(LiguesEnum.LAN, "Languedoc") : End If
            If UneLigue = String.Empty Or UneLigue = "LIM" Then : Me.Create(LiguesEnum.LIM, "Limousin") : End If
            If UneLigue = String.Empty Or UneLigue = "LOR" Then : Me.Create(LiguesEnum.LOR, "Lorraine") : End If
            If UneLigue = String.Empty Or UneLigue = "LYO" Then : Me.Create(LiguesEnum.LYO, "Lyonnais") : End If
            If UneLigue = String.Empty Or UneLigue = "MAR" Then : Me.Create(LiguesEnum.MAR, "Martinique") : End If
            If UneLigue = String.Empty Or UneLigue = "MPY" Then : Me.Create(LiguesEnum.MPY, "Midi-Pyrénées") : End If
            If UneLigue = String.Empty Or UneLigue = "NAQ" Then : Me.Create(LiguesEnum.NAQ, "Nouvelle Aquitaine") : End If
            If UneLigue = String.Empty Or UneLigue = "NCA" Then : Me.Create(LiguesEnum.NCA, "Nouvelle-Calédonie") : End If
            If UneLigue = String.Empty Or UneLigue = "NOR" Then : Me.Create(LiguesEnum.NOR, "Normandie") : End If
            If UneLigue = String.Empty Or UneLigue = "NPC" Then : Me.Create(LiguesEnum.NPC, "Nord-Pas de Calais") : End If
            If UneLigue = String.Empty Or UneLigue = "OCC" Then : Me.Create(LiguesEnum.OCC, "Occitanie") : End If
            If UneLigue = String.Empty Or UneLigue = "PAC" Then : Me.Create(LiguesEnum.PAC, "Provence-Alpes-Côte d'Azur") : End If
            If UneLigue = String.Empty Or UneLigue = "PCH" Then : Me.Create(LiguesEnum.PCH, "Poitou-Charentes") : End If
            If UneLigue = String.Empty Or UneLigue = "PDL" Then : Me.Create(LiguesEnum.PDL, "Pays-de-Loire") : End If
            If UneLigue = String.Empty Or UneLigue = "PIC" Then : Me.Create(LiguesEnum.PIC, "Picardie") : End If
            If UneLigue = String.Empty Or UneLigue = "POL" Then : Me.Create(LiguesEnum.POL, "Polynésie") : End If
            If UneLigue = String.Empty Or UneLigue = "PRO" Then : Me.Create(LiguesEnum.PRO, "Provence") : End If
            If UneLigue = String.Empty Or UneLigue = "REU" Then : Me.Create(LiguesEnum.REU, "Réunion") : End If
            If UneLigue = String.Empty Or UneLigue = "EXP" Then : Me.Create(LiguesEnum.EXP, "Expatriés") : End If
        End Sub
    End Class

End Namespace
