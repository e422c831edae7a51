Partial Class frmMain
    Inherits DevExpress.XtraEditors.XtraForm

#Region " Windows Form Designer generated code "
    Friend WithEvents FormAssistant1 As DevExpress.XtraBars.FormAssistant
    Friend WithEvents DefaultLookAndFeel1 As DevExpress.LookAndFeel.DefaultLookAndFeel

    Friend WithEvents RibbonStatusBar1 As DevExpress.XtraBars.Ribbon.RibbonStatusBar
    Friend WithEvents tabUserLogin As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents PanelControl1 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents tabInit As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents ProgressPanel1 As DevExpress.XtraWaitForm.ProgressPanel
    Friend WithEvents XtraTabControl1 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar3 As DevExpress.XtraBars.Bar
    Friend WithEvents bsiCoreStatus As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents tabBarcode As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents picPairingBarcode As DevExpress.XtraEditors.PictureEdit
    Friend WithEvents tabSelectSO As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents tabPickOrder As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvwOpenSalesOrders As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridColumn1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn3 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn4 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridControl2 As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvwPickingOrder As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridColumn5 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcPicking_ItemId As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn7 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn8 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn12 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcPicking_UPC As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents lblActivationKey As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblPickCustomer As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblPickSalesOrder As DevExpress.XtraEditors.LabelControl
    Friend WithEvents GridColumn15 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents SimpleButton1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents tabProcessPick As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents btnPickCancel As System.Windows.Forms.Button
    Friend WithEvents lblProcessStatus As DevExpress.XtraEditors.LabelControl
    Friend WithEvents btnPickComplete As System.Windows.Forms.Button
    Friend WithEvents btnPickBackorderPartial As System.Windows.Forms.Button
    Friend WithEvents btnPickBackorderFull As System.Windows.Forms.Button
    Friend WithEvents bcContinue As DevExpress.XtraEditors.BarCodeControl
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents GridColumn16 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents btnOpenSORefresh As System.Windows.Forms.Button
    Friend WithEvents GridColumn17 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents UserLogin1 As UserLogin
    Friend WithEvents bsiBarcodeStatus As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents bsiUser As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents bsiVersion As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents tabScanFirstCart As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents tabVerifyCarts As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents lblScanFirstCartToStart As DevExpress.XtraEditors.LabelControl
    Friend WithEvents GroupControl1 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents lblPickOrder_Carts As DevExpress.XtraEditors.LabelControl
#End Region
End Class
