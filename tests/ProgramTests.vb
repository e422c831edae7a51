Imports RenleTro.GalaxyTrack.FenvoVia.Core

''' <summary>
''' The parts beside the station window: settings, saved orders and the skins library.
''' </summary>
Public Class ProgramTests

    ''' <summary>
    ''' Runs in a new application domain, so App's shared constructor reads the settings file there.
    ''' </summary>
    <Fact>
    Public Sub UnreadableSettingsFileIsMovedAsideAndDefaultsAreUsed()
        ' The new domain copies this domain's setup, so App's shared constructor runs again there
        ' and reads the broken file. The result comes back as a string through SetData and
        ' GetData. Unloading the domain in the Finally discards its App state.
        Dim domain = AppDomain.CreateDomain("settings", Nothing, AppDomain.CurrentDomain.SetupInformation)
        Try
            domain.DoCallBack(AddressOf ReadBrokenSettings)
            ' Expected: the default endpoint name, a backup whose name starts with the ".bad."
            ' prefix, and the broken text kept unchanged inside the backup.
            Assert.Equal("netTcp_Core|True|" & BrokenSettings, domain.GetData("result"))
        Finally
            AppDomain.Unload(domain)
        End Try
    End Sub

    ''' <summary>
    ''' The add element has a key but no value attribute.
    ''' </summary>
    Private Const BrokenSettings As String = "<configuration><AppConfig><add key=""CoreEndPointName"" /></AppConfig></configuration>"

    Private Shared Sub ReadBrokenSettings()
        Dim folder = EvsaRio.GlobalFunctions.GetApplicationDataRoot()
        Dim settingsFile = Path.Combine(folder, "GalaxyTrack.FenvoVia.Pick.xml")
        Directory.CreateDirectory(folder)
        ' A setting with no value is one that the settings reader cannot take.
        File.WriteAllText(settingsFile, BrokenSettings)
        ' Files are listed before the first use of App.Configuration, which is what triggers the
        ' read. The single new file after that is therefore the backup, and Single fails if there
        ' are none or several.
        Dim before = Directory.GetFiles(folder)
        Dim endPoint = EvsaRio.App.Configuration.CoreEndPointName
        Dim backup = Directory.GetFiles(folder).Except(before).Single()
        AppDomain.CurrentDomain.SetData("result", String.Join("|", endPoint, Path.GetFileName(backup).StartsWith("GalaxyTrack.FenvoVia.Pick.bad."), File.ReadAllText(backup)))
        File.Delete(backup)
    End Sub

    <Fact>
    Public Sub SkinsLibraryGivesEachSkinsNameAndDescription()
        ' Each SkinInfo is compared as a two-element array: the skin's name, then a lower-cased
        ' copy of it ending in a period.
        Dim skins As New DevExpress.UserSkins.RentaNor
        Assert.Equal({"My DevExpress Style", "my devexpress style."}, skins.SkinInfo1)
        Assert.Equal({"My DevExpress Dark Style", "my devexpress dark style."}, skins.SkinInfo2)
        Assert.Equal({"FenvoVia Filter", "fenvovia filter."}, skins.SkinInfo3)
    End Sub

    <Fact>
    Public Sub SerializerRoundTripsSalesOrdersAndAnOrderResponse()
        ' One temporary file serves both round trips; the second save overwrites the first.
        Dim fileName = Path.GetTempFileName()
        Try
            Dim orders As New List(Of GalaxySalesOrder) From {
                New GalaxySalesOrder With {.TranNo = "SO-1", .CustName = "North", .ShipPriority = SageShipPriority.SecondPriority, .Status = SalesOrderStatus.Paused},
                New GalaxySalesOrder With {.TranNo = "SO-2", .ShipPriority = SageShipPriority.FirstPriority, .Status = SalesOrderStatus.Released, .Locked = True, .LockedBy = "Ben"}}
            EvsaRio.Serializer.SaveSalesOrdersToFile(fileName, orders)
            Dim read = EvsaRio.Serializer.LoadSalesOrdersFromFile(fileName)
            Assert.Equal({"SO-1", "SO-2"}, read.Select(Function(o) o.TranNo))
            Assert.Equal(SalesOrderStatus.Paused, read(0).Status)
            Assert.Equal("Ben", read(1).LockedBy)

            ' QtyToPick is never set here, yet after reading it is expected to be 5 ordered − 2
            ' picked = 3. GetCartString gives the single cart id with no separator. ShipPriority
            ' comes through inside the nested sales order.
            Dim response As New GalaxyOrderResponse With {.Order = New GalaxyOrder With {.SalesOrder = orders(0), .Shipment = New GalaxyShipment With {.ShipKey = 7}}}
            response.Order.Shipment.Items.Add(New GalaxyShipmentItem With {.ItemID = "BRK-100", .QtyOrdered = 5, .QtyPicked = 2})
            response.Order.CartList.Add(New GalaxyCart With {.CartId = "CART-01-A", .ShipKey = 7})
            EvsaRio.Serializer.SaveGalaxyOrderRespToFile(fileName, response)
            Dim order = EvsaRio.Serializer.LoadGalaxyOrderRespFromFile(fileName).Order
            Assert.Equal(3, order.Shipment.Items.Single().QtyToPick)
            Assert.Equal("CART-01-A", order.GetCartString())
            Assert.Equal(SageShipPriority.SecondPriority, order.SalesOrder.ShipPriority)
        Finally
            File.Delete(fileName)
        End Try
    End Sub

End Class
