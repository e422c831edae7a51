' Stand-in for the RenleTro.Zebra.BarcodeEngine scanner SDK and its device. It has one scanner, always
' connected while the engine is open. Each line appended to the text file that the environment
' variable BARCODE_SCAN_FILE names is one scan.
Imports System.IO
Imports System.Threading

Namespace RenleTro.Zebra.BarcodeEngine

    Public Enum BarcodeDataType
        CODE128 = 3
        CODE39 = 1
        UPC_A = 8
        EAN_8_2 = 10
        EAN_13 = 11
        ITF_14 = 6
        UCC128 = 15
        GS1_DATABAR_14 = 48
        GS1_DMATRIX = 49
    End Enum

    Public Enum ActionCommand
        BEEP_GOOD_SCAN
        BEEP_BAD_SCAN
        SME_ENABLE
        SME_DISABLE
    End Enum

    Public Class CMDGetPairingBarcode
        Public Enum Protocol
            SSI
        End Enum
        Public Enum DefaultOption
            NormalDefault
        End Enum
        Public Enum ImageSize
            Custom
        End Enum
    End Class

    Public Class scanner
        Public Property ScannerId As Integer
        Public Property ModelNumber As String
        Public Property SerialNumber As String
        Friend Property Enabled As Boolean = True
    End Class

    Public Class BarcodeScanData

        Private ReadOnly _data As String

        Public Sub New(data As String)
            _data = data
            BarcodeType = SymbologyOf(data.Trim())
        End Sub

        Public ReadOnly Property BarcodeType As BarcodeDataType

        ''' <summary>The symbology's code number.</summary>
        Public ReadOnly Property datatype As Integer
            Get
                Return BarcodeType
            End Get
        End Property

        Public Function BarcodeData() As String
            Return _data
        End Function

        ''' <summary>Works out the symbology a scanner would have read from the text it gives.</summary>
        Private Shared Function SymbologyOf(text As String) As BarcodeDataType
            If text.StartsWith("~S") Then Return BarcodeDataType.CODE39
            If text.Length > 0 AndAlso text.All(AddressOf Char.IsDigit) Then
                Select Case text.Length
                    Case 8 : Return BarcodeDataType.EAN_8_2
                    Case 12 : Return BarcodeDataType.UPC_A
                    Case 13 : Return BarcodeDataType.EAN_13
                    Case 14 : Return BarcodeDataType.ITF_14
                    Case Is > 14 : If text.StartsWith("01") Then Return BarcodeDataType.UCC128
                End Select
            End If
            Return BarcodeDataType.CODE128
        End Function

    End Class

    Public Class BarcodeEngine

        Public Delegate Sub BarcodeReadDelegate(sender As scanner, barcodeData As BarcodeScanData)
        Public Delegate Sub ScannerConnectionChangeDelegate(sender As scanner, isConnected As Boolean)
        Public Delegate Sub ScanToConnectImageRefreshDelegate(sender As Object, image As Image)

        Public Event BarcodeRead As BarcodeReadDelegate
        Public Event ScannerConnectionChange As ScannerConnectionChangeDelegate
        Public Event ScanToConnectImageRefresh As ScanToConnectImageRefreshDelegate

        Private ReadOnly _scanner As New scanner With {.ScannerId = 1, .ModelNumber = "FILE", .SerialNumber = Environment.MachineName}
        Private _connected As Boolean
        Private _imageRequested As Boolean
        Private _stop As ManualResetEvent
        Private _thread As Thread

        Public ReadOnly Property NumberOfConnectedScanners As Integer
            Get
                Return If(_connected, 1, 0)
            End Get
        End Property

        Public ReadOnly Property ConnectedScanners As List(Of scanner)
            Get
                Return If(_connected, New List(Of scanner) From {_scanner}, New List(Of scanner))
            End Get
        End Property

        ''' <summary>Connects the scanner and starts reading scans appended to the file from now on.</summary>
        Public Sub Open()
            If _connected Then Exit Sub
            _connected = True
            _stop = New ManualResetEvent(False)
            _thread = New Thread(AddressOf ReadScans) With {.IsBackground = True, .Name = "BarcodeEngine"}
            _thread.Start()
            RaiseEvent ScannerConnectionChange(_scanner, True)
        End Sub

        Public Sub Close()
            If Not _connected Then Exit Sub
            _connected = False
            _stop.Set()
            _thread.Join(2000)
            RaiseEvent ScannerConnectionChange(_scanner, False)
        End Sub

        ''' <summary>
        ''' Asks the device for a new pairing image; as from a device, the image arrives later, from
        ''' the engine's thread. The stand-in has no pairing code, so the image is blank.
        ''' </summary>
        Public Sub UpdateScanToConnectImage(protocol As CMDGetPairingBarcode.Protocol, defaultOption As CMDGetPairingBarcode.DefaultOption, size As CMDGetPairingBarcode.ImageSize)
            _imageRequested = True
        End Sub

        Public Sub ScanEnable(scannerId As Integer)
            If scannerId = _scanner.ScannerId Then _scanner.Enabled = True
        End Sub

        Public Sub ScanDisable(scannerId As Integer)
            If scannerId = _scanner.ScannerId Then _scanner.Enabled = False
        End Sub

        ''' <summary>Beeps and LEDs: the stand-in has neither, so the action is not carried out.</summary>
        Public Sub SetAction(scannerId As Integer, action As ActionCommand)
        End Sub

        Private Sub ReadScans()
            Dim fileName As String = Environment.GetEnvironmentVariable("BARCODE_SCAN_FILE")
            Dim position As Long = If(fileName IsNot Nothing AndAlso File.Exists(fileName), New FileInfo(fileName).Length, 0)
            Dim pending As String = String.Empty
            Do
                If _imageRequested Then
                    _imageRequested = False
                    RaiseEvent ScanToConnectImageRefresh(Me, New Bitmap(320, 320))
                End If
                If fileName IsNot Nothing AndAlso File.Exists(fileName) Then
                    Using stream As New FileStream(fileName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite Or FileShare.Delete)
                        If stream.Length < position Then position = 0
                        stream.Position = position
                        position = stream.Length
                        Using reader As New StreamReader(stream)
                            pending &= reader.ReadToEnd()
                        End Using
                    End Using
                    Dim lineEnd As Integer = pending.IndexOf(ControlChars.Lf)
                    While lineEnd >= 0
                        Dim line As String = pending.Substring(0, lineEnd).TrimEnd(ControlChars.Cr)
                        pending = pending.Substring(lineEnd + 1)
                        If _scanner.Enabled AndAlso line.Length > 0 Then RaiseEvent BarcodeRead(_scanner, New BarcodeScanData(line))
                        lineEnd = pending.IndexOf(ControlChars.Lf)
                    End While
                End If
            Loop Until _stop.WaitOne(100)
        End Sub

    End Class

End Namespace
