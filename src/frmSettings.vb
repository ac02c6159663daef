''' <summary>
''' Edits the stored application settings: company contact details, a logo path and whether the
''' window opens maximized. On load, values are copied from My.Settings into the text boxes, the
''' picture box and the radio buttons. Clicking the logo opens a file dialog, and an accepted file
''' becomes the picture's ImageLocation. Only OK writes the controls back to My.Settings before
''' closing, so closing any other way leaves the settings untouched.
''' </summary>
Public Class frmSettings
    
    Private Sub frmSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        LoadSettings()
    End Sub

#Region "Methods"
    Private Sub LoadSettings()
        txtCompany.Text = My.Settings.Company
        txtCompanyStreet.Text = My.Settings.CompanyStreet
        txtCompnayZip.Text = My.Settings.CompanyZip
        txtCompanyTown.Text = My.Settings.CompanyTown
        txtCompanyTel.Text = My.Settings.CompanyTel
        txtCompanyFax.Text = My.Settings.CompanyFax
        txtCompanyWeb.Text = My.Settings.CompanyWeb
        txtCompanyEmail.Text = My.Settings.CompanyEmail
        Try
            ' Any exception from assigning the stored path is swallowed, so a bad logo path does
            ' not stop the form from opening.
            pbLogo.ImageLocation = My.Settings.CompanyLogo
        Catch ex As Exception
            'Don't do anything
        End Try

        rbMaximized.Checked = My.Settings.MaximizedWindow
        ' The two buttons are set as opposites, and SaveSettings reads back only rbMaximized.
        rbLastSize.Checked = Not My.Settings.MaximizedWindow
    End Sub

#End Region

    Private Sub pbLogo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbLogo.Click
        ' Cancelling the dialog raises no FileOk, so the current logo stays.
        ofdSettings.ShowDialog()
    End Sub

    Private Sub ofdLogo_FileOk(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ofdSettings.FileOk
        ' The chosen path is stored only when OK runs SaveSettings, which takes it from
        ' ImageLocation.
        pbLogo.ImageLocation = ofdSettings.FileName
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        SaveSettings()
        Me.Close()
    End Sub

#Region "Methods"
    Private Sub SaveSettings()
        My.Settings.Company = txtCompany.Text
        My.Settings.CompanyStreet = txtCompanyStreet.Text
        My.Settings.CompanyZip = txtCompnayZip.Text
        My.Settings.CompanyTown = txtCompanyTown.Text
        My.Settings.CompanyTel = txtCompanyTel.Text
        My.Settings.CompanyFax = txtCompanyFax.Text
        My.Settings.CompanyWeb = txtCompanyWeb.Text
        My.Settings.CompanyEmail = txtCompanyEmail.Text
        ' Stores the path held by the picture box, whether it came from the saved setting or from
        ' the file dialog.
        My.Settings.CompanyLogo = pbLogo.ImageLocation
        My.Settings.MaximizedWindow = rbMaximized.Checked
    End Sub
#End Region
End Class
