' Drives the picking screen from its two grids. Double-clicking an open sales order asks the core
' link to select it for picking. The order's shipment items are then bound to the picking grid,
' and the header labels and work-instructions PDF are set up. Double-clicking a picking row
' records a pick through manager approval, a quantity keypad, an optional slot scan and an
' AddItemsToCart call. If the call fails, the row's slot and quantity are put back. CurrentOrder,
' _items and PickOrder_CartList are shared between the handlers, so an order must be selected
' before a pick can be logged against CurrentOrder.SalesOrder.
Imports System.ComponentModel
Imports System.IO
Imports System.ServiceModel
Imports System.Timers
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraSplashScreen
Imports Microsoft.Win32
Imports RenleTro.GalaxyTrack.FenvoVia
Imports RenleTro.GalaxyTrack.FenvoVia.Core
Imports RenleTro.Logger
Imports RenleTro.Windows.Forms
Imports Westwind.Utilities
Partial Public Class frmMain
   Inherits DevExpress.XtraEditors.XtraForm

   ''' <summary>
   ''' Records one pick for the row selected in the picking grid, both in the cart on the core link
   ''' and on the row object that the grid shows.
   ''' </summary>
   Private Sub gvwPickingOrder_DoubleClick(sender As Object, e As EventArgs) Handles gvwPickingOrder.DoubleClick
      ' While the application is suspended, the click is ignored without any message.
      If App.Configuration.AppSuspended Then Return

      ' The authorization check takes a list of screen ids and tests it against the user's groups
      ' and the functions known to the core link; here the list has one id.
      Dim ScreenId As Integer = 72 'SelectSalesOrder
      Dim Filter As New List(Of Integer)
      Filter.Add(ScreenId)
      Dim UserHasSecurity As Boolean = dlFuncAuth.UserAuthorized(ThisUser.Groups, uoCoreLink.Functions, Filter)

      If Not UserHasSecurity Then
         ' A refused user is only logged and gets no message box.
         AppLogger.LogMsg(LogLevel.Error, "User is Not Authorized to perform this function, SalesOrderControl: gvwPendingSalesOrders_DoubleClick")
         Return
      End If

      ' The row being picked, and its slot and quantity while its cart call is pending, so that a
      ' failure below can put the row back.
      Dim rowView As GalaxyShipmentItem = Nothing
      ' Both previous values are kept as strings; a non-Nothing PreviousQtyPicked means the row
      ' has been changed and its cart call has not yet succeeded.
      Dim PreviousPickedSlot As String = Nothing
      Dim PreviousQtyPicked As String = Nothing
      Try
         '-->A manager has to approve every pick
         Using MgrOverride As New frmMgrOverride(userList, 2)
            ' Approval is read from mgrApproved after the dialog closes, not from the ShowDialog
            ' result.
            MgrOverride.ShowDialog()
            If MgrOverride.mgrApproved Then
               ' An absent user gives an empty user name for the cart call instead of failing
               ' here.
               Dim UserName As String = If(ThisUser?.UserName, String.Empty)
               Dim DoubleClickGridView As GridView = CType(sender, GridView)
               ' The first selected handle is used; grid group rows have negative handles and are
               ' rejected just below.
               Dim focusedRowHandle As Integer = DoubleClickGridView.GetSelectedRows(0)

               '-->Verify the focused(selected) row is actually valid
               If focusedRowHandle < 0 Then Return

               Dim QtyPicked As Integer = 0

               '-->Find the row we are actually working with
               ' The row is taken from the selected handle, and every change below is made on this
               ' object.
               rowView = DoubleClickGridView.GetRow(focusedRowHandle)

               ' A row already complete for picking is refused, so a finished line cannot be
               ' changed again.
               If rowView.IsComplete(ShipmentType.Pick) Then
                  BigMessageBox.Show($"The Caseweight for Item #{rowView.ItemID} has already been picked. This row of inventory may not be opened for review and could result in inaccurate changes if another location change is made", "Location Already Picked",
                                     MessageBoxButtons.OK, MessageBoxIcon.Information)
                  AppLogger.LogMsg(LogLevel.Debug,
                                   "frmMain: gvwPendingSalesOrders_DoubleClick, Has the source data been kept up to date? Does ViewRow need the refresh as well? ViewRow: " & rowView.ToString())
                  Return
               End If

               AppLogger.LogMsgUncond(LogLevel.Debug, "frmPendingSalesOrders:gvwPendingSalesOrders_DoubleClick - Row Confirmed", ThisUser.ToString(), rowView.ToString())

               ' Cancelling the keypad returns before anything on the row has changed.
               Using InputKeypad As New frmKeypad
                  InputKeypad.Caption = $"Enter Quantity for Item #{rowView.ItemID}"
                  If InputKeypad.ShowDialog() <> DialogResult.OK Then
                     Return
                  Else
                     QtyPicked = InputKeypad.InputAsInt
                     ' The entry is compared with the row's QtyToPick: with QtyToPick 10, an entry
                     ' of 12 shows the error and an entry of 10 goes on.
                     If QtyPicked > rowView.QtyToPick Then

                        BigMessageBox.Show($"The selected quantity ({QtyPicked}) is greater than the number of cases required ({rowView.QtyToPick.ToString("N0")})", "Quantity Error",
                                           MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Return

                     End If
                  End If
               End Using
               '-------

               '-->Get the current quantity that has been picked for this item
               Dim ExistingQtyTotal As String

               '-->If we have to add a new record to the DB
               If Not rowView.IsPickFromLocationSet Then

                  '-->Display Scan Form
                  Using InputScanForm As New frmScanItem(_barEngine, uoCoreLink, rowView.ItemID, Nothing, QtyPicked, rowView.QtyToPick)
                     ' A row with no pick-from location needs a slot scan first; cancelling the
                     ' scan leaves the row as it was.
                     If InputScanForm.ShowDialog() = DialogResult.OK Then
                        ' The old slot and quantity are kept before the row is changed, so a
                        ' failed cart call or an exception can restore them.
                        PreviousPickedSlot = rowView.PickedFromSlotLocation
                        PreviousQtyPicked = rowView.QtyPicked

                        rowView.PickedFromSlotLocation = InputScanForm.SlotLocation
                        ' The quantity is added to the row's running total before the call, while
                        ' the call gets only the increment; e.g. 4 already picked plus 3 makes the
                        ' row show 7 and sends 3.
                        rowView.QtyPicked += QtyPicked

                        Dim coreResp As CoreResponse = Nothing
                        ' The cart call gets the already-updated row; on a refusal, coreResp
                        ' carries the error code that picks the message below.
                        If uoCoreLink.AddItemsToCart(rowView, PickOrder_CartList, UserName, QtyPicked, coreResp) Then
                           ' Clearing the pending marker keeps the Catch block from rolling back a
                           ' pick that the cart has accepted.
                           PreviousQtyPicked = Nothing
                           '-->Add a line to the UserActivities Log
                           LogActivityDetail(New UserActivity(UserActivity.ActivityType.PickItem, ThisUser.UserID, CurrentOrder.SalesOrder.Formatted_SalesOrderNo, CurrentOrder.SalesOrder.CustID, $"Picked Item: {rowView.ItemID}, and Quantity {QtyPicked}"))
                           ' The row object was changed in place, so the grid is refreshed to show
                           ' the new slot and total before the row is added to _items.
                           gvwPickingOrder.RefreshData()
                           _items.Add(rowView)
                        Else
                           ' On a refusal, both fields go back to their values from before the
                           ' scan.
                           rowView.PickedFromSlotLocation = PreviousPickedSlot
                           rowView.QtyPicked = PreviousQtyPicked

                           ' Each known error code shows its own message and log line; a code not
                           ' listed here shows nothing.
                           If coreResp.ErrCode = ErrorCode.LotPicked Then
                              ' The two blank arguments after each value put two spaces before the
                              ' next part, e.g. "Item: A1  Quantity: 3  This lot was already
                              ' picked…".
                              ShowCAutoYesMessageBox(String.Format("Item: {0}{1}{2}Quantity: {3}{4}{5}This lot was already picked. Please scan a different lot", rowView.ItemID, " ", " ", QtyPicked, " ", " "), "Lot Picked", False)
                              AppLogger.LogMsgUncond(LogLevel.Error, "Quantity has already been picked for this lot or the item has already been picked: " & coreResp.ErrMsg)
                           ElseIf coreResp.ErrCode = ErrorCode.StageLocationError Then
                              ShowCAutoYesMessageBox("Please scan a slot to begin picking from", "Error", False)
                              AppLogger.LogMsgUncond(LogLevel.Error, "Invalid Stage Location Code. Longer than 3 Characters: " & coreResp.ErrMsg)
                           ElseIf coreResp.ErrCode = ErrorCode.NonStageLocationError Then
                              ShowCAutoYesMessageBox("Invalid slot. Please scan a different slot to pick from", "Error", False)
                              AppLogger.LogMsgUncond(LogLevel.Error, "Invalid Slot Scan. Out of Stock?: " & coreResp.ErrMsg)
                           ElseIf coreResp.ErrCode = ErrorCode.LotLimitReached Then
                              ShowCAutoYesMessageBox("Cannot pick any more of this lot", "Error", False)
                              AppLogger.LogMsgUncond(LogLevel.Error, "Lot limit reached, more of this lot cannot be selected: " & coreResp.ErrMsg)
                           ElseIf coreResp.ErrCode = ErrorCode.PickTooMuchFromLot Then
                              ShowCAutoYesMessageBox("More cases were picked than required", "Error", False)
                              AppLogger.LogMsgUncond(LogLevel.Error, "Quantity exceeds limit: " & coreResp.ErrMsg)
                           ElseIf coreResp.ErrCode = ErrorCode.ItemLimitReached Then
                              ShowCAutoYesMessageBox("The quantity of this item has reached its max", "Error", False)
                              AppLogger.LogMsgUncond(LogLevel.Error, "Cannot pick any more of this source code: " & coreResp.ErrMsg)
                           End If


                        End If
                     End If
                  End Using
               Else
                  '-->Pick from this same location again
                  ExistingQtyTotal = rowView.QtyPicked
                  ' Picking again from the location already set skips the scan, so only the
                  ' quantity changes and the slot stays the same.
                  PreviousPickedSlot = rowView.PickedFromSlotLocation
                  PreviousQtyPicked = ExistingQtyTotal
                  ' e.g. an existing total of 5 and a new pick of 2 make the row show 7 while the
                  ' cart call sends 2.
                  rowView.QtyPicked += QtyPicked

                  Dim coreResp As CoreResponse = Nothing
                  ' This is the same cart call as in the scan branch, with the row's existing
                  ' slot.
                  If uoCoreLink.AddItemsToCart(rowView, PickOrder_CartList, UserName, QtyPicked, coreResp) Then
                     PreviousQtyPicked = Nothing
                     '-->Add a line to the UserActivities Log
                     LogActivityDetail(New UserActivity(UserActivity.ActivityType.PickItem, ThisUser.UserID, CurrentOrder.SalesOrder.Formatted_SalesOrderNo, CurrentOrder.SalesOrder.CustID, $"Picked Item: {rowView.ItemID}, and Quantity {QtyPicked}"))
                     gvwPickingOrder.RefreshData()
                     _items.Add(rowView)
                  Else
                     ' Only the quantity is restored, because this branch never changed the slot.
                     rowView.QtyPicked = ExistingQtyTotal

                     ' The error codes map to the same messages as in the scan branch.
                     If coreResp.ErrCode = ErrorCode.LotPicked Then
                        ShowCAutoYesMessageBox(String.Format("Item: {0}{1}{2}Quantity: {3}{4}{5}This lot was already picked. Please scan a different lot", rowView.ItemID, " ", " ", QtyPicked, " ", " "), "Lot Picked", False)
                        AppLogger.LogMsgUncond(LogLevel.Error, "Quantity has already been picked for this lot or the item has already been picked: " & coreResp.ErrMsg)
                     ElseIf coreResp.ErrCode = ErrorCode.StageLocationError Then
                        ShowCAutoYesMessageBox("Please scan a slot to begin picking from", "Error", False)
                        AppLogger.LogMsgUncond(LogLevel.Error, "Invalid Stage Location Code. Longer than 3 Characters: " & coreResp.ErrMsg)
                     ElseIf coreResp.ErrCode = ErrorCode.NonStageLocationError Then
                        ShowCAutoYesMessageBox("Invalid slot. Please scan a different slot to pick from", "Error", False)
                        AppLogger.LogMsgUncond(LogLevel.Error, "Invalid Slot Scan. Out of Stock?: " & coreResp.ErrMsg)
                     ElseIf coreResp.ErrCode = ErrorCode.LotLimitReached Then
                        ShowCAutoYesMessageBox("Cannot pick any more of this lot", "Error", False)
                        AppLogger.LogMsgUncond(LogLevel.Error, "Lot limit reached, more of this lot cannot be selected: " & coreResp.ErrMsg)
                     ElseIf coreResp.ErrCode = ErrorCode.PickTooMuchFromLot Then
                        ShowCAutoYesMessageBox("More cases were picked than required", "Error", False)
                        AppLogger.LogMsgUncond(LogLevel.Error, "Quantity exceeds limit: " & coreResp.ErrMsg)
                     ElseIf coreResp.ErrCode = ErrorCode.ItemLimitReached Then
                        ShowCAutoYesMessageBox("The quantity of this item has reached its max", "Error", False)
                        AppLogger.LogMsgUncond(LogLevel.Error, "Cannot pick any more of this source code: " & coreResp.ErrMsg)
                     End If
                  End If
               End If
            Else
               ' Without approval, nothing on the row or in the cart is touched.
               BigMessageBox.Show("Manager Override was not approved. The item was not picked", "Operation Failed",
                                  MessageBoxButtons.OK, MessageBoxIcon.Stop)
            End If
         End Using
      Catch ex As Exception
         ' Any failure in the pick flow is logged with the current state and told; a row whose cart
         ' call is still pending is put back.
         AppLogger.LogMsg(LogLevel.Error, "{0}:{1} - Exception: {2} State: {3}", "frmMain", "gvwPickingOrder_DoubleClick", ex.ToString(), m_CurrentState.ToString())
         ' A rollback happens only when the exception struck while a changed row was waiting on
         ' its cart call.
         If PreviousQtyPicked IsNot Nothing Then
            rowView.PickedFromSlotLocation = PreviousPickedSlot
            rowView.QtyPicked = PreviousQtyPicked
            gvwPickingOrder.RefreshData()
         End If
         ' The exception text is shown to the user after the state has been logged.
         BigMessageBox.Show("The pick ran into an error: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
      End Try

   End Sub


   ''' <summary>
   ''' Selects the double-clicked open sales order for picking and loads its items, header and work
   ''' instructions into the picking view.
   ''' </summary>
   Private Sub gvwOpenSalesOrders_DoubleClick(sender As Object, e As EventArgs) Handles gvwOpenSalesOrders.DoubleClick
      If App.Configuration.AppSuspended Then Return

      ' Screen id 76 is checked the same way as in the pick handler, and a refusal is again only
      ' logged.
      Dim ScreenId As Integer = 76 'SelectSalesOrderForPicking 
      Dim Filter As New List(Of Integer)
      Filter.Add(ScreenId)
      Dim UserHasSecurity As Boolean = dlFuncAuth.UserAuthorized(ThisUser.Groups, uoCoreLink.Functions, Filter)

      If Not UserHasSecurity Then
         AppLogger.LogMsg(LogLevel.Error, "User is Not Authorized to perform this function, SalesOrderControl: gvwOpenSalesOrders_DoubleClick")
         Return
      End If

      ' The focused row is taken as a sales order; with no focused row there is nothing to select.
      Dim salesorder As GalaxySalesOrder = CType(sender, GridView).GetFocusedRow

      If salesorder Is Nothing Then Return

      Dim SelectedSalesOrderNo As String = salesorder.TranNo
      ' The order is looked up again in salesOrders by its TranNo, and that entry's status is what
      ' sets the staged flag.
      Dim so_SO As GalaxySalesOrder = salesOrders(SelectedSalesOrderNo)
      Dim response As GalaxyOrderResponse = Nothing

      ' The flag is true only when the looked-up order is in Processing status.
      wpickstagedSO = (so_SO.Status = SalesOrderStatus.Processing)

      ' The previous order's items and CurrentOrder are cleared before the select call, so a
      ' failed select leaves no earlier order behind.
      _items.Clear()
      CurrentOrder = Nothing

      ' The core link fills response both on success and on failure; on failure, its ErrCode picks
      ' the message.
      If uoCoreLink.SelectSalesOrderForPicking(SelectedSalesOrderNo, response) Then
         ' The PDF state, the substitutions flag, the viewer and both panels are reset so that
         ' nothing from the previous order stays visible.
         _pickingPDFMessage = Nothing
         _pickingPDFLoaded = False
         PickWithSubstitutions = False
         PdfViewer1.CloseDocument()
         lciInstructions.ContentVisible = False
         lciComments.ContentVisible = False
         PicklistItems = New List(Of GalaxyShipmentItem)

         '-->Get our Picking Order
         CurrentOrder = response.Order.Clone

         '-->Process the pick list into a new table
         Dim PickingData As New BindingList(Of GalaxyShipmentItem)

         '-->Move Data over to the Picking Data table
         For Each dr As GalaxyShipmentItem In response.Order.Shipment.Items
            ' The grid rows and PicklistItems hold the same item objects, taken from
            ' response.Order and not from the CurrentOrder copy.
            PickingData.Add(dr)
            PicklistItems.Add(dr)
         Next

         '-->Populate Picking Terminal Header Panel
         lblPickOrder_Carts.Text = ""
         ' The header text comes from CurrentOrder, except the ship-to line, which comes from the
         ' grid row that was clicked.
         lblPickCustomer.Text = "Customer: " & CurrentOrder.SalesOrder.CustName
         lblPickSalesOrder.Text = "Sales Order #: " & SelectedSalesOrderNo
         lblPickCustPO.Text = "Customer PO: " & CurrentOrder.SalesOrder.CustPONo
         lblPickOrderShipVia.Text = "Ship Method: " & CurrentOrder.SalesOrder.ShipMethodId
         lblShipToOrder.Text = "Ship To: " & salesorder.Formatted_ShipToCityState

         '-->Customer Comments alert for attention
         recComments.Text = CurrentOrder.SalesOrder.CommentsAsString

         ' Comments are always shown for a selected order, while instructions stay hidden unless
         ' the ship priority calls for them.
         lciComments.ContentVisible = True
         lciInstructions.ContentVisible = False
         '-->Load the PDF file with a Stream
         If CurrentOrder.SalesOrder.ShipPriority = SageShipPriority.SecondPriority Or CurrentOrder.SalesOrder.ShipPriority = SageShipPriority.Immediate Then

            ' Only SecondPriority and Immediate orders show the instructions panel.
            lciInstructions.ContentVisible = True
            ' The red-X icon stays until a PDF is actually loaded, and a successful load swaps it
            ' for the plain clipboard icon.
            btnInstructions.ImageOptions.Image = My.Resources.ClipboardRedX_Icon_32x32

            ' When the root of the configured path does not exist, the reason is kept in
            ' _pickingPDFMessage and no file lookup is tried.
            If Not Directory.Exists(Path.GetPathRoot(App.Configuration.WorkInstructionsPath)) Then
               _pickingPDFMessage = $"Base file path is inaccessible. {Path.GetPathRoot(App.Configuration.WorkInstructionsPath)} Drive is unmapped or not configured. Call IT."
               _pickingPDFLoaded = False

            Else
               ' There are two candidate files: the order's own instructions file in the base
               ' folder, and a fixed OTHER_ADDITIONAL_SHIPPING.pdf in a subfolder named after the
               ' customer.
               Dim WorkInstructions As String = Path.Combine(App.Configuration.WorkInstructionsPath, CurrentOrder.WorkInstructionsFileName())
               Dim OASPath As String = Path.Combine(App.Configuration.WorkInstructionsPath, CurrentOrder.SalesOrder.CustName, "OTHER_ADDITIONAL_SHIPPING.pdf")
               ' The customer's additional-shipping file wins when it exists; the order's own file
               ' is used only when it is absent.
               If File.Exists(OASPath) = False Then
                  If File.Exists(WorkInstructions) = False Then
                     ' A missing instructions file leaves the full path in the message, so the
                     ' file being looked for can be seen.
                     _pickingPDFMessage = "WorkInstructions file not found. " & WorkInstructions
                     _pickingPDFLoaded = False

                  Else

                     _pickingPDFLoaded = True
                     _pickingPDFMessage = Nothing
                     btnInstructions.ImageOptions.Image = My.Resources.Clipboard_Icon_32x32
                     PdfViewer1.LoadDocument(WorkInstructions)
                  End If
               Else
                  _pickingPDFMessage = Nothing
                  _pickingPDFLoaded = True
                  btnInstructions.ImageOptions.Image = My.Resources.Clipboard_Icon_32x32
                  PdfViewer1.LoadDocument(OASPath)
               End If

            End If

         End If

         ' The new list is bound to the picking grid and the columns are sized to it. Only then is
         ' the state moved to comment review.
         GridControl2.DataSource = PickingData
         gvwPickingOrder.BestFitColumns()
         ChangeState(RunState.ReviewComments)

         '-->Add a line to the UserActivities Log
         LogActivityDetail(New UserActivity(UserActivity.ActivityType.ORStoRevSODoubleClick, ThisUser.UserID, CurrentOrder.SalesOrder.Formatted_SalesOrderNo, CurrentOrder.SalesOrder.CustID))

      Else
         ' Only two error codes get a message; any other failure returns silently.
         Select Case response.ErrCode
            Case ErrorCode.SalesOrderAlreadySelected
               BigMessageBox.Show(response.ErrMsg, "Warning",
                                  MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Case ErrorCode.InvalidSalesOrder
               BigMessageBox.Show(response.ErrMsg, "Alert",
                                  MessageBoxButtons.OK, MessageBoxIcon.Warning)
         End Select
      End If


      ' This debug line is written for both a successful and a failed selection.
      AppLogger.LogMsg(LogLevel.Debug, "frmMain:gvwPendingSalesOrders_DoubleClick() Selected Sales Order: {0} for: {1}", SelectedSalesOrderNo, salesorder.CustName)

   End Sub

   ''' <summary>
   ''' Lets a navigator Remove go ahead only after a manager approves; setting Handled to False
   ''' leaves the delete to the navigator.
   ''' </summary>
   Private Sub btnNavigator_ButtonClick(sender As Object, e As NavigatorButtonClickEventArgs)
      If e.Button.ButtonType = NavigatorButtonType.Remove Then

         ' The override dialog is opened with userList and 1, where the pick handler passes 2.
         Using AuthOverride As New frmMgrOverride(userList, 1)
            AuthOverride.ShowDialog()
            If AuthOverride.mgrApproved Then
               e.Handled = False
               Return
            End If
            BigMessageBox.Show("Manager Override was not approved", "Operation Failed",
                               MessageBoxButtons.OK, MessageBoxIcon.Stop)
         End Using

      End If
      ' Every button reaches this line and is suppressed, unless it is a Remove that was approved.
      e.Handled = True
   End Sub

   ''' <summary>
   ''' Reloads the open sales order list on request.
   ''' </summary>
   Private Sub btnOpenSORefresh_Click(sender As Object, e As EventArgs) Handles btnOpenSORefresh.Click
      RefreshOrderList()
   End Sub

End Class
