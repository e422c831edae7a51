' Routes each barcode scan on the main form by the current run state. A scan can click the
' continue button, add a cart to the current order or remove one from it, record an item pick, or
' add a cart while carts are being verified. Cart and item lookups, cart assignment and item adds
' go to the core through uoCoreLink, and the local order, labels and grids are updated only after
' the core reports success. A pick spreads the units one UPC scan counts for over the item's open
' order lines in order, prompting for a slot where needed, and sends each share through
' AddItemsToCart or AddSpreadPickToCart. State shared across scans includes m_CurrentState,
' CurrentOrder, PickOrder_CartList, _items, ItemsAlreadyPicked and LastScannedUPC, and a cart must
' be chosen in ScanCartToStart before item scans in ScanPickList can send adds.
Imports DevExpress
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Views
Imports DevExpress.XtraPdfViewer
Imports RenleTro.Logger
Imports RenleTro.Windows.Forms
Imports System.Text.RegularExpressions
Imports RenleTro.GalaxyTrack.FenvoVia
Imports RenleTro.GalaxyTrack.FenvoVia.Core
Imports StringProtection

Partial Public Class frmMain
    Inherits DevExpress.XtraEditors.XtraForm

    Private Sub ProcessScanDataString(ByVal scanData As String)
        ' When ProtectedStrings.IsBlocked(56) reports true, the scan is dropped before any state
        ' is looked at.
        If ProtectedStrings.IsBlocked(56) Then Exit Sub
        Try
            ' A state without a Case below, and UserLogin, which has an empty Case, does nothing
            ' with the scan.
            Select Case Me.m_CurrentState
                ' Clearing _continueCode after the click means the same barcode scanned again
                ' does not click the button a second time.
                Case RunState.BarcodePair
                    ' Only an exact match with the stored code counts. Any other scan is ignored
                    ' in this state.
                    If scanData = Me._continueCode Then
                        Me.SimpleButton1.PerformClick()
                        Me._continueCode = Nothing
                    End If
                Case RunState.ScanCartToStart
                    ' Only scans matching the pattern at 2754 are handled in this state. They are
                    ' passed to the core as cart ids. Any other scan is ignored here.
                    If Regex.IsMatch(scanData, ProtectedStrings.GetString(2754)) Then
                        AppLogger.LogMsg(LogLevel.LogDebug, ProtectedStrings.GetString(12432) & scanData & ProtectedStrings.GetString(12448))
                        Dim cartResponse As CartResponse = Nothing
                        ' The lookup reports success through its return value and fills
                        ' cartResponse. On failure the Else below reads cartResponse.ErrMsg for
                        ' the log.
                        If Me.uoCoreLink.LookupCartbyCartId(scanData, cartResponse) Then
                            ' A cart already on the current order is not assigned again. The label
                            ' and PickOrder_CartList are refreshed from the order's carts, and
                            ' picking starts.
                            If CurrentOrder.CartList.Contains(cartResponse.Cart) Then
                                AppLogger.LogMsg(LogLevel.LogDebug, ProtectedStrings.GetString(12432) & scanData & ProtectedStrings.GetString(12476))
                                Me.lblPickOrder_Carts.Text = CurrentOrder.GetCartString()
                                ' Here PickOrder_CartList takes the full cart string of the order,
                                ' the same text as the label.
                                Me.PickOrder_CartList = CurrentOrder.GetCartString()
                                ChangeState(RunState.ScanPickList)
                            Else
                                ' A zero ShipKey takes the direct path through ProcessOrder. Any
                                ' other value needs a Yes answer and then manager approval before
                                ' ProcessOrder is tried.
                                If cartResponse.Cart.ShipKey = 0 Then
                                    If ProcessOrder(cartResponse) Then
                                        Me.lblPickOrder_Carts.Text = CurrentOrder.GetCartString()
                                        ' On this path the label shows every cart of the order,
                                        ' but PickOrder_CartList holds only the scanned id. Later
                                        ' AddItemsToCart calls send that value as their cart.
                                        Me.PickOrder_CartList = scanData
                                        ChangeState(RunState.ScanPickList)
                                    Else
                                        ' ProcessOrder returned False, so the state stays
                                        ' ScanCartToStart and the next cart scan starts over.
                                        BigMessageBox.Show(ProtectedStrings.GetString(12556), ProtectedStrings.GetString(12640), Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                                    End If
                                Else
                                    AppLogger.LogMsg(LogLevel.LogDebug, ProtectedStrings.GetString(12716), cartResponse.Cart.CartId)
                                    ' The scanner is disabled while the Yes/No prompt and the
                                    ' override form are open. EnableScanner below turns it back on
                                    ' after every answer.
                                    DisableScanner()
                                    ' Button1, the Yes button, is the default, so confirming the
                                    ' prompt starts the override.
                                    Dim result As DialogResult = BigMessageBox.Show(String.Format(ProtectedStrings.GetString(12840), cartResponse.Cart.CartId), ProtectedStrings.GetString(12976), Windows.Forms.MessageBoxButtons.YesNo, Windows.Forms.MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                                    If result = Windows.Forms.DialogResult.Yes Then
                                        AppLogger.LogMsg(LogLevel.LogDebug, ProtectedStrings.GetString(13018), cartResponse.Cart.CartId)
                                        ' The assignment only runs when the override form reports
                                        ' mgrApproved. Even after approval, ProcessOrder
                                        ' can still fail and show the same error as the direct
                                        ' path.
                                        Using frmAuth2 As New frmMgrOverride(Me.userList, 1)
                                            ' The dialog result is not checked. Only mgrApproved
                                            ' decides whether ProcessOrder runs.
                                            frmAuth2.ShowDialog()
                                            If frmAuth2.mgrApproved Then
                                                If ProcessOrder(cartResponse) Then
                                                    Me.lblPickOrder_Carts.Text = CurrentOrder.GetCartString()
                                                    Me.PickOrder_CartList = scanData
                                                    ChangeState(RunState.ScanPickList)
                                                Else
                                                    BigMessageBox.Show(ProtectedStrings.GetString(12556), ProtectedStrings.GetString(12640), Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                                                End If
                                            Else
                                                ' Without approval nothing changes, and the state
                                                ' stays ScanCartToStart.
                                                BigMessageBox.Show(ProtectedStrings.GetString(13094), ProtectedStrings.GetString(12640), Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                                            End If
                                        End Using
                                    End If
                                    EnableScanner()
                                End If
                            End If
                        Else
                            ' The lookup failed. The raw scan appears in the message and is logged
                            ' at major level with the core's error text.
                            BigMessageBox.Show(ProtectedStrings.GetString(13174) & scanData & ProtectedStrings.GetString(13224), ProtectedStrings.GetString(12640), Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                            AppLogger.LogMsg(LogLevel.LogMajor, ProtectedStrings.GetString(13286) & scanData & ProtectedStrings.GetString(13332) & cartResponse.ErrMsg)
                        End If
                    End If
                Case RunState.ScanPickList
                    ' The same cart pattern as in ScanCartToStart. Cart scans here add or remove
                    ' carts, and every other scan falls through to the item branch below.
                    If Regex.IsMatch(scanData, ProtectedStrings.GetString(2754)) Then
                        AppLogger.LogMsg(LogLevel.LogDebug, ProtectedStrings.GetString(12432) & scanData & ProtectedStrings.GetString(12448))
                        Dim cartResponse As CartResponse = Nothing
                        If Me.uoCoreLink.LookupCartbyCartId(scanData, cartResponse) Then
                            If CurrentOrder.CartList.Contains(cartResponse.Cart) Then
                                ' A cart already on the order is offered for removal. A No answer
                                ' leaves the order unchanged.
                                Dim result As DialogResult = BigMessageBox.Show(String.Format(ProtectedStrings.GetString(13398), cartResponse.Cart.CartId), ProtectedStrings.GetString(13446), Windows.Forms.MessageBoxButtons.YesNo, Windows.Forms.MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                                    If result = Windows.Forms.DialogResult.Yes Then
                                        Dim removeResponse As CoreResponse = Nothing
                                        ' The local cart list is changed only after the core
                                        ' removes the cart from the shipment. A failed removal
                                        ' leaves CurrentOrder and the labels as they were.
                                        If Not Me.uoCoreLink.RemoveCartFromShipment(cartResponse.Cart.CartId, removeResponse) Then
                                            BigMessageBox.Show(ProtectedStrings.GetString(13484), ProtectedStrings.GetString(13564), Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                                        Else
                                            ' The removal is logged as a user activity with the
                                            ' sales order, the customer and the cart id, before
                                            ' the cart leaves CartList.
                                            LogActivityDetail(New UserActivity(UserActivity.ActivityType.UserRemoveCartFromShipment, ThisUser.UserID, CurrentOrder.SalesOrder.Formatted_SalesOrderNo, CurrentOrder.SalesOrder.CustID, cartResponse.Cart.CartId))
                                            CurrentOrder.CartList.Remove(cartResponse.Cart)
                                            Me.lblPickOrder_Carts.Text = CurrentOrder.GetCartString()
                                            AppLogger.LogMsg(LogLevel.LogDebug, ProtectedStrings.GetString(12432) & scanData & ProtectedStrings.GetString(13584))
                                            ' After a removal, PickOrder_CartList is rebuilt from
                                            ' the carts that remain, not from the scanned id.
                                            Me.PickOrder_CartList = CurrentOrder.GetCartString()
                                        End If

                                    End If
                            Else
                                ' Unlike ScanCartToStart, adding a cart here does not change state.
                                If cartResponse.Cart.ShipKey = 0 Then
                                    ' As in ScanCartToStart, only the scanned id goes into
                                    ' PickOrder_CartList, while the label lists every cart.
                                    If ProcessOrder(cartResponse) Then
                                        Me.lblPickOrder_Carts.Text = CurrentOrder.GetCartString()
                                        Me.PickOrder_CartList = scanData
                                        AppLogger.LogMsg(LogLevel.LogDebug, ProtectedStrings.GetString(12432) & scanData & ProtectedStrings.GetString(13630))
                                    Else
                                        BigMessageBox.Show(ProtectedStrings.GetString(12556), ProtectedStrings.GetString(12640), Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                                    End If
                                Else
                                    ' This branch needs a Yes answer and manager approval before
                                    ' ProcessOrder, the same as in ScanCartToStart. The scanner is
                                    ' again disabled for the prompts and enabled afterwards.
                                    AppLogger.LogMsg(LogLevel.LogDebug, ProtectedStrings.GetString(13690) & scanData & ProtectedStrings.GetString(13722))
                                    DisableScanner()
                                    Dim result As DialogResult = BigMessageBox.Show(String.Format(ProtectedStrings.GetString(12840), cartResponse.Cart.CartId), ProtectedStrings.GetString(12976), _
                                                                                         Windows.Forms.MessageBoxButtons.YesNo, Windows.Forms.MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                                        If result = Windows.Forms.DialogResult.Yes Then
                                            AppLogger.LogMsg(LogLevel.LogDebug, ProtectedStrings.GetString(13760) & scanData)
                                            Using frmAuth2 As New frmMgrOverride(Me.userList, 1)
                                                frmAuth2.ShowDialog()
                                                If frmAuth2.mgrApproved Then
                                                    If ProcessOrder(cartResponse) Then
                                                        Me.lblPickOrder_Carts.Text = CurrentOrder.GetCartString()
                                                        Me.PickOrder_CartList = scanData
                                                        AppLogger.LogMsg(LogLevel.LogDebug, ProtectedStrings.GetString(12432) & scanData & ProtectedStrings.GetString(13830))
                                                    Else
                                                        BigMessageBox.Show(ProtectedStrings.GetString(12556), ProtectedStrings.GetString(12640), Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                                                    End If
                                                Else
                                                    BigMessageBox.Show(ProtectedStrings.GetString(13094), ProtectedStrings.GetString(12640), Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                                                End If
                                            End Using
                                        End If
                                        EnableScanner()
                                    End If
                                End If
                        Else
                            ' Unlike the ScanCartToStart failure, this message uses the caption at
                            ' 13874. The log entry is the same.
                            BigMessageBox.Show(ProtectedStrings.GetString(13174) & scanData & ProtectedStrings.GetString(13224), ProtectedStrings.GetString(13874), Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                            AppLogger.LogMsg(LogLevel.LogMajor, ProtectedStrings.GetString(13286) & scanData & ProtectedStrings.GetString(13332) & cartResponse.ErrMsg)
                        End If
                    ElseIf Not Regex.IsMatch(scanData, ProtectedStrings.GetString(2938)) Then
                        ' When ThisUser or its UserName is Nothing, an empty user name is sent
                        ' with every add below.
                        Dim userName As String = If(Me.ThisUser?.UserName, String.Empty)
                        Dim itemResponse As ItemResponse = Nothing
                        ' A scan that matches neither pattern is looked up as a UPC. An unknown
                        ' UPC goes to the Else near the end of this branch.
                        If Me.uoCoreLink.LookupItemByUPC(scanData, itemResponse) Then
                            ' The order lines for the item id are fetched. Nothing and an empty
                            ' list are both handled by the check below.
                            Dim shipmentItems As List(Of GalaxyShipmentItem) = GetCurrentItemList_ByItemId(itemResponse.ItemId)
                            ' The raw scan is kept so the duplicate-rescan path further down can
                            ' feed the same UPC back into this method.
                            Me.LastScannedUPC = scanData
                            AppLogger.LogMsg(LogLevel.LogDebug, ProtectedStrings.GetString(13888) & itemResponse.ItemId & ProtectedStrings.GetString(13904))
                            'Reset the picked from location
                            If ResetPickLocations AndAlso shipmentItems IsNot Nothing Then
                                For Each shipItem As GalaxyShipmentItem In shipmentItems
                                    If Not Me.ItemsAlreadyPicked.Contains(shipItem.ItemID) Then
                                        shipItem.PickedFromSlotLocation = ""
                                        ItemsAlreadyPicked.Add(shipItem.ItemID)
                                    End If
                                Next
                            End If
                            ' The item is not on the sales order. The scan is logged as an
                            ' activity with the item response text, and no quantity changes.
                            If shipmentItems Is Nothing OrElse shipmentItems.Count = 0 Then
                                DisableScanner()
                                LogActivityDetail(New UserActivity(UserActivity.ActivityType.ItemScanNotOnSalesOrder, ThisUser.UserID, CurrentOrder.SalesOrder.Formatted_SalesOrderNo, CurrentOrder.SalesOrder.CustID, itemResponse.ToString))
                                ShowCAutoYesMessageBox(String.Format(ProtectedStrings.GetString(13934), scanData, itemResponse.ItemId, itemResponse.ShortDesc), ProtectedStrings.GetString(14032), False)
                            Else
                            Dim pickItem As GalaxyShipmentItem = Nothing
                            'This is the CorePickItem item to send...lets find the item, and it's order
                            Dim itemId As String = itemResponse.ItemId
                            ' qtyTotal adds up the open quantity of the lines in order, to check
                            ' there is room for a whole scan.
                            Dim qtyTotal As Double = 0
                            ' conversionFactor is the number of units one scan of this UPC adds to
                            ' QtyPicked. The spread below uses it up as it goes.
                            Dim conversionFactor As Double = itemResponse.ConversionFactor

                            'How many of the Picks need to be picked
                            For Each shipItem As GalaxyShipmentItem In shipmentItems
                                ' For example, with open quantities 2 and 3 and a factor of 4, the
                                ' total is 2 after the first line and 5 after the second. That
                                ' reaches 4, so pickItem is the second line. If the lines only add
                                ' up to 3, pickItem stays Nothing.
                                qtyTotal += shipItem.QtyToPick
                                If qtyTotal >= conversionFactor Then
                                    pickItem = shipItem
                                    Exit For
                                End If
                            Next

                            ' pickItem only shows that the open quantity can take the whole scan.
                            ' The spread below walks all lines again from the first.
                            If pickItem Is Nothing Then
                                DisableScanner()
                                ' A factor above 1 gets a message that also shows the factor.
                                ' Otherwise the message names only the item.
                                If conversionFactor > 1 Then
                                    ShowCAutoYesMessageBox(String.Format(ProtectedStrings.GetString(14066), itemId, conversionFactor), ProtectedStrings.GetString(14176), False)
                                Else
                                    ShowCAutoYesMessageBox(String.Format(ProtectedStrings.GetString(14246), itemId), ProtectedStrings.GetString(14316), False)
                                End If
                            Else
                                ' The scan's units are spread over the lines in order, and lines
                                ' with nothing left to pick are skipped. A line that can hold all
                                ' the remaining units takes them, sends the add and ends the loop.
                                ' Otherwise the line takes its whole open quantity, sends it on its
                                ' own and the rest carries on. Using 2, 3 and a factor of 4: the first
                                ' line gains 2 and is sent with 2 left over, then the second line
                                ' gains 2 and is sent. A failed add ends the spread.
                                For Each shipItem As GalaxyShipmentItem In shipmentItems
                                    ' Lines with nothing left to pick, zero or less, are skipped
                                    ' and take no units.
                                    If shipItem.QtyToPick > 0 Then
                                        'See if we need to prompt for a SlotLocation
                                        If Not shipItem.IsPickFromLocationSet Then
                                            Dim prevSlotLocation As String
                                            Dim prevQtyPicked As String
                                            Dim retryScan As Boolean
                                            Do
                                                retryScan = False
                                                ' The scan form gets the scan's units and the line's
                                                ' open quantity. CInt rounds any fractional value to
                                                ' the nearest whole number for the form.
                                                Using frmScan As New frmScanItem(Me._barEngine, Me.uoCoreLink, shipItem.ItemID, Nothing, CInt(conversionFactor), CInt(shipItem.QtyToPick))
                                                    ' Only a confirmed dialog changes the line. If the
                                                    ' dialog is not confirmed, the line keeps its slot
                                                    ' and quantity, and the For Each moves on to the
                                                    ' next open line.
                                                    If frmScan.ShowDialog = Windows.Forms.DialogResult.OK Then
                                                        ' The slot and quantity are saved before the chosen
                                                        ' slot is applied, so a failed add can restore both.
                                                        prevSlotLocation = shipItem.PickedFromSlotLocation
                                                        prevQtyPicked = shipItem.QtyPicked
                                                        shipItem.PickedFromSlotLocation = frmScan.SlotLocation
                                                        ' The line can take every remaining unit. For
                                                        ' example, with an open quantity of 5 and a factor
                                                        ' of 4, QtyPicked rises by 4 and one add of 4 is
                                                        ' sent.
                                                        If shipItem.QtyToPick >= conversionFactor Then
                                                            shipItem.QtyPicked += conversionFactor
                                                            Me.gvwPickingOrder.RefreshData()
                                                            AppLogger.LogMsg(LogLevel.LogDebug, ProtectedStrings.GetString(14370) & shipItem.QtyToPick.ToString & ProtectedStrings.GetString(14422) & shipItem.ItemID.ToString & ProtectedStrings.GetString(14446) & shipItem.PickedFromSlotLocation.ToString & ProtectedStrings.GetString(14488) & userName.ToString)
                                                            Dim addResponse As CoreResponse
                                                            ' The add uses the line, the current
                                                            ' PickOrder_CartList, the user name and the
                                                            ' remaining factor. On success the line goes into
                                                            ' _items.
                                                            If Me.uoCoreLink.AddItemsToCart(shipItem, Me.PickOrder_CartList, userName, conversionFactor, addResponse) Then
                                                                AppLogger.LogMsg(LogLevel.LogDebug, ProtectedStrings.GetString(14514) & shipItem.QtyToPick.ToString & ProtectedStrings.GetString(14422) & shipItem.ItemID.ToString & ProtectedStrings.GetString(14446) & shipItem.PickedFromSlotLocation.ToString)
                                                                ' _items keeps each line that was added
                                                                ' together with its slot. The branch for lines whose
                                                                ' slot is already set looks this list up by slot and
                                                                ' item id.
                                                                Me._items.Add(shipItem)
                                                            Else
                                                                ' On a failed add the saved slot and quantity are
                                                                ' put back before the error message is chosen.
                                                                shipItem.PickedFromSlotLocation = prevSlotLocation
                                                                shipItem.QtyPicked = prevQtyPicked
                                                                ' Each known error code gets its own message and a
                                                                ' major log entry. Any other error reported through
                                                                ' IsError gets a general message built from ErrMsg.
                                                                If addResponse.ErrCode = ErrorCode.UPCDUPLICATE Then
                                                                    ShowCAutoYesMessageBox(ProtectedStrings.GetString(1510) & String.Format(ProtectedStrings.GetString(14568), New Object() {itemId, ProtectedStrings.GetString(1510), ProtectedStrings.GetString(1510), conversionFactor, shipItem.PickedFromSlotLocation, ProtectedStrings.GetString(1510), ProtectedStrings.GetString(1510)}), ProtectedStrings.GetString(14828), False)
                                                                    AppLogger.LogMsgUncond(LogLevel.LogMajor, ProtectedStrings.GetString(14872) & addResponse.ErrMsg)

                                                                    retryScan = True
                                                                ElseIf addResponse.ErrCode = ErrorCode.UPCNOMATCH Then
                                                                    ShowCAutoYesMessageBox(ProtectedStrings.GetString(14946), ProtectedStrings.GetString(13874), False)
                                                                    AppLogger.LogMsgUncond(LogLevel.LogMajor, ProtectedStrings.GetString(15036) & addResponse.ErrMsg)

                                                                    retryScan = True
                                                                ElseIf addResponse.ErrCode = ErrorCode.CARTSHIPASSIGNED Then
                                                                    ShowCAutoYesMessageBox(ProtectedStrings.GetString(15146), ProtectedStrings.GetString(13874), False)
                                                                    AppLogger.LogMsgUncond(LogLevel.LogMajor, ProtectedStrings.GetString(15234) & addResponse.ErrMsg)

                                                                    retryScan = True
                                                                ElseIf addResponse.ErrCode = ErrorCode.CARTASSIGNSHIPCUSTID_MISMATCH Then
                                                                    ShowCAutoYesMessageBox(ProtectedStrings.GetString(15340), ProtectedStrings.GetString(13874), False)
                                                                    AppLogger.LogMsgUncond(LogLevel.LogMajor, ProtectedStrings.GetString(15414) & addResponse.ErrMsg)

                                                                    retryScan = True
                                                                ElseIf addResponse.ErrCode = ErrorCode.CARTASSIGNSHIPLOCATION_MISMATCH Then
                                                                    ShowCAutoYesMessageBox(ProtectedStrings.GetString(15528), ProtectedStrings.GetString(13874), False)
                                                                    AppLogger.LogMsgUncond(LogLevel.LogMajor, ProtectedStrings.GetString(15606) & addResponse.ErrMsg)

                                                                    retryScan = True
                                                                ElseIf addResponse.ErrCode = ErrorCode.CARTASSIGNED Then
                                                                    ShowCAutoYesMessageBox(ProtectedStrings.GetString(15720) & addResponse.ErrMsg, ProtectedStrings.GetString(13874), False)
                                                                    AppLogger.LogMsgUncond(LogLevel.LogMajor, ProtectedStrings.GetString(15844) & addResponse.ErrMsg)

                                                                    retryScan = True
                                                                ElseIf addResponse.IsError Then
                                                                    'Its an error but irrelevant to our prompt...give the error audio cue...exit
                                                                    ShowCAutoYesMessageBox(ProtectedStrings.GetString(15956) & addResponse.ErrMsg, ProtectedStrings.GetString(13874), False)
                                                                    AppLogger.LogMsgUncond(LogLevel.LogMajor, ProtectedStrings.GetString(16082) & addResponse.ErrMsg)

                                                                    retryScan = True
                                                                End If
                                                                shipItem.PickedFromSlotLocation = prevSlotLocation
                                                                shipItem.QtyPicked = prevQtyPicked
                                                            End If
                                                            ' Whether the add succeeded or failed, the factor is
                                                            ' set to zero and Exit For leaves the loop over the
                                                            ' lines, which ends the spread for this scan.
                                                            conversionFactor = 0
                                                            Exit For
                                                        Else
                                                            ' The line takes its whole open quantity and the
                                                            ' rest moves on. With 2 open and a factor of 4, the
                                                            ' factor drops to 2 and QtyPicked rises by 2. The
                                                            ' amount is subtracted before QtyPicked changes, so
                                                            ' QtyToPick still holds the open quantity here.
                                                            conversionFactor -= shipItem.QtyToPick
                                                            shipItem.QtyPicked += shipItem.QtyToPick
                                                            ' AddSpreadPickToCart sends only the units just
                                                            ' added to this line. If it fails, the spread stops
                                                            ' with the factor at zero, and the lines sent
                                                            ' earlier keep their quantities.
                                                            If Not AddSpreadPickToCart(shipItem, prevSlotLocation, prevQtyPicked, userName) Then
                                                                conversionFactor = 0
                                                                Exit For
                                                            End If
                                                        End If
                                                    End If
                                                End Using
                                            Loop While retryScan
                                            ' The grid is refreshed after the prompt loop, so it
                                            ' shows either the restored values or the new ones.
                                            Me.gvwPickingOrder.RefreshData()
                                        Else
                                            ' The slot is already known, so there is no prompt.
                                            ' The add is sent only when a _items entry
                                            ' matches both this slot and this item id. With no
                                            ' match, QtyPicked still rises locally and no add is
                                            ' sent.
                                            If shipItem.QtyToPick >= conversionFactor Then
                                                ' The quantity is saved before it rises, so any
                                                ' failed add below can put it back.
                                                Dim prevQtyPicked As String = shipItem.QtyPicked
                                                shipItem.QtyPicked += conversionFactor
                                                For Each pickedItem As GalaxyShipmentItem In _items
                                                    ' Each outcome inside this If exits the loop, so
                                                    ' only the first _items entry that matches the slot
                                                    ' and item is used.
                                                    If pickedItem.PickedFromSlotLocation = shipItem.PickedFromSlotLocation And pickedItem.ItemID = shipItem.ItemID Then
                                                        AppLogger.LogMsg(LogLevel.LogDebug, ProtectedStrings.GetString(16156), conversionFactor, shipItem.ItemID, shipItem.PickedFromSlotLocation)
                                                        Dim cartAddResponse As CoreResponse
                                                        If Me.uoCoreLink.AddItemsToCart(shipItem, Me.PickOrder_CartList, userName, conversionFactor, cartAddResponse) Then
                                                            ' On success the matching _items entry takes
                                                            ' the line's new total.
                                                            pickedItem.QtyPicked = shipItem.QtyPicked
                                                            ' Exit For leaves only the loop over _items. The
                                                            ' Exit For after it then ends the spread.
                                                            Exit For
                                                        Else
                                                            ' The quantity goes back before any error is shown.
                                                            ' The slot is only changed on the rescan path.
                                                            shipItem.QtyPicked = prevQtyPicked
                                                            If cartAddResponse.ErrCode = ErrorCode.UPCDUPLICATE Then
                                                                Dim rescan As Boolean = False
                                                                ShowCAutoYesMessageBox(String.Format(ProtectedStrings.GetString(16288), New Object() {itemId, ProtectedStrings.GetString(1510), ProtectedStrings.GetString(1510), conversionFactor, ProtectedStrings.GetString(1510), ProtectedStrings.GetString(1510), ProtectedStrings.GetString(1510)}), ProtectedStrings.GetString(14828), rescan)
                                                                AppLogger.LogMsgUncond(LogLevel.LogMajor, ProtectedStrings.GetString(14872) & cartAddResponse.ErrMsg)

                                                                ' When rescan is True after the message, the line's
                                                                ' slot is cleared and the last scanned UPC is run
                                                                ' through this method again. That handles the line
                                                                ' with no slot, before the outer spread ends.
                                                                If rescan = False Then Exit For
                                                                AppLogger.LogMsgUncond(LogLevel.LogMajor, ProtectedStrings.GetString(16792))
                                                                shipItem.PickedFromSlotLocation = Nothing
                                                                ' This call re-enters ProcessScanDataString while
                                                                ' the current call is still running. It changes the
                                                                ' same line and grid before control returns here.
                                                                ProcessScanDataString(Me.LastScannedUPC)
                                                                Exit For
                                                            ElseIf cartAddResponse.ErrCode = ErrorCode.UPCNOMATCH Then
                                                                ShowCAutoYesMessageBox(ProtectedStrings.GetString(16874), ProtectedStrings.GetString(13874), False)
                                                                AppLogger.LogMsgUncond(LogLevel.LogMajor, ProtectedStrings.GetString(15036) & cartAddResponse.ErrMsg)

                                                                Exit For
                                                            ElseIf cartAddResponse.ErrCode = ErrorCode.CARTSHIPASSIGNED Then
                                                                ShowCAutoYesMessageBox(ProtectedStrings.GetString(16960), ProtectedStrings.GetString(13874), False)
                                                                AppLogger.LogMsgUncond(LogLevel.LogMajor, ProtectedStrings.GetString(15234) & cartAddResponse.ErrMsg)

                                                                Exit For
                                                            ElseIf cartAddResponse.ErrCode = ErrorCode.CARTASSIGNSHIPCUSTID_MISMATCH Then
                                                                ShowCAutoYesMessageBox(ProtectedStrings.GetString(17044), ProtectedStrings.GetString(13874), False)
                                                                AppLogger.LogMsgUncond(LogLevel.LogMajor, ProtectedStrings.GetString(15414) & cartAddResponse.ErrMsg)

                                                                Exit For
                                                            ElseIf cartAddResponse.ErrCode = ErrorCode.CARTASSIGNSHIPLOCATION_MISMATCH Then
                                                                ShowCAutoYesMessageBox(ProtectedStrings.GetString(17114), ProtectedStrings.GetString(13874), False)
                                                                AppLogger.LogMsgUncond(LogLevel.LogMajor, ProtectedStrings.GetString(15606) & cartAddResponse.ErrMsg)

                                                                Exit For
                                                            ElseIf cartAddResponse.ErrCode = ErrorCode.CARTASSIGNED Then
                                                                ShowCAutoYesMessageBox(ProtectedStrings.GetString(17188) & cartAddResponse.ErrMsg, ProtectedStrings.GetString(13874), False)
                                                                AppLogger.LogMsgUncond(LogLevel.LogMajor, ProtectedStrings.GetString(15844) & cartAddResponse.ErrMsg)

                                                                Exit For
                                                            End If
                                                            ' Error codes not listed above end the loop over
                                                            ' _items with the quantity already restored, and no
                                                            ' message is shown.
                                                            Exit For
                                                        End If
                                                    End If
                                                Next
                                                ' After the _items loop, whatever it found, the
                                                ' factor is zeroed and the spread ends.
                                                conversionFactor = 0
                                                Exit For
                                            Else
                                                ' Here the line's current slot is passed as the
                                                ' previous slot, so a failed add restores only the
                                                ' quantity and the slot stays as it was.
                                                Dim prevQtyPicked As Integer = shipItem.QtyPicked
                                                conversionFactor -= shipItem.QtyToPick
                                                shipItem.QtyPicked += shipItem.QtyToPick
                                                ' For example, with 3 open, 1 already picked and a
                                                ' factor of 5, QtyPicked becomes 4 and the factor 2.
                                                ' AddSpreadPickToCart then sends 3 units for this
                                                ' line.
                                                If Not AddSpreadPickToCart(shipItem, shipItem.PickedFromSlotLocation, prevQtyPicked, userName) Then
                                                    conversionFactor = 0
                                                    Exit For
                                                End If
                                            End If
                                        End If
                                    End If
                                Next
                                ' The picking grid is refreshed once after the whole spread,
                                ' whether or not the spread ended early.
                                Me.gvwPickingOrder.RefreshData()
                            End If
                            End If
                        Else
                            ' The core did not know the UPC. The raw scan is logged as an
                            ' UnknownScannedItem activity and shown in the message, and no order
                            ' line changes.
                            DisableScanner()
                            LogActivityDetail(New UserActivity(UserActivity.ActivityType.UnknownScannedItem, ThisUser.UserID, CurrentOrder.SalesOrder.Formatted_SalesOrderNo, CurrentOrder.SalesOrder.CustID, scanData))
                            ShowCAutoYesMessageBox(String.Format(ProtectedStrings.GetString(17308), scanData), ProtectedStrings.GetString(17412), False)
                        End If
                    End If
                Case RunState.VerifyCarts
                    ' While carts are verified, only cart-pattern scans are handled. Any other
                    ' scan is ignored.
                    If Regex.IsMatch(scanData, ProtectedStrings.GetString(2754)) Then
                        Dim cartResponse As CartResponse = Nothing
                        ' A failed lookup and a cart already on the order are both ignored here,
                        ' with no message, unlike the other cart states.
                        If Me.uoCoreLink.LookupCartbyCartId(scanData, cartResponse) AndAlso Not CurrentOrder.CartList.Contains(cartResponse.Cart) Then
                            'This cart wasn't assigned to this shipment before
                            If cartResponse.Cart.ShipKey = 0 Then
                                If ProcessOrder(cartResponse) Then
                                    ' On success only the cart grid is refreshed. The pick-order
                                    ' label and PickOrder_CartList are not touched in this state.
                                    Me.gvwCarts.RefreshData()
                                Else
                                    BigMessageBox.Show(ProtectedStrings.GetString(12556), ProtectedStrings.GetString(12640), Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                                End If
                            Else
                                DisableScanner()
                                AppLogger.LogMsg(LogLevel.LogDebug, ProtectedStrings.GetString(12716), cartResponse.Cart.CartId)
                                ' This prompt uses a different text, 17456, from the other states,
                                ' with the same caption and the same Yes/No buttons.
                                Dim result As DialogResult = BigMessageBox.Show(String.Format(ProtectedStrings.GetString(17456), cartResponse.Cart.CartId), ProtectedStrings.GetString(12976), Windows.Forms.MessageBoxButtons.YesNo, Windows.Forms.MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                                If result = Windows.Forms.DialogResult.Yes Then
                                    AppLogger.LogMsg(LogLevel.LogDebug, ProtectedStrings.GetString(13018), cartResponse.Cart.CartId)
                                    Using frmAuth2 As New frmMgrOverride(Me.userList, 1)
                                        frmAuth2.ShowDialog()
                                        If frmAuth2.mgrApproved Then
                                            If ProcessOrder(cartResponse) Then
                                                Me.gvwCarts.RefreshData()
                                            Else
                                                BigMessageBox.Show(ProtectedStrings.GetString(12556), ProtectedStrings.GetString(12640), Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                                            End If
                                        Else
                                            BigMessageBox.Show(ProtectedStrings.GetString(13094), ProtectedStrings.GetString(12640), Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                                        End If
                                    End Using
                                End If
                                EnableScanner()
                            End If
                        End If
                    End If
                Case RunState.UserLogin
            End Select
        Catch ex As Exception
            ' Any exception is logged at major level with the current state and not rethrown.
            ' Changes made before the exception, such as a QtyPicked rise or a disabled scanner,
            ' remain as they are.
            AppLogger.LogMsg(LogLevel.LogMajor, ProtectedStrings.GetString(17582), ProtectedStrings.GetString(12178), ProtectedStrings.GetString(4402), ex.ToString, Me.m_CurrentState.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Sends the units that a scan spread onto one line, its picked quantity above prevQtyPicked,
    ''' to the carts at the core. A failed add puts the line's slot and quantity back and tells the
    ''' core's error.
    ''' </summary>
    Private Function AddSpreadPickToCart(shipItem As GalaxyShipmentItem, prevSlotLocation As String, prevQtyPicked As Integer, userName As String) As Boolean
        Dim addResponse As CoreResponse = Nothing
        ' The quantity sent is the line's rise since prevQtyPicked. For example, with
        ' prevQtyPicked at 1 and QtyPicked now at 4, an add of 3 goes to PickOrder_CartList.
        If Me.uoCoreLink.AddItemsToCart(shipItem, Me.PickOrder_CartList, userName, shipItem.QtyPicked - prevQtyPicked, addResponse) Then
            ' The line is recorded in _items with its slot, so later scans for a line whose slot
            ' is known can find it by slot and item id.
            Me._items.Add(shipItem)
            Return True
        End If
        ' A failed add restores both the slot and the quantity that the caller had before it
        ' changed the line.
        shipItem.PickedFromSlotLocation = prevSlotLocation
        shipItem.QtyPicked = prevQtyPicked
        ' Every failure gets the same general message built from the core's ErrMsg. Error codes
        ' are not told apart here.
        ShowCAutoYesMessageBox(ProtectedStrings.GetString(15956) & addResponse.ErrMsg, ProtectedStrings.GetString(13874), False)
        AppLogger.LogMsgUncond(LogLevel.LogMajor, ProtectedStrings.GetString(16082) & addResponse.ErrMsg)
        ' False makes the caller zero its factor and stop the spread, so no further lines take
        ' units from this scan.
        Return False
    End Function

End Class
