Imports Westwind.Utilities.Configuration

Public Class AppConfig
    Inherits AppConfiguration

    Friend Const CLIENT_NAME As String = "GalaxyTrack.FenvoVia.Pick"
    Const default_VerboseLoggingEnabled As Boolean = False
    Const default_AppSuspended As Boolean = False
    Const default_BarcodeComPort As String = "COM3"
    Const default_CoreEndPointName As String = "netTcp_Core"
    Const default_PinHashKey As String = "YOUR-PIN-HASH-KEY"

    Const default_WorkInstructionsPath As String = "K:\MELLELIO POs for CUSTOMS\ACTIVE"
    Const alternate_WorkInstructionsPath As String = "\\dc1.example\Company\MELLELIO POs for CUSTOMS\ACTIVE"


    Public Property VerboseLoggingEnabled As Boolean

    Public Property BarcodeComPort As String


    Public Property CoreEndPointName As String
    Public Property WorkInstructionsPath As String

    ''' <summary>
    ''' The key of the HMAC under which the core holds the users' PINs.
    ''' </summary>
    Public Property PinHashKey As String

    ''' <summary>
    ''' True stops picks and order selection at this station.
    ''' </summary>
    Public Property AppSuspended As Boolean

    ''' <summary>
    ''' Resets all six settings to their built-in defaults; a new setting needs its default added
    ''' here too.
    ''' </summary>
    Public Sub SetDefaults()
        BarcodeComPort = default_BarcodeComPort
        CoreEndPointName = default_CoreEndPointName
        WorkInstructionsPath = default_WorkInstructionsPath
        VerboseLoggingEnabled = default_VerboseLoggingEnabled
        AppSuspended = default_AppSuspended
        PinHashKey = default_PinHashKey
    End Sub

    Public Sub New()
        ' Defaults are applied first, so a new instance holds usable values before any stored
        ' configuration is read.
        SetDefaults()
    End Sub


    ''' <summary>
    ''' Override to get configuration to work on ClickOnce
    ''' </summary>
    Protected Overrides Function OnCreateDefaultProvider(ByVal sectionName As String, ByVal configData As Object) As IConfigurationProvider
        ' The settings file is written into this folder, so the folder must exist before the
        ' provider is returned.
        If IO.Directory.Exists(GetApplicationDataRoot()) = False Then
            IO.Directory.CreateDirectory(GetApplicationDataRoot())
        End If
        ' One file per user under local application data, holding the requested section.
        Dim clickOnceConfig As New ConfigurationFileConfigurationProvider(Of AppConfig) With {
            .ConfigurationSection = sectionName,
            .ConfigurationFile = IO.Path.Combine(GetApplicationDataRoot(), "GalaxyTrack.FenvoVia.Pick.xml"),
            .EncryptionKey = "ENCRYPTION_KEY_PLACEHOLDER",
            .PropertiesToEncrypt = ""
        }
        Return clickOnceConfig
    End Function


End Class
