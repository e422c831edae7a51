Imports RenleTro.Logger

''' <summary>
''' This class defines a control object for a Barcode Reader. It handles all barcode reader communications and
''' acts the interface from the main process to the barcode reader communications.
''' </summary>
''' <remarks></remarks>
Public Class BarcodeControl
    Inherits RenleTro.Threading.ThreadManager

    ''' <summary>
    ''' StatusChanged comes from the worker thread and RxBarcode from the serial line callback.
    ''' Neither runs on the UI thread, so UI handlers must marshal.
    ''' </summary>
    Public Event StatusChanged(sender As Object, IsEnabled As Boolean, IsOpen As Boolean)
    Public Event RxBarcode(sender As Object, BarcodeData As String)

    Protected mPortName As String
    Protected mLineDelimiter As String = ControlChars.CrLf

    Protected mIsEnabled As Boolean = False         'input from the host to enable or disable communications to the device
    Protected mBarcodeCom As BarcodeComm    'object used by the thread to handle all actual communications

    Protected mBarcodeRead As New System.Threading.ManualResetEvent(False)
    ''' <summary>
    ''' Manual-reset requests are Reset by the loop when handled. Several Sets before the loop wakes
    ''' count as one request.
    ''' </summary>
    Protected mEnablePort As New System.Threading.ManualResetEvent(False)
    Protected mDisablePort As New System.Threading.ManualResetEvent(False)


    Public Sub New(ComPort As String)
        PortName = ComPort
    End Sub

    Public Property PortName As String
        Get
            PortName = mPortName
        End Get
        Set(value As String)
            mPortName = value
        End Set
    End Property

    Public ReadOnly Property IsConnected As Boolean
        Get
            If mBarcodeCom Is Nothing Then
                Return False
            End If
            Return mBarcodeCom.IsConnected
        End Get
    End Property

    ''' <summary>
    ''' Precondition: the port must have been enabled once. mBarcodeCom is created only in
    ''' TryOpenPort, so this throws before then.
    ''' </summary>
    Public Sub GetLastBarcodeData(ByRef BarcodeData As String, ByRef BarcodeTimestamp As DateTime)
        mBarcodeCom.GetLastBarcodeData(BarcodeData, BarcodeTimestamp)
    End Sub

    Public Sub ClearLastBarcodeData()
        mBarcodeCom.ClearLastBarcodeData()
    End Sub

    Public ReadOnly Property IsEnabled As Boolean
        Get
            Return mIsEnabled
        End Get
    End Property

    ''' <summary>
    ''' This only signals the worker thread. mIsEnabled and the connection change later, on the
    ''' loop's next pass.
    ''' </summary>
    Public Sub EnablePort()
        mEnablePort.Set()
    End Sub

    Public Sub DisablePort()
        mDisablePort.Set()
    End Sub

    Private Sub mBarcodeCom_RxBarcode(sender As Object, BarcodeData As String)
        RaiseEvent RxBarcode(Me, BarcodeData)
        mBarcodeRead.Set()
    End Sub

    Public Overrides ReadOnly Property Name As String
        Get
            Name = "BarcodeControl Thread"
        End Get
    End Property

    Protected Overrides Sub ThreadMain()

        ' This consists of processing data sent from the hardware to us.
        ' In most cases, this must be done in 'realtime' mode. When data is sent by the hardware, you must be ready to 'receive' it.
        ' To do this, we add our event handlers (RxBarcode) to listen for these events.
        '
        ' We put this message processing in its own thread so that it is separate from the main UI thread. 
        ' To receive messages, we use a construct called a Event Driven State Machine.
        '
        ' Simply put, a state machine is a construct that allows you to define a series of actions to be taken when a specific 
        ' event happens. We create a loop that performs this task. It is commonly called the Message loop

        Try
            ' The WaitAny index is ignored. The wait only wakes the loop, which then polls each
            ' event itself with WaitOne(0).
            Dim WaitList() As System.Threading.WaitHandle = {ShutdownEvent, mBarcodeRead, mEnablePort, mDisablePort}
            Dim bTerminateThread As Boolean = False
            ' Starts at now, so the first connect attempt is not delayed.
            Dim DelayConnectAfter As DateTime = DateTime.Now

            Do While Not bTerminateThread
                Try
                    ' handle all incoming requests and timeout events
                    If ShutdownEvent.WaitOne(0, False) Then
                        'request to shutdown so exit thread
                        bTerminateThread = True
                    ElseIf mIsEnabled Then
                        'wish to disable port?
                        If mDisablePort.WaitOne(0, False) Then
                            mDisablePort.Reset()
                            If mBarcodeCom.IsConnected Then
                                mBarcodeCom.Disconnect()
                            End If
                            mIsEnabled = False
                            OnStatusChanged(mIsEnabled, mBarcodeCom.IsConnected)

                        ElseIf Not IsConnected Then
                            If DateTime.Now >= DelayConnectAfter Then
                                'try again
                                If TryOpenPort() Then    'port was open and at connect status when enabled
                                    OnStatusChanged(mIsEnabled, mBarcodeCom.IsConnected)
                                Else
                                    ' While enabled, failed reconnects retry every 15 seconds. The
                                    ' first attempt right after enabling backs off 30 seconds
                                    ' instead.
                                    DelayConnectAfter = DateTime.Now.AddSeconds(15)
                                End If
                            End If
                        End If
                        If mEnablePort.WaitOne(0, False) Then
                            'already enabled
                            mEnablePort.Reset()
                        End If
                    Else
                        'not enabled
                        If mEnablePort.WaitOne(0, False) Then
                            'wish to enable port
                            mEnablePort.Reset()
                            mIsEnabled = True
                            OnStatusChanged(mIsEnabled, IsConnected)
                            ' On success StatusChanged fires twice: once for the enable, once with
                            ' the open connection.
                            If TryOpenPort() Then    'port was open and at connect status when enabled
                                OnStatusChanged(mIsEnabled, mBarcodeCom.IsConnected)
                            Else
                                DelayConnectAfter = DateTime.Now.AddSeconds(30)
                            End If

                        End If
                        If mDisablePort.WaitOne(0, False) Then
                            'ignore because not enabled
                            mDisablePort.Reset()
                        End If
                    End If
                    ' While enabled but disconnected, the wait shrinks to the time left before the
                    ' next retry. For example, a retry due in 12,500 ms gives NextWait = 12500.
                    ' Otherwise the loop wakes at least once a minute.
                    Dim NextWait As Integer = 60000 '60 sec
                    If mIsEnabled And Not IsConnected Then
                        Dim DeltaWait As Double = DelayConnectAfter.Subtract(DateTime.Now).TotalMilliseconds
                        If DeltaWait >= 0 AndAlso DeltaWait < NextWait Then
                            NextWait = CInt(DeltaWait)
                        End If
                    End If
                    System.Threading.WaitHandle.WaitAny(WaitList, NextWait, False)
                Catch ex As Exception
                    ' Errors in one pass are logged and the loop continues, so a failing port does
                    ' not end the thread.
                    LogMsg(LogLevel.Error, My.Resources.UnhandledException, ex)
                End Try
            Loop

            ' we are shutting down the thread and ending communications with the device
            'force close and connect 
            If Not mBarcodeCom Is Nothing Then
                ' Reached only after shutdown has been signalled and the loop has ended.
                mBarcodeCom.Disconnect()
            End If
        Catch ex As Exception
            LogMsg(LogLevel.Error, My.Resources.UnhandledException, ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Reuses the existing BarcodeComm, so the RxBarcode handler is added only once. Connect
    ''' disconnects again internally before reopening.
    ''' </summary>
    Protected Function TryOpenPort() As Boolean

        If mBarcodeCom Is Nothing Then
            mBarcodeCom = New BarcodeComm()
            AddHandler mBarcodeCom.RxBarcode, AddressOf mBarcodeCom_RxBarcode
        Else
            mBarcodeCom.Disconnect()
        End If
        mBarcodeCom.Connect(mPortName)
        Return mBarcodeCom.IsConnected
    End Function

    Protected Sub OnStatusChanged(IsEnabled As Boolean, IsOpen As Boolean)
        RaiseEvent StatusChanged(Me, IsEnabled, IsOpen)
    End Sub

End Class
