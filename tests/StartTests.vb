''' <summary>
''' Starts the built program under mono, polls the current user's browser emulation value, which the
''' test removes first, until it reads 4000, then requires the process to still be running a second
''' later; the process is killed at the end.
''' </summary>
Public Class StartTests
    Private Const EmulationKey As String = "SOFTWARE\Microsoft\Internet Explorer\MAIN\FeatureControl\FEATURE_BROWSER_EMULATION"

    ''' <summary>
    ''' Mono keeps the registry keys that a process has read in memory, so the value that the
    ''' program writes is read in a new application domain each time.
    ''' </summary>
    Private Shared Function ReadEmulationValue() As Object
        ' A fresh domain with the current setup can load the same assemblies; unloading it in
        ' Finally leaves nothing behind after each poll.
        Dim domain = AppDomain.CreateDomain("registry", Nothing, AppDomain.CurrentDomain.SetupInformation)
        Try
            domain.DoCallBack(Sub() AppDomain.CurrentDomain.SetData("value", Registry.GetValue(Registry.CurrentUser.ToString & "\" & EmulationKey, "QDPortal2.exe", Nothing)))
            Return domain.GetData("value")
        Finally
            AppDomain.Unload(domain)
        End Try
    End Function

    <Fact>
    Sub StartWritesEmulationValueAndWaitsOnExpiryMessage()
        Using key = Registry.CurrentUser.CreateSubKey(EmulationKey)
            key.DeleteValue("QDPortal2.exe", False)
        End Using
        Dim exe = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "QDPortal2.exe")
        Using program = Process.Start(New ProcessStartInfo("mono", """" & exe & """") With {.UseShellExecute = False})
            Try
                Dim value As Object = Nothing
                ' At most 300 reads, 100 ms apart: about 30 seconds.
                For i = 1 To 300
                    value = ReadEmulationValue()
                    If value IsNot Nothing Then Exit For
                    Threading.Thread.Sleep(100)
                Next
                Assert.Equal(4000, CInt(value))
                Threading.Thread.Sleep(1000)
                Assert.False(program.HasExited)
            Finally
                ' Killed whether or not the assertions pass.
                Process.GetProcessById(program.Id).Kill()
            End Try
        End Using
    End Sub
End Class
