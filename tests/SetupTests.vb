''' <summary>
''' The portal's Setup item and the setup window's buttons, against the stored settings, which
''' each test puts back as it found them.
''' </summary>
Public Class SetupTests
    Implements IDisposable

    ''' <summary>
    ''' Read when each test's instance is built, so Dispose restores what existed before that test;
    ''' GetAllSettings gives Nothing when the section holds no values.
    ''' </summary>
    Private ReadOnly stored As String(,) = GetAllSettings("QuickDOC", "NLM")

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Values a test added are removed first; when nothing was stored before, the section stays
        ' empty.
        ClearSettings()
        If stored IsNot Nothing Then
            For i = 0 To stored.GetUpperBound(0)
                SaveSetting("QuickDOC", "NLM", stored(i, 0), stored(i, 1))
            Next
        End If
    End Sub

    Private Sub ClearSettings()
        ' DeleteSetting raises an error for a section that does not exist, hence the check.
        If GetAllSettings("QuickDOC", "NLM") IsNot Nothing Then DeleteSetting("QuickDOC", "NLM")
    End Sub

    Private Function OpenSetup() As frmPortalSetup
        Dim frm As New frmPortalSetup
        ' Show rather than ShowDialog, so the test keeps control and can fill fields and click
        ' buttons.
        frm.Show()
        Return frm
    End Function

    <Fact>
    Sub PortalSetupItemOpensSetupFilledFromSettings()
        SaveSetting("QuickDOC", "NLM", "SendPatronNumberOnly", "True")
        SaveSetting("QuickDOC", "NLM", "UserID", "portal-user")
        ' Loads the two settings just saved into the program's globals before the portal opens.
        getString()
        Using portal As New frmPortal
            portal.Show()
            ' The Setup item opens the window modally, which blocks, so CloseModal closes it from
            ' a timer and returns it for its fields to be read.
            Dim setup = CloseModal(Sub() portal.mnuSetup.PerformClick())
            Dim frm = Assert.IsType(Of frmPortalSetup)(setup)
            Assert.Equal("portal-user", frm.tbxUserId.Text)
            Assert.True(frm.cbxNumberOnly.Checked)
        End Using
    End Sub

    <Fact>
    Sub OkStoresWhatWasTypedAndGetStringCarriesIt()
        Dim frm = OpenSetup()
        frm.tbxUserId.Text = "user1"
        frm.tbxPassword.Text = "secret"
        frm.tbxLibId.Text = "MDUNLM"
        frm.tbxDaysNotNeeded.Text = "14"
        frm.tbxDoclineUrl.Text = "docline.test"
        frm.tbxRoutingPrefix.Text = "RP"
        frm.cbxNumberOnly.Checked = True
        frm.btnFinished.PerformClick()
        ' Finished stores the fields and closes the window.
        Assert.False(frm.Visible)
        Assert.Equal("user1", GetSetting("QuickDOC", "NLM", "UserID"))
        Assert.Equal({"user1", "secret", "MDUNLM", "14", "docline.test", "RP"},
                     {gstrUserID, gstrPassword, gstrLIBID, gstrNNADays, gstrDOCLINE, gstrDefaultRP})
        Assert.True(gblnSendNumberOnly)
        ' The password is not stored as typed, yet a reopened window shows it typed, and masked.
        Assert.NotEqual("secret", GetSetting("QuickDOC", "NLM", "Password"))
        frm = OpenSetup()
        Assert.Equal("secret", frm.tbxPassword.Text)
        Assert.True(frm.tbxPassword.UseSystemPasswordChar)
        frm.Close()
    End Sub

    <Fact>
    Sub CancelStoresNothingWhileApplyStoresAndStaysOpen()
        ' Starts from an empty section, so LIBID holds only the value saved next.
        ClearSettings()
        SaveSetting("QuickDOC", "NLM", "LIBID", "before")
        Dim frm = OpenSetup()
        Assert.Equal("before", frm.tbxLibId.Text)
        frm.tbxLibId.Text = "cancelled"
        frm.btnCancel.PerformClick()
        ' Cancel closes without storing, so the earlier value remains.
        Assert.Equal("before", GetSetting("QuickDOC", "NLM", "LIBID"))

        frm = OpenSetup()
        frm.tbxLibId.Text = "applied"
        frm.btnApply.PerformClick()
        ' Apply stores but leaves the window open.
        Assert.True(frm.Visible)
        Assert.Equal("applied", GetSetting("QuickDOC", "NLM", "LIBID"))
        frm.Close()
    End Sub

    <Fact>
    Sub DaysAreStoredAsTheirLeadingWholeNumber()
        Dim frm = OpenSetup()
        frm.tbxDaysNotNeeded.Text = "7 days"
        frm.btnApply.PerformClick()
        Assert.Equal("7", GetSetting("QuickDOC", "NLM", "NNADays"))
        frm.tbxDaysNotNeeded.Text = "abc"
        frm.btnApply.PerformClick()
        ' With no leading digits, the stored number is 0.
        Assert.Equal("0", GetSetting("QuickDOC", "NLM", "NNADays"))
        frm.Close()
    End Sub

    <Fact>
    Sub GetStringStoresDefaultHostWhenNoneIsStored()
        ' With no DOCLINE_HTTP stored, getString puts the default host in both the global and the
        ' settings.
        ClearSettings()
        getString()
        Assert.Equal("www.docline.gov", gstrDOCLINE)
        Assert.Equal("www.docline.gov", GetSetting("QuickDOC", "NLM", "DOCLINE_HTTP"))
    End Sub
End Class
