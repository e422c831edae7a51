Imports System.Runtime.InteropServices
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.BaseEdit
Imports Westwind.Utilities
Imports RenleTro.GalaxyTrack.FenvoVia.Core
Imports DevExpress.XtraGrid
Imports RenleTro.Logger

Imports RenleTro.Zebra.BarcodeEngine

Partial Public Class frmMain
    Inherits DevExpress.XtraEditors.XtraForm

#Region "Declarations"

    ''' <summary>
    '''     Used to provide barcode related keyboard and trigger actions
    ''' </summary>
    '''
    Private E As BarcodeEngine
    Private S As scanner

    Private CoreControl As CoreClientControl

    ''' <summary>
    '''     Displayed app version from the server
    ''' </summary>
    '''
    Private _AppVersionFromServer As String

    ''' <summary>
    '''     Current operational state of the UI
    ''' </summary>
    '''
    Private m_CurrentState As RunState

    ''' <summary>
    '''     Holds last state before the currently active state
    ''' </summary>
    '''
    Private m_LastState As RunState

    ''' <summary>
    '''     After authentication, return to the user login state instead of barcode pairing
    ''' </summary>
    Private _RememberUserId As Boolean

    ''' <summary>
    '''     Currently logged on user
    ''' </summary>
    '''
    Private ThisUser As UserRecord

    ''' <summary>
    '''     Current order for processing
    ''' </summary>
    '''
    Private CurrentOrder As GalaxyOrder

    ''' <summary>
    '''     Ship Priority for selecting sales orders to process
    ''' </summary>
    '''
    Private sspActive As SageShipPriority

    ''' <summary>
    '''     Sales order status for selecting sales orders to process
    ''' </summary>
    '''
    Private sosActive As SalesOrderStatus

    ''' <summary>
    '''     Controls whether the cancel button is available - set to true when starting to modify the order
    ''' </summary>
    Private Pick_CancelButton_Disabled As Boolean

    ''' <summary>
    '''     Cart barcodes that have been accepted during verifycarts phase
    ''' </summary>
    Private AcceptedCartBarcodes As New List(Of String)

#End Region

#Region "BarcodeEngine Related"

    ''' <summary>
    '''     Parses valid barcode engine data entered in the scanner field and returns it as
    '''     a string if it is resolvable.  Valid GTINs are normalized. Returns either the entire
    '''     barcode or null string in the event of a conversion failure
    ''' </summary>
    ''' <param name="ScanData"></param>
    ''' <returns></returns>
    Friend Shared Function FixThisBC(ByVal ScanData As BarcodeScanData) As String

        Try
            ' The scan is trimmed first, so the Code 39 signature anchors and the GTIN checks
            ' apply to the trimmed text.
            Dim _BCData As String = ScanData.BarcodeData().Trim()
            Dim Validate_gtin As Boolean = False

            AppLogger.LogMsgUncond(LogLevel.INFO, "FixThisBarcode: datatype={0}, BarcodeType={1}, ConvUPCData={2}", ScanData.datatype.ToString, System.Enum.GetName(ScanData.BarcodeType.GetType, ScanData.BarcodeType), ScanData.BarcodeData.Trim)

            Select Case ScanData.BarcodeType
                Case BarcodeDataType.EAN_13, BarcodeDataType.EAN_8_2, BarcodeDataType.UPC_A

                    'It is assumed that the number is a valid GTIN base that has a proper check digit. 
                    Validate_gtin = RenleTro.GS1.GTIN.IsValidGtin(_BCData)
                Case BarcodeDataType.CODE39

                    'Find Code 39 data strings in the format ~S{stuff}~S
                    'The idea here is that we should reject Code 39 that did not have this leading
                    'signature, since these are not VELDENIA barcodes, while
                    'generic user barcodes will not be encoded this way.
                    If System.Text.RegularExpressions.Regex.IsMatch(_BCData, "(^~S)(.*)(~S$)") Then
                        ' Takes the 14 characters after the leading "~S" signature. For example,
                        ' "~S" + 14 digits + "~S" (18 characters) yields the 14 digits. Anything
                        ' after the 14th character is dropped. A signed string with fewer than 14
                        ' characters between the markers makes Substring throw, and the catch
                        ' turns that into an empty string.
                        _BCData = _BCData.Substring(2, 14)
                        Validate_gtin = RenleTro.GS1.GTIN.IsValidGtin(_BCData)
                    End If
                ' These GS1 symbologies are returned as scanned, without GTIN normalization.
                Case BarcodeDataType.UCC128, BarcodeDataType.GS1_DATABAR_14, BarcodeDataType.GS1_DMATRIX
                    'GS1-128, GS1 DataBar and GS1 Datamatrix are always GS1 formats, do not attempt to convert
                    Validate_gtin = False

                ' ITF-14 is also returned as scanned, without GTIN normalization.
                Case BarcodeDataType.ITF_14
                    Validate_gtin = False

                Case Else
                    'Everything else is still provisioned within this else
                    AppLogger.LogMsgUncond(LogLevel.INFO, "FixThisBarcode expected 1D or 2D barcode processing, datatype={0}, BarcodeType={1}, ConvUPCData={2}", ScanData.datatype.ToString, System.Enum.GetName(ScanData.BarcodeType.GetType, ScanData.BarcodeType), ScanData.BarcodeData.Trim)

                    ' Any other symbology is normalized too, but only if its data happens to be a
                    ' valid GTIN.
                    Validate_gtin = RenleTro.GS1.GTIN.IsValidGtin(_BCData)
            End Select

            ' Only data that passed IsValidGtin is rebuilt through the GTIN type. Everything else
            ' leaves as the trimmed scan text.
            If Validate_gtin = True Then
                'Do not vary from this exact formatting pattern
                _BCData = New RenleTro.GS1.GTIN(_BCData, 9).Data()
            End If

            Return _BCData

        Catch ex As Exception
            ' Any exception here makes the function return String.Empty, so callers must treat an
            ' empty result as a failed conversion.
            AppLogger.LogMsg(LogLevel.ERROR, "{0} {1} Unexpected exception {2}", My.Settings.LogPrefix, "FixThisBarcode", ex.ToString())
        End Try

        'Any error conditions will return an empty string
        Return String.Empty

    End Function

