''' <summary>
''' Dialog for building or changing a devicelist. Devices are added by hand, removed, or gathered
''' from the domain, and the list is written to the devicelist folder as the name plus ".dmdl".
''' bolEdit is set by the caller before showing the form. It decides whether an existing file of
''' that name is replaced silently or only after asking. The save button follows whether the name
''' box has text.
''' </summary>
Public Class frmDevices_Edit

    ''' <summary>
    ''' True when an existing devicelist is edited; a new one asks before it replaces a file.
    ''' </summary>
    Public bolEdit As Boolean = False

#Region " FORM & CONTROLS "

    Private Sub frmDevices_Edit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Sorting follows the ListAutoSort setting, which holds "1" or "0".
        lstComputers.Sorted = (G_SET_ListAutoSort = "1")
    End Sub

    Private Sub frmDevices_Edit_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Disposing on close gives a fresh form and an empty list the next time the default
        ' instance is used.
        Me.Dispose()
    End Sub

    Private Sub txtDevicelistName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDevicelistName.TextChanged
        btnSave.Enabled = (txtDevicelistName.Text.Length > 0)
    End Sub

    Private Sub btnAddDevice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddDevice.Click
        AddDevice(lstComputers, lblListCount)
    End Sub

    Private Sub btnRemoveDevice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveDevice.Click
        RemoveDevice(lstComputers, lblListCount)
    End Sub

    Private Sub btnScanDomain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnScanDomain.Click
        Try
            Cursor.Current = Cursors.WaitCursor
            ' Scanned computers are appended to whatever the list already holds. A name already
            ' present is added again. The check box is passed on so the scan can leave out
            ' servers.
            For Each strComputer As String In FindMachines_InDomain(chkIgnoreServers.Checked)
                lstComputers.Items.Add(strComputer)
            Next
            lblListCount.Text = RefreshListCounter(lstComputers)
        Catch ex As Exception
            objProtocol.ErrorLog(ex.Message, CallingFunctionName, True)
        Finally
            ' Finally restores the cursor even when the scan throws.
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            Dim strFilePath As String = G_SET_DevicelistDirectory & "\" & txtDevicelistName.Text & ".dmdl"

            ' The question is asked only for a new list whose file already exists. No returns
            ' without writing and leaves the dialog open.
            If bolEdit = False And IO.File.Exists(strFilePath) Then
                If MsgBox("The Devicelist already exists. Would you like to replace it?", vbQuestion + vbYesNo, G_AppName) = vbNo Then Exit Sub
            End If

            ' One device a line, as LoadComputerList reads it
            Dim lstDevices As New List(Of String)
            For Each objItem As Object In lstComputers.Items
                lstDevices.Add(objItem.ToString)
            Next
            ' WriteAllLines creates or replaces the whole file; an empty list gives an empty file.
            IO.File.WriteAllLines(strFilePath, lstDevices, cnfEncoding)

            ' The dialog closes only after the file was written; a write error lands in the Catch
            ' and keeps it open.
            Me.Close()
        Catch ex As Exception
            objProtocol.ErrorLog(ex.Message, CallingFunctionName, True)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
#End Region

End Class
