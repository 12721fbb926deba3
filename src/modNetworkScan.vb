Imports System.Collections.Generic
Imports System.DirectoryServices
Imports System.Runtime.InteropServices

Module modNetworkScan

    ''' <summary>
    ''' Win32 SendARP resolves an IPv4 address to a MAC address: the addresses go in as UInteger in
    ''' network byte order, the MAC bytes come back in pMacAddr, and PhyAddrLen gives the buffer
    ''' size on input and the written length on output.
    ''' </summary>
    <DllImport("iphlpapi.dll", EntryPoint:="SendARP", CharSet:=CharSet.Auto, SetLastError:=True)>
    Private Function SendARP(ByVal DestIP As UInteger, ByVal SrcIP As UInteger, ByVal pMacAddr() As Byte, ByRef PhyAddrLen As Integer) As Integer
    End Function

#Region "Network Scans"
    ''' <summary>
    ''' Walks the WinNT directory provider: its top-level children are domains or workgroups, and
    ''' each one is enumerated for Computer entries. When servers are to be ignored, only machines
    ''' that answer a ping and whose WMI OS caption contains "Server" are dropped, so offline
    ''' machines and those whose WMI query fails (empty caption) are kept. The List(Of String) is
    ''' returned as Object.
    ''' </summary>
    Public Function FindMachines_InDomain(ByVal bolParam_IgnoreServer As Boolean, Optional ByVal arrCredentials() As String = Nothing)
        Dim arrCompList As New List(Of String)
        Dim dirTempNode As DirectoryEntry
        Dim dirDomain, dirComputers As New DirectoryEntry
        Dim bolAddToList As Boolean

        Try
            dirDomain.Path = "WinNT:"
            For Each dirTempNode In dirDomain.Children
                bolAddToList = False
                Select Case dirTempNode.SchemaClassName
                    Case "Domain"
                        dirComputers = New DirectoryEntry
                        dirComputers.Path = "WinNT://" & dirTempNode.Name
                        For Each objComputer As Object In dirComputers.Children
                            ' Errors are caught per computer entry, so one unreachable or
                            ' unreadable machine skips only that entry.
                            Try
                                Select Case objComputer.SchemaClassName
                                    Case "Computer"
                                        If bolParam_IgnoreServer = True Then
                                            If IsNetworkdeviceOnline(objComputer.Name) = True Then
                                                If GetWMI_ComputerSystem(objComputer.Name, arrCredentials).Contains("Server") = True Then
                                                    bolAddToList = False
                                                Else
                                                    bolAddToList = True
                                                End If
                                            Else
                                                bolAddToList = True
                                            End If
                                        Else
                                            bolAddToList = True
                                        End If

                                        ' Add to listbox
                                        If bolAddToList = True Then arrCompList.Add(objComputer.Name)
                                End Select
                            Catch ex As Exception

                            End Try
                        Next
                End Select
            Next
        Catch ex As Exception
            objProtocol.ErrorLog(ex.Message, CallingFunctionName(), True)
        Finally
            dirDomain = Nothing
        End Try
        ' After an error in the outer loop, the names collected up to that point are still
        ' returned.
        Return arrCompList
    End Function
#End Region


End Module
