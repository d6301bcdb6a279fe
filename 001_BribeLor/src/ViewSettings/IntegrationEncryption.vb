Imports System.Security.Cryptography
Imports System.Text

Namespace ViewSettings
''' <summary>
''' Encrypts the text that ViewSettings2 keeps in its data files, for the current Windows user of
''' this computer (the system's data protection), and gives it as Base64 so that it fits on one
''' line of the file. Only the same user can decrypt it; any other text makes Decrypt throw.
''' </summary>
Friend Module IntegrationEncryption

    Function Encrypt(ByVal text As String) As String
        Dim data As Byte() = ProtectedData.Protect(Encoding.UTF8.GetBytes(text), Nothing, DataProtectionScope.CurrentUser)
        Return Convert.ToBase64String(data)
    End Function

    Function Decrypt(ByVal text As String) As String
        Dim data As Byte() = ProtectedData.Unprotect(Convert.FromBase64String(text), Nothing, DataProtectionScope.CurrentUser)
        Return Encoding.UTF8.GetString(data)
    End Function

End Module
End Namespace
