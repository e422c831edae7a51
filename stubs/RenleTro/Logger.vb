' Stand-in for the RenleTro.Logger library: an application logger that writes to log files.
Imports System.IO

Namespace RenleTro.Logger

    ''' <summary>
    ''' Several names stand for the same level, as the program's files use them.
    ''' </summary>
    Public Enum LogLevel
        DBG4 = 0
        Debug = 1
        LogDebug = 1
        Information = 2
        INFO = 2
        InfoMsg = 2
        LogMajor = 3
        [Error] = 4
        ERR = 4
        ErrorMsg = 4
        FATAL = 5
    End Enum

    ''' <summary>
    ''' Appends each message at or above its level to a log file beside the program.
    ''' </summary>
    Public Class FileLogger

        Public ReadOnly Property Level As LogLevel
        Public ReadOnly Property FileName As String

        Public Sub New(level As LogLevel)
            Me.Level = level
            FileName = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, AppDomain.CurrentDomain.FriendlyName & ".log")
        End Sub

        Public Sub Write(level As LogLevel, message As String)
            SyncLock Me
                File.AppendAllText(FileName, String.Format("{0:yyyy-MM-dd HH:mm:ss.fff} [{1}] {2}{3}", Now, level, message, Environment.NewLine))
            End SyncLock
        End Sub

    End Class

    Public Module AppLogger

        Private ReadOnly _loggers As New List(Of FileLogger)

        Public Sub Add(logger As FileLogger)
            SyncLock _loggers
                _loggers.Add(logger)
            End SyncLock
        End Sub

        ''' <summary>Writes to each logger whose level the message reaches.</summary>
        Public Sub LogMsg(level As LogLevel, format As String, ParamArray args As Object())
            Write(level, False, format, args)
        End Sub

        ''' <summary>Writes to every logger, whatever its level.</summary>
        Public Sub LogMsgUncond(level As LogLevel, format As String, ParamArray args As Object())
            Write(level, True, format, args)
        End Sub

        Private Sub Write(level As LogLevel, always As Boolean, format As String, args As Object())
            Dim message As String = format
            If args IsNot Nothing AndAlso args.Length > 0 Then
                Try
                    message = String.Format(format, args)
                Catch ex As FormatException
                    message = format & " " & String.Join(" ", args)
                End Try
            End If
            SyncLock _loggers
                For Each target In _loggers
                    If always OrElse level >= target.Level Then target.Write(level, message)
                Next
            End SyncLock
        End Sub

    End Module

End Namespace
