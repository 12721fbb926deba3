''' <summary>
''' Registry picker. It loads the HKEY_LOCAL_MACHINE key tree into a tree view and lists a key's
''' values when it is selected. On OK it returns hive, key path and chosen value name in Result. The
''' key path is the node's FullPath with the root text and the following separator cut off.
''' </summary>
Public Class frmRegistryMirror

    ''' <summary>
    ''' Hive, key below the hive and value name; the first element is "cancel" when cancelled.
    ''' </summary>
    Public Result As String() = {"cancel", "", ""}

    Private Sub frmRegistryMirror_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Cursor.Current = Cursors.WaitCursor
            tvwRegistry.Nodes.Add(GetRegistryNodes(Microsoft.Win32.Registry.LocalMachine))
            tvwRegistry.Nodes(0).Expand()
        Catch ex As Exception
            objProtocol.ErrorLog(ex.Message, CallingFunctionName, True)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' The key below the hive, from the path of the selected node.
    ''' </summary>
    Private Function SelectedKey() As String
        Dim strPath As String = tvwRegistry.SelectedNode.FullPath
        ' With a root text of "HKEY_LOCAL_MACHINE" (18 characters),
        ' "HKEY_LOCAL_MACHINE\SOFTWARE\X" gives "SOFTWARE\X". The root itself gives "", because
        ' Math.Min keeps the start within the string.
        Return strPath.Substring(Math.Min(strPath.Length, tvwRegistry.Nodes(0).Text.Length + 1))
    End Function

    Private Sub tvwRegistry_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvwRegistry.AfterSelect
        ' The short hive name goes to the value lookup, while OK returns the long name.
        GetRegistryValuesFromSubkey("HKLM", SelectedKey(), lstValues)
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Without a selected node, OK leaves Result unchanged, which on a new dialog is the cancel
        ' form.
        If tvwRegistry.SelectedNode IsNot Nothing Then
            Result = {"HKEY_LOCAL_MACHINE", SelectedKey(), lstValues.Text}
        End If
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Result = {"cancel", "", ""}
        Me.Close()
    End Sub

End Class
