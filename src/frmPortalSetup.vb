''' <summary>
''' Form for editing the NLM/DOCLINE settings that QuickDOC stores with VB's GetSetting/SaveSetting
''' under application "QuickDOC", section "NLM". Loading the form fills each control from those
''' keys. Apply saves the settings and keeps the form open, Finished saves and then closes, and
''' Cancel closes without saving. The password is passed through protectPassword before it is
''' written and through unprotectPassword after it is read. After writing every key, saveSettings
''' calls getString.
''' </summary>
Public Class frmPortalSetup
    Dim strSearchText As String
    Dim strUserID As String
    Dim strPassword As String
    Dim strLIBID As String
    Dim strNNADays As String
    Dim strDOCLINEAddr As String
    Dim blnInitializing As Boolean

    Private Sub cbxNumberOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxNumberOnly.CheckedChanged

    End Sub

    Private Sub frmPortalSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        loadSettings()

    End Sub
    Sub loadSettings()
        ' If any read or conversion throws, the error is swallowed and every control after the
        ' failing line keeps its designer value.
        Try

            cbxNumberOnly.Checked = GetSetting("QuickDOC", "NLM", "SendPatronNumberOnly", "False")
            tbxUserId.Text = GetSetting("QuickDOC", "NLM", "UserID", "")
            tbxPassword.Text = unprotectPassword(GetSetting("QuickDOC", "NLM", "Password", ""))
            tbxLibId.Text = GetSetting("QuickDOC", "NLM", "LIBID", "")
            tbxDaysNotNeeded.Text = GetSetting("QuickDOC", "NLM", "NNADays", "")
            tbxDoclineUrl.Text = GetSetting("QuickDOC", "NLM", "DOCLINE_HTTP", "")
            tbxRoutingPrefix.Text = GetSetting("QuickDOC", "NLM", "DefaultRP", "")
        Catch ex As Exception

        End Try

    End Sub
    Sub saveSettings()

        SaveSetting("QuickDOC", "NLM", "SendPatronNumberOnly", cbxNumberOnly.Checked)
        SaveSetting("QuickDOC", "NLM", "UserID", tbxUserId.Text)
        SaveSetting("QuickDOC", "NLM", "Password", protectPassword(tbxPassword.Text))
        SaveSetting("QuickDOC", "NLM", "LIBID", tbxLibId.Text)
        ' Val reads only the leading number, so "14 days" gives 14 and "abc" or an empty box gives
        ' 0. CInt then rounds half to even, so "2.5" is stored as 2.
        SaveSetting("QuickDOC", "NLM", "NNADays", CInt(Val(tbxDaysNotNeeded.Text)))
        SaveSetting("QuickDOC", "NLM", "DOCLINE_HTTP", tbxDoclineUrl.Text)
        SaveSetting("QuickDOC", "NLM", "DefaultRP", tbxRoutingPrefix.Text)


        ' Runs only after all seven keys have been written.
        Call getString()

    End Sub

    Private Sub btnFinished_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFinished.Click

        saveSettings()

        Me.Close()

    End Sub

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        saveSettings()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnLicense_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLicense.Click

        Dim frm As New frmLicense

        ' Shown modeless, so this form stays usable while the license form is open.
        frm.Show()

    End Sub

End Class
