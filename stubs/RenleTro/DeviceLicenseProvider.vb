' Stand-in for the RenleTro.Licensing device licence provider. No licence server can be had here, so
' this stand-in grants no licence: every check is refused.
Imports System.ComponentModel

Namespace RenleTro.Licensing

    Public Class DeviceLicenseProvider
        Inherits LicenseProvider

        Public Overrides Function GetLicense(context As LicenseContext, type As Type, instance As Object, allowExceptions As Boolean) As License
            If allowExceptions Then Throw New LicenseException(type, instance, "No device licence is granted for " & type.FullName & ".")
            Return Nothing
        End Function

    End Class

End Namespace
