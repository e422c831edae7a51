Imports System.Drawing
Imports RenleTro.GalaxyTrack.FenvoVia.Core

''' <summary>
''' The station from its start to the order list, through frmMain as ControlApp creates it.
''' </summary>
Public Class StationTests

    <Fact>
    Public Sub StartStopsAtTheDeviceLicenceCheck()
        ' Main runs with no arguments, and the failure must come from a type initializer whose
        ' inner exception is a LicenseException, so the licence check throws during static
        ' initialization, before any window opens.
        Dim ex = Assert.Throws(Of TypeInitializationException)(Sub() EvsaRio.ControlApp.Main({}))
        Assert.IsType(Of ComponentModel.LicenseException)(ex.InnerException)
    End Sub

    <Fact>
    Public Sub WindowAuthenticatesAndShowsThePairingPage()
        Using station As New Station
            Dim form = station.Form
            Assert.True(station.OnPage(form.tabBarcode))
            ' The activation key label must equal the hardware ID computed with these exact six
            ' flags, so changing the flags here or where the form computes its key breaks the
            ' match.
            Assert.Equal(IntelliLock.Licensing.HardwareID.GetHardwareID(True, False, True, True, False, False), form.lblActivationKey.Text)
            ' The continue code is "NY" followed by exactly five digits, for example NY04217.
            Assert.Matches("^NY\d{5}$", form.bcContinue.Text)
            ' The pairing barcode image is waited for rather than checked once, because it may be
            ' set after the page is already showing.
            Assert.True(WaitFor(Function() form.picPairingBarcode.Image IsNot Nothing))
            Assert.Equal("Core: Connected", form.bsiCoreStatus.Caption)
            Assert.Equal(Color.Green, form.bsiCoreStatus.ItemAppearance.Normal.BackColor)
            Assert.Equal("BARCODE SCANNER STATUS (CONNECTED)", form.bsiBarcodeStatus.Caption)
            Assert.StartsWith("Test Station(", form.bsiVersion.Caption)
        End Using
    End Sub

    <Fact>
    Public Sub StationUnknownToTheCoreShowsTheCoreErrorInRed()
        ' The argument makes the station present an identity the core does not recognise, so the
        ' link should end in the error state instead of connecting.
        Using station As New Station("NOT-THIS-MACHINE")
            Dim form = station.Form
            Assert.True(WaitFor(Function() form.bsiCoreStatus.Caption = "Core: Error"))
            Assert.Equal(Color.Red, form.bsiCoreStatus.ItemAppearance.Normal.BackColor)
            ' The status tooltip text must include the activation key shown on the form.
            Assert.Contains(form.lblActivationKey.Text, form.bsiCoreStatus.SuperTip.ToString())
            ' On a core error the window stays on the initial page and never reaches the pairing
            ' page.
            Assert.Same(form.tabInit, form.XtraTabControl1.SelectedTabPage)
        End Using
    End Sub

    <Fact>
    Public Sub LostCoreConnectionShowsDisconnectedInRed()
        Using station As New Station
            Dim form = station.Form
            Assert.True(station.OnPage(form.tabBarcode))
            ' Deleting the station's data file is what makes the link drop in this test; the
            ' status caption is then polled until it changes.
            File.Delete(station.DataFile)
            Assert.True(WaitFor(Function() form.bsiCoreStatus.Caption = "Core: Disconncted"))
            Assert.Equal(Color.Red, form.bsiCoreStatus.ItemAppearance.Normal.BackColor)
        End Using
    End Sub

    <Fact>
    Public Sub ScanningTheContinueCodeOpensLoginWithTheCoresUsers()
        Using station As New Station
            Dim form = station.Form
            Assert.True(station.OnPage(form.tabBarcode))
            ' This code matches the pattern but not the displayed continue code, and after pumping
            ' messages for 500 ms the page must not have moved.
            station.Scan("NY00000")
            Pump(500)
            Assert.Same(form.tabBarcode, form.XtraTabControl1.SelectedTabPage)
            station.Scan(form.bcContinue.Text)
            Assert.True(station.OnPage(form.tabUserLogin))
            ' The login list holds UserRecord items, and their names must appear in exactly this
            ' order.
            Assert.Equal({"Anna", "Ben", "Carl"}, form.UserLogin1.lstUsers.Items.Cast(Of UserRecord)().Select(Function(u) u.UserName))
            Assert.Equal("Login Required", form.bsiUser.Caption)
        End Using
    End Sub

    <Fact>
    Public Sub WrongPinStaysOnLoginAndRightPinOpensOrderType()
        Using station As New Station
            Dim form = station.Form
            ' 1111 is not Ben's PIN, so after the helper's attempt the page and the user caption
            ' must stay unchanged.
            station.LogIn("Ben", "1111")
            Pump(300)
            Assert.Same(form.tabUserLogin, form.XtraTabControl1.SelectedTabPage)
            Assert.Equal("Login Required", form.bsiUser.Caption)
            ' Index 1 is Ben in the Anna, Ben, Carl list, and his correct PIN 2222 is entered key
            ' by key on the pin pad.
            form.UserLogin1.lstUsers.SelectedIndex = 1
            PressKeys(form.UserLogin1.PinPad1, PinKeys("2222"))
            Assert.True(station.OnPage(form.tabOrderType))
            Assert.Equal("Validated User: Ben", form.bsiUser.Caption)
        End Using
    End Sub

    <Fact>
    Public Sub OrderTypeAndStatusFilterTheOrderList()
        Using station As New Station
            Dim form = station.Form
            station.OpenOrders("Ben", "2222", form.btnOrderTypeStandard, form.btnOrderStatusNew)
            Assert.Equal({"SO-1"}, station.OrderNumbers())
            ' Each button advances one page, so choose goes back from the order list to order
            ' type, then picks type and status in that order and asserts each page before the next
            ' click.
            Dim choose = Sub(typeButton As Button, statusButton As Button)
                             form.btnSelectSOBack.PerformClick()
                             Assert.True(station.OnPage(form.tabOrderType))
                             typeButton.PerformClick()
                             Assert.True(station.OnPage(form.tabOrderStatus))
                             statusButton.PerformClick()
                             Assert.True(station.OnPage(form.tabSelectSO))
                         End Sub
            ' Each of these type and status pairs must narrow the list to exactly one order.
            choose(form.btnOrderTypeCustom, form.btnOrderStatusNew)
            Assert.Equal({"SO-2"}, station.OrderNumbers())
            choose(form.btnOrderTypeStandard, form.btnOrderStatusPaused)
            Assert.Equal({"SO-3"}, station.OrderNumbers())
            choose(form.btnOrderTypeCustom, form.btnOrderStatusBackOrdered)
            Assert.Equal({"SO-4"}, station.OrderNumbers())
            choose(form.btnOrderTypeALL, form.btnOrderStatusBackOrderedReadyToPick)
            Assert.Equal({"SO-5"}, station.OrderNumbers())
            ' SO-6 is locked for picking by Carl, so Ben does not see it.
            choose(form.btnOrderTypeALL, form.btnOrderStatusALL)
            ' The ALL and ALL pair lists five orders in number order.
            Assert.Equal({"SO-1", "SO-2", "SO-3", "SO-4", "SO-5"}, station.OrderNumbers())
            form.btnOrderTypeLogOut.PerformClick()
        End Using
    End Sub

    <Fact>
    Public Sub OrdersLockedForPickingByThisUserAreListedAsImmediate()
        Using station As New Station
            Dim form = station.Form
            station.OpenOrders("Carl", "3333", form.btnOrderTypeStandard, form.btnOrderStatusNew)
            ' Carl, who holds the lock on SO-6, sees it under Standard and New next to SO-1.
            Assert.Equal({"SO-1", "SO-6"}, station.OrderNumbers())
            ' The grid's data source is read directly, and Single throws if SO-6 is missing or
            ' appears twice.
            Dim locked = CType(form.GridControl1.DataSource, IEnumerable(Of GalaxySalesOrder)).Single(Function(o) o.TranNo = "SO-6")
            Assert.Equal(SageShipPriority.Immediate, locked.ShipPriority)
        End Using
    End Sub

    <Fact>
    Public Sub RefreshReloadsTheListAndLogOutReturnsToLogin()
        Using station As New Station
            Dim form = station.Form
            station.OpenOrders("Ben", "2222", form.btnOrderTypeStandard, form.btnOrderStatusNew)
            Dim response As GalaxyOrderResponse = Nothing
            ' SO-1 is selected for picking through the core itself, and the core's user record is
            ' then cleared before the refresh, which must still list only SO-1.
            Assert.True(station.Core.SelectSalesOrderForPicking("SO-1", response))
            station.Core.UsrRecord = Nothing
            form.btnOpenSORefresh.PerformClick()
            Assert.Equal({"SO-1"}, station.OrderNumbers())
            form.btnSelectSOBack.PerformClick()
            Assert.True(station.OnPage(form.tabOrderType))
            form.btnOrderTypeLogOut.PerformClick()
            Assert.True(station.OnPage(form.tabUserLogin))
            Assert.Equal("Login Required", form.bsiUser.Caption)
        End Using
    End Sub

    <Fact>
    Public Sub OkClosesTheWindowWhichClosesTheScannerAndStopsTheCoreLink()
        Using station As New Station
            Dim form = station.Form
            Assert.True(station.OnPage(form.tabBarcode))
            ' Core and engine are kept before the click because the form may already be disposed
            ' afterwards.
            Dim core = station.Core
            Dim engine = station.Engine
            form.Button3.PerformClick()
            Assert.True(form.IsDisposed OrElse Not form.Visible)
            Assert.Equal(0, engine.NumberOfConnectedScanners)
            ' WaitOne(0) checks whether the shutdown event is set without blocking.
            Assert.True(core.ShutdownEvent.WaitOne(0))
        End Using
    End Sub

End Class
