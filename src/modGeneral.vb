Imports System.Windows.Forms

Module modGeneral

    '-------------------------------------------------------------------------------------------------------------------------------[Declarations]
    ' Constants
    Private Const APP_MANUFACTURER As String = "MeltaVia"
    Private Const APP_NAME As String = "Telescopio"
    Private Const APP_VERSION As String = "1.2.0"
    Private Const APP_COPYRIGHT As String = "© MeltaVia | 2018 | All rights reserved."
    Private Const CRYPT_KEY As String = "<CRYPT_KEY>"

    ' Application specific declarations
    Public G_AppVersion As String = APP_VERSION
    Public G_AppManufacturer As String = APP_MANUFACTURER
    Public G_AppName As System.String = APP_NAME
    Public G_AppCopyright As String = APP_COPYRIGHT
    ''' <summary>
    ''' Folder holding the executable; the settings file, the manual path and the APP_Dir registry
    ''' value are all built from it.
    ''' </summary>
    Public G_AppPath As String = My.Application.Info.DirectoryPath
    Public G_CryptKey As String = CRYPT_KEY
    ''' <summary>
    ''' Handshake flag for Delay, which resets it to False and keeps pumping messages until it reads
    ''' True.
    ''' </summary>
    Public G_DelayTimeReached As Boolean = False
    ''' <summary>
    ''' Module fields are initialised in declaration order, so G_AppPath is already set when this
    ''' path is built.
    ''' </summary>
    Public G_Helpfile As String = G_AppPath & "\Manual.pdf"
    ''' <summary>
    ''' Set to True only by CloseApp, just before frmMain is closed.
    ''' </summary>
    Public G_FLAG_AppIsClosing As Boolean = False

    ' System specific declarations
    Public G_SET_Datafolder As String
    ''' <summary>
    ''' These three paths are derived from G_SET_Datafolder by ReadSettings and rebuilt by
    ''' WriteSettings, so they only follow a changed data folder after one of those runs.
    ''' </summary>
    Public G_SET_CompositionsDirectory As String
    Public G_SET_ScriptDirectory As String
    Public G_SET_DevicelistDirectory As String
    ''' <summary>
    ''' Read as text from the registry, so it stays "" when the ListAutoSort value is absent.
    ''' </summary>
    Public G_SET_ListAutoSort As String
    '-------------------------------------------------------------------------------------------------------------------------------[/Declarations]

    ' Level 0 / Free edition
    Public Const LICENSEKEY_FREEWARE = "XXXXX-XXXXX-XXXXX-XXXXX-XXXXX-XXXXX-XXXXX"

    ' Error protocol
    Public objProtocol As New clsProtocol

    ' Encoding
    Public cnfEncoding As System.Text.Encoding = System.Text.Encoding.Default

