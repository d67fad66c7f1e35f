' Shows the licence text for a chosen region and lets the user close the dialog. On load the
' region combo box is bound to PapiTools.Regions with France preselected, and each selection
' change copies the selected RegionClass's Licence into LicenceText. OK closes only once the
' acceptance box is ticked, while Cancel and Register close without that check.
Imports NORLAREL.Papi

Partial Public Class ZFormLicence
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub Licence_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ComboRegion.DisplayMember = "Key"
        ComboRegion.ValueMember = "Index"
        ComboRegion.DataSource = PapiTools.Regions
        ' DataSource must be set first so the France entry is in the bound list and can be
        ' selected; the selection change then fills LicenceText.
        ComboRegion.SelectedItem = PapiTools.Regions(RegionsEnum.France)
    End Sub

    Private Sub Licence_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Runs on every activation, so the acceptance box regains focus whenever the dialog
        ' returns to the front.
        CheckBoxLu.Focus()
    End Sub

    Private Sub CmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdCancel.Click
        Me.Close()
    End Sub

    Private Sub CmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdOk.Click
        ' An unticked box shows a message and leaves the form open.
        If Not CheckBoxLu.Checked Then
            MessageBox.Show("Vous devez accepter les conditions de la licence")
            Exit Sub
        End If
        Me.Close()
    End Sub

    Private Sub CmdLicence_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdLicence.Click
    End Sub

    Private Sub ComboRegion_DisplayMemberChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboRegion.DisplayMemberChanged
        Try
            LicenceText.Text = CType(ComboRegion.SelectedItem, RegionClass).Licence
        Catch
        End Try
    End Sub

    Private Sub ComboRegion_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboRegion.SelectedIndexChanged
        ' During binding SelectedItem may be Nothing or not yet a RegionClass; any exception from
        ' the cast or Licence read is swallowed and the text stays as it was.
        Try
            LicenceText.Text = CType(ComboRegion.SelectedItem, RegionClass).Licence
        Catch
        End Try
    End Sub

    Private Sub CmdRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdRegister.Click
        Me.Close()
    End Sub
End Class
