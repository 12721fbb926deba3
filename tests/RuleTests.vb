''' <summary>
''' The rules that the jobs rest on.
''' </summary>
Public Class RuleTests

    <Fact>
    Public Sub IniFilesReadAsWindowsDoes()
        Dim strFile As String = IO.Path.GetTempFileName()
        ' Only a free path is wanted; the file itself is removed so that the reads below meet a
        ' missing file.
        IO.File.Delete(strFile)
        Dim objINI As New clsINIFiles(strFile)
        Assert.Equal("default", objINI.GetString("CONFIG", "Type", "default"))
        ' An empty default makes the result Nothing, not an empty string.
        Assert.Null(objINI.GetString("CONFIG", "Type", ""))

        IO.File.WriteAllLines(strFile, {"[Config]", "TYPE = Registry", "Empty=", "[OTHER]", "Key=1"})
        ' Section and key names match regardless of case, and the spaces around "=" are trimmed.
        Assert.Equal("Registry", objINI.GetString("CONFIG", "type", ""))
        ' A key with an empty value gives Nothing, even when a default is given.
        Assert.Null(objINI.GetString("CONFIG", "Empty", "default"))
        ' A key is looked up only in its own section, so Key under OTHER is not found under
        ' CONFIG.
        Assert.Equal("default", objINI.GetString("CONFIG", "Key", "default"))
        Assert.Equal("default", objINI.GetString("MISSING", "Key", "default"))
    End Sub

    <Fact>
    Public Sub IniFilesWriteInPlace()
        Dim strFile As String = IO.Path.GetTempFileName()
        IO.File.WriteAllLines(strFile, {"[CONFIG]", "Type=Registry", "Reg_Key=A", "", "[OTHER]", "Key=1"})
        Dim objINI As New clsINIFiles(strFile)
        ' An existing key is rewritten in place and takes the case of the name used in the write.
        objINI.WriteString("config", "TYPE", "File")
        ' A new key goes right after the last entry of its section, before the blank line.
        objINI.WriteString("CONFIG", "Reg_Value", "V")
        ' A section that does not yet exist is appended at the end of the file.
        objINI.WriteString("NEW", "Key", "2")
        Assert.Equal({"[CONFIG]", "TYPE=File", "Reg_Key=A", "Reg_Value=V", "", "[OTHER]", "Key=1", "[NEW]", "Key=2"}, IO.File.ReadAllLines(strFile))
    End Sub

    <Fact>
    Public Sub CryptRoundTripAndInvalidText()
        Dim strCrypted As String = clsCrypt.Encrypt_MD5("Secret1", "key")
        Assert.NotEqual("Secret1", strCrypted)
        Assert.Equal("Secret1", clsCrypt.Decrypt_MD5(strCrypted, "key"))
        ' Decrypting with another key does not give back the plain text.
        Assert.NotEqual("Secret1", clsCrypt.Decrypt_MD5(strCrypted, "other key"))
        Assert.Equal("", clsCrypt.Decrypt_MD5("", "key"))
        ' Empty text and text that is not Base64 both decrypt to an empty string, without an
        ' exception.
        Assert.Equal("", clsCrypt.Decrypt_MD5("no base64!", "key"))
    End Sub

    <Fact>
    Public Sub DeleteOfAMissingFileIsReported()
        UI.Run(Sub()
                   ' Two answers: Yes confirms the delete, and OK closes the error; Messages(1) is
                   ' the text of the second box.
                   UI.AnswerMsgBox("Yes")
                   UI.AnswerMsgBox("OK")
                   DeleteComposition("Missing")
                   Assert.StartsWith("File not found", UI.Messages(1))
               End Sub)
    End Sub

    <Fact>
    Public Sub SaveNeedsAName()
        UI.Run(Sub()
                   UI.Answer(Of frmComposition_Edit)(Sub(f)
                                                         ' Save stays disabled as long as the name is empty.
                                                         Assert.False(f.btnSave.Enabled)
                                                         f.txtCompositionName.Text = "Inventory"
                                                         Assert.True(f.btnSave.Enabled)
                                                         f.txtCompositionName.Text = ""
                                                         Assert.False(f.btnSave.Enabled)
                                                         f.btnClose.PerformClick()
                                                     End Sub)
                   AddComposition()
                   ' The form was closed without saving, so no composition file was written.
                   Assert.Empty(IO.Directory.GetFiles(G_SET_CompositionsDirectory))
               End Sub)
    End Sub

End Class
