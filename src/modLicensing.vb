''' <summary>
''' Decides whether the program may run, either by showing the activation form or by asking a remote
''' licensing service over an HTTP GET that carries an activation flag, product id, license key,
''' computer name and a machine fingerprint. GetHash builds that fingerprint from hex-encoded hash
''' codes of locale, environment values and hardware registry entries, with the local Hex helper
''' padding each piece to eight characters. The service's reply is a semicolon-separated text whose
''' first three fields are read as check count, valid activations and blocked flag. A successful
''' activation is recorded in the current user's registry by GenerateLicenseFile.
''' </summary>
Module modLicensing

    ''' <summary>
    ''' Only a result of exactly "0" returns False; any other form result, a successful server
    ''' check, or an exception inside the Try ends in True.
    ''' </summary>
    Public Function CheckLicense(ByVal bolRunActivation As Boolean) As Boolean
        Try
            Dim strResult As String

            If bolRunActivation Then
                Dim objLicense As frmLicenseActivation = My.Forms.frmLicenseActivation
                objLicense.ShowDialog()
                strResult = objLicense.Result()
                objLicense.Close()
                objLicense.Dispose()
                objLicense = Nothing
            Else
                If ContactLicenseServer(False, LICENSEKEY_FREEWARE) = True Then
                    strResult = "1"
                Else
                    strResult = "0"
                End If
            End If

            If strResult = "0" Then
                Return False
            End If
        Catch ex As Exception
        End Try
        Return True
    End Function

#Region "Connect to licensing server"
    ''' <summary>
    ''' Concatenates six hex pieces and then appends the hash of that concatenation; if any lookup
    ''' throws, the string built so far is returned, lowercased.
    ''' </summary>
    Private Function GetHash() As String
        Dim strHashValue As String = ""
        Try
            strHashValue = strHashValue & Hex(My.Computer.Info.InstalledUICulture.GetHashCode)
            strHashValue = strHashValue & Hex(Environ("PROCESSOR_ARCHITECTURE").GetHashCode)
            strHashValue = strHashValue & Hex(Environ("SYSTEMROOT").GetHashCode)
            strHashValue = strHashValue & Hex(Environ("NUMBER_OF_PROCESSORS").GetHashCode)
            ' A missing HKLM key makes OpenSubKey return Nothing, and the resulting exception
            ' stops the fingerprint at the pieces already added.
            strHashValue = strHashValue & Hex(My.Computer.Registry.LocalMachine.OpenSubKey("HARDWARE\DESCRIPTION\System\CentralProcessor\0\").GetValue("~MHZ").GetHashCode)
            strHashValue = strHashValue & Hex(My.Computer.Registry.LocalMachine.OpenSubKey("HARDWARE\DESCRIPTION\System\BIOS\").GetValue("SystemManufacturer").GetHashCode)
            strHashValue = strHashValue & Hex(strHashValue.GetHashCode)
        Catch ex As Exception

        End Try
        Return LCase(strHashValue)
    End Function

    ''' <summary>
    ''' Shadows the VB Hex function inside this module, so Conversion.Hex is named explicitly. Short
    ''' results are padded with zeros on the right: &amp;H1A2B gives "1A2B0000", while negative
    ''' values already give eight digits.
    ''' </summary>
    Private Function Hex(ByVal intValue As Integer) As String
        Dim strHexValue As String = ""
        Try
            strHexValue = Conversion.Hex(intValue)
            While strHexValue.Length < 8
                strHexValue = strHexValue & "0"
            End While
        Catch ex As Exception

        End Try
        Return strHexValue
    End Function

    ''' <summary>
    ''' bResult starts True and is cleared only for a blocked license or an activation with no
    ''' checks; download and parsing errors are swallowed and still return True.
    ''' </summary>
    Public Function ContactLicenseServer(ByVal bolRunActivation As Boolean, ByVal strLicenseKey As String) As Boolean
        Dim bResult As Boolean = True
        Dim strActivation As String
        Try
            Dim intChecks, intValidActivations, intBlocked As Integer

            ' Set activation status
            If bolRunActivation Then
                strActivation = "1"
            Else
                strActivation = "0"
            End If

            ' Set parameters
            Dim strProductID As String = "<PRODUCT_ID>"
            Dim strComputerName As String = My.Computer.Name
            Dim strHash As String = GetHash()

            Dim strTempFile, strFileContent As String
            ' The temp file is created and deleted only to obtain a unique path for DownloadFile
            ' to write to.
            strTempFile = My.Computer.FileSystem.GetTempFileName
            My.Computer.FileSystem.DeleteFile(strTempFile)

            My.Computer.Network.DownloadFile("http://www.licensing.example/bin/licensing/licensing.php?act=" & strActivation & "&pid=" & strProductID & "&lk=" & strLicenseKey & "&cnm=" & strComputerName & "&cid=" & strHash, strTempFile)
            strFileContent = My.Computer.FileSystem.ReadAllText(strTempFile)
            ' Fields are converted implicitly to Integer: a reply of "3;1;0" gives 3 checks, 1
            ' valid activation and not blocked. A reply with fewer than three fields throws and
            ' falls into the empty Catch.
            intChecks = strFileContent.Split(";")(0)
            intValidActivations = strFileContent.Split(";")(1)
            intBlocked = strFileContent.Split(";")(2)

            'Screen data
            If intBlocked = "1" Then
                MsgBox("License has been blocked." & vbNewLine & vbNewLine & "Please contact the vendor!", MsgBoxStyle.Critical, G_AppName)
                bResult = False
            Else
                ' Without activation, an unblocked reply leaves the result True regardless of the
                ' counts.
                If bolRunActivation Then
                    If intChecks > 0 Then
                        ' Checks above zero with no valid activation only show a message; bResult
                        ' stays True in that branch.
                        If intValidActivations > 0 Then
                            ' Activation was successfull
                            GenerateLicenseFile()
                        Else
                            ' Activation was not successfull
                            MsgBox("Activation not successfull." & vbNewLine & vbNewLine & "Please contact the vendor!", MsgBoxStyle.Critical, G_AppName)
                        End If
                    Else
                        MsgBox("No valid license found." & vbNewLine & vbNewLine & "Please contact the vendor!", MsgBoxStyle.Critical, G_AppName)
                        bResult = False
                    End If
                End If
            End If

        Catch ex As Exception
        End Try
        Return bResult
    End Function

    ''' <summary>
    ''' Records activation as LIC_Activated = "1" under the same License key that CheckEnvironment
    ''' writes; no file is created.
    ''' </summary>
    Private Sub GenerateLicenseFile()
        Try
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MeltaVia\Telescopio\License", "LIC_Activated", "1")
        Catch ex As Exception
            objProtocol.ErrorLog(ex.Message, CallingFunctionName, True)
        End Try
    End Sub
#End Region

End Module
