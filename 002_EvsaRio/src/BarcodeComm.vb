' Wraps a serial line connection to a barcode reader. Port settings are kept in fields, and every
' Connect overload that opens a port goes through OpenSerialPort. OpenSerialPort disconnects
' first, then builds a SerialConnection and attaches it through Connect(ByteStreamIO). Each
' received line is stored as the last scan with its time and then passed on through RxBarcode.
' Callers read the stored scan with GetLastBarcodeData or reset it with ClearLastBarcodeData.
Imports RenleTro.Communications

Public Class BarcodeComm

    Public Event StatusChanged(sender As BarcodeComm, IsConnected As Boolean)
    Public Event RxBarcode(sender As BarcodeComm, BarcodeData As String)


    ' protected variables
    Protected mPortName As String
    Protected mBaudRate As Integer
    Protected mParity As System.IO.Ports.Parity
    Protected mStopBits As System.IO.Ports.StopBits
    Protected mDataBits As Integer
    Protected mHandShake As System.IO.Ports.Handshake
    ''' <summary>
    ''' Every shown read and write of mLastBarcodeScan and mLastBarcodeTimestamp is under this lock,
    ''' so the two are seen as a consistent pair while lines arrive.
    ''' </summary>
    Protected mLockObj As New Object
    Protected mCom As SerialConnection
    ''' <summary>
    ''' Copied onto the connection's LineDelimiter in AttachConnection before the LineRx handler is
    ''' attached.
    ''' </summary>
    Protected mLineDelimiter As String = vbCrLf

    Protected mLastBarcodeScan As String
    Protected mLastBarcodeTimestamp As DateTime


    Public Property PortName As String
        Get
            PortName = mPortName
        End Get
        Set(value As String)
            mPortName = value
        End Set
    End Property

    Public Property BaudRate As Integer
        Get
            BaudRate = mBaudRate
        End Get
        Set(value As Integer)
            mBaudRate = value
        End Set
    End Property

    Public Property Parity As System.IO.Ports.Parity
        Get
            Parity = mParity
        End Get
        Set(value As System.IO.Ports.Parity)
            mParity = value
        End Set
    End Property

    Public Property DataBits As Integer
        Get
            DataBits = mDataBits
        End Get
        Set(value As Integer)
            mDataBits = value
        End Set
    End Property

    Public Property StopBits As System.IO.Ports.StopBits
        Get
            StopBits = mStopBits
        End Get
        Set(value As System.IO.Ports.StopBits)
            mStopBits = value
        End Set
    End Property

    ''' <summary>
    ''' False until a connection has been attached; after that it reports the attached connection's
    ''' own state.
    ''' </summary>
    Public ReadOnly Property IsConnected As Boolean
        Get
            If mCom Is Nothing Then
                Return False
            End If
            Return mCom.IsConnected
        End Get
    End Property

    ''' <summary>
    ''' Defaults are 9600 baud, 8 data bits, no parity, one stop bit and no handshaking; PortName
    ''' has no default and must be set or passed to Connect.
    ''' </summary>
    Public Sub New()
        mBaudRate = 9600    ' default
        mParity = System.IO.Ports.Parity.None
        mDataBits = 8
        mStopBits = System.IO.Ports.StopBits.One
        mHandShake = System.IO.Ports.Handshake.None
        mLineDelimiter = vbCrLf
    End Sub


    ''' <summary>
    ''' The stream must really be a SerialConnection, or the DirectCast in AttachConnection throws
    ''' InvalidCastException.
    ''' </summary>
    Public Sub Connect(ByteStreamObject As ByteStreamIO)
        AttachConnection(ByteStreamObject)
    End Sub


    ''' <summary>
    ''' Opens with whatever settings are currently stored, replacing any existing connection.
    ''' </summary>
    Public Sub Connect()
        OpenSerialPort(mPortName, mBaudRate, mParity, mDataBits, mStopBits)
    End Sub

    Public Sub Connect(PortName As String)
        mPortName = PortName
        Connect()
    End Sub

    Public Sub Connect(PortName As String, BaudRate As Integer)
        mPortName = PortName
        mBaudRate = BaudRate
        Connect()
    End Sub

    ''' <summary>
    ''' Stores every setting first, so that Connect(PortName) and then Connect() open the port with
    ''' these values.
    ''' </summary>
    Public Sub Connect(PortName As String, BaudRate As Integer, Parity As System.IO.Ports.Parity, DataBits As Integer, StopBits As System.IO.Ports.StopBits, HandShaking As System.IO.Ports.Handshake)
        mBaudRate = BaudRate
        mParity = Parity
        mDataBits = DataBits
        mStopBits = StopBits
        mHandShake = HandShaking
        Connect(PortName)
    End Sub

    ''' <summary>
    ''' Removing the LineRx handler first means no further scans are recorded once disconnecting
    ''' starts.
    ''' </summary>
    Public Sub Disconnect()
        'disconnects uses a lower level routine
        If Not mCom Is Nothing Then
            RemoveHandler mCom.LineRx, AddressOf mCom_LineRx
            mCom.Disconnect()
            mCom.Dispose()
        End If
    End Sub

    Public Sub GetLastBarcodeData(ByRef BarcodeData As String, ByRef BarcodeTimestamp As DateTime)
        SyncLock mLockObj
            BarcodeData = mLastBarcodeScan
            BarcodeTimestamp = mLastBarcodeTimestamp
        End SyncLock
    End Sub

    ''' <summary>
    ''' The timestamp is set to the current time rather than cleared, so after a clear it records
    ''' when the data was cleared.
    ''' </summary>
    Public Sub ClearLastBarcodeData()
        SyncLock mLockObj
            mLastBarcodeScan = Nothing
            mLastBarcodeTimestamp = Now
        End SyncLock
    End Sub

    Private Sub AttachConnection(ByteStreamObject As ByteStreamIO)
        ' Throws InvalidCastException if the stream is not a SerialConnection.
        mCom = DirectCast(ByteStreamObject, SerialConnection)
        mCom.LineDelimiter = mLineDelimiter   'use a common delimiter to define our lines
        ' The handler is attached before Connect is called, so it is already in place when the
        ' port opens.
        AddHandler mCom.LineRx, AddressOf mCom_LineRx
        ' A stream that is already connected is used as is; otherwise it is opened here.
        If Not ByteStreamObject.IsConnected Then
            ByteStreamObject.Connect()
        End If
    End Sub

    Private Sub OpenSerialPort(PortName As String, BaudRate As Integer, Optional Parity As System.IO.Ports.Parity = System.IO.Ports.Parity.None, Optional DataBits As Integer = 8, Optional StopBits As System.IO.Ports.StopBits = System.IO.Ports.StopBits.One)
        'always disconnect before proceeding with a connect
        Disconnect()
        ' connect to the device on the defined port
        Dim Com As New SerialConnection(PortName, BaudRate, Parity, DataBits, StopBits)

        ' Routes through the ByteStreamIO overload so the delimiter and handler setup live in one
        ' place.
        Connect(Com)

    End Sub

    ''' <summary>
    ''' Stores the line and its time under the lock but raises RxBarcode after releasing it, so
    ''' event handlers never run while holding mLockObj.
    ''' </summary>
    Protected Sub mCom_LineRx(ByVal sender As ByteStreamIO, ByVal Line As String)
        SyncLock mLockObj
            mLastBarcodeScan = Line
            mLastBarcodeTimestamp = DateTime.Now
        End SyncLock

        RaiseEvent RxBarcode(Me, Line)
    End Sub

End Class