#Region "General Subs and Functions"
    ''' <summary>
    ''' Startup order matters: the single-instance check runs before any window appears, settings
    ''' are read while the splash is visible, and frmMain only gets a message loop once the EULA is
    ''' accepted; a refusal ends the process without ever showing the main window.
    ''' </summary>
    Public Sub Main()

        'check if the application is already started
        If IsAppAlreadyRunning Then
            ' End stops the process immediately, so no form events or later startup steps run for
            ' the second instance.
            MsgBox("The program is already running and can only be started once!", MsgBoxStyle.Information, G_AppName)
            End
        End If

        ' Initialize environment
        Application.EnableVisualStyles()

        ' Show splashcreen
        frmSplash.Show()

        ' Check environment
        CheckEnvironment()

        ' Read settings from settings file
        ReadSettings()

        ' Wait to make sure everything is loaded
        Delay(2000)

        ' Check if EULA has to be displayed
        If ProcessEULA() = True Then
            ' Start normal GUI workflow
            Application.Run(frmMain)
        Else
            Application.Exit()
            End
        End If
    End Sub

    ''' <summary>
    ''' Writes the program folder and version to the current user's registry on every start, and the
    ''' license type as a fixed free-edition label; a failure is only logged, so startup continues.
    ''' </summary>
    Private Sub CheckEnvironment()
        Try
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MeltaVia\Telescopio\Common", "APP_Dir", G_AppPath)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MeltaVia\Telescopio\Common", "APP_Version", G_AppVersion)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MeltaVia\Telescopio\License", "LIC_Type", "Personal (Free)")
        Catch ex As Exception
            objProtocol.ErrorLog(ex.Message, CallingFunctionName(), True)
        End Try
    End Sub

    ''' <summary>
    ''' Fills G_SET_Datafolder and the derived sub-directory globals, falling back to a data folder
    ''' under the user's Documents built from the manufacturer and application names.
    ''' </summary>
    Private Sub ReadSettings()
        'Default settings
        Dim strDefaultDataFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\" & APP_MANUFACTURER & "\" & APP_NAME & "\data"

        Try
            Dim objSettings As New clsINIFiles(G_AppPath & "\data\settings.ini")
            ' An absent key yields the "" default, and because VB compares Nothing and "" as
            ' equal, the check below replaces either case with the Documents-based default.
            G_SET_Datafolder = objSettings.GetString("GENERAL", "DataFolder", "")
            objSettings = Nothing

            'More settings
            G_SET_ListAutoSort = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MeltaVia\Telescopio", "ListAutoSort", "")

            'Ensure that there is at least a filled settings file at first program start
            If G_SET_Datafolder = Nothing Then
                ' Datafolder has not been initialized yet (mostly because the settings file contains no entry
                G_SET_Datafolder = strDefaultDataFolder
            Else
                If G_SET_Datafolder = "" Then G_SET_Datafolder = strDefaultDataFolder
            End If

            'Set sub directories
            G_SET_CompositionsDirectory = G_SET_Datafolder + "\compositions"
            ' For a data folder D:\Work the three paths become D:\Work\compositions,
            ' D:\Work\scripts and D:\Work\devicelist.
            G_SET_ScriptDirectory = G_SET_Datafolder + "\scripts"
            G_SET_DevicelistDirectory = G_SET_Datafolder + "\devicelist"

            'Verify directories
            If IO.Directory.Exists(G_SET_CompositionsDirectory) = False Then IO.Directory.CreateDirectory(G_SET_CompositionsDirectory)
            ' CreateDirectory also creates every missing parent, so on a first start these calls
            ' create the default data folder itself as well.
            If IO.Directory.Exists(G_SET_ScriptDirectory) = False Then IO.Directory.CreateDirectory(G_SET_ScriptDirectory)
            If IO.Directory.Exists(G_SET_DevicelistDirectory) = False Then IO.Directory.CreateDirectory(G_SET_DevicelistDirectory)

        Catch ex As Exception
            ' An exception aborts the remaining steps, so globals assigned after the failing line,
            ' such as the sub-directory paths, can stay unset.
            objProtocol.ErrorLog(ex.Message, CallingFunctionName(), True)
        End Try
    End Sub

    ''' <summary>
    ''' Persists the current G_SET_Datafolder to the settings file, then rebuilds the sub-directory
    ''' paths from it.
    ''' </summary>
    Public Sub WriteSettings()
        Try
            ' Create PC specific settings file
            Dim objSettings As New clsINIFiles(G_AppPath & "\data\settings.ini")
            objSettings.WriteString("GENERAL", "DataFolder", G_SET_Datafolder)
            objSettings = Nothing

            ' Set sub directories
            G_SET_CompositionsDirectory = G_SET_Datafolder + "\compositions"
            G_SET_ScriptDirectory = G_SET_Datafolder + "\scripts"
            G_SET_DevicelistDirectory = G_SET_Datafolder + "\devicelist"

            'Verify directories
            If IO.Directory.Exists(G_SET_Datafolder) = True Then
                If IO.Directory.Exists(G_SET_CompositionsDirectory) = False Then IO.Directory.CreateDirectory(G_SET_CompositionsDirectory)
                If IO.Directory.Exists(G_SET_ScriptDirectory) = False Then IO.Directory.CreateDirectory(G_SET_ScriptDirectory)
                If IO.Directory.Exists(G_SET_DevicelistDirectory) = False Then IO.Directory.CreateDirectory(G_SET_DevicelistDirectory)
            End If

        Catch ex As Exception
            objProtocol.ErrorLog(ex.Message, CallingFunctionName(), True)
        End Try
    End Sub

    ''' <summary>
    ''' The closing flag is set before frmMain.Close, so it already reads True while the main form
    ''' closes.
    ''' </summary>
    Public Sub CloseApp()
        'Set Application.isClosing Flag
        G_FLAG_AppIsClosing = True

        'Set object values = nothing
        objProtocol = Nothing

        'Close the app
        frmMain.Close()
    End Sub

    ''' <summary>
    ''' Process.GetProcessesByName includes the current process, so another instance exists only
    ''' when the count passes one; with two copies running the array holds two entries and intCount
    ''' reaches 2.
    ''' </summary>
    Private Function IsAppAlreadyRunning() As Boolean
        Dim bIsAlreadyRunning As Boolean = False
        Dim strAppProcessName As String = System.Diagnostics.Process.GetCurrentProcess.ProcessName

        Try
            ' Check if process is already running
            Dim intCount As Integer = 0
            Dim objCurrentProcesses() As Process = Process.GetProcessesByName(strAppProcessName)
            For Each objProcess As Process In objCurrentProcesses
                If strAppProcessName = objProcess.ProcessName Then
                    intCount += 1
                End If
                If intCount > 1 Then ' because the process counts itself
                    bIsAlreadyRunning = True
                    Exit For
                End If
            Next
            Return bIsAlreadyRunning
        Catch ex As Exception
            ' On any error the check logs and reports False, so startup goes on as if no other
            ' instance were running.
            objProtocol.ErrorLog(ex.Message, CallingFunctionName(), True)
        End Try
        Return bIsAlreadyRunning
    End Function

    ''' <summary>
    ''' Acceptance is stored per user as EULA = "1" in HKCU; once stored, the dialog is skipped on
    ''' every later start. A refusal or any error returns False, which makes Main exit.
    ''' </summary>
    Private Function ProcessEULA() As Boolean
        Dim bolDisclaimerAgreedTo As Boolean = False
        Try
            'Check if EULA was already confirmed
            If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MeltaVia\Telescopio", "EULA", "") = "1" Then
                bolDisclaimerAgreedTo = True
            Else
                'Open EULA form
                frmEULA.ShowDialog()

                'Get the result of the EULA form and close the form
                bolDisclaimerAgreedTo = frmEULA.Result
                ' Result is read before Close so the form's answer is taken while the form object
                ' is still open.
                frmEULA.Close()

                'Set EULA flag in registry
                If bolDisclaimerAgreedTo = True Then My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MeltaVia\Telescopio", "EULA", "1")
            End If

        Catch ex As Exception
            objProtocol.ErrorLog(ex.Message, CallingFunctionName(), True)
        End Try
        Return bolDisclaimerAgreedTo
    End Function

    ''' <summary>
    ''' Matches by form Name, case-insensitively, against every open form, so any open form with the
    ''' same Name counts, not only the passed instance. With no As clause the Boolean is returned as
    ''' Object, and a Nothing argument fails inside the Try and yields False.
    ''' </summary>
    Public Function IsFormLoaded(ByVal Form As System.Windows.Forms.Form)
        Dim bolFormVisible As Boolean = False
        Dim strFormName As String = ""

        Try
            strFormName = Form.Name
            For Each f As System.Windows.Forms.Form In Application.OpenForms
                ' Checks if form is already loaded
                If f.Name.ToLower = strFormName.ToLower Then
                    bolFormVisible = True
                    Exit For
                End If
            Next
        Catch ex As Exception
            objProtocol.ErrorLog(ex.Message, CallingFunctionName(), True)
        End Try
        Return bolFormVisible
    End Function

    ''' <summary>
    ''' Waits without freezing the UI by arming tmrDelay on frmSystem and pumping messages with
    ''' DoEvents. The loop ends only when G_DelayTimeReached becomes True, and any exception is
    ''' swallowed, so Delay then returns at once.
    ''' </summary>
    Public Function Delay(ByVal intMilliSeconds As Integer)
        G_DelayTimeReached = False
        Try
            frmSystem.tmrDelay.Interval = intMilliSeconds
            frmSystem.tmrDelay.Enabled = True

            ' Give all other processes enough time because Application.Sleep will block the message queue
            While G_DelayTimeReached = False
                Application.DoEvents()
            End While
        Catch ex As Exception
        End Try
        ' Returns no value; callers use Delay only for its waiting.
        Return Nothing
    End Function

    ''' <summary>
    ''' Tries to start Excel by its COM ProgID through late binding; when creation throws, the
    ''' exception is swallowed and the result stays False.
    ''' </summary>
    Public Function IsExcelInstalled() As Boolean
        Dim objApplication As Object
        Dim bolResult As Boolean = False
        Try
            objApplication = CreateObject("Excel.Application")
            If objApplication Is Nothing Then
                bolResult = False
            Else
                bolResult = True
            End If
        Catch ex As Exception

        End Try
        Return bolResult
    End Function
