''' <summary>
''' Reads and writes INI files as the Windows private profile functions do: section and key names
''' are case-insensitive, a missing file, section or key gives the default, and writing creates
''' what is missing and replaces a value in place.
''' </summary>
Public Class clsINIFiles
    Private _Filename As String

    Public Sub New(ByVal strFilename As String)
        _Filename = strFilename
    End Sub

    ''' <summary>
    ''' Returns Nothing where the text would be empty; the callers test for it.
    ''' </summary>
    Public Function GetString(ByVal strSection As String, ByVal strKey As String, ByVal strDefault As String) As String
        Dim strResult As String = strDefault
        Dim lstLines As List(Of String) = ReadLines()
        Dim intIndex As Integer = FindKey(lstLines, FindSection(lstLines, strSection), strKey)

        If intIndex >= 0 Then strResult = lstLines(intIndex).Substring(lstLines(intIndex).IndexOf("="c) + 1).Trim
        If strResult = "" Then Return Nothing
        Return strResult
    End Function

    Public Sub WriteString(ByVal strSection As String, ByVal strKey As String, ByVal strValue As String)
        Dim lstLines As List(Of String) = ReadLines()
        Dim intSection As Integer = FindSection(lstLines, strSection)
        Dim intIndex As Integer = FindKey(lstLines, intSection, strKey)

        If intIndex >= 0 Then
            lstLines(intIndex) = strKey & "=" & strValue
        ElseIf intSection >= 0 Then
            ' A new key goes behind the last entry of its section
            intIndex = intSection + 1
            While intIndex < lstLines.Count AndAlso lstLines(intIndex).Trim.StartsWith("[") = False
                intIndex += 1
            End While
            While intIndex > intSection + 1 AndAlso lstLines(intIndex - 1).Trim = ""
                intIndex -= 1
            End While
            lstLines.Insert(intIndex, strKey & "=" & strValue)
        Else
            lstLines.Add("[" & strSection & "]")
            lstLines.Add(strKey & "=" & strValue)
        End If

        IO.File.WriteAllLines(_Filename, lstLines, cnfEncoding)
    End Sub

    Private Function ReadLines() As List(Of String)
        If IO.File.Exists(_Filename) Then Return New List(Of String)(IO.File.ReadAllLines(_Filename, cnfEncoding))
        Return New List(Of String)
    End Function

    Private Function FindSection(ByVal lstLines As List(Of String), ByVal strSection As String) As Integer
        For i As Integer = 0 To lstLines.Count - 1
            If String.Equals(lstLines(i).Trim, "[" & strSection & "]", StringComparison.OrdinalIgnoreCase) Then Return i
        Next
        Return -1
    End Function

    Private Function FindKey(ByVal lstLines As List(Of String), ByVal intSection As Integer, ByVal strKey As String) As Integer
        If intSection < 0 Then Return -1
        For i As Integer = intSection + 1 To lstLines.Count - 1
            If lstLines(i).Trim.StartsWith("[") Then Exit For
            If lstLines(i).Contains("=") AndAlso String.Equals(lstLines(i).Split("="c)(0).Trim, strKey, StringComparison.OrdinalIgnoreCase) Then Return i
        Next
        Return -1
    End Function

End Class
