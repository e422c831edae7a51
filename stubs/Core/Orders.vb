' Stand-in for the RenleTro.GalaxyTrack.FenvoVia.Core library: sales orders, shipments and their
' lines, items, carts and slots. The gc* and other underscored properties are the names that the
' station's grids bind to; they read the real fields.
Imports System.Xml.Serialization

Namespace RenleTro.GalaxyTrack.FenvoVia.Core

    ''' <summary>The header of a sales order, with its lock and backorder marks.</summary>
    Public Class GalaxySalesOrder

        <XmlAttribute> Public Property TranNo As String
        <XmlAttribute> Public Property OrderDate As Date
        <XmlAttribute> Public Property CustID As String
        <XmlAttribute> Public Property CustName As String
        <XmlAttribute> Public Property CustPONo As String
        <XmlAttribute> Public Property ShipToName As String
        <XmlAttribute> Public Property ShipToCity As String
        <XmlAttribute> Public Property ShipToState As String
        <XmlAttribute> Public Property ShipMethodId As String
        <XmlAttribute> Public Property ShipPriority As SageShipPriority
        <XmlAttribute> Public Property Status As SalesOrderStatus
        <XmlAttribute> Public Property Locked As Boolean
        ''' <summary>The user name of the user who holds the lock.</summary>
        <XmlAttribute> Public Property LockedBy As String
        <XmlAttribute> Public Property LockedReason As ShipmentStatus
        <XmlAttribute> Public Property BackOrdered As Boolean
        <XmlAttribute> Public Property BackOrderedBy As String
        <XmlAttribute> Public Property BackOrderedDate As Date
        ''' <summary>Number of carts on the order's shipment when the core answered.</summary>
        <XmlAttribute> Public Property Carts As Integer
        <XmlArrayItem("Comment")> Public Property Comments As New List(Of String)

        Public ReadOnly Property Formatted_SalesOrderNo As String
            Get
                Return TranNo
            End Get
        End Property

        Public ReadOnly Property Formatted_ShipToCityState As String
            Get
                Return ShipToCity & ", " & ShipToState
            End Get
        End Property

        Public ReadOnly Property CommentsAsString As String
            Get
                Return String.Join(Environment.NewLine, Comments)
            End Get
        End Property

        Public ReadOnly Property gcSalesOrder_Code As String
            Get
                Return TranNo
            End Get
        End Property

        Public ReadOnly Property gcSalesOrder_OrderDate As Date
            Get
                Return OrderDate
            End Get
        End Property

        Public ReadOnly Property gcOrderType_Description As String
            Get
                Return ShipPriority.ToString()
            End Get
        End Property

        Public ReadOnly Property gcCustomer_Name As String
            Get
                Return CustName
            End Get
        End Property

        Public ReadOnly Property gcShipTo_Name As String
            Get
                Return ShipToName
            End Get
        End Property

        Public ReadOnly Property gcShipTo_ShipVia As String
            Get
                Return ShipMethodId
            End Get
        End Property

        ''' <summary>The status by name; two values have two names each, so those are named here.</summary>
        Public ReadOnly Property gcOrderStatus_Description As String
            Get
                Select Case Status
                    Case SalesOrderStatus.Paused
                        Return "Paused"
                    Case SalesOrderStatus.BackOrdered
                        Return "BackOrdered"
                    Case Else
                        Return Status.ToString()
                End Select
            End Get
        End Property

    End Class

    ''' <summary>A sales order as it is picked: its header, its shipment and the carts on it.</summary>
    Public Class GalaxyOrder

        Public Property SalesOrder As New GalaxySalesOrder
        Public Property Shipment As New GalaxyShipment
        Public Property CartList As New List(Of GalaxyCart)

        ''' <summary>
        ''' A new order object over the same header, shipment and cart list, so that picks made on
        ''' the lines show through both.
        ''' </summary>
        Public Function Clone() As GalaxyOrder
            Return DirectCast(MemberwiseClone(), GalaxyOrder)
        End Function

        ''' <summary>The order's work-instruction PDF: the sales order number with ".pdf".</summary>
        Public Function WorkInstructionsFileName() As String
            Return SalesOrder.TranNo & ".pdf"
        End Function

        Public Function GetCartString() As String
            Return String.Join(", ", CartList.Select(Function(c) c.CartId))
        End Function

    End Class

    ''' <summary>The shipment of a sales order. The shipment type does not change the answers here.</summary>
    Public Class GalaxyShipment

        <XmlAttribute> Public Property ShipKey As Integer
        <XmlArrayItem("Line")> Public Property Items As New List(Of GalaxyShipmentItem)

        ''' <summary>True when some line has been picked from.</summary>
        Public Function HasChanged(type As ShipmentType) As Boolean
            Return Items.Any(Function(i) i.QtyPicked > 0)
        End Function

        ''' <summary>True when no line has anything left to pick.</summary>
        Public Function IsComplete(type As ShipmentType) As Boolean
            Return Items.All(Function(i) i.IsComplete(type))
        End Function

    End Class

    ''' <summary>An item of the catalogue: its single UPC and, when it comes in packs, the pack's code and size.</summary>
    Public Class GalaxyItem
        <XmlAttribute> Public Property ItemID As String
        <XmlAttribute> Public Property Description As String
        <XmlAttribute> Public Property UPC As String
        <XmlAttribute> Public Property PackUPC As String
        <XmlAttribute> Public Property PackQty As Integer
    End Class

    ''' <summary>A line of a shipment: the item, how many were ordered and picked, and from which slot.</summary>
    Public Class GalaxyShipmentItem
        Inherits GalaxyItem

        <XmlAttribute> Public Property ShipKey As Integer
        <XmlAttribute> Public Property Sequence As Integer
        <XmlAttribute> Public Property QtyOrdered As Integer
        <XmlAttribute> Public Property QtyPicked As Integer
        <XmlAttribute> Public Property PickedFromSlotLocation As String
        ''' <summary>The slot the core suggests for the item.</summary>
        <XmlAttribute> Public Property BinLocation As String

        ''' <summary>The open quantity: ordered less picked.</summary>
        Public ReadOnly Property QtyToPick As Integer
            Get
                Return Math.Max(0, QtyOrdered - QtyPicked)
            End Get
        End Property

        Public ReadOnly Property IsPickFromLocationSet As Boolean
            Get
                Return Not String.IsNullOrEmpty(PickedFromSlotLocation)
            End Get
        End Property

        Public Function IsComplete(type As ShipmentType) As Boolean
            Return QtyToPick = 0
        End Function

        Public Overrides Function ToString() As String
            Return String.Format("{0} line {1}: {2} of {3} picked from {4}", ItemID, Sequence, QtyPicked, QtyOrdered, PickedFromSlotLocation)
        End Function

        Public ReadOnly Property gcSalesTransactionLine_QuantityOrdered As Integer
            Get
                Return QtyOrdered
            End Get
        End Property

        Public ReadOnly Property gcSalesTransactionLine_QuantityPick As Integer
            Get
                Return QtyPicked
            End Get
        End Property

        Public ReadOnly Property gcSalesTransactionLine_QuantityBackordered As Integer
            Get
                Return QtyToPick
            End Get
        End Property

        Public ReadOnly Property gcSalesTransactionLine_Sequence As Integer
            Get
                Return Sequence
            End Get
        End Property

        Public ReadOnly Property gcItems_Id As String
            Get
                Return ItemID
            End Get
        End Property

        Public ReadOnly Property gcItems_Code As String
            Get
                Return ItemID
            End Get
        End Property

        Public ReadOnly Property Items_AlternateCode As String
            Get
                Return PackUPC
            End Get
        End Property

        Public ReadOnly Property gcItems_Description As String
            Get
                Return Description
            End Get
        End Property

        Public ReadOnly Property gcItems_UPC As String
            Get
                Return UPC
            End Get
        End Property

        Public ReadOnly Property Bin_Location As String
            Get
                Return BinLocation
            End Get
        End Property

    End Class

    ''' <summary>A cart, tote, basket or pallet. Two carts are equal when their ids are.</summary>
    Public Class GalaxyCart

        <XmlAttribute> Public Property CartId As String
        ''' <summary>The shipment the cart is on; 0 when it is free.</summary>
        <XmlAttribute> Public Property ShipKey As Integer
        ''' <summary>Ticked by the station when the cart is scanned at verification.</summary>
        <XmlAttribute> Public Property Scanned As Boolean

        Public ReadOnly Property gcCart_Code As String
            Get
                Return CartId
            End Get
        End Property

        Public Overrides Function Equals(obj As Object) As Boolean
            Dim other = TryCast(obj, GalaxyCart)
            Return other IsNot Nothing AndAlso StringComparer.OrdinalIgnoreCase.Equals(If(CartId, ""), If(other.CartId, ""))
        End Function

        Public Overrides Function GetHashCode() As Integer
            Return StringComparer.OrdinalIgnoreCase.GetHashCode(If(CartId, ""))
        End Function

    End Class

    ''' <summary>A storage slot: the item it holds and how many are there.</summary>
    Public Class GalaxySlot
        <XmlAttribute> Public Property SlotID As String
        <XmlAttribute> Public Property ItemID As String
        <XmlAttribute> Public Property AvailableQty As Integer
    End Class

End Namespace
