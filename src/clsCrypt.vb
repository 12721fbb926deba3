Imports System.Security.Cryptography

''' <summary>
''' Encrypts and decrypts text with TripleDES, keyed by the MD5 hash of the given key; the
''' encrypted text is Base64.
''' </summary>
Public Class clsCrypt

    Private Shared Function GetProvider(ByVal strKey As String) As TripleDESCryptoServiceProvider
        Dim objMD5 As New MD5CryptoServiceProvider
        Dim objTripleDES As New TripleDESCryptoServiceProvider
        objTripleDES.Key = objMD5.ComputeHash(System.Text.Encoding.UTF8.GetBytes(strKey))
        objTripleDES.Mode = CipherMode.ECB
        Return objTripleDES
    End Function

    Public Shared Function Encrypt_MD5(ByVal strText As String, ByVal strKey As String) As String
        Dim arrBytes As Byte() = System.Text.Encoding.UTF8.GetBytes(strText & "")
        Return Convert.ToBase64String(GetProvider(strKey).CreateEncryptor.TransformFinalBlock(arrBytes, 0, arrBytes.Length))
    End Function

    ''' <summary>
    ''' An empty or invalid text gives "".
    ''' </summary>
    Public Shared Function Decrypt_MD5(ByVal strText As String, ByVal strKey As String) As String
        Try
            Dim arrBytes As Byte() = Convert.FromBase64String(strText & "")
            Return System.Text.Encoding.UTF8.GetString(GetProvider(strKey).CreateDecryptor.TransformFinalBlock(arrBytes, 0, arrBytes.Length))
        Catch ex As Exception
            Return ""
        End Try
    End Function

End Class
