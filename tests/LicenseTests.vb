''' <summary>
''' The licence activation, against the licence server stand-in that refuses every key.
''' </summary>
Public Class LicenseTests

    <Fact>
    Public Sub ActivationIsRefused()
        UI.Run(Sub()
                   Environment.SetEnvironmentVariable("http_proxy", "http://127.0.0.1:" & LicenseServer.Start(0))
                   Program.frmMain.Show()
                   UI.Answer(Of frmLicenseActivation)(Sub(f)
                                                          f.txtLicenseKey.Text = "ABCDE-FGHIJ-KLMNO-PQRST-UVWXY-Z1234-56789"
                                                          f.btnActivate.PerformClick()
                                                      End Sub)
                   UI.AnswerMsgBox("OK")
                   Program.frmMain.mnuActivateLicense.PerformClick()
                   Assert.StartsWith("No valid license found.", UI.Messages(0))
                   ' A refused key leaves no activation value in the registry.
                   Assert.Null(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MeltaVia\Telescopio\License", "LIC_Activated", Nothing))
               End Sub)
    End Sub

    <Fact>
    Public Sub CancelGivesNoLicense()
        UI.Run(Sub()
                   UI.Answer(Of frmLicenseActivation)(Sub(f) f.btnCancel.PerformClick())
                   ' CheckLicense returns False when the activation form is cancelled.
                   Assert.False(CheckLicense(True))
               End Sub)
    End Sub

End Class
