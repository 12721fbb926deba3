''' <summary>
''' Error protocol: every message is appended with date and function to "protocol.log" in the
''' data folder of the application, and shown to the user when asked for. It never throws.
''' </summary>
Public Class clsProtocol

    Public Sub ErrorLog(ByVal strMessage As String, ByVal strFunction As String, ByVal bolShowMessage As Boolean)
        Try
            Dim strLogFolder As String = G_AppPath & "\data"
            If IO.Directory.Exists(strLogFolder) = False Then IO.Directory.CreateDirectory(strLogFolder)
            IO.File.AppendAllText(strLogFolder & "\protocol.log", DateTime.Now.ToString("dd.MM.yyyy HH:mm:ss") & " [" & strFunction & "] " & strMessage & vbNewLine, cnfEncoding)
        Catch ex As Exception
        End Try

        Try
            If bolShowMessage Then MsgBox(strMessage, MsgBoxStyle.Critical, G_AppName)
        Catch ex As Exception
        End Try
    End Sub

End Class
