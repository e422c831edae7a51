' Stand-in for the RenleTro.Threading library: a worker thread that runs until it is told to stop.
Imports System.Threading

Namespace RenleTro.Threading

    Public MustInherit Class ThreadManager

        Private _thread As Thread

        ''' <summary>Set when the thread is asked to stop; ThreadMain waits on it.</summary>
        Public ReadOnly Property ShutdownEvent As New ManualResetEvent(False)

        Public Property Name As String

        Protected MustOverride Sub ThreadMain()

        Public Sub Start()
            ShutdownEvent.Reset()
            _thread = New Thread(AddressOf ThreadMain) With {.IsBackground = True, .Name = Name}
            _thread.Start()
        End Sub

        ''' <summary>Signals each manager to stop, then waits up to the timeout for all of them.</summary>
        Public Shared Function ShutdownThreads(timeout As Integer, ParamArray managers As ThreadManager()) As Boolean
            Dim started = managers.Where(Function(m) m IsNot Nothing AndAlso m._thread IsNot Nothing).ToList()
            For Each m In started
                m.ShutdownEvent.Set()
            Next
            Dim deadline = Date.Now.AddMilliseconds(timeout)
            Dim allStopped As Boolean = True
            For Each m In started
                Dim left = CInt(Math.Max(0, (deadline - Date.Now).TotalMilliseconds))
                allStopped = m._thread.Join(left) AndAlso allStopped
            Next
            Return allStopped
        End Function

    End Class

End Namespace
