' Handles the main form's navigation buttons as it moves through the RunState workflow. The
' order-type and order-status buttons store a choice in sspActive or sosActive, then call
' ChangeState to move to the next step. The Notes and picking-PDF screens are shown by switching
' the selected tab page without changing m_CurrentState. Their back buttons use
' GetTabControlPageForState to return to the page for the current state.
Imports System.Drawing.Printing
Imports System.Threading
Imports System.Management
Imports DevExpress.Utils
Imports RenleTro.GalaxyTrack.FenvoVia.Core
Imports RenleTro.Zebra
Imports RenleTro.Zebra.BarcodeEngine

Partial Public Class frmMain
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Each value names a step of the workflow and is passed to ChangeState;
    ''' GetTabControlPageForState maps the current value to its tab page.
    ''' </summary>
    Protected Enum RunState
        Startup
        UserLogin
        BarcodePair
        SelectOrderType
        SelectOrderStatus
        SelectSO
        ReviewComments
        ScanCartToStart
        ScanPickList
        ProcessPick
        ProcessBINScan
        VerifyCarts
    End Enum

#Region "Member Variables"
    Private _currentState As RunState
    ''' <summary>
    ''' Decides whether OpenPickingPDF opens the viewer tab or shows _pickingPDFMessage instead.
    ''' </summary>
    Private _pickingPDFLoaded As Boolean
    Private _pickingPDFMessage As String

    Private _manualNavigation As Boolean

    Private _selectedOrderSageShipPriority As SageShipPriority
    Private _selectedSalesOrderStatus As SalesOrderStatus
#End Region

#Region "Controls"
#End Region

#Region "Control Events"

    ''' <summary>
    ''' Fires only once, because it switches itself off. The PDF viewer's back button therefore
    ''' stays disabled for one timer interval after OpenPickingPDF shows the viewer.
    ''' </summary>
    Private Sub tmrPDFBackBtn_Tick(sender As System.Object, e As System.EventArgs) Handles tmrPDFBackBtn.Tick

        Me.btnPDFViewerBACK.Enabled = True
        Me.tmrPDFBackBtn.Enabled = False

    End Sub


    ''' <summary>
    ''' Only the tab changes, not m_CurrentState, so the comments back button can return to the page
    ''' for the current state.
    ''' </summary>
    Private Sub btnNotes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNotes.Click
        Me.XtraTabControl1.SelectedTabPage = Me.tabComments
    End Sub
    ''' <summary>
    ''' The comments page is either the ReviewComments step or a side view opened by Notes. In the
    ''' first case Back advances to ScanCartToStart; otherwise it just restores the current state's
    ''' page.
    ''' </summary>
    Private Sub btnCommentsBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCommentsBack.Click

        If m_CurrentState = RunState.ReviewComments Then

            ChangeState(RunState.ScanCartToStart)

        Else

            Me.XtraTabControl1.SelectedTabPage = GetTabControlPageForState(m_CurrentState)

        End If

    End Sub

    Private Sub btnPDFViewerBACK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPDFViewerBACK.Click

        Me.XtraTabControl1.SelectedTabPage = GetTabControlPageForState(m_CurrentState)

    End Sub

    Private Sub btnInstructions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInstructions.Click

        OpenPickingPDF()

    End Sub

    Private Sub OpenPickingPDF()

        ' When the PDF is loaded, the viewer opens with its back button locked until tmrPDFBackBtn
        ' ticks.
        If _pickingPDFLoaded Then

            _manualNavigation = True
            Me.XtraTabControl1.SelectedTabPage = Me.tabPDFViewer
            Me.btnPDFViewerBACK.Enabled = False
            Me.tmrPDFBackBtn.Enabled = True
            Exit Sub

        End If

        ' When the PDF is not loaded, the stored message is shown and the selected tab stays
        ' unchanged.
        RenleTro.Windows.Forms.BigMessageBox.Show(_pickingPDFMessage, "", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, 0)

    End Sub

    Private Sub btnOrderTypeALL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOrderTypeALL.Click

        ' Choosing every order type clears sspActive before moving on to status selection.
        sspActive = Nothing

        ChangeState(RunState.SelectOrderStatus)

    End Sub

    Private Sub btnOrderStatusBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOrderStatusBack.Click
        ChangeState(RunState.SelectOrderType)
    End Sub

    Private Sub btnOrderStatusALL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOrderStatusALL.Click
        ' The All-statuses button stores 255 rather than a named SalesOrderStatus member.
        sosActive = 255
        ChangeState(RunState.SelectSO)
    End Sub

    Private Sub btnOrderStatusNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOrderStatusNew.Click
        sosActive = SalesOrderStatus.Released
        ChangeState(RunState.SelectSO)
    End Sub

    Private Sub btnOrderStatusBackOrdered_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOrderStatusBackOrdered.Click
        sosActive = SalesOrderStatus.BackOrdered
        ChangeState(RunState.SelectSO)
    End Sub

    Private Sub btnOrderStatusBackOrderedReadyToPick_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOrderStatusBackOrderedReadyToPick.Click
        sosActive = SalesOrderStatus.Backordered_ReadyToPick
        ChangeState(RunState.SelectSO)
    End Sub

    Private Sub btnOrderStatusPaused_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOrderStatusPaused.Click
        sosActive = SalesOrderStatus.Paused
        ChangeState(RunState.SelectSO)
    End Sub

    ''' <summary>
    ''' Back goes to order-type selection and skips the status step, so both choices are made again.
    ''' </summary>
    Private Sub btnSelectSOBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectSOBack.Click
        ChangeState(RunState.SelectOrderType)
    End Sub

#End Region

End Class
