''' <summary>
''' About dialog. On load it puts the product name and PapiVersion in the title bar and shows the
''' product version and the UserRef licence holder. Clicking the link passes the site address to
''' Shell after the Navigator value.
''' </summary>
Public Class APropos

    Public Sub New()
        MyBase.New()

        'Cet appel est requis par le Concepteur Windows Form.
        InitializeComponent()

    End Sub

    Private Sub APropos_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = Application.ProductName & " " & PapiVersion
        Me.Label2.Text = "Version " & Application.ProductVersion
        Me.Label4.Text = "Licence attribuée à : " & UserRef
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Shell(Navigator & " http://appariement.example", AppWinStyle.NormalFocus)
    End Sub
End Class
