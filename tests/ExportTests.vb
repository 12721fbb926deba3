''' <summary>
''' Showing and exporting the result file, through the Excel stand-in.
''' </summary>
Public Class ExportTests

    <Fact>
    Public Sub ExportWritesTheResultLines()
        UI.Run(Sub()
                   JobTests.Fixture("localhost")
                   ' The result file has a HEADER and a RETURN section; PC8's value holds a second
                   ' "=", so the export must split each line only at its first "=".
                   WriteData("result.ini", "[HEADER]", "ScriptName=Version", "[RETURN]", "localhost=1.2.3", "PC8=a=b", "PC9=Offline")
                   Program.frmMain.Show()
                   Program.frmMain.cboCompositions.Text = "Inventory"
                   Assert.True(Program.frmMain.btnExport.Enabled)
                   UI.AnswerSaveDialog(DataFolder & "/result.xlsx")
                   UI.AnswerMsgBox("OK")
                   Program.frmMain.btnExport.PerformClick()
                   Assert.Equal("Export finished.", UI.Messages(0))

                   Dim lstRows As List(Of String) = MiniExcelLibs.MiniExcel.Query(DataFolder & "/result.xlsx").Cast(Of IDictionary(Of String, Object)).Select(Function(r) String.Join("|", r.Values)).ToList()
                   ' Each row is the sheet's cells joined with "|": an entry becomes key, "=" and
                   ' value, and a section line becomes a row of empty cells, so "PC8=a=b" gives
                   ' "PC8|=|a=b".
                   Assert.Equal({"||", "ScriptName|=|Version", "||", "localhost|=|1.2.3", "PC8|=|a=b", "PC9|=|Offline"}, lstRows)
               End Sub)
    End Sub

    <Fact>
    Public Sub ShowResultReportsAMissingFile()
        UI.Run(Sub()
                   JobTests.Fixture("localhost")
                   Program.frmMain.Show()
                   Program.frmMain.cboCompositions.Text = "Inventory"
                   UI.AnswerMsgBox("OK")
                   Program.frmMain.btnShowResult.PerformClick()
                   ' The fixture names result.ini as the result file but no test step writes it,
                   ' so Show Result gives this one message box.
                   Assert.Equal({"File not found"}, UI.Messages)
               End Sub)
    End Sub

End Class
