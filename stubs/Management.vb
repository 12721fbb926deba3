' Stand-in for WMI (System.Management), which Mono does not implement and whose devices can't be
' had here: only the members that Telescopio calls. Every device is served by this machine:
' StdRegProv GetStringValue reads this machine's registry, Win32_OperatingSystem answers its
' caption, and, as WMI does on a local connection, a connection with a user name is refused.
Imports Microsoft.Win32

Namespace System.Management

    Public Enum ImpersonationLevel
        Impersonate = 3
    End Enum

    Public Class ConnectionOptions
        Public Property Impersonation As ImpersonationLevel
        Public Property EnablePrivileges As Boolean
        Public Property Username As String
        Public Property Password As String
    End Class

    Public Class ObjectGetOptions
    End Class

    Public Class InvokeMethodOptions
    End Class

    Public Class ManagementPath
        Friend ReadOnly Path As String

        Public Sub New(ByVal strPath As String)
            Path = strPath
        End Sub
    End Class

    Public Class ManagementScope
        Private ReadOnly _Options As ConnectionOptions

        Public Sub New(ByVal strPath As String)
        End Sub

        Public Sub New(ByVal strPath As String, ByVal objOptions As ConnectionOptions)
            _Options = objOptions
        End Sub

        ''' <summary>Every device is this machine, where WMI takes no credentials.</summary>
        Friend Sub Connect()
            If _Options IsNot Nothing AndAlso String.IsNullOrEmpty(_Options.Username) = False Then
                Throw New UnauthorizedAccessException("User credentials cannot be used for local connections")
            End If
        End Sub
    End Class

    Public Class ManagementBaseObject
        Private ReadOnly _Properties As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

        ''' <summary>
        ''' A property that was never set reads as Nothing here and any name can be set, unlike WMI,
        ''' where reading or setting a property that the class does not define throws a
        ''' ManagementException.
        ''' </summary>
        Default Public Property Item(ByVal strName As String) As Object
            Get
                Dim objValue As Object = Nothing
                _Properties.TryGetValue(strName, objValue)
                Return objValue
            End Get
            Set(ByVal value As Object)
                _Properties(strName) = value
            End Set
        End Property
    End Class

    Public Class ManagementObject
        Inherits ManagementBaseObject
    End Class

    Public Class ManagementObjectCollection
        Inherits ObjectModel.Collection(Of ManagementObject)
    End Class

    Public Class ObjectQuery
        Friend ReadOnly QueryString As String

        Public Sub New(ByVal strQuery As String)
            QueryString = strQuery
        End Sub
    End Class

    Public Class ManagementClass
        Private ReadOnly _Scope As ManagementScope
        Private ReadOnly _Path As ManagementPath

        Public Sub New(ByVal objScope As ManagementScope, ByVal objPath As ManagementPath, ByVal objOptions As ObjectGetOptions)
            _Scope = objScope
            _Path = objPath
        End Sub

        Public Function GetMethodParameters(ByVal strMethodName As String) As ManagementBaseObject
            _Scope.Connect()
            Return New ManagementBaseObject
        End Function

        ''' <summary>
        ''' StdRegProv GetStringValue: ReturnValue 0 and sValue, or 2 where the key or value is
        ''' missing. hDefKey is HKEY_LOCAL_MACHINE where it is not given.
        ''' </summary>
        Public Function InvokeMethod(ByVal strMethodName As String, ByVal objInParams As ManagementBaseObject, ByVal objOptions As InvokeMethodOptions) As ManagementBaseObject
            _Scope.Connect()
            If _Path.Path <> "StdRegProv" OrElse strMethodName <> "GetStringValue" Then Throw New NotSupportedException(_Path.Path & "." & strMethodName)

            Dim objHive As RegistryKey
            Select Case CUInt(If(objInParams("hDefKey"), &H80000002UI))
                Case &H80000000UI : objHive = Registry.ClassesRoot
                Case &H80000001UI : objHive = Registry.CurrentUser
                Case &H80000003UI : objHive = Registry.Users
                Case &H80000005UI : objHive = Registry.CurrentConfig
                Case Else : objHive = Registry.LocalMachine
            End Select

            Dim objOutParams As New ManagementBaseObject
            Dim objKey As RegistryKey = objHive.OpenSubKey(If(objInParams("sSubKeyName"), ""))
            Dim objValue As Object = If(objKey Is Nothing, Nothing, objKey.GetValue(objInParams("sValueName")))
            If objValue Is Nothing Then
                objOutParams("ReturnValue") = 2UI
            Else
                objOutParams("ReturnValue") = 0UI
                objOutParams("sValue") = objValue.ToString
            End If
            Return objOutParams
        End Function
    End Class

    Public Class ManagementObjectSearcher
        Private ReadOnly _Scope As ManagementScope
        Private ReadOnly _Query As ObjectQuery

        Public Sub New(ByVal objScope As ManagementScope, ByVal objQuery As ObjectQuery)
            _Scope = objScope
            _Query = objQuery
        End Sub

        ''' <summary>Win32_OperatingSystem: one object with the Caption of this machine.</summary>
        Public Function [Get]() As ManagementObjectCollection
            _Scope.Connect()
            Dim colResult As New ManagementObjectCollection
            ' Any other query gives an empty collection here, where WMI would return the instances
            ' of the class it names.
            If _Query.QueryString.IndexOf("Win32_OperatingSystem", StringComparison.OrdinalIgnoreCase) >= 0 Then
                Dim objOS As New ManagementObject
                objOS("Caption") = If(Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows NT\CurrentVersion", "ProductName", Nothing), Runtime.InteropServices.RuntimeInformation.OSDescription)
                colResult.Add(objOS)
            End If
            Return colResult
        End Function
    End Class

End Namespace
