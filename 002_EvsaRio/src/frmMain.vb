' Declares the fields of the main picking form: designer controls bound WithEvents, pattern
' constants for scanned bin, cart and item codes, and state shared by the form's handlers across
' an operation. The state covers the current and previous run step, the user list and current
' user, the order being picked with its lines, carts and scanned items, and several flags. Fields
' without an initializer start as Nothing or False until a handler assigns them.
Imports RenleTro.Zebra.BarcodeEngine
Imports RenleTro.GalaxyTrack.FenvoVia
Imports DevExpress.XtraBars
Imports Westwind.Utilities
Imports RenleTro
Imports RenleTro.GalaxyTrack.FenvoVia.Data
Imports System.Threading
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports RenleTro.GalaxyTrack.FenvoVia.Core
Imports DevExpress.XtraEditors.Controls
Imports EvsaRio.My.Resources

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmMain
    Inherits DevExpress.XtraEditors.XtraForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared WithEvents so that Handles clauses can attach to these designer-created controls;
    ''' assigning a new instance to one of these fields moves its handlers to that instance.
    ''' </summary>
    Friend WithEvents btnInstructions As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents lciComments As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciInstructions As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem7 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents SimpleButton2 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents tabComments As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents recComments As DevExpress.XtraRichEdit.RichEditControl
    Friend WithEvents btnCommentsBack As System.Windows.Forms.Button
    Friend WithEvents EmptySpaceItem6 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents btnPickPauseOrder As System.Windows.Forms.Button
    Friend WithEvents LayoutControlItem15 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem8 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents GridColumn9 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn10 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents lblPickCustPO As DevExpress.XtraLayout.SimpleLabelItem
    Friend WithEvents gcBinLocation As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents btnOrderStatusBackOrderedReadyToPick As System.Windows.Forms.Button
    Friend WithEvents BehaviorManager1 As DevExpress.Utils.Behaviors.BehaviorManager
    Friend WithEvents EmptySpaceItem3 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents tmrPDFBackBtn As System.Windows.Forms.Timer
    Friend WithEvents GridColumn6 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents lblShipToOrder As DevExpress.XtraLayout.SimpleLabelItem

#Region "alias"

    ''' <summary>
    ''' Anchored at both ends, so the whole string must be a bin code: one digit or capital, then
    ''' one or two capitals, one or two digits and one capital, joined by hyphens. For example
    ''' "3-AB-12-C" matches, while "3-AB-123-C" and lowercase "3-ab-12-c" do not.
    ''' </summary>
    Friend Const BinCodeRegex As String = "^[0-9A-Z]-[A-Z]{1,2}-[0-9]{1,2}-[A-Z]$"
    ''' <summary>
    ''' The first segment may be one to three characters and the second may hold letters or digits.
    ''' The only capture group holds the numeric third segment, so "A12-B-7-D" yields group 1 = "7".
    ''' </summary>
    Friend Const CartCodeRegEx As String = "^[0-9A-Z]{1,3}-[0-9A-Z]{1,2}-([0-9]{1,2})-[A-Z]$"

#End Region

#Region "const.."

    ''' <summary>
    ''' Numbers must be two or three digits from 01 to 199: 0[1-9] covers 01–09, [1-9][0-9] covers
    ''' 10–99 and 1[0-9]{2} covers 100–199. Thus "CART-07-A" and "TOTE-150" match, but "CART-7-A",
    ''' "CART-00-A" and "PAL-200" do not.
    ''' </summary>
    Friend Const CartIdRegEx As String = "^(CART-(0[1-9]|[1-9][0-9]|1[0-9]{2})-[A|B]|(BSKT|TOTE|PAL)-(0[1-9]|[1-9][0-9]|1[0-9]{2}))$"

    ''' <summary>
    ''' Anchored only at the start, so any text that begins with 01 followed by fourteen digits
    ''' matches, including longer strings. The shortest match is 16 characters.
    ''' </summary>
    Private Const UPCRegex As String = "^01[0-9]{14}"

#End Region

#Region "vars..."

    Private _activationKey As String

    Private BarEngine As RenleTro.Zebra.BarcodeEngine.BarcodeEngine

    ''' <summary>
    ''' Barcode scanner
    ''' </summary>
    Private BarcodeScanner As scanner

    Private Client As CoreClientControl
    Private trackerOfflineStatus As String

    Private allowAutoCancelCart As Boolean

    Private currentOperationStep As RunState

    'form state
    Private previousOperationStep As RunState

    Private mainFormReady As Boolean
    Private mainFormState As String
    Private ignoreValueChanged As Boolean
    Private userList As New List(Of UserRecord)
    Private currentUser As UserRecord

    Private currentPickOrder As GalaxyOrder
    Private CurrentPickShipmentStatus As String

    Private syncCustomDataVersion As Boolean
    ''' <summary>
    ''' Default shipping method (in case one is not responded by the core)
    ''' </summary>
    Private defaultShipVia As String
    Private gettingOrders As Boolean
    ''' <summary>
    ''' SortedList enumerates its entries in key order, and Add throws on a key that is already
    ''' present.
    ''' </summary>
    Private salesOrders As SortedList(Of String, GalaxySalesOrder)

    Private orderStatus As SageShipPriority
    Private OrderActiveStatus As SalesOrderStatus
    Private ItemPulled As Boolean
    Private carts As List(Of String)
    Private VerifyCartsModel As List(Of GalaxyShipmentItem)

    Private CartsToDisplay As List(Of GalaxyShipmentItem)

    ''' <summary>
    ''' The cart or carts that picked items are added to: the scanned cart, or the shipment's cart
    ''' string when a cart already on it is scanned.
    ''' </summary>
    Private PickOrder_CartList As String
    Private LastScannedUPC As String
    Private ResetPickLocations As Boolean
    Private ItemsAlreadyPicked As New List(Of String)
    ''' <summary>
    ''' The lines of the order being picked, as they came from the core.
    ''' </summary>
    Private PicklistItems As List(Of GalaxyShipmentItem)
    Private wpickstagedSO As Boolean
    Private PickWithSubstitutions As Boolean
    Private _gPauseOnCancel As Boolean
    Private _gCancelReason As String
    Private _restartHit As Boolean
    Private _PalletsEnabled As Boolean
    ''' <summary>
    ''' This station has no break timer, so picking always counts as running and an order is never
    ''' held as on break.
    ''' </summary>
    Private _gPickTimerRunning As Boolean = True

#End Region

End Class
