' Lets the operator confirm which warehouse slot a number of units of an item is being picked
' from, by scanning the slot's barcode on a Zebra scanner. Reads from the shared engine are moved
' onto the UI thread and then checked in ProcessBarcode. That check first looks up the slot
' through the core client and then asks for the item's available quantity in that slot. Only a
' slot holding enough units fills SlotLocation and turns on OK. On each rejection the scanner is
' switched off while the error box is shown and switched back on once it is dismissed.
Imports RenleTro.Logger
Imports RenleTro.Zebra.BarcodeEngine
Imports DevExpress.XtraEditors
Imports RenleTro.GalaxyTrack.FenvoVia.Core
Imports RenleTro.GalaxyTrack.FenvoVia.Core.IMS
Imports RenleTro.Windows.Forms


Public Class frmScanItem

  Private zebraDevice As BarcodeEngine
  ''' <summary>
  ''' Stays Nothing when the engine has no connected scanner; its ScannerId is what DisableScanner
  ''' and EnableScanner act on.
  ''' </summary>
  Private zebraScanner As scanner
  Private coreControl As CoreClientControl
  Private itemID As String
  Private ItemDescription As String
  Private qtyToScan As Integer
  Private QtyScanned As Integer
  ''' <summary>
  ''' Set only on the success path of ProcessBarcode, so a caller reading it after OK gets the slot
  ''' that passed the quantity check.
  ''' </summary>
  Public Property SlotLocation As String

  ''' <summary>
  ''' Asks for the slot that qtyScanned units of the item are picked from. OK stays off until a
  ''' scanned slot holds enough of the item.
  ''' </summary>
  Public Sub New(engine As BarcodeEngine, core As CoreClientControl, itemId As String, description As String, qtyScanned As Integer, qtyToScan As Integer)
    InitializeComponent()
    zebraDevice = engine
    zebraScanner = engine.ConnectedScanners.FirstOrDefault()
    coreControl = core
    Me.itemID = itemId
    ItemDescription = description
    Me.QtyScanned = qtyScanned
    Me.qtyToScan = qtyToScan
    lblItemID.Text = itemId
    ' ProcessBarcode reads the quantity back from this label with CInt rather than from the field,
    ' so the two must stay in step.
    lblQtyScanned.Text = CStr(qtyScanned)
    lblSlotLocation.Text = String.Empty
    OK_Button.Enabled = False
    RegisterEventHandlers()
  End Sub

  ''' <summary>
  ''' The engine is passed in by the caller, so removing the handlers here stops its later reads
  ''' from reaching this closed form.
  ''' </summary>
  Protected Overrides Sub OnFormClosing(ByVal e As FormClosingEventArgs)
    MyBase.OnFormClosing(e)
    UnregisterEventHandlers()
  End Sub

  ''' <summary>Wires the event handler for the Zebra Scanner</summary>
  Private Sub RegisterEventHandlers()
    Try
      AddHandler zebraDevice.ScannerConnectionChange, AddressOf zebraEngine_ScannerConnectionChange
      AddHandler zebraDevice.BarcodeRead, AddressOf zebraEngine_BarcodeRead
    Catch ex As Exception
      AppLogger.LogMsg(LogLevel.ERR, "[{0}] {1} threw an exception: {2}", Me.Name, "Registering Event handlers", ex.ToString)
    End Try
  End Sub

  ''' <summary>Unwires the event handler for the Zebra Scanner</summary>
  Private Sub UnregisterEventHandlers()
    Try
      RemoveHandler zebraDevice.ScannerConnectionChange, AddressOf zebraEngine_ScannerConnectionChange
      RemoveHandler zebraDevice.BarcodeRead, AddressOf zebraEngine_BarcodeRead
    Catch ex As Exception
      AppLogger.LogMsg(LogLevel.ERR, "[{0}] {1} threw an exception: {2}", Me.Name, "Unregistering Event handlers", ex.ToString)
    End Try
  End Sub

  Private Sub zebraEngine_ScannerConnectionChange(ByVal scnr As scanner, ByVal connected As Boolean)
  End Sub

  Private Sub zebraEngine_BarcodeRead(ByVal scnr As scanner, ByVal barcodeData As BarcodeScanData)

    ' Engine events can arrive on a non-UI thread; BeginInvoke re-posts the same call onto the
    ' form's thread without waiting, so all label and button changes in ProcessBarcode run there.
    If InvokeRequired Then
      BeginInvoke(New BarcodeEngine.BarcodeReadDelegate(AddressOf zebraEngine_BarcodeRead), scnr, barcodeData)
      Return
    End If

    ProcessBarcode(barcodeData)

  End Sub

  Private Sub ProcessBarcode(barcodeData As BarcodeScanData)
    Try
      Dim barCodeStr As String = barcodeData.BarcodeData().Trim
      ' Both patterns are unanchored. A scan is ignored without any message when it contains ten
      ' digits in a row anywhere, or has no word character. For example, "A12-03" goes on to
      ' lookup, while "SKU0123456789" is dropped.
      If Not System.Text.RegularExpressions.Regex.IsMatch(barCodeStr, "[\d]{10}") AndAlso System.Text.RegularExpressions.Regex.IsMatch(barCodeStr, "[\w][\w\-]*") Then

        Dim slotLocResponse As SlotLocationResponse = Nothing
        ' The lookup reports success as its return value and fills slotLocResponse by reference.
        If Not coreControl.LookupBINLocationBySlotID(barCodeStr, slotLocResponse) Then
          DisableScanner()
          ShowInfoMessageBox($"The scanned slot location, {barCodeStr}, does not exist. Please make sure you scan a valid slot location", "Invalid Slot Location")
          AppLogger.LogMsg(LogLevel.ERR, "lookup bin location response error message = {0}, scanned value = {1}", slotLocResponse.ErrMsg, barCodeStr)
        Else
          If slotLocResponse.SlotLoc Is Nothing Then
            AppLogger.LogMsg(LogLevel.ERR, "Scanned slotID, " & barCodeStr & ", was returned as nothing (null) from web service. Not setting location text label.")
            DisableScanner()
            ShowInfoMessageBox($"The scanned slot location, {barCodeStr}, could not be returned from web service. Please see log for error. Returning nothing / null.", "Web Service Error")
          Else
            AppLogger.LogMsg(LogLevel.DBG4, "Scanned slotID, " & barCodeStr & ", successfully converted slot ordinal to slotID.")
            ' The item sent for the quantity check carries only the resolved SlotID, not the raw
            ' scan, and the item ID taken from the label.
            Dim galaxyItem As New GalaxyShipmentItem()
            galaxyItem.PickedFromSlotLocation = slotLocResponse.SlotLoc.SlotID
            galaxyItem.ItemID = Me.lblItemID.Text
            Dim availableQty As IMSQtyResponse = Nothing
            If coreControl.CheckAvailableIMSQty(galaxyItem, availableQty) Then
              ' With 5 units scanned, a slot holding 3 is rejected here, and a slot holding 7
              ' falls through to the next check.
              If availableQty.AvailableQty < CInt(Me.lblQtyScanned.Text) Then
                DisableScanner()
                ShowInfoMessageBox("Not enough available qty for item, " & galaxyItem.ItemID & ", in slot loc, " & galaxyItem.PickedFromSlotLocation & ". There are only " & availableQty.AvailableQty.ToString & " available in slot. Please get a invalid qty slot location", availableQty.ErrMsg)
                AppLogger.LogMsg(LogLevel.ERR, "itemID = {0} Available qty = {1} which is less than canidate qty = {2}, slotLoc = {3}", galaxyItem.ItemID, availableQty.AvailableQty.ToString, Me.lblQtyScanned.Text, galaxyItem.PickedFromSlotLocation)
              Else
                ' Catches the case the previous test lets through when nothing was scanned. With 0
                ' scanned and 0 available, 0 < 0 is false, so the slot is rejected here instead.
                If availableQty.AvailableQty <= 0 Then
                  DisableScanner()
                  ShowInfoMessageBox("There is no available quantity for item, " & galaxyItem.ItemID, availableQty.ErrMsg)
                  AppLogger.LogMsg(LogLevel.ERR, "itemID = {0} Available qty = {1}. Canidate qty = {2}", galaxyItem.ItemID, availableQty.AvailableQty.ToString, Me.lblQtyScanned.Text)
                Else
                  AppLogger.LogMsg(LogLevel.DBG4, "The canidate qty = " & Me.lblQtyScanned.Text & " is less than or equal to the available qty = " & availableQty.AvailableQty.ToString)
                  ' The scanner stays enabled after success. A later valid slot overwrites this
                  ' one, while a later rejected scan leaves the accepted slot and OK unchanged.
                  Me.SlotLocation = slotLocResponse.SlotLoc.SlotID
                  Me.lblSlotLocation.Text = Me.SlotLocation
                  Me.lblSlotLocation.BackColor = Color.White
                  Me.OK_Button.Enabled = True
                End If
              End If
            Else
              DisableScanner()
              ShowInfoMessageBox("There is no available quantity for item, " & galaxyItem.ItemID, availableQty.ErrMsg)
              AppLogger.LogMsg(LogLevel.ERR, "Cannot find available qty for error, {0}, for itemID = {1}. Message to log ID = MSG01", availableQty.ErrMsg, galaxyItem.ItemID)
            End If
          End If
        End If

      End If

    Catch ex As Exception
      ' The error is logged and told, so the operator knows to scan the slot again.
      AppLogger.LogMsg(LogLevel.ERR, "[{0}] {1} threw an exception: {2}", Me.Name, "ProcessBarcode()", ex.ToString)
      ' Any exception during lookup, including from the web calls, ends in the same disable, show
      ' and re-enable sequence as the other rejections.
      DisableScanner()
      ShowInfoMessageBox("The scanned slot location could not be checked. Please scan it again." & vbNewLine & ex.Message, "Slot Check Error")
    End Try
  End Sub

  ''' <summary>
  ''' Called before every error box so no scan can arrive while it is shown; ShowInfoMessageBox does
  ''' the matching EnableScanner.
  ''' </summary>
  Private Sub DisableScanner()
    zebraDevice.ScanDisable(zebraScanner.ScannerId)
    zebraDevice.SetAction(zebraScanner.ScannerId, ActionCommand.SME_DISABLE)
  End Sub

  Private Sub EnableScanner()
    zebraDevice.ScanEnable(zebraScanner.ScannerId)
    zebraDevice.SetAction(zebraScanner.ScannerId, ActionCommand.SME_ENABLE)
  End Sub

  Private Sub ShowInfoMessageBox(Optional msg As String = "", Optional title As String = "Info")
    ' Every message uses the Error icon whatever the title. Scanning resumes only after Show
    ' returns.
    BigMessageBox.Show(msg, title, MessageBoxButtons.OK, MessageBoxIcon.Error)
    EnableScanner()
  End Sub

End Class
