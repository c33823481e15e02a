''' <summary>
''' Portal window: the service's pages in the program's browser, and the Setup item.
''' </summary>
Public Class frmPortal

    Private Sub frmPortal_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        WebBrowser1.Navigate(gstrIndexDocument)

    End Sub

    Private Sub mnuSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetup.Click

        Dim frm As New frmPortalSetup

        frm.ShowDialog()

    End Sub

    Private Sub WebBrowser1_NewWindow3(ByRef ppDisp As Object, ByRef Cancel As Boolean, ByVal dwFlags As Long, ByVal bstrUrlContext As String, ByVal bstrUrl As String) Handles WebBrowser1.NewWindow3

        ' The page opens in its own browser window, which handles its own page events.
        Dim frm As New frmWB

        frm.WebBrowser1.Navigate(bstrUrl)

        frm.Visible = True

    End Sub

End Class
