' Stand-in for the RenleTro.GalaxyTrack.FenvoVia.Core library's CoreClientControl and the core server
' behind it: this client does the server's work itself, on a data store read from an XML data file.
Imports System.IO
Imports System.Xml.Serialization
Imports RenleTro.Logger
Imports RenleTro.Threading

Namespace RenleTro.GalaxyTrack.FenvoVia.Core

    ''' <summary>The core's data store as its data file holds it.</summary>
    Public Class CoreData
        <XmlArrayItem("Station")> Public Property Stations As New List(Of GalaxyStation)
        <XmlArrayItem("User")> Public Property Users As New List(Of UserRecord)
        <XmlArrayItem("Function")> Public Property Functions As New List(Of GalaxyFunction)
        <XmlArrayItem("Order")> Public Property Orders As New List(Of GalaxyOrder)
        <XmlArrayItem("Cart")> Public Property Carts As New List(Of GalaxyCart)
        <XmlArrayItem("Item")> Public Property Items As New List(Of GalaxyItem)
        <XmlArrayItem("Slot")> Public Property Slots As New List(Of GalaxySlot)
        <XmlArrayItem("Activity")> Public Property Activities As New List(Of UserActivity)
    End Class

    ''' <summary>
    ''' The station's link to the core. The data file is the endpoint name when that names an existing
    ''' file, otherwise "endpoint name.xml" in the program's folder. Start runs a thread that loads it,
    ''' reports the connection and the station's authentication, and then checks every second that the
    ''' file can still be read. The store's changes stay in memory while the program runs; the file is
    ''' not written. Every call sets its response (ErrMsg never Nothing) and returns True on success.
    ''' </summary>
    Public Class CoreClientControl
        Inherits ThreadManager

        Public Delegate Sub ConnectionStatusChangedDelegate(sender As Object, connected As Boolean)
        Public Delegate Sub AuthenticationChangedDelegate(sender As Object, response As CoreAuthResponse)

        Public Event ConnectionStatusChanged As ConnectionStatusChangedDelegate
        Public Event AuthenticationChanged As AuthenticationChangedDelegate

        ''' <summary>The status filter value that takes every status.</summary>
        Private Const AllStatuses As Integer = 255

        Private ReadOnly _endpointName As String
        Private ReadOnly _machineCode As String
        Private ReadOnly _sync As New Object
        Private _store As CoreData
        Private _connected As Boolean
        Private _authenticated As Boolean
        Private _lastError As String = ""

        Public Sub New(endpointName As String, machineCode As String)
            _endpointName = endpointName
            _machineCode = machineCode
            Name = "CoreClientControl"
        End Sub

        ''' <summary>The user the station works for; orders are locked to this user's name.</summary>
        Public Property UsrRecord As UserRecord

        ''' <summary>True while the data file is loaded and can still be read.</summary>
        Public ReadOnly Property IsConnected As Boolean
            Get
                Return _connected
            End Get
        End Property

        Public ReadOnly Property LastErrorMessage As String
            Get
                Return _lastError
            End Get
        End Property

        ''' <summary>The functions and the groups they are granted to; empty until the data is loaded.</summary>
        Public ReadOnly Property Functions As List(Of GalaxyFunction)
            Get
                SyncLock _sync
                    Return If(_store Is Nothing, New List(Of GalaxyFunction), Detach(_store.Functions))
                End SyncLock
            End Get
        End Property

        Private ReadOnly Property DataFile As String
            Get
                If File.Exists(_endpointName) Then Return Path.GetFullPath(_endpointName)
                Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, _endpointName & ".xml")
            End Get
        End Property

