Public Class ZFormAPropos

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' The title uses PapiVersion. Label2 shows the assembly ProductVersion and replaces its
    ''' designer text.
    ''' </summary>
    Private Sub APropos_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = System.Windows.Forms.Application.ProductName & " " & Papi.PapiClass.PapiVersion
        Label2.Text = "Version " & System.Windows.Forms.Application.ProductVersion

    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' Ouvre l'adresse affichée après "Site Internet : "
        Process.Start(LinkLabel1.Text.Substring(LinkLabel1.LinkArea.Start))
    End Sub
End Class
