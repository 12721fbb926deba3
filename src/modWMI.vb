'################################################################################
' modWMI.vb
'################################################################################
' WMI module
'################################################################################



Imports System
Imports System.Management

Module modWMI

#Region "WMI Windows"
    ''' <summary>
    ''' Returns the operating-system caption of a machine from Win32_OperatingSystem, or "" on any
    ''' failure. Credentials are applied only when the name differs from the local machine name.
    ''' </summary>
    Public Function GetWMI_ComputerSystem(ByVal strComputer As String, Optional ByVal arrCredentials() As String = Nothing) As String
        Dim objWMIScope As ManagementScope
        Dim objWMIQuery As ObjectQuery
        Dim objWMISearcher As ManagementObjectSearcher
        Dim objWMIObject As ManagementObject
        Dim objWMIcol As ManagementObjectCollection
        Dim objWMIcon As ConnectionOptions = New ConnectionOptions()
        Dim strQueryResult As String = ""

        Try
            If strComputer = Environment.MachineName Then
                objWMIScope = New ManagementScope("\\" & strComputer & "\root\cimv2")
            Else
                ' Layout is (0) domain, (1) user name, (2) password: domain "CORP" and user
                ' "admin" give the login CORP\admin, and an empty domain sends the bare user name.
                If arrCredentials Is Nothing = False Then
                    If arrCredentials(0).Length > 0 Then
                        objWMIcon.Username = arrCredentials(0) & "\" & arrCredentials(1)
                    Else
                        objWMIcon.Username = arrCredentials(1) 'UserName
                    End If
                    objWMIcon.Password = arrCredentials(2) 'Password
                    objWMIScope = New ManagementScope("\\" & strComputer & "\root\cimv2", objWMIcon)
                Else
                    objWMIScope = New ManagementScope("\\" & strComputer & "\root\cimv2")
                End If
            End If
            objWMIQuery = New ObjectQuery("SELECT * FROM Win32_OperatingSystem")
            objWMISearcher = New ManagementObjectSearcher(objWMIScope, objWMIQuery)

            ' Get performs the connection and query, so unreachable hosts or rejected logins throw
            ' here and leave the result "".
            objWMIcol = objWMISearcher.Get()
            For Each objWMIObject In objWMIcol
                If objWMIObject.Item("Caption") IsNot Nothing Then
                    ' When several instances return a Caption, the last one sets the result, whose
                    ' form is the caption, then "   -   ", then the caption again;
                    ' FindMachines_InDomain searches this text for "Server".
                    strQueryResult = objWMIObject.Item("Caption").ToString & "   -   " & objWMIObject.Item("Caption").ToString
                End If
            Next
        Catch ex As Exception

        End Try
        Return strQueryResult
    End Function
#End Region


End Module
