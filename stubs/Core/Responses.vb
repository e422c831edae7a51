' Stand-in for the RenleTro.GalaxyTrack.FenvoVia.Core library: the answers of the core's calls.
Imports System.Xml.Serialization

Namespace RenleTro.GalaxyTrack.FenvoVia.Core

    ''' <summary>The answer to a core call. ErrMsg is never Nothing.</summary>
    Public Class CoreResponse

        Private _errMsg As String = ""

        <XmlAttribute> Public Property IsError As Boolean
        <XmlAttribute> Public Property ErrCode As ErrorCode

        <XmlAttribute> Public Property ErrMsg As String
            Get
                Return _errMsg
            End Get
            Set(value As String)
                _errMsg = If(value, "")
            End Set
        End Property

    End Class

    Public Class CoreAuthResponse
        Inherits CoreResponse
        <XmlAttribute> Public Property StationName As String
    End Class

    Public Class CartResponse
        Inherits CoreResponse
        Public Property Cart As GalaxyCart
    End Class

    Public Class ItemResponse
        Inherits CoreResponse

        <XmlAttribute> Public Property ItemId As String
        <XmlAttribute> Public Property ShortDesc As String
        ''' <summary>Units that one scan of the UPC stands for: 1 for a single, the pack size for a pack.</summary>
        <XmlAttribute> Public Property ConversionFactor As Integer

        Public Overrides Function ToString() As String
            Return String.Format("{0} {1} (x{2})", ItemId, ShortDesc, ConversionFactor)
        End Function

    End Class

    Public Class SlotLocationResponse
        Inherits CoreResponse
        Public Property SlotLoc As GalaxySlot
    End Class

    Public Class IMSQtyResponse
        Inherits CoreResponse
        <XmlAttribute> Public Property AvailableQty As Integer
    End Class

    Public Class SalesOrderListResponse
        Inherits CoreResponse
        Public Property SalesOrders As New List(Of GalaxySalesOrder)
    End Class

    Public Class UserListResponse
        Inherits CoreResponse
        Public Property UserList As New List(Of UserRecord)
    End Class

    Public Class GalaxyOrderResponse
        Inherits CoreResponse
        Public Property Order As GalaxyOrder
    End Class

End Namespace
