' Connects the main form to a barcode scanner engine and a core service link, and hands scanned
' text to the form's scan processing. OnLoad builds the engine, subscribes to its connection, read
' and pairing-image events, and starts the core link. OnFormClosing unhooks and closes the engine
' before shutting down threads. Engine events can arrive on other threads, so each handler
' re-posts itself onto the UI thread before it touches controls or state. A scan is processed only
' while _keyboardAllowScan is set, and WndProc toggles that flag as the application gains or loses
' activation.
Imports RenleTro
Imports RenleTro.Collections
Imports RenleTro.Logger
Imports RenleTro.GalaxyTrack.FenvoVia.Core
Imports RenleTro.GalaxyTrack.FenvoVia.Core.Tables
Imports DevExpress.XtraBars.ToastNotifications
Imports DevExpress.XtraBars
Imports DevExpress.XtraRichEdit
Imports DevExpress.Export
Imports DevExpress.Printing
Imports DevExpress.XtraPrinting
Imports RenleTro.GS1
Imports RenleTro.Zebra.BarcodeEngine

Partial Public Class frmMain
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Random code made once per load and shown on bcContinue.
    ''' </summary>
    Private _continueCode As String

    Private _barEngine As BarcodeEngine
    ''' <summary>
    ''' Scanner the form treats as active: it is set at startup and on each connect, and cleared
    ''' only when this same scanner reports a disconnect.
    ''' </summary>
    Private _currentScanner As scanner
    Private uoCoreLink As CoreClientControl
    ''' <summary>
    ''' Starts open: Mono under Xvfb sends no WM_ACTIVATEAPP, so the gate would never open there.
    ''' </summary>
    Private _keyboardAllowScan As Boolean = True

    Private _qbsOUSimple As List(Of String)

    Private _items As List(Of GalaxyShipmentItem)
    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)

        ' The list is created before the first RefreshOrderList call, and BarcodeEngineInit may
        ' refresh the order list again.
        _items = New List(Of GalaxyShipmentItem)

        RefreshOrderList()
        BarcodeEngineInit()

        Dim r As New Random
        ' Random.Next excludes its upper bound, so the suffix runs from 10000 to 99998 and the
        ' code is always "NY" plus five digits, for example "NY48213".
        _continueCode = "NY" & r.Next(10000, 99999)
        bcContinue.Text = _continueCode

        ' The same hardware ID identifies this machine to the core link and is shown to the user
        ' as the activation key.
        Dim machineCode As String = IntelliLock.Licensing.HardwareID.GetHardwareID(True, False, True, True, False, False)
        uoCoreLink = New CoreClientControl(App.Configuration.CoreEndPointName, machineCode)
        lblActivationKey.Text = machineCode

        AppLogger.Add(New FileLogger(LogLevel.Error))
        ' Handlers are attached before Start is called, so events raised once the link starts
        ' reach this form.
        AddHandler uoCoreLink.AuthenticationChanged, AddressOf AuthenticationChanged
        AddHandler uoCoreLink.ConnectionStatusChanged, AddressOf ConnectionStatusChanged
        uoCoreLink.Start()


        _qbsOUSimple = New List(Of String)
        DevExpress.Skins.SkinManager.Default.RegisterAssembly(GetType(DevExpress.UserSkins.RentaNor).Assembly)
        AddHandler GridControl2.EmbeddedNavigator.ButtonClick, AddressOf btnNavigator_ButtonClick

    End Sub

    Protected Overrides Sub OnFormClosing(e As System.Windows.Forms.FormClosingEventArgs)
        MyBase.OnFormClosing(e)


        ' Engine handlers are removed and the engine is closed before worker threads are shut
        ' down.
        BarcodeEngineClose()


        RenleTro.Threading.ThreadManager.ShutdownThreads(5000, uoCoreLink)
    End Sub

    Protected Overrides Sub WndProc(ByRef msg As System.Windows.Forms.Message)
        ' Message 28 is WM_ACTIVATEAPP: a WParam of 0 means the application is losing activation,
        ' and 1 means it is gaining it. The flag changes only when an engine and a current scanner
        ' both exist; otherwise it keeps its last value.
        If msg.Msg = 28 Then
            If msg.WParam.ToInt64() = 0 Then 'cursor away
                If Not _barEngine Is Nothing AndAlso Not _currentScanner Is Nothing Then
                    _keyboardAllowScan = False
                End If
            ElseIf msg.WParam.ToInt64() = 1 Then 'cursor active
                If Not _barEngine Is Nothing AndAlso Not _currentScanner Is Nothing Then
                    _keyboardAllowScan = True
                End If
            End If

        End If

        ' The message is passed on in every case, so default activation handling still runs.
        MyBase.WndProc(msg)
    End Sub

    Private Sub BarcodeEngineInit()
        Try

            _barEngine = New BarcodeEngine
            _barEngine.Open()
            _barEngine.UpdateScanToConnectImage(CMDGetPairingBarcode.Protocol.SSI, CMDGetPairingBarcode.DefaultOption.NormalDefault, CMDGetPairingBarcode.ImageSize.Custom)

            Dim scanners As List(Of scanner)

            AddHandler _barEngine.ScannerConnectionChange, AddressOf _barEngine_ScannerConnected
            AddHandler _barEngine.BarcodeRead, AddressOf _barEngine_BarcodeRead
            AddHandler _barEngine.ScanToConnectImageRefresh, AddressOf _barEngine_ScanToConnectImageRefresh

            ' Only scanners that are already connected are handled here; later ones arrive through
            ' ScannerConnectionChange. UpdateBarcodeStatus runs once per scanner, and the last
            ' scanner in the list ends up as _currentScanner.
            If _barEngine.NumberOfConnectedScanners > 0 Then
                scanners = _barEngine.ConnectedScanners

                For Each s In scanners
                    _currentScanner = s
                    UpdateBarcodeStatus()
                Next

                RefreshOrderList()
            End If
        Catch ex As Exception
            ' The failure is logged rather than thrown, so the form still loads without a working
            ' engine.
            AppLogger.LogMsg(LogLevel.Error, "{0}: {1}: {2}", Me.Name, "Unable to start barcode engine", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Removes the three handlers added in BarcodeEngineInit, then closes the engine. If _barEngine
    ''' was never created, the exception is caught and logged.
    ''' </summary>
    Private Sub BarcodeEngineClose()
        Try
            RemoveHandler _barEngine.ScannerConnectionChange, AddressOf _barEngine_ScannerConnected
            RemoveHandler _barEngine.BarcodeRead, AddressOf _barEngine_BarcodeRead
            RemoveHandler _barEngine.ScanToConnectImageRefresh, AddressOf _barEngine_ScanToConnectImageRefresh
            _barEngine.Close()
        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.Error, "{0}: {1}: {2}", Me.Name, "Unable to shutdown barcode engine", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Re-attaches only the connection and read handlers, not the pairing-image handler. If it is
    ''' called while they are still attached, each event, and so each scan, is handled twice.
    ''' </summary>
    Private Sub BarcodeEngineReopen()
        Try
            AddHandler _barEngine.ScannerConnectionChange, AddressOf _barEngine_ScannerConnected
            AddHandler _barEngine.BarcodeRead, AddressOf _barEngine_BarcodeRead
        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.Error, "{0}: {1}: {2}", Me.Name, "Unable to restart barcode engine", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Detaches the connection and read handlers but leaves the engine open and the pairing-image
    ''' handler attached.
    ''' </summary>
    Private Sub BarcodeEngineOpen()
        Try
            RemoveHandler _barEngine.ScannerConnectionChange, AddressOf _barEngine_ScannerConnected
            RemoveHandler _barEngine.BarcodeRead, AddressOf _barEngine_BarcodeRead
        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.Error, "{0}: {1}: {2}", Me.Name, "Unable to stop barcode engine", ex.ToString)
        End Try
    End Sub



    Private Sub _barEngine_BarcodeRead(ByVal sender As RenleTro.Zebra.BarcodeEngine.scanner, ByVal barcodeData As RenleTro.Zebra.BarcodeEngine.BarcodeScanData)
        If Me.InvokeRequired Then
            ' BeginInvoke queues this same method on the UI thread and returns at once, so the
            ' engine's thread is not blocked; the queued call then takes the Else branch.
            Me.BeginInvoke(New RenleTro.Zebra.BarcodeEngine.BarcodeEngine.BarcodeReadDelegate(AddressOf _barEngine_BarcodeRead), sender, barcodeData)
        Else
            _BarcodeEngine_BarcodeReceived(barcodeData)
        End If
    End Sub

    Private Sub _barEngine_ScannerConnected(ByVal sender As RenleTro.Zebra.BarcodeEngine.scanner, ByVal isConnected As Boolean)
        If Me.InvokeRequired Then
            Me.BeginInvoke(New RenleTro.Zebra.BarcodeEngine.BarcodeEngine.ScannerConnectionChangeDelegate(AddressOf _barEngine_ScannerConnected), sender, isConnected)
        Else
            ' A disconnect clears _currentScanner only when the current scanner sent it.
            If isConnected = True Then
                _currentScanner = sender
                UpdateBarcodeStatus()
            ElseIf sender Is _currentScanner Then
                _currentScanner = Nothing
            End If

            ' The order list is refreshed on both connects and disconnects.
            RefreshOrderList()
            AppLogger.LogMsg(LogLevel.Information, "Scanner {0} ({1}-{2}) is {3}", sender.ScannerId, sender.ModelNumber, sender.SerialNumber, IIf(isConnected, "Connected", "Disconnected"))
        End If
    End Sub

    Private Sub _barEngine_ScanToConnectImageRefresh(ByVal sender As Object, image As Image)
        If Me.InvokeRequired Then
            Me.BeginInvoke(New RenleTro.Zebra.BarcodeEngine.BarcodeEngine.ScanToConnectImageRefreshDelegate(AddressOf _barEngine_ScanToConnectImageRefresh), sender, image)
        Else
            picPairingBarcode.Image = image
        End If
    End Sub
    Private Sub _BarcodeEngine_BarcodeReceived(ByVal ScanData As BarcodeScanData)
        ' Scans that arrive while the gate is closed are dropped, not queued. Trim removes
        ' surrounding whitespace before the text is processed.
        If _keyboardAllowScan = True Then
            Dim scanResult As String = ScanData.BarcodeData().Trim()
            ProcessScanDataString(scanResult)
        End If
    End Sub

End Class
