''' <summary>
''' The scan of the Windows domain, through the domain directory stand-in.
''' </summary>
Public Class ScanTests

    Private Shared Sub Domains(ByVal ParamArray arrLines As String())
        WriteData("domains.txt", arrLines)
        Environment.SetEnvironmentVariable("TELESCOPIO_DOMAINS", DataFolder & "/domains.txt")
    End Sub

    <Fact>
    Public Sub ScanFillsTheDevicelist()
        UI.Run(Sub()
                   Domains("OFFICE\PC1", "OFFICE\PC2", "LAB\PC3")
                   UI.Answer(Of frmDevices_Edit)(Sub(f)
                                                     f.txtDevicelistName.Text = "Scan"
                                                     f.btnScanDomain.PerformClick()
                                                     ' The devices of both domains are listed, without
                                                     ' their domain prefix.
                                                     Assert.Equal("0 / 3", f.lblListCount.Text)
                                                     f.btnSave.PerformClick()
                                                 End Sub)
                   AddDevicelist()
                   Assert.Equal({"PC1", "PC2", "PC3"}, IO.File.ReadAllLines(DataFolder & "/devicelist/Scan.dmdl"))
               End Sub)
    End Sub

    <Fact>
    Public Sub IgnoredServersAreLeftOutWhenTheyAnswer()
        UI.Run(Sub()
                   Domains("OFFICE\localhost", "OFFICE\no-such-device.invalid")
                   ' The stub reads the machine's caption from this value, so localhost, which
                   ' answers, is reported as a server; the .invalid device never answers and is
                   ' kept.
                   Dim objKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey("SOFTWARE\Microsoft\Windows NT\CurrentVersion")
                   objKey.SetValue("ProductName", "Windows Server 2019")
                   Try
                       Assert.Equal({"no-such-device.invalid"}, FindMachines_InDomain(True))
                       ' With False, no device is left out.
                       Assert.Equal({"localhost", "no-such-device.invalid"}, FindMachines_InDomain(False))
                   Finally
                       ' The value is removed even when an assert fails, as UI.Fresh resets only
                       ' the Software\MeltaVia key between tests.
                       objKey.DeleteValue("ProductName")
                   End Try
               End Sub)
    End Sub

End Class
