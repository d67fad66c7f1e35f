' Runs the context menu of the pairing grid on the tournament form. Each time the menu opens, its
' labels are rebuilt with the current shortcut descriptions, and items are enabled from the grid's
' current column and selected row. Each click handler then reads the selected board's BRef and
' NRef fields and hands them to ValiderResultat, BoardPermuter, BoardsDesapparier,
' JoueurModifierFiche or the JrSave holder. Columns 3 and 5 tie the Modifier and Copier actions to
' the BRef and NRef player respectively.
Partial Public Class Tournoi

    Inherits System.Windows.Forms.Form

#Region " Code généré par le Concepteur Windows Form "

#End Region

#Region "Appariement : Evènements connexes"

    Private Sub MenuCtxPairing_Popup(ByVal sender As Object, ByVal e As EventArgs) Handles MenuCtxPairing.Popup

        ' Labels are rebuilt on every opening, so a shortcut changed in Keyboard.ShortKeys shows
        ' on the next popup; each index picks the entry matching that item's action.
        MenuCtxPairingGainBlanc.Text = "Gain &Blanc " & Keyboard.ShortKeys(6).Description
        MenuCtxPairingGainNoir.Text = "Gain &Noir " & Keyboard.ShortKeys(7).Description
        MenuCtxPairingNulle.Text = "&Nulle " & Keyboard.ShortKeys(8).Description
        MenuCtxPairingSansRes.Text = "&Sans résultat " & Keyboard.ShortKeys(5).Description

        MenuCtxPairingGainBlancForfait.Text = "Gain Blanc &Forfait " & Keyboard.ShortKeys(9).Description
        MenuCtxPairingGainNoirForfait.Text = "Gain Noir F&orfait " & Keyboard.ShortKeys(10).Description
        MenuCtxPairingDoubleForfait.Text = "&Double Forfait " & Keyboard.ShortKeys(12).Description
        MenuCtxPairingPermuter.Text = "Permuter " & Keyboard.ShortKeys(13).Description
        MenuCtxPairingDesapparier.Text = "Désapparier " & Keyboard.ShortKeys(14).Description
        MenuCtxPairingCopier.Text = "&Copier " & Keyboard.ShortKeys(24).Description
        MenuCtxPairingModifier.Text = "&Modifier " & Keyboard.ShortKeys(21).Description
        ' Only columns 3 and 5 map to a player field (BRef or NRef in the Modifier and Copier
        ' handlers), so both actions are enabled there alone; this keeps those handlers from
        ' running with no field key.
        Select Case Me.GridPairing.CurrentColumn.Index
            Case 3, 5
                MenuCtxPairingModifier.Enabled = True
                MenuCtxPairingCopier.Enabled = True
            Case Else
                MenuCtxPairingModifier.Enabled = False
                MenuCtxPairingCopier.Enabled = False
        End Select
        Dim ModifOk As Boolean = True
        ' When the selected row's NRef reads "1", the two plain win items are disabled, while
        ' draw, no-result and forfeit items stay enabled.
        If Me.GridPairing.ReadSelectedField("NRef") = "1" Then
            ModifOk = False
        End If
        MenuCtxPairingGainBlanc.Enabled = ModifOk
        MenuCtxPairingGainNoir.Enabled = ModifOk
    End Sub

    Private Sub MenuCtxPairingGainBlanc_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuCtxPairingGainBlanc.Click
        ' Every result handler passes the BRef reference, then NRef, then the result for each side
        ' in that same order; here the BRef side gets Gain and the NRef side Defaite. The final
        ' False is the same for every result item.
        ValiderResultat(CInt(Me.GridPairing.ReadSelectedField("BRef")), CInt(Me.GridPairing.ReadSelectedField("NRef")), ResType.Gain, ResType.Defaite, False)
    End Sub

    Private Sub MenuCtxPairingGainNoir_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuCtxPairingGainNoir.Click
        ValiderResultat(CInt(Me.GridPairing.ReadSelectedField("BRef")), CInt(Me.GridPairing.ReadSelectedField("NRef")), ResType.Defaite, ResType.Gain, False)
    End Sub

    Private Sub MenuCtxPairingNulle_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuCtxPairingNulle.Click
        ValiderResultat(CInt(Me.GridPairing.ReadSelectedField("BRef")), CInt(Me.GridPairing.ReadSelectedField("NRef")), ResType.Nulle, ResType.Nulle, False)
    End Sub

    Private Sub MenuCtxPairingSansRes_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuCtxPairingSansRes.Click
        ' Both sides get ResType.None, the value this menu labels as no result.
        ValiderResultat(CInt(Me.GridPairing.ReadSelectedField("BRef")), CInt(Me.GridPairing.ReadSelectedField("NRef")), ResType.None, ResType.None, False)
    End Sub

    Private Sub MenuCtxPairingGainBlancForfait_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuCtxPairingGainBlancForfait.Click
        ValiderResultat(CInt(Me.GridPairing.ReadSelectedField("BRef")), CInt(Me.GridPairing.ReadSelectedField("NRef")), ResType.GainForfait, ResType.DefaiteForfait, False)
    End Sub

    Private Sub MenuCtxPairingGainNoirForfait_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuCtxPairingGainNoirForfait.Click
        ValiderResultat(CInt(Me.GridPairing.ReadSelectedField("BRef")), CInt(Me.GridPairing.ReadSelectedField("NRef")), ResType.DefaiteForfait, ResType.GainForfait, False)
    End Sub

    Private Sub MenuCtxPairingDoubleForfait_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuCtxPairingDoubleForfait.Click
        ValiderResultat(CInt(Me.GridPairing.ReadSelectedField("BRef")), CInt(Me.GridPairing.ReadSelectedField("NRef")), ResType.DoubleForfait, ResType.DoubleForfait, False)
    End Sub

    Private Sub MenuCtxPairingPermuter_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuCtxPairingPermuter.Click
        BoardPermuter()
    End Sub

    Private Sub MenuCtxPairingDesapparier_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuCtxPairingDesapparier.Click
        BoardsDesapparier()
    End Sub

    Private Sub MenuCtxPairingModifier_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuCtxPairingModifier.Click
        ' RefIdx stays 0 when the column is neither 3 nor 5, and the early return then skips
        ' opening a record; for example, column 5 reads NRef and opens that player's record.
        Dim RefIdx As Integer = 0

        Select Case Me.GridPairing.CurrentColumn.Index
            Case 3
                RefIdx = CInt(Me.GridPairing.ReadSelectedField("BRef"))
            Case 5
                RefIdx = CInt(Me.GridPairing.ReadSelectedField("NRef"))
        End Select
        If RefIdx = 0 Then Return
        JoueurModifierFiche(RefIdx)
    End Sub

    Private Sub MenuCtxPairingCopier_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuCtxPairingCopier.Click
        Dim FieldsKey As String = Nothing

        Select Case Me.GridPairing.CurrentColumn.Index
            Case 3
                FieldsKey = "BRef"
            Case 5
                FieldsKey = "NRef"
        End Select

        Dim Licence As String() = Nothing
        ' ReadSelectedFields fills Licence with the FieldsKey value of each selected row; on False
        ' nothing is copied.
        If Me.GridPairing.ReadSelectedFields(Licence, FieldsKey) = False Then Return

        ' One JoueurComplet per selected row: with three rows selected UBound is 2, so the loop
        ' builds entries 0 to 2, each loaded through DbTrn from the reference converted to an
        ' integer.
        Dim ClipBoard(UBound(Licence)) As JoueurComplet
        For i As Integer = 0 To UBound(ClipBoard)
            ClipBoard(i) = New JoueurComplet(CInt(Licence(i)), Me.DbTrn, ObjPapiType.Tournoi)
        Next
        ' The whole array is stored in JrSave as a single item under the Serializable data format.
        JrSave.SetData(DataFormats.Serializable, ClipBoard)
    End Sub

#End Region

End Class
