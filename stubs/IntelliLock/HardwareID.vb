' Stand-in for IntelliLock.Licensing's hardware id: a machine code made from this machine's own data.
Imports System.Security.Cryptography
Imports System.Text

Namespace IntelliLock.Licensing

    Public Class HardwareID

        ''' <summary>
        ''' Each flag takes one part of this machine into the code, in the order of the parameters.
        ''' </summary>
        Public Shared Function GetHardwareID(cpu As Boolean, board As Boolean, disk As Boolean, network As Boolean, os As Boolean, machineName As Boolean) As String
            Dim parts As New List(Of String)
            If cpu Then parts.Add(Environment.ProcessorCount & Environment.GetEnvironmentVariable("PROCESSOR_IDENTIFIER"))
            If board Then parts.Add(ReadFirstLine("/sys/class/dmi/id/board_serial"))
            If disk Then parts.Add(ReadFirstLine("/etc/machine-id"))
            If network Then
                For Each nic In System.Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces()
                    parts.Add(nic.GetPhysicalAddress().ToString())
                Next
            End If
            If os Then parts.Add(Environment.OSVersion.VersionString)
            If machineName Then parts.Add(Environment.MachineName)
            Using sha As SHA1 = SHA1.Create()
                Dim hash = sha.ComputeHash(Encoding.UTF8.GetBytes(String.Join("|", parts)))
                Dim hex = BitConverter.ToString(hash, 0, 10).Replace("-", "")
                Return String.Join("-", Enumerable.Range(0, 5).Select(Function(i) hex.Substring(i * 4, 4)))
            End Using
        End Function

        Private Shared Function ReadFirstLine(path As String) As String
            Try
                Return IO.File.ReadAllLines(path).FirstOrDefault()
            Catch ex As Exception
                Return String.Empty
            End Try
        End Function

    End Class

End Namespace
