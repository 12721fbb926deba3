Imports Microsoft.Win32
Imports System.Windows.Forms

Module modRegistryMirror

    ''' <summary>
    ''' Recursively mirrors a registry key into a TreeNode named after the last path segment, so
    ''' HKEY_CURRENT_USER\Software becomes "Software". A subkey that cannot be opened fails before
    ''' its node is added and is skipped.
    ''' </summary>
    Public Function GetRegistryNodes(ByVal objRegKey As RegistryKey) As TreeNode
        Dim arrRegName As String() = objRegKey.Name.Split("\")
        Dim objTreeNode As TreeNode = New TreeNode(arrRegName.Last)

        Try
            If objRegKey.SubKeyCount > 0 Then
                Dim objNewRegKey As RegistryKey
                For Each subKey As String In objRegKey.GetSubKeyNames
                    Try
                        objNewRegKey = objRegKey.OpenSubKey(subKey)
                        objTreeNode.Nodes.Add(GetRegistryNodes(objNewRegKey))
                        ' Each child key is closed once its subtree is built; the key passed in
                        ' stays open and belongs to the caller.
                        objNewRegKey.Close()
                    Catch ex As Exception
                    End Try
                Next
            End If
        Catch ex As Exception
        End Try
        Return objTreeNode
    End Function

    ''' <summary>
    ''' The list is cleared first; a hive other than "HKCU" or "HKLM", or a key that does not exist
    ''' (OpenSubKey returns Nothing), leaves it empty because the exception is swallowed.
    ''' </summary>
    Public Sub GetRegistryValuesFromSubkey(ByVal strHive As String, ByVal strKey As String, ByVal objListbox As Windows.Forms.ListBox)
        Dim arrValueNames As String()
        objListbox.Items.Clear()

        Try
            Select Case strHive
                Case "HKCU"
                    arrValueNames = Registry.CurrentUser.OpenSubKey(strKey, False).GetValueNames()
                    For i As Integer = 0 To arrValueNames.Count - 1
                        objListbox.Items.Add(arrValueNames(i))
                    Next
                Case "HKLM"
                    arrValueNames = Registry.LocalMachine.OpenSubKey(strKey, False).GetValueNames()
                    For i As Integer = 0 To arrValueNames.Count - 1
                        objListbox.Items.Add(arrValueNames(i))
                    Next
            End Select
        Catch ex As Exception
        End Try
    End Sub


End Module