#End Region

#Region "Generic functions"
    ''' <summary>
    ''' Builds a one-based "position / total" label: with the third of ten items selected it gives
    ''' "3 / 10", and with no selection SelectedIndex is -1, giving "0 / 10".
    ''' </summary>
    Public Function RefreshListCounter(ByVal objListbox As ListBox) As String
        Dim strCounter As String = ""

        Try
            strCounter = (objListbox.SelectedIndex + 1) & " / " & objListbox.Items.Count
        Catch ex As Exception
            objProtocol.ErrorLog(ex.Message, CallingFunctionName(), True)
        End Try

        Return strCounter
    End Function

    ''' <summary>
    ''' Ping throws for names that cannot be resolved or on network errors; those cases count as
    ''' offline.
    ''' </summary>
    Public Function IsNetworkdeviceOnline(ByVal strComputer As String) As Boolean
        Try
            If My.Computer.Network.Ping(strComputer) Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Stack frame 0 is this function and frame 1 is its caller, so when ReadSettings passes
    ''' CallingFunctionName() to ErrorLog the logged name is "ReadSettings".
    ''' </summary>
    Public Function CallingFunctionName() As String
        Dim sFunctionName As String

        Dim objStackTrace As New System.Diagnostics.StackTrace()
        Dim objStackFrame As System.Diagnostics.StackFrame
        Dim objMethodBase As System.Reflection.MethodBase = Nothing

        'Get function name
        Try
            objStackFrame = objStackTrace.GetFrame(1)
            objMethodBase = objStackFrame.GetMethod()
        Catch ex As Exception
        End Try
        sFunctionName = objMethodBase.Name

        'Return result
        Return sFunctionName
    End Function
#End Region

#Region "Mathematical Functions"
    ''' <summary>
    ''' Builds a sortable yyyyMMdd string: the year followed by month and day padded to two digits,
    ''' so month 3 and day 7 become "03" and "07".
    ''' </summary>
    Public Function GetActDateMath()
        Dim strActDate As String = ""

        Try
            Dim intYear As Integer = Now.Year
            Dim intMonth As Integer = Now.Month
            Dim intDay As Integer = Now.Day
            strActDate = intYear & Format(intMonth, "00") & Format(intDay, "00")
        Catch ex As Exception
            objProtocol.ErrorLog(ex.Message, CallingFunctionName(), True)
        End Try
        Return strActDate
    End Function
#End Region

End Module
