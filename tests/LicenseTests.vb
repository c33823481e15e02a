''' <summary>
''' The license window and the registration rules it rests on. No code here passes validation on
''' this computer: the codes are made up, or made for a serial number that is not this one's.
''' </summary>
Public Class LicenseTests
    Private Const MadeUpSerial As String = "11108-16249-14477-13220-11108-11108"

    <Fact>
    Sub RegisterRefusesWrongCodeAndEmptyLicenseAndStoresNothing()
        Dim license = strLicense, registration = strRegistration
        Using frm As New frmLicense
            frm.Show()
            Assert.Equal(extractSerialNo(GetDriveSerialNumber()), frm.tbxSerialNo.Text)
            Assert.Equal("Not registered", frm.lblRegistered.Text)
            For Each id In {"LIC-1", ""}
                frm.tbxLicenseId.Text = id
                frm.tbxRegistrationCode.Text = "15F0-2606-35FF-15F9-25F0-95F0"
                Assert.NotNull(CloseModal(Sub() frm.btnOK.PerformClick()))
                Assert.True(frm.Visible)
            Next
        End Using
        Assert.Equal(license, strLicense)
        Assert.Equal(registration, strRegistration)
    End Sub

    <Fact>
    Sub HexToDecReadsSignedHex()
        Assert.Equal(5141L, hexToDec("1415"))
        Assert.Equal(255L, hexToDec("FF"))
        Assert.Equal(-10L, hexToDec("-A"))
    End Sub

    <Fact>
    Sub StripExpDateReadsTheDateDigitsOrGives1900()
        Assert.Equal(#12/31/2029#, stripExpDate("15F0-2606-35FF-15F9-25F0-95F0"))
        Assert.Equal(#1/1/1900#, stripExpDate("0-0-0"))
    End Sub

    <Fact>
    Sub ExtractSerialNoGivesSixGroupsOfFiveDigits()
        Assert.Equal(MadeUpSerial, extractSerialNo("00-01-1A-FF-00-00"))
    End Sub

    <Fact>
    Sub GetRegKeyPutsDateDigitsBeforeEachGroup()
        Assert.Equal("05F0-3606-05FF-55F9-25F0-75F0", getRegKey(MadeUpSerial, #3/5/2027#))
        Assert.Equal("15F0-2606-35FF-15F9-25F0-95F0", getRegKey(MadeUpSerial, #12/31/2029#))
    End Sub
End Class