#End Region

#Region "State Machine Function Wrappers"


    ''' <summary>
    '''     Assigns a scanned cart to the shipment of the current order and records the user activity
    ''' </summary>
    '''
    Private Function ProcessOrder(ByVal CartResponse As CartResponse) As Boolean

        Try

            Dim Resp As CoreResponse = Nothing

            If uoCoreLink.AssignCarttoShipment(CartResponse.Cart.CartId, CurrentOrder.Shipment.ShipKey, Resp) Then
                ' The cart joins CartList only after the service accepts the assignment, so
                ' VerifyCarts lists only assigned carts.
                CurrentOrder.CartList.Add(CartResponse.Cart)
                AppLogger.LogMsg(LogLevel.INFO, "Cart {0} assigned to {1} for Sales Order {2} Customer {3}", CartResponse.Cart.CartId, CurrentOrder.Shipment.ShipKey, CurrentOrder.SalesOrder.TranNo, CurrentOrder.SalesOrder.CustName)

            Else
                AppLogger.LogMsg(LogLevel.ERROR, "Cart Assignment to shipment failed during {0}, error was {1}", m_CurrentState.ToString, Resp.ErrMsg)
            End If

            ' The activity is logged whether or not the assignment succeeded.
            LogActivityDetail(New UserActivity(UserActivity.ActivityType.AssignCartToShipmentDetail_Start, ThisUser.UserID, CurrentOrder.SalesOrder.Formatted_SalesOrderNo, CurrentOrder.SalesOrder.CustID, CartResponse.Cart.CartId))

            ' The result comes from Resp.IsError, not from the Boolean that AssignCarttoShipment
            ' returned.
            Return Not Resp.IsError

        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.ERROR, "{0} In {1} unexpected exception {2}; running state was {3}", My.Settings.LogPrefix, "ProcessOrder", ex.ToString(), m_CurrentState.ToString)
        End Try

        Return False

    End Function


    ''' <summary>
    '''     Turns the scanner on or off.  The actual 'trigger' reaction is part of the on state
    '''     action, providing a plethora of configuration options
    ''' </summary>
    '''
    Private Sub DisableScanner()

        ' The trigger reaction is set together with the scan state: a disabled scanner gives the
        ' bad-scan beep.
        _barEngine.ScanDisable(_currentScanner.ScannerId)
        _barEngine.SetAction(_currentScanner.ScannerId, ActionCommand.BEEP_BAD_SCAN)

    End Sub

    Private Sub EnableScanner()

        ' An enabled scanner is paired with the good-scan beep action.
        _barEngine.ScanEnable(_currentScanner.ScannerId)
        _barEngine.SetAction(_currentScanner.ScannerId, ActionCommand.BEEP_GOOD_SCAN)

    End Sub

    ''' <summary>
    ''' Autoyes is only ever set to True, so on No the caller's value is kept. The scanner is
    ''' re-enabled after the dialog whatever the answer.
    ''' </summary>
    Private Sub ShowCAutoYesMessageBox(ByVal Message As String, ByVal Title As String, Optional ByRef Autoyes As Boolean = False)

        Dim _Rslt As DialogResult

        _Rslt = RenleTro.Windows.Forms.BigMessageBox.Show(Message, Title, MessageBoxButtons.YesNo, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(0, MessageBoxOptions))

        If _Rslt = DialogResult.Yes Then
            Autoyes = True
        End If

        EnableScanner()

    End Sub

#End Region

#Region "Pick List UPC Related"

    ''' <summary>
    '''     Returns the current item whose rowbarcode or key entry matches the barcode entered during processpick.  It will
    '''     return the first match.
    ''' </summary>
    '''
    '''
    Private Function GetCurrentItem_ByUPC(ByVal BarcodeEntry As String) As GalaxyItem

        Try

            ' Only the first matching row from the top of the view is returned. No match, or an
            ' exception, returns Nothing.
            Dim rowHandle As Integer = gvwPickingOrder.LocateByValue(0, gcPicking_UPC, BarcodeEntry)

            If rowHandle = DevExpress.Data.DataControllerBase.InvalidRow Then
                Return Nothing
            Else
                Return gvwPickingOrder.GetRow(rowHandle)

            End If

        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.ERROR, "{0} In {1} unexpected exception {2}; running state was {3}", My.Settings.LogPrefix, "_ProcessPick", ex.ToString(), m_CurrentState.ToString)
        End Try

    End Function

    ''' <summary>
    '''     Returns every item whose rowbarcode or key entry matches the barcode entered during processpick.
    ''' </summary>
    '''
    ''' 
    Private Function GetCurrentItemList_ByUPC(ByVal BarcodeEntry As String) As List(Of GalaxyShipmentItem)
        Try
            Dim ListofRowsFound As New List(Of GalaxyShipmentItem)()
            Dim IndexOfListFound As New List(Of Integer)()

            'Get every occurance of the matching UPC or barcode
            Dim rowHandle As Integer = gvwPickingOrder.LocateByValue(0, gcPicking_UPC, BarcodeEntry)

            ' No match returns Nothing rather than an empty list, so callers must check for
            ' Nothing.
            If rowHandle = DevExpress.Data.DataControllerBase.InvalidRow Then
                Return Nothing
            End If

            'Cycle through the index list until we've found the last occurance of the matching UPC
            Do
                IndexOfListFound.Add(rowHandle)
                ' Searching from rowHandle + 1 keeps the same row from being found again, and the
                ' loop ends when no later row matches.
                rowHandle = gvwPickingOrder.LocateByValue(rowHandle + 1, gcPicking_UPC, BarcodeEntry)
            Loop While (rowHandle <> DevExpress.Data.DataControllerBase.InvalidRow)

            'Now cycle through the shipment list and get the items that match our list
            For Each item As Integer In IndexOfListFound
                ListofRowsFound.Add(gvwPickingOrder.GetRow(item))
            Next

            Return ListofRowsFound

        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.ERROR, "{0} In {1} unexpected exception {2}; running state was {3}", My.Settings.LogPrefix, "_ProcessPick", ex.ToString(), m_CurrentState.ToString)
        End Try

    End Function

    ''' <summary>
    '''     Returns the current list of items whose item id matches the current item id entered during processpick.
    '''     For the backorder function
    ''' </summary>
    '''
    ''' 
    Private Function GetCurrentItemList_ByItemId(ByVal BarcodeEntry As String) As List(Of GalaxyShipmentItem)
        Try
            Dim ListofRowsFound As New List(Of GalaxyShipmentItem)()
            Dim IndexOfListFound As New List(Of Integer)()

            'Get every occurance of the matching item id
            Dim rowHandle As Integer = gvwPickingOrder.LocateByValue(0, gcPicking_ItemId, BarcodeEntry)

            ' No match returns Nothing rather than an empty list. This method matches against the
            ' item id column, not the UPC column.
            If rowHandle = DevExpress.Data.DataControllerBase.InvalidRow Then
                Return Nothing
            End If

            'Cycle through the index list until we've found the last occurance of the matching item id
            Do
                IndexOfListFound.Add(rowHandle)
                rowHandle = gvwPickingOrder.LocateByValue(rowHandle + 1, gcPicking_ItemId, BarcodeEntry)
            Loop While (rowHandle <> DevExpress.Data.DataControllerBase.InvalidRow)

            'Now cycle through the shipment list and get the items that match our list
            For Each item As Integer In IndexOfListFound
                ListofRowsFound.Add(gvwPickingOrder.GetRow(item))
            Next

            Return ListofRowsFound

        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.ERROR, "{0} In {1} unexpected exception {2}; running state was {3}", My.Settings.LogPrefix, "_ProcessPick", ex.ToString(), m_CurrentState.ToString)
        End Try

    End Function