#Region "Connection"

        ''' <summary>Reports each change of the connection, and authenticates on every (re)connection.</summary>
        Protected Overrides Sub ThreadMain()
            Dim reported As Boolean? = Nothing
            Do
                Dim connected As Boolean = Connect()
                If Not reported.HasValue OrElse reported.Value <> connected Then
                    reported = connected
                    Dim auth As CoreAuthResponse = If(connected, Authenticate(), Nothing)
                    Notify(Sub() RaiseEvent ConnectionStatusChanged(Me, connected))
                    If auth IsNot Nothing Then Notify(Sub() RaiseEvent AuthenticationChanged(Me, auth))
                End If
            Loop Until ShutdownEvent.WaitOne(1000)
        End Sub

        ''' <summary>Raises an event; a failing handler is logged and does not end the link's thread.</summary>
        Private Sub Notify(raise As Action)
            Try
                raise()
            Catch ex As Exception
                AppLogger.LogMsg(LogLevel.Error, "{0}: an event handler failed: {1}", Name, ex.ToString())
            End Try
        End Sub

        ''' <summary>Loads the store the first time; afterwards checks that the file can still be read.</summary>
        Private Function Connect() As Boolean
            Dim fileName As String = DataFile
            Try
                Using stream As FileStream = File.OpenRead(fileName)
                    SyncLock _sync
                        If _store Is Nothing Then _store = Load(stream)
                        _connected = True
                    End SyncLock
                End Using
                Return True
            Catch ex As Exception
                SyncLock _sync
                    _connected = False
                    _authenticated = False
                    _lastError = String.Format("The core data file {0} cannot be read: {1}", fileName, ex.Message)
                End SyncLock
                Return False
            End Try
        End Function

        Private Function Authenticate() As CoreAuthResponse
            Dim response As New CoreAuthResponse
            SyncLock _sync
                Dim station = _store.Stations.FirstOrDefault(Function(s) SameId(s.MachineCode, _machineCode))
                _authenticated = station IsNot Nothing
                If _authenticated Then
                    response.StationName = station.StationName
                Else
                    Fail(response, ErrorCode.GeneralError, "No station with machine code {0} is registered at the core.", _machineCode)
                End If
                _lastError = response.ErrMsg
            End SyncLock
            Return response
        End Function

        ''' <summary>Reads the data file. Its lines name only their item; the rest comes from the catalogue.</summary>
        Private Shared Function Load(stream As Stream) As CoreData
            Dim data = DirectCast(New XmlSerializer(GetType(CoreData)).Deserialize(stream), CoreData)
            For Each order In data.Orders
                For Each line In order.Shipment.Items
                    Dim item = data.Items.FirstOrDefault(Function(i) SameId(i.ItemID, line.ItemID))
                    line.ShipKey = order.Shipment.ShipKey
                    If item Is Nothing Then Continue For
                    line.Description = item.Description
                    line.UPC = item.UPC
                    line.PackUPC = item.PackUPC
                    line.PackQty = item.PackQty
                Next
            Next
            Return data
        End Function

#End Region

