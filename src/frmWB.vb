''' <summary>
''' Popup web browser form hosting WebBrowser1. When a page completes, it keeps that page's document
''' and window, and logs the window's Load and Unload events through the WithEvents window field. A
''' request for a new window opens another instance of this form at the target URL. The form fills
''' the screen's working area for URLs containing ".pubmedcentral.", and it closes itself when the
''' page is about:blank.
''' </summary>
Public Class frmWB
    Dim WithEvents doc As HtmlDocument
    Dim WithEvents win As HtmlWindow
    Private Sub Form_Load()

    End Sub

    ''' <summary>
    ''' Keeps the browser 100 pixels smaller than the form in each dimension. Any error raised while
    ''' resizing is skipped.
    ''' </summary>
    Private Sub Form_Resize() Handles Me.Resize
        On Error Resume Next

        WebBrowser1.Width = Me.Width - 100
        WebBrowser1.Height = Me.Height - 100
    End Sub

    Private Sub Form_Unload(ByVal Cancel As Integer)
        On Error Resume Next
        If Not win Is Nothing Then win = Nothing
        If Not doc Is Nothing Then doc = Nothing

    End Sub

    Private Sub WebBrowser1_DocumentComplete(sender As Object, e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles WebBrowser1.DocumentCompleted
        On Error Resume Next
        ' This local shadows the form's doc field, which is only set when the page is not
        ' about:blank.
        Dim doc As HtmlDocument
        doc = Me.WebBrowser1.Document
        ' Assigning the WithEvents field hooks win_onload and win_onunload to this page's window.
        win = doc.Window
        ' Err.Number is still 0 only if reading Document and Window succeeded.
        If Err.Number = 0 Then
            Debug.Print("HREF is " & doc.Url.ToString())
            Debug.Print("Parent Window is: " & win.Name)

        End If
        ' InStr returns a position, and any nonzero position counts as True. CompareMethod.Text
        ' makes the match case-insensitive.
        If InStr(1, doc.Url.ToString(), ".pubmedcentral.", CompareMethod.Text) Then
            Me.Left = 0
            Me.Width = Screen.PrimaryScreen.WorkingArea.Width
            Me.Top = 0
            Me.Height = Screen.PrimaryScreen.WorkingArea.Height

        End If

        If doc.Url.ToString() = "about:blank" Then
            doc = Nothing
            win = Nothing

            Me.Close()

        Else
            Me.doc = doc


            Debug.Print(Me.WebBrowser1.Url.ToString())
            Debug.Print(e.Url.ToString())

        End If

    End Sub

    Private Sub wb_NewWindow3(ByRef ppDisp As Object, ByRef Cancel As Boolean, ByVal dwFlags As Long, ByVal bstrUrlContext As String, ByVal bstrUrl As String) Handles WebBrowser1.NewWindow3
        Dim frm As New frmWB

        ' Each new-window request gets its own frmWB.
        frm.WebBrowser1.Navigate(bstrUrl)

        frm.Visible = True  'Show new form

    End Sub
    Private Sub WebBrowser1_OnVisible(ByVal Visible As Boolean)
        On Error Resume Next

        WebBrowser1.Width = Me.Width - 100
        WebBrowser1.Height = Me.Height - 100
    End Sub

    Private Sub win_onload() Handles win.Load

        Debug.Print("Loading " & win.Name)
    End Sub

    Private Sub win_onunload() Handles win.Unload

        Debug.Print("UnLoading " & win.Name)
    End Sub

End Class
