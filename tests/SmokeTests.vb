<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
Public Class SmokeTests
    <Fact>
    Public Sub Ini()
        UI.Run(Sub()
                   Console.WriteLine(G_AppPath)
                   UI.AnswerMsgBox("Yes")
                   UI.AnswerMsgBox("OK")
                   DeleteScript("nothere")
                   Assert.Equal(2, UI.Messages.Count)
                   Console.WriteLine(String.Join("|", UI.Messages))
               End Sub)
    End Sub
End Class