#Region "Users and activities"

        Public Function GetUsers(ByRef response As UserListResponse) As Boolean
            Return Serve(response, Function(r)
                                       r.UserList = Detach(_store.Users)
                                       Return True
                                   End Function)
        End Function

        ''' <summary>Appends the activity to the core's activity log.</summary>
        Public Function LogUserActivity(activity As UserActivity, ByRef response As CoreResponse) As Boolean
            Return Serve(response, Function(r)
                                       If activity Is Nothing Then Return Fail(r, ErrorCode.GeneralError, "No activity is given.")
                                       _store.Activities.Add(Detach(activity))
                                       Return True
                                   End Function)
        End Function

#End Region

#Region "Sales orders"

        ''' <summary>
        ''' Orders not completed, of the priority (0 for all) and status (255 for all). Orders locked
        ''' by a user are listed too, with their lock.
        ''' </summary>
        Public Function GetOpenSalesOrdersToPick(priority As SageShipPriority, status As SalesOrderStatus, ByRef response As SalesOrderListResponse) As Boolean
            Return Serve(response, Function(r)
                                       For Each order In _store.Orders
                                           Dim header = order.SalesOrder
                                           If header.Status = SalesOrderStatus.Completed Then Continue For
                                           If priority <> 0 AndAlso header.ShipPriority <> priority Then Continue For
                                           If status <> AllStatuses AndAlso header.Status <> status Then Continue For
                                           Dim copy = Detach(header)
                                           copy.Carts = CartsOf(order.Shipment.ShipKey).Count
                                           r.SalesOrders.Add(copy)
                                       Next
                                       Return True
                                   End Function)
        End Function

        ''' <summary>
        ''' Locks the order to UsrRecord for picking and returns it with its lines, each with the slot
        ''' that holds most of its item, and the carts already on its shipment.
        ''' </summary>
        Public Function SelectSalesOrderForPicking(tranNo As String, ByRef response As GalaxyOrderResponse) As Boolean
            Return Serve(response, Function(r)
                                       Dim order = FindOrder(tranNo)
                                       If order Is Nothing OrElse order.SalesOrder.Status = SalesOrderStatus.Completed Then
                                           Return Fail(r, ErrorCode.InvalidSalesOrder, "Sales order {0} is not open for picking.", tranNo)
                                       End If
                                       If UsrRecord Is Nothing Then Return Fail(r, ErrorCode.GeneralError, "No user is logged in.")
                                       Dim header = order.SalesOrder
                                       If header.Locked AndAlso Not SameId(header.LockedBy, UsrRecord.UserName) Then
                                           Return Fail(r, ErrorCode.SalesOrderAlreadySelected, "Sales order {0} is already selected by {1}.", tranNo, header.LockedBy)
                                       End If
                                       header.Locked = True
                                       header.LockedBy = UsrRecord.UserName
                                       header.LockedReason = ShipmentStatus.Picking
                                       r.Order = Detach(order)
                                       r.Order.CartList = Detach(CartsOf(order.Shipment.ShipKey))
                                       r.Order.SalesOrder.Carts = r.Order.CartList.Count
                                       For Each line In r.Order.Shipment.Items
                                           line.BinLocation = _store.Slots.Where(Function(s) SameId(s.ItemID, line.ItemID)).OrderByDescending(Function(s) s.AvailableQty).Select(Function(s) s.SlotID).FirstOrDefault()
                                       Next
                                       Return True
                                   End Function)
        End Function

        ''' <summary>Keeps the status and lock the station set on the order, and the lines' picks.</summary>
        Public Function PausePickOrder(order As GalaxyOrder, ByRef response As CoreResponse) As Boolean
            Return ChangeOrder(order, response, Sub(stored)
                                                    Dim header = stored.SalesOrder
                                                    header.Status = order.SalesOrder.Status
                                                    header.Locked = order.SalesOrder.Locked
                                                    header.LockedBy = order.SalesOrder.LockedBy
                                                    header.LockedReason = order.SalesOrder.LockedReason
                                                    StorePicks(order, stored)
                                                End Sub)
        End Function

        ''' <summary>Backorders the whole order: status BackOrdered, unlocked.</summary>
        Public Function BackorderPickOrder(order As GalaxyOrder, ByRef response As CoreResponse) As Boolean
            Return ChangeOrder(order, response, Sub(stored)
                                                    stored.SalesOrder.Status = SalesOrderStatus.BackOrdered
                                                    Unlock(stored.SalesOrder)
                                                End Sub)
        End Function

        ''' <summary>Unlocks the order with its status kept, frees its carts and logs the reason.</summary>
        Public Function CancelPickOrder(order As GalaxyOrder, reason As String, userName As String, ByRef response As CoreResponse) As Boolean
            Return ChangeOrder(order, response, Sub(stored)
                                                    Unlock(stored.SalesOrder)
                                                    FreeCarts(stored)
                                                    _store.Activities.Add(New UserActivity(UserActivity.ActivityType.S2_CancelPick, If(UsrRecord?.UserID, 0), stored.SalesOrder.TranNo, stored.SalesOrder.CustID, String.Format("Cancelled by {0}: {1}", userName, reason)))
                                                End Sub)
        End Function

        ''' <summary>
        ''' Confirms the pick: the lines' picks are kept; an order marked BackOrdered gets status
        ''' BackOrdered with its open lines, any other is completed. Unlocked, carts freed.
        ''' </summary>
        Public Function UpdatePickOrder(order As GalaxyOrder, ByRef response As CoreResponse) As Boolean
            Return ChangeOrder(order, response, Sub(stored)
                                                    Dim header = stored.SalesOrder
                                                    StorePicks(order, stored)
                                                    header.BackOrdered = order.SalesOrder.BackOrdered
                                                    header.BackOrderedBy = order.SalesOrder.BackOrderedBy
                                                    header.BackOrderedDate = order.SalesOrder.BackOrderedDate
                                                    header.Status = If(header.BackOrdered, SalesOrderStatus.BackOrdered, SalesOrderStatus.Completed)
                                                    Unlock(header)
                                                    FreeCarts(stored)
                                                End Sub)
        End Function

        ''' <summary>Runs the change on the stored order that the station's order names.</summary>
        Private Function ChangeOrder(order As GalaxyOrder, ByRef response As CoreResponse, change As Action(Of GalaxyOrder)) As Boolean
            Return Serve(response, Function(r)
                                       Dim tranNo As String = order?.SalesOrder?.TranNo
                                       Dim stored = FindOrder(tranNo)
                                       If stored Is Nothing Then Return Fail(r, ErrorCode.InvalidSalesOrder, "Sales order {0} is not known.", tranNo)
                                       change(stored)
                                       Return True
                                   End Function)
        End Function

        ''' <summary>Takes the picked quantity and slot of each line from the station's order.</summary>
        Private Shared Sub StorePicks(sent As GalaxyOrder, stored As GalaxyOrder)
            For Each line In stored.Shipment.Items
                Dim sentLine = sent.Shipment?.Items.FirstOrDefault(Function(l) l.Sequence = line.Sequence)
                If sentLine Is Nothing Then Continue For
                line.QtyPicked = Math.Min(Math.Max(0, sentLine.QtyPicked), line.QtyOrdered)
                line.PickedFromSlotLocation = sentLine.PickedFromSlotLocation
            Next
        End Sub

        Private Shared Sub Unlock(header As GalaxySalesOrder)
            header.Locked = False
            header.LockedBy = Nothing
            header.LockedReason = ShipmentStatus.NotSet
        End Sub

