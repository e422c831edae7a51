Imports RenleTro.GalaxyTrack.FenvoVia.Core
Imports RenleTro.Utility

''' <summary>
''' The dialogs frmMain opens, each on its own input.
''' </summary>
Public Class DialogTests

    ''' <summary>
    ''' Builds a user whose PIN is stored the way the dialogs compare it: hashed with HMAC-SHA256
    ''' under the configured PinHashKey and Base64-encoded. A record hashed under one key will not
    ''' match the same PIN hashed under another.
    ''' </summary>
    Private Shared Function User(name As String, pin As String, adminLevel As Integer) As UserRecord
        Return New UserRecord With {.UserName = name, .UserPin = Security.EncryptStringHMACSHA256AsBase64(pin, EvsaRio.App.Configuration.PinHashKey), .AdminLevel = adminLevel}
    End Function

    <Fact>
    Public Sub ManagerOverrideApprovesOnlyAManagersPinAtTheLevelAsked()
        ' The PINs are hashed under the key that the settings give.
        Dim defaultKey = EvsaRio.App.Configuration.PinHashKey
        ' The key is set before the users are built, because User hashes with whatever key is
        ' current at that moment. The Finally puts the previous key back, so later tests hash
        ' under it again.
        EvsaRio.App.Configuration.PinHashKey = "SITE-KEY"
        Try
            Dim users As New List(Of UserRecord) From {User("Ben", "2222", 1), User("Anna", "1111", 2)}
            ' The second argument is the level asked for. PIN 2222 belongs to a level-1 user and
            ' is turned down, and the form stays open. PIN 1111 belongs to a level-2 user; it sets
            ' mgrApproved and closes or hides the form.
            Using responder As New Responder, dialog As New EvsaRio.frmMgrOverride(users, 2)
                dialog.Show()
                ' PinKeys ends with Enter, so each PIN is submitted as soon as its digits are
                ' pressed; 9999 matches no stored hash.
                PressKeys(dialog.PinPad1, PinKeys("9999"))
                Assert.False(dialog.mgrApproved)
                PressKeys(dialog.PinPad1, PinKeys("2222"))
                Assert.False(dialog.mgrApproved)
                Assert.True(dialog.Visible)
                PressKeys(dialog.PinPad1, PinKeys("1111"))
                Assert.True(dialog.mgrApproved)
                Assert.True(dialog.IsDisposed OrElse Not dialog.Visible)
            End Using
        Finally
            EvsaRio.App.Configuration.PinHashKey = defaultKey
        End Try
    End Sub

    <Fact>
    Public Sub KeypadGivesTheNumberTyped()
        Using responder As New Responder, keypad As New EvsaRio.frmKeypad
            keypad.Caption = "Enter Quantity for Item #BRK-100"
            ' The answer is queued before ShowDialog. ShowDialog blocks, and the Responder's timer
            ' presses the keys from inside the dialog's own message loop. The "-" and "." keys sit
            ' between 1 and 2, yet the expected InputAsInt is 12.
            responder.Answer(Of EvsaRio.frmKeypad)(Function(k) PressKeys(k.NumberPad1, {"1", "-", ".", "2"}) AndAlso Click(k, "OK"))
            Assert.Equal(DialogResult.OK, keypad.ShowDialog())
            Assert.Equal(12, keypad.InputAsInt)
            Assert.Equal("Enter Quantity for Item #BRK-100", keypad.lblCaption.Text)
        End Using
    End Sub

    <Fact>
    Public Sub SlotScanIsCheckedForTheItemAndItsQuantity()
        ' The dialog reads scans through the station's barcode engine and checks them against the
        ' core. The station has to reach its barcode page before any scan is written.
        Using station As New Station, dialog As New EvsaRio.frmScanItem(station.Engine, station.Core, "BRK-100", Nothing, 5, 6)
            Assert.True(station.OnPage(station.Form.tabBarcode))
            dialog.Show()
            Assert.False(dialog.OK_Button.Enabled)
            ' Each rejected slot should raise exactly one message box, which the Responder records
            ' and closes at once. Waiting for the count to grow by one keeps the scans from
            ' overlapping. The expected messages show that X-9 is not a slot, S-3 holds none of
            ' the item and S-2 has 0 available.
            For Each slot In {"X-9", "S-3", "S-2"}
                Dim told As Integer = station.Messages.Count
                station.Scan(slot)
                Assert.True(WaitFor(Function() station.Messages.Count = told + 1))
                Assert.False(dialog.OK_Button.Enabled)
            Next
            Assert.Contains("Invalid Slot Location", station.Messages(0))
            Assert.Contains("There is no available quantity for item, BRK-100", station.Messages(1))
            Assert.Contains("There are only 0 available in slot", station.Messages(2))
            ' S-1 is the first slot expected to enable OK. The chosen slot is exposed both as
            ' SlotLocation and on its label.
            station.Scan("S-1")
            Assert.True(WaitFor(Function() dialog.OK_Button.Enabled))
            Assert.Equal("S-1", dialog.SlotLocation)
            Assert.Equal("S-1", dialog.lblSlotLocation.Text)
        End Using
    End Sub

    <Fact>
    Public Sub PreviewListsEachItemWithItsTotalQuantity()
        Dim items As New List(Of GalaxyShipmentItem) From {
            New GalaxyShipmentItem With {.ItemID = "BRK-100", .Description = "Brake pad set", .QtyOrdered = 5, .QtyPicked = 2},
            New GalaxyShipmentItem With {.ItemID = "FLT-200", .Description = "Oil filter", .QtyOrdered = 4}}
        Using preview As New EvsaRio.frmPreview(items)
            ' Rows are read back through the grid view, so the assertions see the ViewableItem
            ' objects the form built. QtyToPick there is the ordered 5, even though 2 are already
            ' picked. The serializer test instead expects the shipment item's QtyToPick to be 5 −
            ' 2 = 3.
            Dim rows = Enumerable.Range(0, 2).Select(Function(i) CType(preview.gvItems.GetRow(i), EvsaRio.ViewableItem)).ToList()
            Assert.Equal({"BRK-100 Brake pad set 5", "FLT-200 Oil filter 4"}, rows.Select(Function(r) String.Join(" ", r.ItemID, r.Description, r.QtyToPick)))
        End Using
    End Sub

End Class
