' Drives the picking workflow and user sign-in on the main form. It loads the open order list into
' the order grid, and its handlers start, pause, cancel, backorder, complete and confirm a pick,
' remove carts, and log users in and out, each moving the form on with ChangeState. The pause,
' full backorder and cancel handlers follow the same sequence: send CurrentOrder through
' uoCoreLink, log a user activity while CurrentOrder is still set, return to SelectSO, then clear
' _items, CurrentOrder and GridControl2. LogActivityDetail carries every activity log and sets
' _restartHit from the response, which logout then reads. Login keeps ThisUser and
' uoCoreLink.UsrRecord in step, and UpdateUserStatus shows ThisUser in the status bar.
Imports DevExpress.XtraGrid.Views

Imports DevExpress.XtraGrid.Views.Grid

Imports System.ComponentModel

Imports System.Threading

Imports Westwind.Utilities

Imports RenleTro.GalaxyTrack.FenvoVia.Core

Imports RenleTro.Logger

Imports RenleTro.Windows.Forms


Partial Public Class frmMain
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' This does nothing unless the order selection group is shown. salesOrders gets every
    ''' returned order, but the grid only gets unlocked orders and orders locked for picking by the
    ''' current user.
    ''' </summary>
    Private Sub RefreshOrderList()
        If tabSelectSO.Visible = False Then
            Exit Sub
        End If
        ' Enum ToString gives the member name, so the label reads like "Order Type =
        ' FirstPriority" for the standard order type.
        lblSelectSOFilterStatus.Text = String.Format("Current Filter: Order Type = {0}, Status = {1}", sspActive.ToString, sosActive.ToString)
        Dim gRangeResponse As SalesOrderListResponse = Nothing
        ' salesOrders is rebuilt on every call, so a failed fetch leaves it empty rather than
        ' holding orders from an earlier refresh.
        salesOrders = New SortedList(Of String, GalaxySalesOrder)
        If uoCoreLink.GetOpenSalesOrdersToPick(sspActive, sosActive, gRangeResponse) = True Then
            Dim gSOList As New BindingList(Of GalaxySalesOrder)
            Dim gAssignedSOList As New BindingList(Of GalaxySalesOrder)
            For Each gSO As GalaxySalesOrder In gRangeResponse.SalesOrders
                ' SortedList.Add throws on a key it already holds, so two returned orders with the
                ' same TranNo raise here.
                salesOrders.Add(gSO.TranNo, gSO)
                ' An order locked by another user, or locked for a reason other than Picking, is
                ' kept in salesOrders but left out of the grid. An order this user locked for
                ' Picking stays in the grid.
                If gSO.Locked = False Or (gSO.Locked = True And gSO.LockedReason = ShipmentStatus.Picking And gSO.LockedBy = ThisUser.UserName) Then
                    If gSO.Locked = True And gSO.LockedReason = ShipmentStatus.Picking And gSO.LockedBy = ThisUser.UserName Then
                        ' The user's own in-progress pick is raised to Immediate on the object
                        ' itself, so it shows at that priority in the grid.
                        gSO.ShipPriority = SageShipPriority.Immediate
                    End If
                    gSOList.Add(gSO)
                End If
            Next

            ' The grid is bound to the filtered list, while salesOrders keeps every returned
            ' order.
            GridControl1.DataSource = gSOList
            gvwOpenSalesOrders.BestFitColumns()
            ' Group rows are expanded after binding, and the columns are then fitted a second
            ' time.
            gvwOpenSalesOrders.SetGroupLevelExpanded(-1, True, True)
            gvwOpenSalesOrders.BestFitColumns()

        Else
            AppLogger.LogMsgUncond(LogLevel.ErrorMsg, "Failed to retrieve open sales order list from SQL." & gRangeResponse.ErrMsg)
        End If
    End Sub

    Private Sub btnProcessPick_Click(sender As Object, e As EventArgs) Handles btnProcessPick.Click
        ' An order that is loaded while the pick timer is stopped means the user is on break, so
        ' processing is refused. With no order loaded, the state changes whatever the timer shows.
        If (CurrentOrder IsNot Nothing) And (_gPickTimerRunning = False) Then
            BigMessageBox.Show("YOU ARE CURRENTLY ON BREAK" & vbNewLine & "PLEASE PRESS UN-PAUSE BEFORE PROCESSING ORDER.", "Error.", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, 0)
        Else
            ChangeState(RunState.ProcessPick)
        End If
    End Sub

    Private Sub btnPickPauseOrder_Click(sender As Object, e As EventArgs) Handles btnPickPauseOrder.Click
        PauseOrder()
    End Sub

    Private Sub PauseOrder()

        ' Only ProcessPick is acted on, so a pause requested from any other step, including the
        ' pause-on-cancel path, does nothing.
        If m_CurrentState <> RunState.ProcessPick Then
            Exit Sub
        End If

        ' Status and lock fields are set on the local order before PausePickOrder sends it, so the
        ' record that is saved is unlocked and on hold as a partial pick.
        CurrentOrder.SalesOrder.Status = SalesOrderStatus.Pick_OnHold_PartialPick

        CurrentOrder.SalesOrder.Locked = False
        CurrentOrder.SalesOrder.LockedBy = Nothing
        CurrentOrder.SalesOrder.LockedReason = ShipmentStatus.NotSet

        Dim gCoreResponse As CoreResponse = Nothing
        ' OrElse reads IsError only when the call returned True. Either a False return or an error
        ' response counts as a failed pause.
        If uoCoreLink.PausePickOrder(CurrentOrder, gCoreResponse) = False OrElse gCoreResponse.IsError Then
            BigMessageBox.Show(gCoreResponse.ErrMsg, "ERROR PAUSING PICK", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, 0)
            AppLogger.LogMsgUncond(LogLevel.ErrorMsg, "ERROR PAUSING ORDER IN SQL." & gCoreResponse.ErrMsg)
        Else

            AppLogger.LogMsgUncond(LogLevel.InfoMsg, "PAUSED SHIPMENT WITH SO #: " & CurrentOrder.SalesOrder.TranNo)
        End If

        ' This must run before CurrentOrder is set to Nothing below, because it reads the order.
        LogActivityDetail(New UserActivity(UserActivity.ActivityType.S11_PartialPickHit, ThisUser.UserID, CurrentOrder.SalesOrder.Formatted_SalesOrderNo, CurrentOrder.SalesOrder.CustID))


        ' Cleanup runs whether or not the pause succeeded, so the user always returns to order
        ' selection.
        ChangeState(RunState.SelectSO)
        _items.Clear()
        CurrentOrder = Nothing
        GridControl2.DataSource = Nothing

    End Sub

    Private Sub btnPickBackorderFull_Click(sender As Object, e As EventArgs) Handles btnPickBackorderFull.Click
        ' The Yes default matters only inside the CurrentOrder check. With no order loaded,
        ' nothing happens.
        Dim _mydialogresult As DialogResult = DialogResult.Yes
        If CurrentOrder IsNot Nothing Then
            ' there is an order open that might be locked, so prompt the user if they want to quit picking it
            _mydialogresult = BigMessageBox.Show("Would you like to process a full BACKORDER for the current order?" & vbNewLine & vbNewLine & "****CLICKING 'YES' WILL ABANDON THE CURRENT PICK BUT WILL ALLOW YOU TO BACKORDER ANY ITEMS NOT YET PICKED!", "Do you want to full BACKORDER the current selected ORDER?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, 0)
            If _mydialogresult = DialogResult.Yes Then
                ' OK, backorder everything
                Dim gCoreResponse As CoreResponse = Nothing
                ' Only the call's return value decides success here; IsError on the response is
                ' not checked.
                If uoCoreLink.BackorderPickOrder(CurrentOrder, gCoreResponse) = False Then
                    BigMessageBox.Show(gCoreResponse.ErrMsg, "ERROR BACKORDERING", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, 0)
                    AppLogger.LogMsgUncond(LogLevel.ErrorMsg, "ERROR BACKORDERING ORDER." & gCoreResponse.ErrMsg)
                Else
                    AppLogger.LogMsgUncond(LogLevel.InfoMsg, "FULLY BACKORDERED ORDER #", {CurrentOrder.SalesOrder.TranNo, CurrentOrder.SalesOrder.CustName})
                End If
                ' The activity is logged and the order cleared even when the backorder call
                ' failed.
                LogActivityDetail(New UserActivity(UserActivity.ActivityType.S3_BackorderFullOrder, ThisUser.UserID, CurrentOrder.SalesOrder.Formatted_SalesOrderNo, CurrentOrder.SalesOrder.CustID))
                ChangeState(RunState.SelectSO)
                _items.Clear()
                CurrentOrder = Nothing
                GridControl2.DataSource = Nothing
            End If
        End If

    End Sub

    ''' <summary>
    ''' This handler serves both the pick cancel button and the cancel button on the scan-first-cart
    ''' step.
    ''' </summary>
    Private Sub btnPickCancel_Click(sender As Object, e As EventArgs) Handles btnPickCancel.Click, btnCancelScanFirstCart.Click
        If CurrentOrder IsNot Nothing Then
            Dim gPauseInstead As Boolean = False
            ' Pause-on-cancel takes priority over everything else. If the form is not in
            ' ProcessPick, PauseOrder does nothing and the cancel is dropped.
            If _gPauseOnCancel = True Then
                AppLogger.LogMsgUncond(LogLevel.InfoMsg, "CANCEL PICK, PAUSING ORDER #", {CurrentOrder.SalesOrder.TranNo, CurrentOrder.SalesOrder.CustName})
                PauseOrder()
                Exit Sub
            End If
            ' The order is returned to backorder hold instead of cancelled only when all three
            ' hold: the pause button is disabled, the active status filter is
            ' Pick_OnHold_Backordered, and the form is not on the cart scan step.
            If btnPickPauseOrder.Enabled = False AndAlso sosActive = SalesOrderStatus.Pick_OnHold_Backordered AndAlso m_CurrentState <> RunState.ScanCartToStart Then
                AppLogger.LogMsgUncond(LogLevel.InfoMsg, "CANCEL PICK, RETURNING BACKORDERED ORDER #", {CurrentOrder.SalesOrder.TranNo, CurrentOrder.SalesOrder.CustName})
                gPauseInstead = True
            End If
            If gPauseInstead = False Then
                Dim gCoreResponse As CoreResponse = Nothing
                ' An empty user name is sent when ThisUser is Nothing.
                Dim gUserName As String = If(ThisUser?.UserName, String.Empty)
                If uoCoreLink.CancelPickOrder(CurrentOrder, _gCancelReason, gUserName, gCoreResponse) = False Then
                    BigMessageBox.Show(gCoreResponse.ErrMsg, "ERROR CANCELLING PICK", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, 0)
                    AppLogger.LogMsgUncond(LogLevel.ErrorMsg, "ERROR CANCELLING ORDER IN SQL." & gCoreResponse.ErrMsg)
                Else
                    AppLogger.LogMsgUncond(LogLevel.InfoMsg, "CANCELLED PICK FOR ORDER #", {CurrentOrder.SalesOrder.TranNo, CurrentOrder.SalesOrder.CustName})
                End If
                ' Whether the standard shipment has changes decides which activity is logged: S1
                ' for a modified cancel, S2 for a plain cancel.
                If CurrentOrder.Shipment.HasChanged(ShipmentType.Standard) Then
                    LogActivityDetail(New UserActivity(UserActivity.ActivityType.S1_CancelPickModified, ThisUser.UserID, CurrentOrder.SalesOrder.Formatted_SalesOrderNo, CurrentOrder.SalesOrder.CustID))
                Else
                    LogActivityDetail(New UserActivity(UserActivity.ActivityType.S2_CancelPick, ThisUser.UserID, CurrentOrder.SalesOrder.Formatted_SalesOrderNo, CurrentOrder.SalesOrder.CustID))
                End If
                ChangeState(RunState.SelectSO)
                CurrentOrder = Nothing
                _items.Clear()
                GridControl2.DataSource = Nothing
                ' Exit here means the block below runs only on the return-to-backorder path.
                Exit Sub
            End If
            If gPauseInstead = True Then
                ' Pick_OnHold_Backordered, not the partial-pick hold that PauseOrder uses, puts
                ' the order back under the backordered status filter.
                CurrentOrder.SalesOrder.Status = SalesOrderStatus.Pick_OnHold_Backordered
                CurrentOrder.SalesOrder.Locked = False
                CurrentOrder.SalesOrder.LockedBy = Nothing
                CurrentOrder.SalesOrder.LockedReason = ShipmentStatus.NotSet
                Dim gCoreResponse As CoreResponse = Nothing
                ' Only the return value is checked here. A False return shows the error; the
                ' activity log and cleanup still follow.
                If uoCoreLink.PausePickOrder(CurrentOrder, gCoreResponse) = False Then
                    BigMessageBox.Show(gCoreResponse.ErrMsg, "ERROR RETURNING BACKORDER", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, 0)
                    AppLogger.LogMsgUncond(LogLevel.ErrorMsg, "ERROR PAUSING ORDER IN SQL." & gCoreResponse.ErrMsg)
                Else
                    AppLogger.LogMsgUncond(LogLevel.InfoMsg, "RETURNED BACKORDERED ORDER #", {CurrentOrder.SalesOrder.TranNo, CurrentOrder.SalesOrder.CustName})
                End If
                ' This path logs the same activity type as the full backorder button.
                LogActivityDetail(New UserActivity(UserActivity.ActivityType.S3_BackorderFullOrder, ThisUser.UserID, CurrentOrder.SalesOrder.Formatted_SalesOrderNo, CurrentOrder.SalesOrder.CustID))
                ChangeState(RunState.SelectSO)
                _items.Clear()
                CurrentOrder = Nothing
                GridControl2.DataSource = Nothing
            End If
        End If
    End Sub

    ''' <summary>
    ''' btnPickCancel is handled here as well, so a cancel click also opens the preview when the
    ''' form is in ScanCartToStart.
    ''' </summary>
    Private Sub btnPreviewOrder_Click(sender As Object, e As EventArgs) Handles btnPickCancel.Click, btnPreviewOrder.Click
        If m_CurrentState = RunState.ScanCartToStart Then
            'LOAD THE PREVIEW DIALOG
            Using _previewDialog As New frmPreview(PicklistItems)
                ' CurrentOrder is read without a check, so it must be set whenever the form is in
                ' ScanCartToStart.
                AppLogger.LogMsgUncond(LogLevel.InfoMsg, "PREVIEW ORDER: #", {CurrentOrder.SalesOrder.TranNo, CurrentOrder.SalesOrder.CustName})
                _previewDialog.ShowDialog()
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Nothing is saved here. The backorder flags ride on CurrentOrder until UpdatePickOrder runs
    ''' on cart confirmation.
    ''' </summary>
    Private Sub btnPickBackorderPartial_Click(sender As Object, e As EventArgs) Handles btnPickBackorderPartial.Click
        If CurrentOrder IsNot Nothing Then
            AppLogger.LogMsgUncond(LogLevel.InfoMsg, "PARTIALLY BACKORDERED ORDER #", {CurrentOrder.SalesOrder.TranNo, CurrentOrder.SalesOrder.CustName})
            ' The backorder flag, user and timestamp are stored only on the in-memory order.
            CurrentOrder.SalesOrder.BackOrdered = True
            CurrentOrder.SalesOrder.BackOrderedBy = ThisUser.UserName
            CurrentOrder.SalesOrder.BackOrderedDate = Date.Now
            LogActivityDetail(New UserActivity(UserActivity.ActivityType.S4_BackorderPartial, ThisUser.UserID, CurrentOrder.SalesOrder.Formatted_SalesOrderNo, CurrentOrder.SalesOrder.CustID))
            ' The flags are saved only when the carts are confirmed in VerifyCarts.
            ChangeState(RunState.VerifyCarts)
        End If
    End Sub

    ''' <summary>
    ''' There is no loaded-order check, so CurrentOrder must be set. Clearing the flags undoes an
    ''' earlier partial backorder on the same order.
    ''' </summary>
    Private Sub btnPickComplete_Click(sender As Object, e As EventArgs) Handles btnPickComplete.Click
        ' Clearing all three fields lets a complete pick override an earlier partial backorder
        ' before confirmation.
        CurrentOrder.SalesOrder.BackOrdered = False
        CurrentOrder.SalesOrder.BackOrderedBy = Nothing
        CurrentOrder.SalesOrder.BackOrderedDate = Nothing
        LogActivityDetail(New UserActivity(UserActivity.ActivityType.S5_PickComplete, ThisUser.UserID, CurrentOrder.SalesOrder.Formatted_SalesOrderNo, CurrentOrder.SalesOrder.CustID))
        ChangeState(RunState.VerifyCarts)
    End Sub

    Private Sub btnVerifyCarts_Confirm_Click(sender As Object, e As EventArgs) Handles btnVerifyCarts_Confirm.Click
        Dim gCoreResponse As CoreResponse = Nothing
        ' UpdatePickOrder is where the flags set by the partial backorder or complete buttons are
        ' saved.
        If uoCoreLink.UpdatePickOrder(CurrentOrder, gCoreResponse) = False Then
            BigMessageBox.Show(gCoreResponse.ErrMsg, "ERROR BACKORDERING", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, 0)
            AppLogger.LogMsgUncond(LogLevel.ErrorMsg, "ERROR CONFIRMING CART." & gCoreResponse.ErrMsg)
        End If
        ' The final activity is logged and the state returns to SelectSO even if the update
        ' failed. CurrentOrder is not cleared here, unlike the other exits.
        LogActivityDetail(New UserActivity(UserActivity.ActivityType.S8_PickCompleteFinal, ThisUser.UserID, CurrentOrder.SalesOrder.Formatted_SalesOrderNo, CurrentOrder.SalesOrder.CustID))
        ChangeState(RunState.SelectSO)
    End Sub

    Private Sub gvwCarts_DoubleClick(sender As Object, e As EventArgs) Handles gvwCarts.DoubleClick
        ' Carts can be removed only while verifying carts.
        If m_CurrentState <> RunState.VerifyCarts Then
            Exit Sub
        End If
        Dim gView As GridView = sender
        Dim gSelectedRows As Integer() = gView.GetSelectedRows()
        ' Only the first selected row is used. -1 stands for no selection and skips the removal.
        Dim gSelectedRowIndex As Integer = If(gSelectedRows.Length > 0, gSelectedRows(0), -1)
        If gSelectedRowIndex >= 0 Then
            ' GetRow returns Object, and the row is converted to GalaxyCart on assignment.
            Dim _gCart As GalaxyCart = gView.GetRow(gSelectedRowIndex)
            Dim response As DialogResult = BigMessageBox.Show(String.Format("ARE YOU SURE YOU WANT TO REMOVE CART #{0} FROM THIS PICK?" & vbNewLine & vbNewLine & "PROCEED WITH CAUTION!.", _gCart.CartId), "CONFIRM CART REMOVAL BY SCAN", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, 0)


            If response = DialogResult.Yes Then
                ' User chose Yes SO UPDATE CART AS REMOVED
                ' update the db.
                Dim gCoreResponse As CoreResponse = Nothing
                ' The database is updated first. On failure the cart stays in the list and no
                ' activity is logged.
                If uoCoreLink.RemoveCartFromShipment(_gCart.CartId, gCoreResponse) = False Then
                    BigMessageBox.Show("ERROR REMOVING CART", "Cart NOT Removed!", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, 0)
                    Exit Sub
                End If

                LogActivityDetail(New UserActivity(UserActivity.ActivityType.S7_RemoveCart, ThisUser.UserID, CurrentOrder.SalesOrder.Formatted_SalesOrderNo, CurrentOrder.SalesOrder.CustID, _gCart.CartId))
                ' The local list and the grid are changed only after the database removal
                ' succeeded.
                CurrentOrder.CartList.Remove(_gCart)
                gvwCarts.RefreshData()
                ' Removing the last cart disables confirmation, so a pick cannot be confirmed with
                ' no carts.
                btnVerifyCarts_Confirm.Enabled = CurrentOrder.CartList.Count <> 0
            End If
        End If
    End Sub
    ''' <summary>
    ''' LogUserActivity's return value is ignored and the outcome is read from the response. For
    ''' example, ErrMsg "OPEN SHIPMENT FOUND: ..." with IsError True sets _restartHit and returns
    ''' False. Every call resets _restartHit, so it reflects only the latest log.
    ''' </summary>
    Private Function LogActivityDetail(activity As UserActivity) As Boolean
        Dim gCoreResponse As CoreResponse = Nothing
        uoCoreLink.LogUserActivity(activity, gCoreResponse)
        If gCoreResponse.ErrMsg.Contains("OPEN SHIPMENT FOUND: ") Then
            _restartHit = True
        Else
            _restartHit = False
        End If
        ' This message is checked after _restartHit is set, so it shows a warning and returns
        ' False without changing that flag.
        If gCoreResponse.ErrMsg.Contains("ENDLESS LOOP PREVENTED") Then
            BigMessageBox.Show("There was an unknown issue logging your latest activity. This may happen if either GPLink 2 or GPLink 3 are Not Running, or unable to access the correct dbase. PLEASE CONTACT YOUR IT Personnel. Activity will Not be logged.", "Cannot Log Activity!", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, 0)
            Return False
        End If
        Return gCoreResponse.IsError = False
    End Function

    ''' <summary>
    ''' The user is set on uoCoreLink before logging so the login activity can be recorded. If logging
    ''' fails, both are rolled back and the state stays on login.
    ''' </summary>
    Private Sub UserLogin1_UserLoginAttempted(sender As Control, success As Boolean) Handles UserLogin1.UserLoginAttempted
        ' Login results are ignored outside the login step.
        If m_CurrentState <> RunState.UserLogin Then
            Exit Sub
        End If
        If success = True Then
            ThisUser = UserLogin1.SelectedUser
            uoCoreLink.UsrRecord = ThisUser
            ' Login goes ahead only if the login activity could be logged.
            If LogActivityDetail(New UserActivity(UserActivity.ActivityType.U1_Login, UserLogin1.SelectedUser.UserID)) = False Then
                ThisUser = Nothing
                uoCoreLink.UsrRecord = Nothing
                Exit Sub
            End If
            UpdateUserStatus()
            AppLogger.LogMsg(LogLevel.InfoMsg, "USER LOGIN: " & UserLogin1.SelectedUser.UserName)
            ChangeState(RunState.SelectOrderType)
        Else
            ' A failed attempt is logged against the user picked in the login control.
            LogActivityDetail(New UserActivity(UserActivity.ActivityType.U3_LoginFailure, UserLogin1.SelectedUser.UserID))
        End If
    End Sub

    Private Sub RefreshUserList()
        'ALWAYS DO THIS FIRST if you are in the correct state to perform this task
        If _PalletsEnabled = True Then
            'DO NOT REFRESH USERS
            Exit Sub
        End If
        ' A refresh outside the login step would clear the signed-in user, so it is skipped.
        If m_CurrentState <> RunState.UserLogin Then
            Exit Sub 'ignore this routine due to incorrect state / state conflict
        End If
        ' The list is cleared in place, and the same instance is refilled below.
        If userList Is Nothing = False Then
            userList.Clear()
        End If
        ' ThisUser is cleared and the control emptied before reloading. uoCoreLink.UsrRecord is
        ' left in place for the check below.
        ThisUser = Nothing
        UpdateUserStatus()
        UserLogin1.SetUserList(Nothing)

        ' The sleep blocks the calling thread for half a second.
        Thread.Sleep(500)  'wait for purge before filling the list again
        Dim gRangeResponse As UserListResponse = Nothing

        ' AndAlso skips GetUsers when disconnected. In that case both lists stay empty.
        If uoCoreLink.IsConnected = True AndAlso uoCoreLink.GetUsers(gRangeResponse) = True Then
            'THE BELOW AFFECTS BOTH THE LOGIN USER LIST AND THE LOCAL USERLIST COPY
            userList.AddRange(gRangeResponse.UserList)
            UserLogin1.SetUserList(gRangeResponse.UserList)
        End If
        ' A user still held in uoCoreLink.UsrRecord is logged straight back in and moved on to order
        ' type selection.
        If uoCoreLink.UsrRecord Is Nothing = False And m_CurrentState = RunState.UserLogin Then
            ThisUser = uoCoreLink.UsrRecord
            ' The result of this login log is not checked, unlike in the login handler.
            LogActivityDetail(New UserActivity(UserActivity.ActivityType.U1_Login, uoCoreLink.UsrRecord.UserID))
            UpdateUserStatus()
            ChangeState(RunState.SelectOrderType)
        End If
    End Sub

    ''' <summary>
    ''' The status bar shows yellow "Login Required" when no user is set and green with the user
    ''' name when one is.
    ''' </summary>
    Private Sub UpdateUserStatus()
        If ThisUser Is Nothing Then
            bsiUser.Caption = "Login Required"
            bsiUser.ItemAppearance.Normal.ForeColor = Color.Black
            bsiUser.ItemAppearance.Normal.BackColor = Color.Yellow
        Else
            bsiUser.Caption = "Validated User: " & ThisUser.UserName
            bsiUser.ItemAppearance.Normal.ForeColor = Color.White
            bsiUser.ItemAppearance.Normal.BackColor = Color.Green
        End If
    End Sub

    Private Sub btnOrderTypeLogOut_Click(sender As Object, e As EventArgs) Handles btnOrderTypeLogOut.Click
        If ThisUser Is Nothing = False Then
            ' This log call also sets _restartHit for the check below. If no user is logged in,
            ' the flag keeps its value from the last log call.
            LogActivityDetail(New UserActivity(UserActivity.ActivityType.U2_LogOut, ThisUser.UserID))
        End If
        ' An open shipment reported by the log closes the form instead of returning to login.
        If _restartHit = True Then
            Me.Close()
            Exit Sub
        End If
        ' UsrRecord is cleared so RefreshUserList does not log the same user straight back in.
        uoCoreLink.UsrRecord = Nothing
        ChangeState(RunState.UserLogin)
    End Sub

    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        ' Nothing in this code sets the flag back to False.
        _RememberUserId = True 'Toggle forever
        ChangeState(RunState.UserLogin)
    End Sub

    ''' <summary>
    ''' Each of the three buttons closes the form.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click, Button2.Click, Button1.Click
        Me.Close()
    End Sub

    Private Sub btnOrderTypeStandard_Click(sender As Object, e As EventArgs) Handles btnOrderTypeStandard.Click
        ' The standard type maps to FirstPriority and the custom type to SecondPriority.
        ' RefreshOrderList filters on this value.
        sspActive = SageShipPriority.FirstPriority
        ChangeState(RunState.SelectOrderStatus)
    End Sub

    Private Sub btnOrderTypeCustom_Click(sender As Object, e As EventArgs) Handles btnOrderTypeCustom.Click
        sspActive = SageShipPriority.SecondPriority
        ChangeState(RunState.SelectOrderStatus)
    End Sub

    Private Sub UpdateBarcodeStatus()
        Dim gFound As Boolean = False
        If _barEngine IsNot Nothing Then
            ' With no barcode engine, the scanner is reported as not connected.
            gFound = _barEngine.NumberOfConnectedScanners > 0
        End If
        bsiBarcodeStatus.Caption = String.Format("BARCODE SCANNER STATUS ({0})", If(gFound = True,
                                                                               "CONNECTED",
                                                                               "NOT CONNECTED"))
        bsiBarcodeStatus.ItemAppearance.Normal.ForeColor = Color.White

        bsiBarcodeStatus.ItemAppearance.Normal.BackColor = If(gFound = True,
                                                                       Color.Green,
                                                                       Color.Red)
    End Sub

End Class
