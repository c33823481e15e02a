''' <summary>
''' Raises NewWindow3 on a frmWB's browser through OnNewWindow3 and checks that exactly one more
''' frmWB opens and is visible; the test closes that window itself.
''' </summary>
Public Class BrowserTests
    <Fact>
    Sub NewWindow3OpensAnotherVisibleBrowserWindow()
        Using frm As New frmWB
            frm.Show()
            Dim before = Application.OpenForms.OfType(Of frmWB).Count()
            frm.WebBrowser1.OnNewWindow3(Nothing, False, 0, "", "about:blank")
            Dim opened = Application.OpenForms.OfType(Of frmWB).Where(Function(f) f IsNot frm).Single()
            Assert.Equal(before + 1, Application.OpenForms.OfType(Of frmWB).Count())
            Assert.True(opened.Visible)
            opened.Close()
        End Using
    End Sub
End Class