#End Region

#Region "Carts"

        Public Function LookupCartbyCartId(cartId As String, ByRef response As CartResponse) As Boolean
            Return Serve(response, Function(r)
                                       Dim cart = CartFor(cartId, r)
                                       If cart IsNot Nothing Then r.Cart = Detach(cart)
                                       Return cart IsNot Nothing
                                   End Function)
        End Function

        ''' <summary>Puts the cart on the shipment, also when it was on another one.</summary>
        Public Function AssignCarttoShipment(cartId As String, shipKey As Integer, ByRef response As CoreResponse) As Boolean
            Return Serve(response, Function(r)
                                       Dim cart = CartFor(cartId, r)
                                       If cart Is Nothing Then Return False
                                       If FindOrderByShipment(shipKey) Is Nothing Then Return Fail(r, ErrorCode.InvalidSalesOrder, "Shipment {0} is not known.", shipKey)
                                       cart.ShipKey = shipKey
                                       Return True
                                   End Function)
        End Function

        ''' <summary>Frees the cart: it is then on no shipment.</summary>
        Public Function RemoveCartFromShipment(cartId As String, ByRef response As CoreResponse) As Boolean
            Return Serve(response, Function(r)
                                       Dim cart = CartFor(cartId, r)
                                       If cart IsNot Nothing Then cart.ShipKey = 0
                                       Return cart IsNot Nothing
                                   End Function)
        End Function

        Private Sub FreeCarts(order As GalaxyOrder)
            For Each cart In CartsOf(order.Shipment.ShipKey)
                cart.ShipKey = 0
            Next
        End Sub

        ''' <summary>Fails the response unless every cart of the ", "-joined list is on the shipment.</summary>
        Private Function CartsOnShipment(cartList As String, shipKey As Integer, response As CoreResponse) As Boolean
            Dim ids = If(cartList, "").Split(","c).Select(Function(c) c.Trim()).Where(Function(c) c <> "").ToList()
            If ids.Count = 0 Then Return Fail(response, ErrorCode.CARTSHIPASSIGNED, "No cart is given for shipment {0}.", shipKey)
            For Each id In ids
                Dim cart = FindCart(id)
                If cart Is Nothing OrElse cart.ShipKey = 0 Then Return Fail(response, ErrorCode.CARTSHIPASSIGNED, "Cart {0} is not on shipment {1}.", id, shipKey)
                If cart.ShipKey <> shipKey Then Return Fail(response, ErrorCode.CARTASSIGNED, "Cart {0} is on sales order {1}.", id, FindOrderByShipment(cart.ShipKey)?.SalesOrder.TranNo)
            Next
            Return True
        End Function

#End Region

#Region "Items and slots"

        ''' <summary>Finds the item by its single UPC (factor 1) or its pack UPC (factor = pack size).</summary>
        Public Function LookupItemByUPC(upc As String, ByRef response As ItemResponse) As Boolean
            Return Serve(response, Function(r)
                                       For Each item In _store.Items
                                           Dim factor As Integer = If(SameCode(item.UPC, upc), 1, If(SameCode(item.PackUPC, upc), item.PackQty, 0))
                                           If factor > 0 Then
                                               r.ItemId = item.ItemID
                                               r.ShortDesc = item.Description
                                               r.ConversionFactor = factor
                                               Return True
                                           End If
                                       Next
                                       Return Fail(r, ErrorCode.UPCNOMATCH, "UPC {0} is not known.", upc)
                                   End Function)
        End Function

        Public Function LookupBINLocationBySlotID(slotId As String, ByRef response As SlotLocationResponse) As Boolean
            Return Serve(response, Function(r)
                                       Dim slot = SlotFor(slotId, Nothing, r)
                                       If slot IsNot Nothing Then r.SlotLoc = Detach(slot)
                                       Return slot IsNot Nothing
                                   End Function)
        End Function

        ''' <summary>How many of the item its slot (PickedFromSlotLocation) holds.</summary>
        Public Function CheckAvailableIMSQty(item As GalaxyShipmentItem, ByRef response As IMSQtyResponse) As Boolean
            Return Serve(response, Function(r)
                                       Dim slot = SlotFor(item?.PickedFromSlotLocation, If(item?.ItemID, ""), r)
                                       If slot IsNot Nothing Then r.AvailableQty = slot.AvailableQty
                                       Return slot IsNot Nothing
                                   End Function)
        End Function

        ''' <summary>
        ''' Puts qty of the line's item from its slot into the carts: checks the carts, the slot and
        ''' the quantity, then takes the quantity off the slot and adds it to the line's picks.
        ''' </summary>
        Public Function AddItemsToCart(item As GalaxyShipmentItem, cartList As String, userName As String, qty As Integer, ByRef response As CoreResponse) As Boolean
            Return Serve(response, Function(r)
                                       Dim order = FindOrderByShipment(If(item?.ShipKey, 0))
                                       Dim line = order?.Shipment.Items.FirstOrDefault(Function(l) l.Sequence = item.Sequence)
                                       If line Is Nothing Then Return Fail(r, ErrorCode.GeneralError, "The line is not on a known shipment.")
                                       If order.SalesOrder.Locked AndAlso Not SameId(order.SalesOrder.LockedBy, userName) Then
                                           Return Fail(r, ErrorCode.SalesOrderAlreadySelected, "Sales order {0} is selected by {1}.", order.SalesOrder.TranNo, order.SalesOrder.LockedBy)
                                       End If
                                       If Not CartsOnShipment(cartList, line.ShipKey, r) Then Return False
                                       If Not item.IsPickFromLocationSet Then Return Fail(r, ErrorCode.StageLocationError, "No slot is given for item {0}.", line.ItemID)
                                       Dim slot = SlotFor(item.PickedFromSlotLocation, line.ItemID, r)
                                       If slot Is Nothing Then Return False
                                       If qty <= 0 Then Return Fail(r, ErrorCode.GeneralError, "The quantity {0} is not more than 0.", qty)
                                       If slot.AvailableQty <= 0 Then Return Fail(r, ErrorCode.LotLimitReached, "Slot {0} has no {1} left.", slot.SlotID, line.ItemID)
                                       If qty > slot.AvailableQty Then Return Fail(r, ErrorCode.PickTooMuchFromLot, "Slot {0} holds only {1} of {2}.", slot.SlotID, slot.AvailableQty, line.ItemID)
                                       If qty > line.QtyToPick Then Return Fail(r, ErrorCode.ItemLimitReached, "Only {0} of {1} are left to pick on line {2}.", line.QtyToPick, line.ItemID, line.Sequence)
                                       slot.AvailableQty -= qty
                                       line.QtyPicked += qty
                                       line.PickedFromSlotLocation = slot.SlotID
                                       Return True
                                   End Function)
        End Function

        ''' <summary>
        ''' The slot, or Nothing with the response failed when the slot is unknown or, for an item id
        ''' other than Nothing, holds another item.
        ''' </summary>
        Private Function SlotFor(slotId As String, itemId As String, response As CoreResponse) As GalaxySlot
            Dim slot = _store.Slots.FirstOrDefault(Function(s) SameId(s.SlotID, slotId))
            If slot Is Nothing Then
                Fail(response, ErrorCode.NonStageLocationError, "Slot {0} is not known.", slotId)
            ElseIf itemId IsNot Nothing AndAlso Not SameId(slot.ItemID, itemId) Then
                Fail(response, ErrorCode.UPCNOMATCH, "Slot {0} holds {1}, not {2}.", slotId, slot.ItemID, itemId)
                Return Nothing
            End If
            Return slot
        End Function

#End Region

#Region "Helpers"

        Private Function FindOrder(tranNo As String) As GalaxyOrder
            Return _store.Orders.FirstOrDefault(Function(o) SameId(o.SalesOrder.TranNo, tranNo))
        End Function

        Private Function FindOrderByShipment(shipKey As Integer) As GalaxyOrder
            Return _store.Orders.FirstOrDefault(Function(o) shipKey <> 0 AndAlso o.Shipment.ShipKey = shipKey)
        End Function

        Private Function FindCart(cartId As String) As GalaxyCart
            Return _store.Carts.FirstOrDefault(Function(c) SameId(c.CartId, cartId))
        End Function

        ''' <summary>The cart, or Nothing with the response failed when the cart is unknown.</summary>
        Private Function CartFor(cartId As String, response As CoreResponse) As GalaxyCart
            Dim cart = FindCart(cartId)
            If cart Is Nothing Then Fail(response, ErrorCode.GeneralError, "Cart {0} is not known.", cartId)
            Return cart
        End Function

        Private Function CartsOf(shipKey As Integer) As List(Of GalaxyCart)
            Return _store.Carts.Where(Function(c) shipKey <> 0 AndAlso c.ShipKey = shipKey).ToList()
        End Function

        ''' <summary>
        ''' Sets a new response and answers the call under the store's lock; calls are refused while
        ''' the data file is lost or the station is not authenticated.
        ''' </summary>
        Private Function Serve(Of TResponse As {CoreResponse, New})(ByRef response As TResponse, answer As Func(Of TResponse, Boolean)) As Boolean
            response = New TResponse
            SyncLock _sync
                If _connected AndAlso _authenticated Then Return answer(response)
                Return Fail(response, ErrorCode.GeneralError, "The station is not connected to the core. {0}", _lastError)
            End SyncLock
        End Function

        Private Shared Function Fail(response As CoreResponse, code As ErrorCode, format As String, ParamArray args As Object()) As Boolean
            response.IsError = True
            response.ErrCode = code
            response.ErrMsg = String.Format(format, args)
            Return False
        End Function

        ''' <summary>Ids compare without case and surrounding blanks.</summary>
        Private Shared Function SameId(a As String, b As String) As Boolean
            Return String.Equals(a?.Trim(), b?.Trim(), StringComparison.OrdinalIgnoreCase)
        End Function

        ''' <summary>A scanned code matches a stored one; all-digit codes compare as 14-digit GTINs.</summary>
        Private Shared Function SameCode(stored As String, scanned As String) As Boolean
            If String.IsNullOrWhiteSpace(stored) OrElse String.IsNullOrWhiteSpace(scanned) Then Return False
            Dim digits = Function(code As String) If(code.Trim().All(AddressOf Char.IsDigit), code.Trim().PadLeft(14, "0"c), code)
            Return SameId(digits(stored), digits(scanned))
        End Function

        ''' <summary>A copy through XML, as an answer that crossed the wire would be.</summary>
        Private Shared Function Detach(Of T)(value As T) As T
            Dim serializer As New XmlSerializer(GetType(T))
            Using buffer As New MemoryStream
                serializer.Serialize(buffer, value)
                buffer.Position = 0
                Return DirectCast(serializer.Deserialize(buffer), T)
            End Using
        End Function

#End Region

    End Class

End Namespace
