' Stand-in for the licensing library, LogicNP.CryptoLicensing. It really stores and loads a licence
' code in a file or in the registry, but it holds no means to verify one: it makes no key, takes
' none, and Status is never Valid, so every licence is refused.
Imports System.IO
Imports Microsoft.Win32

Namespace LogicNP.CryptoLicensing

    Public Enum LicenseStorageMode
        ToFile
        ToRegistry
    End Enum

    Public Enum LicenseStatus
        Valid
        NotValidated
        InvalidSignature
    End Enum

    Public Class CryptoLicense
        Private Const RegistryKeyName As String = "HKEY_CURRENT_USER\Software\CryptoLicenses"

        Public Property ValidationKey As String
        Public Property LicenseCode As String
        Public Property StorageMode As LicenseStorageMode
        Public Property FileStoragePath As String
        Public Property LicenseServiceURL As String

        ''' <summary>
        ''' Reads the stored code; False when none is stored.
        ''' </summary>
        Public Function Load() As Boolean
            Dim code As String = Nothing
            If StorageMode = LicenseStorageMode.ToFile Then
                If File.Exists(FileStoragePath) Then code = File.ReadAllText(FileStoragePath).Trim()
            Else
                code = TryCast(Registry.GetValue(RegistryKeyName, ValidationKey, Nothing), String)
            End If
            If String.IsNullOrEmpty(code) Then Return False
            LicenseCode = code
            Return True
        End Function

        Public Sub Save()
            If StorageMode = LicenseStorageMode.ToFile Then
                File.WriteAllText(FileStoragePath, LicenseCode)
            Else
                Registry.SetValue(RegistryKeyName, ValidationKey, LicenseCode)
            End If
        End Sub

        ''' <summary>
        ''' No code can be verified here, so a loaded code has an invalid signature.
        ''' </summary>
        Public ReadOnly Property Status As LicenseStatus
            Get
                Return If(String.IsNullOrEmpty(LicenseCode), LicenseStatus.NotValidated, LicenseStatus.InvalidSignature)
            End Get
        End Property

        Public ReadOnly Property IsEvaluationLicense As Boolean
            Get
                Return False
            End Get
        End Property
    End Class
End Namespace
