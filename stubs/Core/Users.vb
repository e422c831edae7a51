' Stand-in for the RenleTro.GalaxyTrack.FenvoVia.Core library: stations, users, their activities and
' the functions their groups may use.
Imports System.Xml.Serialization

Namespace RenleTro.GalaxyTrack.FenvoVia.Core

    ''' <summary>A station that the core knows, by the machine code it authenticates with.</summary>
    Public Class GalaxyStation
        <XmlAttribute> Public Property MachineCode As String
        <XmlAttribute> Public Property StationName As String
    End Class

    Public Class UserRecord

        <XmlAttribute> Public Property UserID As Integer
        <XmlAttribute> Public Property UserName As String
        ''' <summary>The PIN's HMAC-SHA256 as Base64, keyed as frmMgrOverride keys it.</summary>
        <XmlAttribute> Public Property UserPin As String
        ''' <summary>0 for a picker; a manager override asks for 1 or 2.</summary>
        <XmlAttribute> Public Property AdminLevel As Integer
        <XmlArrayItem("Group")> Public Property Groups As New List(Of Integer)

        Public Overrides Function ToString() As String
            Return UserName
        End Function

    End Class

    ''' <summary>A screen or action of the station, and the user groups it is granted to.</summary>
    Public Class GalaxyFunction
        <XmlAttribute> Public Property FunctionId As Integer
        <XmlAttribute> Public Property Name As String
        <XmlArrayItem("Group")> Public Property Groups As New List(Of Integer)
    End Class

    Public Class dlFuncAuth

        ''' <summary>True when some function whose id is in the filter is granted to one of the groups.</summary>
        Public Shared Function UserAuthorized(groups As IEnumerable(Of Integer), functions As IEnumerable(Of GalaxyFunction), filter As IEnumerable(Of Integer)) As Boolean
            If groups Is Nothing OrElse functions Is Nothing OrElse filter Is Nothing Then Return False
            Return functions.Any(Function(f) filter.Contains(f.FunctionId) AndAlso f.Groups.Intersect(groups).Any())
        End Function

    End Class

    ''' <summary>One entry of the core's activity log.</summary>
    Public Class UserActivity

        Public Enum ActivityType
            U1_Login
            U2_LogOut
            U3_LoginFailure
            ORStoRevSODoubleClick
            AssignCartToShipmentDetail_Start
            UserRemoveCartFromShipment
            ItemScanNotOnSalesOrder
            UnknownScannedItem
            PickItem
            S1_CancelPickModified
            S2_CancelPick
            S3_BackorderFullOrder
            S4_BackorderPartial
            S5_PickComplete
            S7_RemoveCart
            S8_PickCompleteFinal
            S11_PartialPickHit
        End Enum

        <XmlAttribute> Public Property Activity As ActivityType
        <XmlAttribute> Public Property UserID As Integer
        <XmlAttribute> Public Property SalesOrderNo As String
        <XmlAttribute> Public Property CustID As String
        <XmlAttribute> Public Property Detail As String
        <XmlAttribute> Public Property ActivityDate As Date

        Public Sub New()
        End Sub

        Public Sub New(activity As ActivityType, userId As Integer, Optional salesOrderNo As String = Nothing, Optional custId As String = Nothing, Optional detail As String = Nothing)
            Me.Activity = activity
            Me.UserID = userId
            Me.SalesOrderNo = salesOrderNo
            Me.CustID = custId
            Me.Detail = detail
            ActivityDate = Date.Now
        End Sub

    End Class

End Namespace
