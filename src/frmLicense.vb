''' <summary>
''' License window: this computer's serial number, and the License ID and Registration Code that
''' register this copy on it.
''' </summary>
Public Class frmLicense

    Private Sub frmLicense_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        tbxSerialNo.Text = extractSerialNo(GetDriveSerialNumber())
        tbxLicenseId.Text = strLicense
        tbxRegistrationCode.Text = strRegistration
        lblRegistered.Text = IIf(registered(), "Registered", "Not registered")

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        If validRegistration(tbxLicenseId.Text, tbxRegistrationCode.Text) Then
            strLicense = tbxLicenseId.Text
            strRegistration = tbxRegistrationCode.Text
            Me.Close()
        Else
            MsgBox("The registration code is not valid for this computer.")
        End If

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

End Class
