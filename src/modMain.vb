''' <summary>
''' Starts the application: it detaches the console, writes the per-process browser-emulation
''' registry value and, only while the current date is before a fixed cutoff, loads settings into
''' the shared globals and runs the portal form. getString fills in the service page fragments and
''' the user's stored settings, and these module-level fields are the state the rest of the program
''' reads. Stored passwords pass through protectPassword and unprotectPassword, each of which
''' reverses the other's per-user encryption and Base64 encoding.
''' </summary>
Module modMain
    Public gblnUpdatingTools As Boolean
    Public gblnThisBatchPrinted As Boolean
    Public gblnHelpFileOkay As Boolean
    Public gstrUserID As String
    Public gstrPassword As String
    Public gstrLIBID As String
    Public gstrNNADays As String
    Public gstrNNADate As String
    Public gstrBorrowFolder As String
    Public gstrLoanFolder As String
    Public gstrDOCLINE As String
    Public gstrDefaultRP As String
    Public gstrIndexDocument As String
    Public gstrHomeDocument As String
    Public gstrFullBorrowDoc As String
    Public gstrShortJournalTransaction As String
    Public gstrShortBookTransaction As String
    Public gstrReceiptPage As String
    Public gstrLDXReceiptPage As String
    Public gstrUpdateLendPage As String
    Public gstrUpdateLendPage2 As String
    Public gstrUpdateLDXPage As String
    Public gstrUpdateLDXPage2 As String
    Public gstrMyLocation As String
    Public gstrMyCDrive As String
    Public blnInitialized As Boolean
    Public blnIE5, blnIE55, blnIE6 As Boolean
    Public gblnSendNumberOnly As Boolean

    Private Const BrowserKeyPath As String = "\SOFTWARE\Microsoft\Internet Explorer\MAIN\FeatureControl" & _
       "\FEATURE_BROWSER_EMULATION"

    <STAThread()>
    Public Sub Main()
        ConsoleManager.FreeConsole()
        getMacAddress()
        Try
            Call CreateBrowserKey()
            ' DateDiff is negative only when Now is earlier than the literal, so from the cutoff
            ' day on the portal never starts and the expiry message is shown instead.
            If DateDiff(DateInterval.Day, #1/1/2020#, Now()) < 0 Then
                ' initialize environment

                getString()
                Dim objPortal = New frmPortal
                Application.Run(objPortal)

            Else
                MsgBox("This is a test version and has expired.")
                Console.WriteLine("This is a test version and has expired.")
                Console.ReadLine()
            End If
        Catch ex As Exception
            ' Any exception from the registry write, settings loading or the form's run ends up
            ' here and is shown in full.
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Function getString() As Boolean
        ' main procedure to initialize the program
        ' get local settings
        ' set DOCLINE web addresses
        gstrIndexDocument = "https://docline.gov/docline/index.cfm"
        gstrHomeDocument = "https://docline.gov/docline/home/home.cfm"
        ' These values hold only page names and query strings with no host, unlike the two full
        ' addresses above.
        gstrFullBorrowDoc = "status.cfm?Type=receipt&Program=Bor&req_seq="
        gstrShortJournalTransaction = "createJournalTransaction"
        gstrShortBookTransaction = "buildTransaction.cfm"
        gstrReceiptPage = "receipt/receiptFrame.cfm?Program=Doc"
        gstrLDXReceiptPage = "receipt/receiptFrame.cfm?Program=LD"
        gstrUpdateLendPage = "updateRequests.cfm?lend_TYPE=ill"
        gstrUpdateLendPage2 = "updateRequests2.cfm?lend_TYPE=ill"
        gstrUpdateLDXPage = "updateRequests.cfm?lend_TYPE=ld"
        gstrUpdateLDXPage2 = "updateRequests2.cfm?lend_TYPE=ld"

        Try
            gstrUserID = GetSetting("QuickDOC", "NLM", "UserID")
            ' A value saved before encryption was added still loads, because unprotectPassword
            ' falls back to returning the raw text.
            gstrPassword = unprotectPassword(GetSetting("QuickDOC", "NLM", "Password"))
            gstrLIBID = GetSetting("QuickDOC", "NLM", "LIBID")
            gstrNNADays = GetSetting("QuickDOC", "NLM", "NNADays")
            gstrDOCLINE = GetSetting("QuickDOC", "NLM", "DOCLINE_HTTP")
            gstrDefaultRP = GetSetting("QuickDOC", "NLM", "DefaultRP")
            ' An unset value comes back as an empty string, and CBool("") throws, so the Catch
            ' swallows it and gblnSendNumberOnly stays False. Because this is the last read, the
            ' earlier fields are already set when that happens.
            gblnSendNumberOnly = CBool(GetSetting("QuickDOC", "NLM", "SendPatronNumberOnly"))
        Catch ex As Exception

        End Try
        ' A missing host is replaced by the default and saved, so later runs read it back from the
        ' settings store.
        If String.IsNullOrEmpty(gstrDOCLINE) Then
            gstrDOCLINE = "www.docline.gov"
            SaveSetting("QuickDOC", "NLM", "DOCLINE_HTTP", gstrDOCLINE)
        End If

        Return True
    End Function

    ''' <summary>
    ''' The password is stored encrypted for the current user, as Base64 text.
    ''' </summary>
    Public Function protectPassword(ByVal strPassword As String) As String
        Return Convert.ToBase64String(ProtectedData.Protect(Encoding.UTF8.GetBytes(strPassword), Nothing, DataProtectionScope.CurrentUser))
    End Function

    ''' <summary>
    ''' A failure in either the Base64 decode or Unprotect, such as data encrypted under another
    ''' user account, returns the input unchanged.
    ''' </summary>
    Public Function unprotectPassword(ByVal strStored As String) As String
        Try
            Return Encoding.UTF8.GetString(ProtectedData.Unprotect(Convert.FromBase64String(strStored), Nothing, DataProtectionScope.CurrentUser))
        Catch ex As Exception
            ' A password stored before it was encrypted is still plain text.
            Return strStored
        End Try
    End Function
#Region "Browser Emulation"
    Private Sub CreateBrowserKey(Optional IgnoreIDocDirective As Boolean = False)

        ' Create a new key and assign the associated Browser Feature setting. Specific Browser Feature's emulation setting is not modified
        Dim setValue As String
        ' The major version of the installed WebBrowser control decides which emulation value is
        ' written.
        Dim myVersion As Integer = New WebBrowser().Version.Major

        Select Case myVersion
            Case 8 ' IE8
                If IgnoreIDocDirective Then
                    setValue = 8888
                Else
                    setValue = 8000
                End If
            Case 9 ' IE9
                If IgnoreIDocDirective Then
                    setValue = 9999
                Else
                    setValue = 9000
                End If
            ' For version 11 this gives "11000", or "11001" when IgnoreIDocDirective is True,
            ' while versions 8 and 9 use their own fixed codes.
            Case Else ' IE10.11+
                If IgnoreIDocDirective Then
                    setValue = myVersion.ToString & "001"
                Else
                    setValue = myVersion.ToString & "000"
                End If
        End Select

        ' Registry.CurrentUser.ToString yields the hive name, so the key sits under the current
        ' user. The value is named after this process's executable, so it affects only this
        ' program, and SetValue creates the key if it is missing.
        Microsoft.Win32.Registry.SetValue(
            Microsoft.Win32.Registry.CurrentUser.ToString & BrowserKeyPath, Process.GetCurrentProcess.ProcessName & ".exe", setValue, Microsoft.Win32.RegistryValueKind.DWord)
    End Sub

#End Region
End Module