#End Region

#Region "UI Support Functions"

    Private Sub ConnectionStatusChanged(sender As Object, Connected As Boolean)

        If InvokeRequired Then
            ' Events may arrive off the UI thread, so the handler re-posts itself to the UI thread
            ' asynchronously before touching the status bar.
            BeginInvoke(New CoreClientControl.ConnectionStatusChangedDelegate(AddressOf ConnectionStatusChanged), sender, Connected)
        Else
            ' A restored connection changes nothing here. The status shows "Connected" again only
            ' after authentication succeeds.
            If Connected = False Then
                bsiCoreStatus.Caption = My.Settings.LogPrefix & "Disconncted"
                ' Error messages build up in the tooltip across disconnects until a successful
                ' authentication clears them.
                bsiCoreStatus.SuperTip.Items.Add(uoCoreLink.LastErrorMessage)
                bsiCoreStatus.ItemAppearance.Normal.BackColor = Color.Red
                bsiCoreStatus.ItemAppearance.Normal.ForeColor = Color.White
            End If

        End If
    End Sub

    Private Sub AuthenticationChanged(sender As Object, Results As CoreAuthResponse)

        If InvokeRequired Then
            BeginInvoke(New CoreClientControl.AuthenticationChangedDelegate(AddressOf AuthenticationChanged), sender, Results)
        Else

            If Results.IsError = False Then
                Me._AppVersionFromServer = Results.StationName

                bsiVersion.Caption = _AppVersionFromServer & "(" & My.Application.Info.Version.ToString

                bsiCoreStatus.Caption = My.Settings.LogPrefix & "Connected"
                bsiCoreStatus.SuperTip.Items.Clear()
                bsiCoreStatus.ItemAppearance.Normal.BackColor = Color.Green
                bsiCoreStatus.ItemAppearance.Normal.ForeColor = Color.White

                'Only force the state back to the userlogin record if we're actually logging in
                If m_CurrentState = RunState.UserLogin Then
                    RefreshUserList()
                End If

                ' _RememberUserId decides where authentication leads: back to user login, or on to
                ' barcode pairing. An order being picked keeps its page when the link comes back.
                If CurrentOrder IsNot Nothing Then
                ElseIf _RememberUserId Then
                    Me.ChangeState(RunState.UserLogin)
                Else
                    Me.ChangeState(RunState.BarcodePair)
                End If

            Else

                bsiCoreStatus.Caption = My.Settings.LogPrefix & "Error"
                bsiCoreStatus.SuperTip.Items.Clear()
                bsiCoreStatus.SuperTip.Items.Add(Results.ErrMsg)
                bsiCoreStatus.ItemAppearance.Normal.BackColor = Color.Red
                bsiCoreStatus.ItemAppearance.Normal.ForeColor = Color.White
            End If
        End If
    End Sub

