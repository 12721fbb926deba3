''' <summary>
''' Running a composition over the devices of the main window's list, through the WMI stand-in.
''' </summary>
Public Class RunTests

    ''' <summary>Sets the given CONFIG entries of the composition and runs it from the main window.</summary>
    Private Shared Function RunInventory(ByVal ParamArray arrConfig As String()) As clsINIFiles
        ' The arguments come in pairs, key then value, so their count must be even; for example
        ' ("WriteCurrentState", "0") sets WriteCurrentState=0 in CONFIG.
        Dim objComposition As New clsINIFiles(DataFolder & "/compositions/Inventory.dmco")
        For i As Integer = 0 To arrConfig.Length - 1 Step 2
            objComposition.WriteString("CONFIG", arrConfig(i), arrConfig(i + 1))
        Next
        Program.frmMain.Show()
        Program.frmMain.cboCompositions.Text = "Inventory"
        Program.frmMain.btnRun.PerformClick()
        ' The result file is read only after the run has written it.
        Return New clsINIFiles(DataFolder & "/result.ini")
    End Function

    <Fact>
    Public Sub RunWritesHeaderAndAnswers()
        UI.Run(Sub()
                   JobTests.Fixture(Environment.MachineName, "localhost", "no-such-device.invalid")
                   UI.AnswerMsgBox("Yes")
                   ' Yes starts the run, and No declines to open the result file at the end.
                   UI.AnswerMsgBox("No")
                   Dim objResult As clsINIFiles = RunInventory()
                   Assert.Equal({"Run Composition NOW?", "Process finished. Would you like to open Result-File?"}, UI.Messages)
                   Assert.Equal("Version", objResult.GetString("HEADER", "ScriptName", ""))
                   Assert.Equal("Registry", objResult.GetString("HEADER", "Type", ""))
                   Assert.Equal("HKEY_LOCAL_MACHINE\SOFTWARE\TelescopioTest [Version]", objResult.GetString("HEADER", "RequestedData", ""))
                   ' LastExec is written as day.month.year followed by a 24-hour time, for example
                   ' 05.03.2024 14:07:09.
                   Assert.Matches("^\d\d\.\d\d\.\d{4} \d\d:\d\d:\d\d$", objResult.GetString("HEADER", "LastExec", ""))
                   Assert.Equal("1.2.3", objResult.GetString("RETURN", Environment.MachineName, ""))
                   Assert.Equal("1.2.3", objResult.GetString("RETURN", "localhost", ""))
                   Assert.Equal("Offline", objResult.GetString("RETURN", "no-such-device.invalid", ""))
               End Sub)
    End Sub

    <Fact>
    Public Sub AScriptReadsTheHiveItNames()
        UI.Run(Sub()
                   JobTests.Fixture("localhost")
                   ' The user hive holds a different value from the machine hive, so 4.5.6 shows
                   ' that the script's Reg_Hive was honoured.
                   Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\TelescopioTest").SetValue("Version", "4.5.6")
                   WriteData("scripts/Version.dmsc", "[CONFIG]", "Type=Registry", "Reg_Hive=HKEY_CURRENT_USER", "Reg_Key=Software\TelescopioTest", "Reg_Value=Version")
                   UI.AnswerMsgBox("Yes")
                   UI.AnswerMsgBox("No")
                   Assert.Equal("4.5.6", RunInventory().GetString("RETURN", "localhost", ""))
               End Sub)
    End Sub

    <Fact>
    Public Sub CredentialsAreRefusedForOtherDevices()
        UI.Run(Sub()
                   JobTests.Fixture(Environment.MachineName, "localhost")
                   UI.AnswerMsgBox("Yes")
                   UI.AnswerMsgBox("No")
                   Dim objResult As clsINIFiles = RunInventory("User", "admin")
                   Assert.Equal("1.2.3", objResult.GetString("RETURN", Environment.MachineName, ""))
                   Assert.Equal("Access Denied", objResult.GetString("RETURN", "localhost", ""))
               End Sub)
    End Sub

    <Fact>
    Public Sub WriteCurrentStateDecidesOverAnEarlierAnswer()
        UI.Run(Sub()
                   JobTests.Fixture("localhost")
                   WriteData("scripts/Version.dmsc", "[CONFIG]", "Type=Registry", "Reg_Hive=HKEY_LOCAL_MACHINE", "Reg_Key=SOFTWARE\TelescopioTest", "Reg_Value=Missing")
                   WriteData("result.ini", "[RETURN]", "localhost=1.0")
                   UI.AnswerMsgBox("Yes")
                   UI.AnswerMsgBox("No")
                   ' With WriteCurrentState=0 the failed read leaves the earlier answer 1.0 in
                   ' place; with 1 the error replaces it.
                   Assert.Equal("1.0", RunInventory("WriteCurrentState", "0").GetString("RETURN", "localhost", ""))
                   UI.AnswerMsgBox("Yes")
                   UI.AnswerMsgBox("No")
                   Assert.Equal("Error: 2", RunInventory("WriteCurrentState", "1").GetString("RETURN", "localhost", ""))
               End Sub)
    End Sub

    <Fact>
    Public Sub ResetResultFileDropsTheOldFile()
        UI.Run(Sub()
                   JobTests.Fixture("localhost")
                   WriteData("result.ini", "[RETURN]", "old-device=1.0")
                   UI.AnswerMsgBox("Yes")
                   ' Three answers: Yes to run, Yes to drop the old result file, and No to opening
                   ' it afterwards.
                   UI.AnswerMsgBox("Yes")
                   UI.AnswerMsgBox("No")
                   Dim objResult As clsINIFiles = RunInventory("ResetResultFile", "1")
                   Assert.Equal("Delete/drop result-file bevor run the script again?", UI.Messages(1))
                   ' Dropping the old file removes its entries, so old-device is gone and only
                   ' this run's answer remains.
                   Assert.Null(objResult.GetString("RETURN", "old-device", ""))
                   Assert.Equal("1.2.3", objResult.GetString("RETURN", "localhost", ""))
               End Sub)
    End Sub

    <Fact>
    Public Sub AnEmptyResultPathStopsTheRun()
        UI.Run(Sub()
                   JobTests.Fixture("localhost")
                   UI.AnswerMsgBox("Yes")
                   UI.AnswerMsgBox("OK")
                   RunInventory("ReturnINI", "")
                   ' The run asks first; the error about the empty path is therefore the second
                   ' message.
                   Assert.Equal("Error creating Outputfile (Check Path to INI-File)!", UI.Messages(1))
               End Sub)
    End Sub

End Class
