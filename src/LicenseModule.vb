' Builds a CryptoLicensing license object. If a file named activity.license sits beside the
' running assembly, the license is stored in that file; otherwise it is stored in the registry. It
' then loads the license, and if loading fails it saves a built-in license code.
Imports LogicNP
Imports System.IO
Imports System.Windows.Forms

Module LicenseModule
    Function CreateLicense() As CryptoLicensing.CryptoLicense
        Dim lic As New CryptoLicensing.CryptoLicense

        Dim localActivityFile As New Uri(System.Reflection.Assembly.GetExecutingAssembly().CodeBase)

        ' The assembly's CodeBase URI is turned into a directory path, so the file is looked up
        ' next to the executing assembly rather than in the working directory.
        Dim fileName As String = Path.GetDirectoryName(localActivityFile.AbsolutePath) + "\activity.license"
        lic.ValidationKey = "YOUR_VALIDATION_KEY"
        If (File.Exists(fileName)) Then
            lic.StorageMode = CryptoLicensing.LicenseStorageMode.ToFile
            lic.FileStoragePath = fileName
        Else
            lic.StorageMode = CryptoLicensing.LicenseStorageMode.ToRegistry
        End If

        lic.Load()

        ' When the license can't be loaded, storage switches to the registry even if the file was
        ' chosen, so the built-in code is saved there.
        If (lic.Load() = False) Then
            lic.StorageMode = CryptoLicensing.LicenseStorageMode.ToRegistry

            lic.LicenseCode = "YOUR_LICENSE_CODE" 'The license code

            lic.Save()
        End If

        lic.LicenseServiceURL = ""

        Return lic
    End Function

End Module
