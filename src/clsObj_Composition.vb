''' <summary>
''' Holds one named composition's settings and moves them between memory and a .dmco INI file in the
''' compositions directory, whose path is built from the name. Load takes the name from its
''' argument, reads each setting from the CONFIG section with an empty default, decrypts Password
''' with the global key, and returns False after logging any exception. Save writes Name under
''' HEADER, encrypts Password again and only logs failures. Save builds its path from _Name, so Name
''' must be set first, by Load or the property. The properties read and write the fields directly,
''' so Password is held decrypted in memory.
''' </summary>
Public Class clsObj_Composition
    Private _Name As String
    Private _ScriptFile As String
    Private _ReturnINI As String
    Private _WriteCurrentState As String
    Private _ResetResultFile As String
    Private _DeviceFile As String

    Private _Domain As String
    Private _User As String
    Private _Password As String

    Enum ScriptProperty
        Name
        ScriptFile
        ReturnINI
        WriteCurrentState
        ResetResultFile
        DeviceFile

        Domain
        User
        Password
    End Enum

    Public Function Load(ByVal strName As String) As Boolean
        Try
            Dim objINIFile As New clsINIFiles(G_SET_CompositionsDirectory & "\" & strName & ".dmco")
            _Name = strName
            _ScriptFile = objINIFile.GetString("CONFIG", "ScriptFile", "")
            _ReturnINI = objINIFile.GetString("CONFIG", "ReturnINI", "")
            _WriteCurrentState = objINIFile.GetString("CONFIG", "WriteCurrentState", "")
            _ResetResultFile = objINIFile.GetString("CONFIG", "ResetResultFile", "")
            _DeviceFile = objINIFile.GetString("CONFIG", "DeviceFile", "")

            _Domain = objINIFile.GetString("CONFIG", "Domain", "")
            _User = objINIFile.GetString("CONFIG", "User", "")
            _Password = clsCrypt.Decrypt_MD5(objINIFile.GetString("CONFIG", "Password", ""), G_CryptKey)
            objINIFile = Nothing

            If _Domain = vbNullString Then
                _Domain = ""
            End If

            Return True
        Catch ex As Exception
            objProtocol.ErrorLog(ex.Message, CallingFunctionName, True)
            Return False
        End Try
    End Function

    Public Sub Save()
        Try
            Dim objINIFile As New clsINIFiles(G_SET_CompositionsDirectory & "\" & _Name & ".dmco")
            objINIFile.WriteString("HEADER", "Name", _Name)
            objINIFile.WriteString("CONFIG", "ScriptFile", _ScriptFile)
            objINIFile.WriteString("CONFIG", "ReturnINI", _ReturnINI)
            objINIFile.WriteString("CONFIG", "WriteCurrentState", _WriteCurrentState)
            objINIFile.WriteString("CONFIG", "ResetResultFile", _ResetResultFile)
            objINIFile.WriteString("CONFIG", "DeviceFile", _DeviceFile)

            objINIFile.WriteString("CONFIG", "Domain", _Domain)
            objINIFile.WriteString("CONFIG", "User", _User)
            objINIFile.WriteString("CONFIG", "Password", clsCrypt.Encrypt_MD5(_Password, G_CryptKey))
            objINIFile = Nothing
        Catch ex As Exception
            objProtocol.ErrorLog(ex.Message, CallingFunctionName, True)
        End Try
    End Sub

    '###################################################################

    Public Property Name() As String
        Get
            Return _Name
        End Get
        Set(value As String)
            _Name = value
        End Set
    End Property

    Public Property ScriptFile() As String
        Get
            Return _ScriptFile
        End Get
        Set(value As String)
            _ScriptFile = value
        End Set
    End Property

    Public Property ReturnINI() As String
        Get
            Return _ReturnINI
        End Get
        Set(value As String)
            _ReturnINI = value
        End Set
    End Property

    Public Property WriteCurrentState() As String
        Get
            Return _WriteCurrentState
        End Get
        Set(value As String)
            _WriteCurrentState = value
        End Set
    End Property

    Public Property ResetResultFile() As String
        Get
            Return _ResetResultFile
        End Get
        Set(value As String)
            _ResetResultFile = value
        End Set
    End Property

    Public Property DeviceFile() As String
        Get
            Return _DeviceFile
        End Get
        Set(value As String)
            _DeviceFile = value
        End Set
    End Property

    Public Property Domain() As String
        Get
            Return _Domain
        End Get
        Set(value As String)
            _Domain = value
        End Set
    End Property

    Public Property User() As String
        Get
            Return _User
        End Get
        Set(value As String)
            _User = value
        End Set
    End Property

    Public Property Password() As String
        Get
            Return _Password
        End Get
        Set(value As String)
            _Password = value
        End Set
    End Property
End Class
