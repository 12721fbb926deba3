' Stand-in for the Windows domain directory (System.DirectoryServices on "WinNT:"), which needs a
' Windows network: only the members that Telescopio calls. The domains and their computers come
' from the text file that the environment variable TELESCOPIO_DOMAINS names, one DOMAIN\COMPUTER a
' line; without the file there are no domains.
Namespace System.DirectoryServices

    Public Class DirectoryEntry
        Public Property Path As String = ""
        Public ReadOnly Property Name As String = ""
        Public ReadOnly Property SchemaClassName As String = ""

        Public Sub New()
        End Sub

        Private Sub New(ByVal strPath As String, ByVal strName As String, ByVal strSchemaClassName As String)
            Path = strPath
            Name = strName
            SchemaClassName = strSchemaClassName
        End Sub

        ''' <summary>"WinNT:" holds the domains, "WinNT://DOMAIN" the computers of that domain.</summary>
        Public ReadOnly Property Children As List(Of DirectoryEntry)
            Get
                Dim lstChildren As New List(Of DirectoryEntry)
                Dim strFile As String = Environment.GetEnvironmentVariable("TELESCOPIO_DOMAINS")
                If String.IsNullOrEmpty(strFile) OrElse IO.File.Exists(strFile) = False Then Return lstChildren

                For Each strLine As String In IO.File.ReadAllLines(strFile)
                    Dim arrParts As String() = strLine.Trim.Split("\"c)
                    If arrParts.Length <> 2 Then Continue For
                    Dim strDomain As String = "WinNT://" & arrParts(0)
                    If String.Equals(Path, "WinNT:", StringComparison.OrdinalIgnoreCase) Then
                        If lstChildren.Exists(Function(d) String.Equals(d.Path, strDomain, StringComparison.OrdinalIgnoreCase)) = False Then
                            lstChildren.Add(New DirectoryEntry(strDomain, arrParts(0), "Domain"))
                        End If
                    ElseIf String.Equals(Path, strDomain, StringComparison.OrdinalIgnoreCase) Then
                        lstChildren.Add(New DirectoryEntry(strDomain & "/" & arrParts(1), arrParts(1), "Computer"))
                    End If
                Next
                Return lstChildren
            End Get
        End Property
    End Class

End Namespace
