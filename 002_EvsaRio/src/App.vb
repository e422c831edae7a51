' Holds the application-wide configuration, which the shared constructor loads once before App is
' first used. If the config file cannot be read, that file is moved aside and a fresh default
' configuration is loaded instead.
Imports System.IO

Imports RenleTro.Logger
Imports Westwind.Utilities.Configuration

Public Class App

    Public Shared Property Configuration As AppConfig

    Shared Sub New()
        Configuration = New AppConfig
        Try
            Configuration.Initialize()
        Catch ex As Exception
            'something went wrong reading from the config file. back up the current config and start from scratch
            Dim filename As String = DirectCast(Configuration.Provider, ConfigurationFileConfigurationProvider(Of AppConfig)).ConfigurationFile
            Dim backupFile As String = Path.Combine(Path.GetDirectoryName(filename), String.Format("{0}.{1}", My.Resources.ConfigFileBackupFileName, Now.ToString(My.Resources.ConfigFileBackupDateFormat)))

            ' Moving the unreadable file away lets the second Initialize start from defaults
            ' instead of failing again.
            File.Move(filename, backupFile)
            Configuration = New AppConfig
            Configuration.Initialize()
            LogMsgUncond(LogLevel.Error, My.Resources.UnableReadUserSettings, ex)
        End Try
    End Sub
End Class