#End Region

#Region "State Machine Functions"

    Protected Function GetTabControlPageForState(ByVal State As RunState) As DevExpress.XtraTab.XtraTabPage

        Select Case State

            Case RunState.SelectSO
                Return tabSelectSO

            Case RunState.ScanCartToStart
                Return tabScanFirstCart

            ' ScanPickList shares its page with the pick order view.
            Case RunState.ScanPickList
                ' this is our Pick OnCart State/PickVerify Pick
                Return tabPickOrder

            Case RunState.ProcessPick
                Return tabProcessPick

            Case RunState.VerifyCarts
                Return tabVerifyCarts

            Case RunState.UserLogin
                Return tabUserLogin

            Case RunState.BarcodePair
                Return tabBarcode

            Case RunState.SelectOrderType
                Return tabOrderType

            Case RunState.SelectOrderStatus
                Return tabOrderStatus

            Case RunState.ReviewComments
                Return tabComments

            Case RunState.Startup
                Return tabInit

            ' States not listed here map to no tab page.
            Case Else
                Return Nothing

        End Select

    End Function

    Protected Sub ChangeState(ByVal NewState As RunState)

        Try

            ' Exit runs while m_CurrentState still holds the old state, and the state fields
            ' change only after it. Both handlers catch their own exceptions, so the state always
            ' advances even if exit or entry work fails. Changing to the same state still runs its
            ' exit and then its entry.
            Me.OnStateExit(m_CurrentState)

            Me.m_LastState = m_CurrentState
            m_CurrentState = NewState

            Me.OnStateEntry(m_CurrentState)

        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.FATAL, "Exception switching states {0}", ex)
        End Try

    End Sub

    Protected Sub OnStateEntry(ByVal EnteringState As RunState)

        'On Entry -- assume the new state is valid (i.e. validation
        'was performed by the sender, or the sender actually
        'invoked the machine)

        Try

            Select Case EnteringState


                Case RunState.UserLogin

                    RefreshUserList()  'Reset the user identity control

                Case RunState.SelectSO
                    ' The list loads only while its page shows, so the page comes first.
                    XtraTabControl1.SelectedTabPage = tabSelectSO
                    RefreshOrderList()     'Perform WebService call to get list of open orders
                    AppLogger.LogMsg(LogLevel.INFO, "Starting with ship priority " & sspActive.ToString & ", active sales order status " & sosActive.ToString)

                Case RunState.ProcessPick

                    ' With no current order, only Cancel is offered.
                    If CurrentOrder Is Nothing Then
                        btnPickCancel.Enabled = True
                        btnPickComplete.Enabled = False
                        btnPickBackorderFull.Enabled = False
                        btnPickBackorderPartial.Enabled = False
                        btnPickPauseOrder.Enabled = False
                    Else
                        lblProcessStatus.Text = String.Format("Current Order: {0}   {1}  Ship Via: {2}", CurrentOrder.SalesOrder.TranNo, CurrentOrder.SalesOrder.CustName, CurrentOrder.SalesOrder.ShipMethodId)

                        Dim BOModified As Boolean = CurrentOrder.Shipment.HasChanged(ShipmentType.Backorder)
                        Dim BOComplete As Boolean = CurrentOrder.Shipment.IsComplete(ShipmentType.Backorder)
                        'Cancel button disabled if we're currently in the process of modifying
                        btnPickCancel.Enabled = Not Pick_CancelButton_Disabled

                        'Only enable buttons if the backorder isn't complete
                        btnPickBackorderFull.Enabled = Not BOComplete
                        ' Partial backorder needs an incomplete and modified backorder. Complete
                        ' needs a complete backorder, and Pause needs any modification. For
                        ' example, modified but incomplete enables Full, Partial and Pause but not
                        ' Complete.
                        btnPickBackorderPartial.Enabled = Not BOComplete And BOModified
                        btnPickComplete.Enabled = BOComplete
                        btnPickPauseOrder.Enabled = BOModified

                    End If

                Case RunState.VerifyCarts
                    gcCarts.DataSource = CurrentOrder.CartList
                    lblProcessStatus.Text = ""
                    lblVerifyCartsShipVia.Text = "Ship Via Method: " & CurrentOrder.SalesOrder.ShipMethodId

                ' Startup has no entry work, but it still selects tabInit below.
                Case RunState.Startup
                    'Startup State is created before login process--no entry work to be done
                    'Do not get caught in the default logic, this is scripted elsewhere and should always start into this state
            End Select

            'All states do the following
            XtraTabControl1.SelectedTabPage = GetTabControlPageForState(m_CurrentState)

        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.FATAL, "{0} Unhandled exception during OnStateEntry", ex)
        End Try

    End Sub

    ''' <summary>
    '''     Clears the displayed data of the state that is being left
    ''' </summary>
    '''
    '''
    Protected Sub OnStateExit(ByVal ExitingState As RunState)

        Try

            Select Case ExitingState


                Case RunState.UserLogin
                    ' The login selection is cleared on every exit from UserLogin.
                    UserLogin1.ClearSelected()

                'Nuke the display since we're no longer going to be looking at these

                Case RunState.SelectSO
                    ' The sales order list is dropped on exit, because entering SelectSO loads it
                    ' again.
                    GridControl1.DataSource = Nothing

                Case RunState.VerifyCarts
                    gcCarts.DataSource = Nothing
                    AcceptedCartBarcodes.Clear()
                    ' Leaving VerifyCarts ends the order: the order, its carts and the accepted
                    ' cart barcodes are all discarded here.
                    CurrentOrder = Nothing
                    GridControl2.DataSource = Nothing
                    lblVerifyCartsShipVia.Text = String.Empty

                ' Leaving Startup needs no cleanup.
                Case RunState.Startup
                    'Do not make reentrant.
            End Select

        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.FATAL, "{0} Unhandled exception during OnStateExit", ex)
        End Try

    End Sub

#End Region

End Class
