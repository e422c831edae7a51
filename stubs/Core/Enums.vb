' Stand-in for the RenleTro.GalaxyTrack.FenvoVia.Core library: the enumerations that the station uses.
Namespace RenleTro.GalaxyTrack.FenvoVia.Core

    ''' <summary>
    ''' Ship priority of a sales order. Immediate and SecondPriority are custom orders with work
    ''' instructions, FirstPriority is a standard order. 0 has no name: it is the "all" filter.
    ''' </summary>
    Public Enum SageShipPriority
        Immediate = 1
        SecondPriority = 2
        FirstPriority = 3
    End Enum

    ''' <summary>
    ''' Status of a sales order. The pause code and the status filter use two names for the same
    ''' value. 255 has no name: it is the "all" filter. Completed orders are off the open list.
    ''' </summary>
    Public Enum SalesOrderStatus
        Released = 1
        Processing = 2
        Paused = 3
        Pick_OnHold_PartialPick = 3
        BackOrdered = 4
        Pick_OnHold_Backordered = 4
        Backordered_ReadyToPick = 5
        Completed = 6
    End Enum

    ''' <summary>Why a sales order is locked.</summary>
    Public Enum ShipmentStatus
        NotSet = 0
        Picking = 1
    End Enum

    ''' <summary>The view of a shipment that a completeness question is asked for.</summary>
    Public Enum ShipmentType
        Standard
        Pick
        Backorder
    End Enum

    ''' <summary>
    ''' Error codes of core answers. GeneralError is a failure with no more specific code.
    ''' </summary>
    Public Enum ErrorCode
        NoError = 0
        GeneralError
        InvalidSalesOrder
        SalesOrderAlreadySelected
        UPCDUPLICATE
        UPCNOMATCH
        CARTSHIPASSIGNED
        CARTASSIGNED
        CARTASSIGNSHIPCUSTID_MISMATCH
        CARTASSIGNSHIPLOCATION_MISMATCH
        LotPicked
        LotLimitReached
        PickTooMuchFromLot
        ItemLimitReached
        StageLocationError
        NonStageLocationError
    End Enum

End Namespace
