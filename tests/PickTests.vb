Imports RenleTro.GalaxyTrack.FenvoVia.Core

''' <summary>
''' Picking an order through frmMain, from its selection to confirmed carts.
''' </summary>
Public Class PickTests

    ''' <summary>Opens Ben's standard new orders and double-clicks SO-1.</summary>
    Private Shared Function SelectOrder(station As Station, Optional tranNo As String = "SO-1", Optional typeButton As Button = Nothing) As Boolean
        Dim form = station.Form
        ' When no type button is given, the standard-order button is used. Success is judged by
        ' whether the comments page is reached.
        station.OpenOrders("Ben", "2222", If(typeButton, form.btnOrderTypeStandard), form.btnOrderStatusNew)
        ' LocateByValue finds the row whose first grid column holds tranNo, so the row clicked
        ' does not depend on where the order sits in the list. The double-click selects the order
        ' and locks it.
        form.gvwOpenSalesOrders.DoubleClickRow(form.gvwOpenSalesOrders.LocateByValue(0, form.GridColumn1, tranNo))
        Return station.OnPage(form.tabComments)
    End Function

    ''' <summary>Continues from the comments to the first-cart page.</summary>
    Private Shared Function ToFirstCart(station As Station) As Boolean
        ' The Back button of the comments page is what moves on to the first-cart page here.
        station.Form.btnCommentsBack.PerformClick()
        Return station.OnPage(station.Form.tabScanFirstCart)
    End Function

    ''' <summary>Continues from the comments and starts on a cart.</summary>
    Private Shared Function StartOnCart(station As Station, cart As String) As Boolean
        Assert.True(ToFirstCart(station))
        ' Scan only appends the code to the station's scan file. OnPage then waits for the form to
        ' pick it up and switch to the pick list.
        station.Scan(cart)
        Return station.OnPage(station.Form.tabPickOrder)
    End Function

    ''' <summary>
    ''' Double-clicks a pick line: the manager override, the quantity on the keypad and, the first
    ''' time, the slot scanned on the slot dialog.
    ''' </summary>
    Private Shared Sub Pick(station As Station, row As Integer, quantity As Integer, Optional slot As String = Nothing)
        ' All answers are queued before the double-click, because the dialogs open modally one
        ' after another. First comes the manager override, answered with the level-2 PIN 1111.
        ' Then comes the keypad, and then the slot dialog. The Responder matches answers to the
        ' top dialog by type.
        station.Override("1111")
        ' The quantity is typed one digit at a time; for example 12 presses "1" and then "2". OK
        ' is clicked in the same tick.
        station.Answer(Of EvsaRio.frmKeypad)(Function(k) PressKeys(k.NumberPad1, CStr(quantity).Select(Function(c) CStr(c))) AndAlso Click(k, "OK"))
        If slot IsNot Nothing Then
            ' The Responder calls an answer on every tick until it returns True. The flag keeps
            ' the slot from being scanned again while the dialog checks it, and OK is pressed once
            ' the dialog enables it.
            Dim scanned As Boolean = False
            station.Answer(Of EvsaRio.frmScanItem)(
                Function(f)
                    If Not scanned Then station.Scan(slot) : scanned = True
                    Return f.OK_Button.Enabled AndAlso Click(f, "OK")
                End Function)
        End If
        ' If a dialog opens with no answer waiting, the Responder closes it after two seconds, so
        ' a missing answer slows the test rather than stopping it.
        station.Form.gvwPickingOrder.DoubleClickRow(row)
    End Sub

    Private Shared Function Line(station As Station, row As Integer) As GalaxyShipmentItem
        ' GetRow returns the bound shipment item, so its QtyPicked and slot fields show what the
        ' form recorded for that line.
        Return station.Form.gvwPickingOrder.GetRow(row)
    End Function

    ''' <summary>The process pick buttons that are enabled, by name.</summary>
    Private Shared Function EnabledButtons(form As EvsaRio.frmMain) As String
        ' Substring(7) drops the "btnPick" prefix, so btnPickBackorderFull becomes BackorderFull.
        ' The array order fixes the order of names in the result.
        Return String.Join(",", {form.btnPickBackorderFull, form.btnPickBackorderPartial, form.btnPickComplete, form.btnPickPauseOrder, form.btnPickCancel}.Where(Function(b) b.Enabled).Select(Function(b) b.Name.Substring(7)))
    End Function

    Private Shared Function CartShipKey(station As Station, cartId As String) As Integer
        ' The core answers through a ByRef response. The tests expect ShipKey 0 for a freed cart
        ' and 1 for a cart on SO-1's shipment.
        Dim response As CartResponse = Nothing
        station.Core.LookupCartbyCartId(cartId, response)
        Return response.Cart.ShipKey
    End Function

    ''' <summary>A station whose user Ben has selected SO-1 and started on CART-01-A.</summary>
    Private Shared Function OnPickList() As Station
        Dim station As New Station
        ' If selecting or starting fails, the station is disposed before the exception is
        ' rethrown. The caller's Using never receives the station, so its form, timer and
        ' temporary files would otherwise remain.
        Try
            Assert.True(SelectOrder(station))
            Assert.True(StartOnCart(station, "CART-01-A"))
            Return station
        Catch
            station.Dispose()
            Throw
        End Try
    End Function

    Private Shared Function CoreOrder(station As Station, tranNo As String) As GalaxySalesOrder
        Dim response As SalesOrderListResponse = Nothing
        ' Asks the core itself rather than the form's grid, so the assertions see the stored lock
        ' and status. SingleOrDefault gives Nothing once the order is no longer among the open
        ' orders.
        station.Core.GetOpenSalesOrdersToPick(0, 255, response)
        Return response.SalesOrders.SingleOrDefault(Function(o) o.TranNo = tranNo)
    End Function

    <Fact>
    Public Sub SelectingAnOrderLocksItFillsTheHeaderAndShowsItsComments()
        Using station As New Station
            Dim form = station.Form
            Assert.True(SelectOrder(station))
            Assert.Equal("Customer: North", form.lblPickCustomer.Text)
            Assert.Equal("Sales Order #: SO-1", form.lblPickSalesOrder.Text)
            Assert.Equal("Customer PO: PO-1", form.lblPickCustPO.Text)
            Assert.Equal("Ship Method: UPS", form.lblPickOrderShipVia.Text)
            Assert.Equal("Deliver to dock 2.", form.recComments.Text)
            Assert.Equal({"BRK-100", "FLT-200"}, {Line(station, 0).ItemID, Line(station, 1).ItemID})
            Assert.False(form.lciInstructions.ContentVisible)
            ' Selecting the order also locks it at the core under the logged-in user's name.
            Assert.Equal("Ben", CoreOrder(station, "SO-1").LockedBy)
        End Using
    End Sub

    <Fact>
    Public Sub OrderSelectedAtAnotherStationIsToldAndNotOpened()
        Using station As New Station
            Dim form = station.Form
            station.OpenOrders("Ben", "2222", form.btnOrderTypeStandard, form.btnOrderStatusNew)
            ' The core link's user is swapped to another name only for the core call, so the order
            ' gets locked by someone other than the logged-in user. The original record is
            ' restored before the double-click.
            Dim ben = station.Core.UsrRecord
            station.Core.UsrRecord = New UserRecord With {.UserName = "Carl"}
            Dim response As GalaxyOrderResponse = Nothing
            Assert.True(station.Core.SelectSalesOrderForPicking("SO-1", response))
            station.Core.UsrRecord = ben
            ' Row 0 is clicked directly, so SO-1 is expected first in the list. The warning is the
            ' only message, and the page stays on the order list.
            form.gvwOpenSalesOrders.DoubleClickRow(0)
            Assert.Equal("Warning: Sales order SO-1 is already selected by Carl.", station.Messages.Single())
            Assert.Same(form.tabSelectSO, form.XtraTabControl1.SelectedTabPage)
        End Using
    End Sub

    <Fact>
    Public Sub WorkInstructionsOfACustomOrderOpenFromThePickListAndBackUnlocksOnTheTimer()
        ' A fresh temporary folder holds one PDF named after the order, and the setting points to
        ' that folder. The Finally deletes the folder even when an assertion fails.
        Dim folder = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(folder)
        ' The content is only a PDF header; the test checks the path given to the viewer, not what
        ' the viewer shows.
        File.WriteAllText(Path.Combine(folder, "SO-2.pdf"), "%PDF-1.4")
        EvsaRio.App.Configuration.WorkInstructionsPath = folder
        Try
            Using station As New Station
                Dim form = station.Form
                ' The back-button timer is cut to 200 ms to keep the wait short. BACK starts
                ' disabled when the viewer opens and becomes enabled only after the timer fires.
                form.tmrPDFBackBtn.Interval = 200
                Assert.True(SelectOrder(station, "SO-2", form.btnOrderTypeCustom))
                Assert.True(form.lciInstructions.ContentVisible)
                Assert.Equal(Path.Combine(folder, "SO-2.pdf"), form.PdfViewer1.DocumentFilePath)
                Assert.True(StartOnCart(station, "CART-01-A"))
                ' Once picking has started, Back from the comments leads to the pick list, not to
                ' the first-cart page as in ToFirstCart.
                form.btnNotes.PerformClick()
                Assert.True(station.OnPage(form.tabComments))
                form.btnCommentsBack.PerformClick()
                Assert.True(station.OnPage(form.tabPickOrder))
                form.btnInstructions.PerformClick()
                Assert.True(station.OnPage(form.tabPDFViewer))
                Assert.False(form.btnPDFViewerBACK.Enabled)
                Assert.True(WaitFor(Function() form.btnPDFViewerBACK.Enabled))
                form.btnPDFViewerBACK.PerformClick()
                Assert.True(station.OnPage(form.tabPickOrder))
            End Using
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub InstructionsFromAnUnmappedDriveTellTheError()
        ' A drive letter the test machine is not expected to have. The error comes as a single
        ' message box, and the page stays on the pick list.
        EvsaRio.App.Configuration.WorkInstructionsPath = "K:\MELLELIO POs for CUSTOMS\ACTIVE"
        Using station As New Station
            Dim form = station.Form
            Assert.True(SelectOrder(station, "SO-2", form.btnOrderTypeCustom))
            Assert.True(StartOnCart(station, "CART-01-A"))
            form.btnInstructions.PerformClick()
            Assert.StartsWith(": Base file path is inaccessible.", station.Messages.Single())
            Assert.Same(form.tabPickOrder, form.XtraTabControl1.SelectedTabPage)
        End Using
    End Sub

    <Fact>
    Public Sub CartOfAnotherShipmentIsAssignedAfterAManagerOverride()
        Using station As New Station
            Dim form = station.Form
            Assert.True(SelectOrder(station))
            Assert.True(ToFirstCart(station))
            ' Both answers are queued before the scan. Yes answers the question about a cart of
            ' another shipment, and the manager PIN approves the move. The core then reports
            ' ShipKey 1 for the cart.
            station.Reply(DialogResult.Yes)
            station.Override("1111")
            station.Scan("CART-09-B")
            Assert.True(station.OnPage(form.tabPickOrder))
            Assert.Equal("CART-09-B", form.lblPickOrder_Carts.Text)
            Assert.Equal(1, CartShipKey(station, "CART-09-B"))
        End Using
    End Sub

    <Fact>
    Public Sub FirstCartFreeOfThisShipmentOrUnknown()
        Using station As New Station
            Dim form = station.Form
            Dim response As CoreResponse = Nothing
            ' CART-02-A is assigned to ship key 1 in advance, so it counts as a cart of this
            ' shipment. CART-77-Z is unknown: it is refused with one message and the page stays. A
            ' second cart scanned on the pick list is appended to the label after a comma.
            station.Core.AssignCarttoShipment("CART-02-A", 1, response)
            Assert.True(SelectOrder(station))
            Assert.True(ToFirstCart(station))
            station.Scan("CART-77-Z")
            Assert.True(WaitFor(Function() station.Messages.Count = 1))
            Assert.Same(form.tabScanFirstCart, form.XtraTabControl1.SelectedTabPage)
            station.Scan("CART-02-A")
            Assert.True(station.OnPage(form.tabPickOrder))
            Assert.Equal("CART-02-A", form.lblPickOrder_Carts.Text)
            station.Scan("CART-01-A")
            Assert.True(WaitFor(Function() form.lblPickOrder_Carts.Text = "CART-02-A, CART-01-A"))
        End Using
    End Sub

    <Fact>
    Public Sub PreviewShowsTheOrdersItems()
        Using station As New Station
            Dim form = station.Form
            Assert.True(SelectOrder(station))
            Assert.True(ToFirstCart(station))
            Dim rows As New List(Of String)
            ' The preview is modal, so its rows are read inside the answer before it is closed,
            ' and returning True ends the answer. The list is already filled when PerformClick
            ' returns.
            station.Answer(Of EvsaRio.frmPreview)(
                Function(preview)
                    rows.AddRange(Enumerable.Range(0, 2).Select(Function(i) CType(preview.gvItems.GetRow(i), EvsaRio.ViewableItem).ItemID))
                    preview.Close()
                    Return True
                End Function)
            form.btnPreviewOrder.PerformClick()
            Assert.Equal({"BRK-100", "FLT-200"}, rows)
        End Using
    End Sub

    <Fact>
    Public Sub CartScannedOnThePickListIsAddedOrAfterYesRemoved()
        Using station = OnPickList()
            Dim form = station.Form
            ' A new cart is added to the label. Scanning a cart already on the label asks a Yes/No
            ' question, and Yes drops the cart from the label and frees it at the core (ShipKey
            ' 0).
            station.Scan("CART-02-A")
            Assert.True(WaitFor(Function() form.lblPickOrder_Carts.Text = "CART-01-A, CART-02-A"))
            station.Reply(DialogResult.Yes)
            station.Scan("CART-01-A")
            Assert.True(WaitFor(Function() form.lblPickOrder_Carts.Text = "CART-02-A"))
            Assert.Equal(0, CartShipKey(station, "CART-01-A"))
            ' After picking 5 from S-1, the core reports 8 − 5 = 3 available, so the test data is
            ' expected to hold 8 in that slot.
            Pick(station, 0, 5, "S-1")
            Assert.Equal(5, Line(station, 0).QtyPicked)
            Dim available As IMSQtyResponse = Nothing
            station.Core.CheckAvailableIMSQty(Line(station, 0), available)
            Assert.Equal(8 - 5, available.AvailableQty)
        End Using
    End Sub

    <Fact>
    Public Sub DoubleClickPicksTheKeypadQuantityFromTheScannedSlot()
        Using station = OnPickList()
            Pick(station, 0, 5, "S-1")
            Assert.Equal(5, Line(station, 0).QtyPicked)
            Assert.Equal("S-1", Line(station, 0).PickedFromSlotLocation)
            ' QtyToPick is what the line still lacks after the 5 picked.
            Assert.Equal(1, Line(station, 0).QtyToPick)
            Dim available As IMSQtyResponse = Nothing
            station.Core.CheckAvailableIMSQty(Line(station, 0), available)
            Assert.Equal(3, available.AvailableQty)
        End Using
    End Sub

    <Fact>
    Public Sub KeypadQuantityAboveTheOpenQuantityIsRefused()
        Using station = OnPickList()
            Pick(station, 1, 5)
            Assert.Equal("Quantity Error: The selected quantity (5) is greater than the number of cases required (4)", station.Messages.Single())
            Assert.Equal(0, Line(station, 1).QtyPicked)
        End Using
    End Sub

    <Fact>
    Public Sub FailedAddRestoresTheRow()
        Using station = OnPickList()
            Pick(station, 1, 1, "S-4")
            Assert.Equal(1, Line(station, 1).QtyPicked)
            ' No answers the next message box that the second pick raises. The core then refuses
            ' the add, and the line keeps the quantity 1 and slot S-4 from the first pick.
            station.Reply(DialogResult.No)
            Pick(station, 1, 1)
            Assert.Equal("Error: Cannot pick any more of this lot", station.Messages.Last())
            Assert.Equal(1, Line(station, 1).QtyPicked)
            Assert.Equal("S-4", Line(station, 1).PickedFromSlotLocation)
        End Using
    End Sub

    <Fact>
    Public Sub NavigatorRemoveNeedsAManagerOverride()
        Using station = OnPickList()
            Dim form = station.Form
            ' 3333 is expected to fail the override, so the remove is refused with a message and
            ' both lines stay. With 1111, one line is removed.
            station.Override("3333")
            form.GridControl2.EmbeddedNavigator.Buttons.Remove.PerformClick()
            Assert.Contains("Operation Failed: Manager Override was not approved", station.Messages)
            Assert.Equal(2, CType(form.GridControl2.DataSource, ICollection(Of GalaxyShipmentItem)).Count)
            station.Override("1111")
            form.GridControl2.EmbeddedNavigator.Buttons.Remove.PerformClick()
            Assert.Equal(1, CType(form.GridControl2.DataSource, ICollection(Of GalaxyShipmentItem)).Count)
        End Using
    End Sub

    <Fact>
    Public Sub PauseAndFullBackorderReturnTheOrderToTheListUnderTheirStatus()
        Using station = OnPickList()
            Dim form = station.Form
            Pick(station, 1, 4, "S-3")
            form.btnProcessPick.PerformClick()
            Assert.Equal("BackorderFull,BackorderPartial,PauseOrder,Cancel", EnabledButtons(form))
            Assert.StartsWith("Current Order: SO-1   North  Ship Via: UPS", form.lblProcessStatus.Text)
            ' The core link drops and comes back; the order being picked keeps its page.
            Dim data = File.ReadAllText(station.DataFile)
            File.Delete(station.DataFile)
            Assert.True(WaitFor(Function() form.bsiCoreStatus.Caption = "Core: Disconncted"))
            File.WriteAllText(station.DataFile, data)
            Assert.True(WaitFor(Function() form.bsiCoreStatus.Caption = "Core: Connected"))
            Assert.Same(form.tabProcessPick, form.XtraTabControl1.SelectedTabPage)
            form.btnPickPauseOrder.PerformClick()
            Assert.True(station.OnPage(form.tabSelectSO))
            Assert.Equal(SalesOrderStatus.Paused, CoreOrder(station, "SO-1").Status)
            Assert.False(CoreOrder(station, "SO-1").Locked)

            ' Back from the order list returns to the type page, so the paused list can be opened.
            ' SO-1 is listed there beside SO-3.
            form.btnSelectSOBack.PerformClick()
            form.btnOrderTypeStandard.PerformClick()
            form.btnOrderStatusPaused.PerformClick()
            Assert.Equal({"SO-1", "SO-3"}, station.OrderNumbers())
            form.gvwOpenSalesOrders.DoubleClickRow(0)
            Assert.True(StartOnCart(station, "CART-01-A"))
            form.btnProcessPick.PerformClick()
            ' Yes answers the confirmation that full backorder raises; the order then goes to
            ' BackOrdered.
            station.Reply(DialogResult.Yes)
            form.btnPickBackorderFull.PerformClick()
            Assert.True(station.OnPage(form.tabSelectSO))
            Assert.Equal(SalesOrderStatus.BackOrdered, CoreOrder(station, "SO-1").Status)

            ' A pause that the core does not take is told.
            form.btnSelectSOBack.PerformClick()
            ' This time the link is cut after Process Pick, so the pause itself fails and the
            ' message says the station is not connected.
            form.btnOrderTypeStandard.PerformClick()
            form.btnOrderStatusBackOrdered.PerformClick()
            form.gvwOpenSalesOrders.DoubleClickRow(form.gvwOpenSalesOrders.LocateByValue(0, form.GridColumn1, "SO-1"))
            Assert.True(StartOnCart(station, "CART-01-A"))
            form.btnProcessPick.PerformClick()
            File.Delete(station.DataFile)
            Assert.True(WaitFor(Function() form.bsiCoreStatus.Caption = "Core: Disconncted"))
            form.btnPickPauseOrder.PerformClick()
            Assert.StartsWith("ERROR PAUSING PICK: The station is not connected", station.Messages.Last())
        End Using
    End Sub

    <Fact>
    Public Sub CancelUnlocksTheOrderAndFreesItsCart()
        Using station = OnPickList()
            Dim form = station.Form
            ' With nothing picked, only full backorder and cancel are offered. Cancel unlocks
            ' SO-1, sets it back to Released and frees CART-01-A.
            form.btnProcessPick.PerformClick()
            Assert.Equal("BackorderFull,Cancel", EnabledButtons(form))
            form.btnPickCancel.PerformClick()
            Assert.True(station.OnPage(form.tabSelectSO))
            Assert.False(CoreOrder(station, "SO-1").Locked)
            Assert.Equal(SalesOrderStatus.Released, CoreOrder(station, "SO-1").Status)
            Assert.Equal(0, CartShipKey(station, "CART-01-A"))
        End Using
    End Sub

    <Fact>
    Public Sub VerifiedCartsAreConfirmedAndTheOrderLeavesTheList()
        Using station = OnPickList()
            Dim form = station.Form
            ' Picking both lines in full (6 and 4) leaves no open quantity. Complete is then
            ' enabled and neither backorder choice is.
            Pick(station, 0, 6, "S-1")
            Pick(station, 1, 4, "S-3")
            form.btnProcessPick.PerformClick()
            Assert.Equal("Complete,PauseOrder,Cancel", EnabledButtons(form))
            form.btnPickComplete.PerformClick()
            Assert.True(station.OnPage(form.tabVerifyCarts))
            Assert.Equal("Ship Via Method: UPS", form.lblVerifyCartsShipVia.Text)
            station.Scan("CART-02-A")
            ' The carts grid is bound to a collection, so its Count reflects scans and removals as
            ' they happen. The double-click on row 1, confirmed with Yes, removes the second cart
            ' again.
            Assert.True(WaitFor(Function() CType(form.gcCarts.DataSource, ICollection(Of GalaxyCart)).Count = 2))
            station.Reply(DialogResult.Yes)
            form.gvwCarts.DoubleClickRow(1)
            Assert.Equal(1, CType(form.gcCarts.DataSource, ICollection(Of GalaxyCart)).Count)
            form.btnVerifyCarts_Confirm.PerformClick()
            Assert.True(station.OnPage(form.tabSelectSO))
            Assert.Null(CoreOrder(station, "SO-1"))
        End Using
    End Sub

    <Fact>
    Public Sub RemovingTheLastCartDisablesConfirm()
        Using station = OnPickList()
            Dim form = station.Form
            ' A partial backorder after picking 1 of 4 goes to the cart check. Removing its only
            ' cart after Yes leaves Confirm disabled.
            Pick(station, 1, 1, "S-3")
            form.btnProcessPick.PerformClick()
            form.btnPickBackorderPartial.PerformClick()
            Assert.True(station.OnPage(form.tabVerifyCarts))
            station.Reply(DialogResult.Yes)
            form.gvwCarts.DoubleClickRow(0)
            Assert.False(form.btnVerifyCarts_Confirm.Enabled)
        End Using
    End Sub

End Class
