''' <summary>
''' The About screen, also shown at start as the donation screen: program name, version,
''' description, copyright and a donation note. The OK button closes it.
''' </summary>
Public Class frmAboutWithDonations

    Private Sub frmAboutWithDonations_Load(ByVal sender As System.Object, _
                                           ByVal e As System.EventArgs) _
                                           Handles MyBase.Load

        lblName.Text = MyName
        lblVersion.Text = "Version " & MyVersion
        lblDescription.Text = MyDescription
        lblCopyright.Text = MyCopyright

    End Sub 'frmAboutWithDonations_Load

    Private Sub btnOK_Click(ByVal sender As System.Object, _
                            ByVal e As System.EventArgs) _
                            Handles btnOK.Click

        Me.Close()

    End Sub 'btnOK_Click

End Class
