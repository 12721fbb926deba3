''' <summary>
''' Holds one named script definition and moves it between memory and a .dmsc INI file in the script
''' directory, whose path is built from the name. Load takes the name from its argument rather than
''' from the file's HEADER entry, reads Type and the four registry settings from the CONFIG section
''' with an empty default for any missing key, and returns False after logging an exception. Save
''' writes the name under HEADER plus each CONFIG value and only logs failures. Save builds its path
''' from _Name, so Name must be set first; every value stays a string, Reg_x86 included.
''' </summary>
Public Class clsObj_Script
    Private _Name As String
    Private _Type As String
    Private _Reg_Hive As String
    Private _Reg_Key As String
    Private _Reg_Value As String
    Private _Reg_x86 As String

    Enum ScriptProperty
        Name
        Type
        Reg_Hive
        Reg_Key
        Reg_Value
        Reg_x86
    End Enum

    Public Function Load(ByVal strName As String) As Boolean
        Try
            Dim objINIFile As New clsINIFiles(G_SET_ScriptDirectory & "\" & strName & ".dmsc")
            _Name = strName
            _Type = objINIFile.GetString("CONFIG", "Type", "")
            _Reg_Hive = objINIFile.GetString("CONFIG", "Reg_Hive", "")
            _Reg_Key = objINIFile.GetString("CONFIG", "Reg_Key", "")
            _Reg_Value = objINIFile.GetString("CONFIG", "Reg_Value", "")
            _Reg_x86 = objINIFile.GetString("CONFIG", "Reg_x86", "")
            objINIFile = Nothing

            Return True
        Catch ex As Exception
            objProtocol.ErrorLog(ex.Message, CallingFunctionName, True)
            Return False
        End Try
    End Function

    Public Sub Save()
        Try
            Dim objINIFile As New clsINIFiles(G_SET_ScriptDirectory & "\" & _Name & ".dmsc")
            objINIFile.WriteString("HEADER", "Name", _Name)
            objINIFile.WriteString("CONFIG", "Type", _Type)
            objINIFile.WriteString("CONFIG", "Reg_Hive", _Reg_Hive)
            objINIFile.WriteString("CONFIG", "Reg_Key", _Reg_Key)
            objINIFile.WriteString("CONFIG", "Reg_Value", _Reg_Value)
            objINIFile.WriteString("CONFIG", "Reg_x86", _Reg_x86)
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

    Public Property Type() As String
        Get
            Return _Type
        End Get
        Set(value As String)
            _Type = value
        End Set
    End Property

    Public Property Reg_Hive() As String
        Get
            Return _Reg_Hive
        End Get
        Set(value As String)
            _Reg_Hive = value
        End Set
    End Property

    Public Property Reg_Key() As String
        Get
            Return _Reg_Key
        End Get
        Set(value As String)
            _Reg_Key = value
        End Set
    End Property

    Public Property Reg_Value() As String
        Get
            Return _Reg_Value
        End Get
        Set(value As String)
            _Reg_Value = value
        End Set
    End Property

    Public Property Reg_x86() As String
        Get
            Return _Reg_x86
        End Get
        Set(value As String)
            _Reg_x86 = value
        End Set
    End Property
End Class
