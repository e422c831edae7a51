' Builds the shared application data path CommonApplicationData\Company\Product once and caches it
' in a Static local for later calls. It does not create the folder.
Imports System.IO

Module GlobalFunctions

    Friend Function GetApplicationDataRoot() As String
        Static PathRoot As String = Nothing

        If PathRoot Is Nothing Then
            PathRoot = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
            PathRoot = Path.Combine(PathRoot, My.Application.Info.CompanyName.Trim(Path.GetInvalidPathChars))
            PathRoot = Path.Combine(PathRoot, My.Application.Info.ProductName.Trim(Path.GetInvalidPathChars))
        End If
        Return PathRoot
    End Function

End Module
