Partial Class frmMain
    Inherits DevExpress.XtraEditors.XtraForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim binary3 As DevExpress.XtraPrinting.BarCode.Code128Generator = New DevExpress.XtraPrinting.BarCode.Code128Generator()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Dim superToolTip1 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim toolTipTitleItem1 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim StyleFormatCondition3 As DevExpress.XtraGrid.StyleFormatCondition = New DevExpress.XtraGrid.StyleFormatCondition()
        Me.GridColumn5 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.FormAssistant1 = New DevExpress.XtraBars.FormAssistant()
        Me.DefaultLookAndFeel1 = New DevExpress.LookAndFeel.DefaultLookAndFeel(Me.components)
        Me.RibbonStatusBar1 = New DevExpress.XtraBars.Ribbon.RibbonStatusBar()
        Me.tabUserLogin = New DevExpress.XtraTab.XtraTabPage()
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        Me.UserLogin1 = New EvsaRio.UserLogin()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.tabInit = New DevExpress.XtraTab.XtraTabPage()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.lblActivationKey = New DevExpress.XtraEditors.LabelControl()
        Me.ProgressPanel1 = New DevExpress.XtraWaitForm.ProgressPanel()
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.tabBarcode = New DevExpress.XtraTab.XtraTabPage()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.bcContinue = New DevExpress.XtraEditors.BarCodeControl()
        Me.SimpleButton1 = New DevExpress.XtraEditors.SimpleButton()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.picPairingBarcode = New DevExpress.XtraEditors.PictureEdit()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar3 = New DevExpress.XtraBars.Bar()
        Me.bsiCoreStatus = New DevExpress.XtraBars.BarStaticItem()
        Me.bsiBarcodeStatus = New DevExpress.XtraBars.BarStaticItem()
        Me.bsiUser = New DevExpress.XtraBars.BarStaticItem()
        Me.bsiVersion = New DevExpress.XtraBars.BarStaticItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.tabOrderType = New DevExpress.XtraTab.XtraTabPage()
        Me.btnOrderTypeLogOut = New System.Windows.Forms.Button()
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        Me.btnOrderTypeALL = New System.Windows.Forms.Button()
        Me.btnOrderTypeCustom = New System.Windows.Forms.Button()
        Me.btnOrderTypeStandard = New System.Windows.Forms.Button()
        Me.tabOrderStatus = New DevExpress.XtraTab.XtraTabPage()
        Me.btnOrderStatusBackOrderedReadyToPick = New System.Windows.Forms.Button()
        Me.btnOrderStatusBack = New System.Windows.Forms.Button()
        Me.LabelControl6 = New DevExpress.XtraEditors.LabelControl()
        Me.btnOrderStatusALL = New System.Windows.Forms.Button()
        Me.btnOrderStatusPaused = New System.Windows.Forms.Button()
        Me.btnOrderStatusBackOrdered = New System.Windows.Forms.Button()
        Me.btnOrderStatusNew = New System.Windows.Forms.Button()
        Me.tabSelectSO = New DevExpress.XtraTab.XtraTabPage()
        Me.lblSelectSOFilterStatus = New DevExpress.XtraEditors.LabelControl()
        Me.btnSelectSOBack = New System.Windows.Forms.Button()
        Me.btnOpenSORefresh = New System.Windows.Forms.Button()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.gvwOpenSalesOrders = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridColumn1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn18 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn13 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn3 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn4 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn9 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn10 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn6 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.tabScanFirstCart = New DevExpress.XtraTab.XtraTabPage()
        Me.btnCancelScanFirstCart = New System.Windows.Forms.Button()
        Me.btnPreviewOrder = New System.Windows.Forms.Button()
        Me.lblScanFirstCartToStart = New DevExpress.XtraEditors.LabelControl()
        Me.tabPickOrder = New DevExpress.XtraTab.XtraTabPage()
        Me.LayoutControl3 = New DevExpress.XtraLayout.LayoutControl()
        Me.lblPickCustomer = New DevExpress.XtraEditors.LabelControl()
        Me.btnProcessPick = New System.Windows.Forms.Button()
        Me.lblPickOrderShipVia = New DevExpress.XtraEditors.LabelControl()
        Me.lblPickSalesOrder = New DevExpress.XtraEditors.LabelControl()
        Me.btnNotes = New DevExpress.XtraEditors.SimpleButton()
        Me.btnInstructions = New DevExpress.XtraEditors.SimpleButton()
        Me.LayoutControlGroup5 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem11 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem12 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem14 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem13 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem4 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.EmptySpaceItem5 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.lciComments = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem3 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.lciInstructions = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem7 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.EmptySpaceItem6 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.lblPickCustPO = New DevExpress.XtraLayout.SimpleLabelItem()
        Me.lblShipToOrder = New DevExpress.XtraLayout.SimpleLabelItem()
        Me.GroupControl1 = New DevExpress.XtraEditors.GroupControl()
        Me.lblPickOrder_Carts = New DevExpress.XtraEditors.LabelControl()
        Me.GridControl2 = New DevExpress.XtraGrid.GridControl()
        Me.gvwPickingOrder = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridColumn12 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcPicking_ItemId = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn2 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn7 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn8 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn15 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn16 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcBinLocation = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcPicking_UPC = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn17 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.tabProcessPick = New DevExpress.XtraTab.XtraTabPage()
        Me.LayoutControl2 = New DevExpress.XtraLayout.LayoutControl()
        Me.btnPickPauseOrder = New System.Windows.Forms.Button()
        Me.btnPickBackorderFull = New System.Windows.Forms.Button()
        Me.btnPickComplete = New System.Windows.Forms.Button()
        Me.btnPickBackorderPartial = New System.Windows.Forms.Button()
        Me.btnPickCancel = New System.Windows.Forms.Button()
        Me.lblProcessStatus = New DevExpress.XtraEditors.LabelControl()
        Me.LayoutControlGroup3 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup4 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem10 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem9 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem7 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem8 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem15 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem8 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem6 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.tabVerifyCarts = New DevExpress.XtraTab.XtraTabPage()
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.lblVerifyCartsShipVia = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.btnVerifyCarts_Confirm = New System.Windows.Forms.Button()
        Me.gcCarts = New DevExpress.XtraGrid.GridControl()
        Me.gvwCarts = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.gcVerify_CartId = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcVerify_CartScanned = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem5 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.tabPDFViewer = New DevExpress.XtraTab.XtraTabPage()
        Me.btnPDFViewerBACK = New System.Windows.Forms.Button()
        Me.PdfViewer1 = New DevExpress.XtraPdfViewer.PdfViewer()
        Me.tabComments = New DevExpress.XtraTab.XtraTabPage()
        Me.btnCommentsBack = New System.Windows.Forms.Button()
        Me.recComments = New DevExpress.XtraRichEdit.RichEditControl()
        Me.SimpleButton2 = New DevExpress.XtraEditors.SimpleButton()
        Me.BehaviorManager1 = New DevExpress.Utils.Behaviors.BehaviorManager(Me.components)
        Me.tmrPDFBackBtn = New System.Windows.Forms.Timer(Me.components)
        Me.tabUserLogin.SuspendLayout()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl1.SuspendLayout()
        Me.tabInit.SuspendLayout()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.tabBarcode.SuspendLayout()
        CType(Me.picPairingBarcode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabOrderType.SuspendLayout()
        Me.tabOrderStatus.SuspendLayout()
        Me.tabSelectSO.SuspendLayout()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvwOpenSalesOrders, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabScanFirstCart.SuspendLayout()
        Me.tabPickOrder.SuspendLayout()
        CType(Me.LayoutControl3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl3.SuspendLayout()
        CType(Me.LayoutControlGroup5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciComments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciInstructions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPickCustPO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblShipToOrder, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl1.SuspendLayout()
        CType(Me.GridControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvwPickingOrder, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabProcessPick.SuspendLayout()
        CType(Me.LayoutControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl2.SuspendLayout()
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabVerifyCarts.SuspendLayout()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.gcCarts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvwCarts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPDFViewer.SuspendLayout()
        Me.tabComments.SuspendLayout()
        CType(Me.BehaviorManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GridColumn5
        '
        Me.GridColumn5.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn5.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn5.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn5.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn5.Caption = "Ordered"
        Me.GridColumn5.DisplayFormat.FormatString = "g0"
        Me.GridColumn5.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.GridColumn5.FieldName = "gcSalesTransactionLine_QuantityOrdered"
        Me.GridColumn5.MinWidth = 100
        Me.GridColumn5.Name = "gcSalesOrderLine_QuantityOrdered"
        Me.GridColumn5.Visible = True
        Me.GridColumn5.VisibleIndex = 0
        Me.GridColumn5.Width = 175
        '
        'DefaultLookAndFeel1
        '
        Me.DefaultLookAndFeel1.LookAndFeel.SkinName = "RentaNor"
        '
        'RibbonStatusBar1
        '
        Me.RibbonStatusBar1.Location = New System.Drawing.Point(0, 741)
        Me.RibbonStatusBar1.Name = "RibbonStatusBar1"
        Me.RibbonStatusBar1.Size = New System.Drawing.Size(1350, 20)
        '
        'tabUserLogin
        '
        Me.tabUserLogin.Controls.Add(Me.PanelControl1)
        Me.tabUserLogin.Name = "tabUserLogin"
        Me.tabUserLogin.Size = New System.Drawing.Size(1322, 719)
        Me.tabUserLogin.Text = "tabUserLogin"
        '
        'PanelControl1
        '
        Me.PanelControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelControl1.Controls.Add(Me.UserLogin1)
        Me.PanelControl1.Controls.Add(Me.Button2)
        Me.PanelControl1.Location = New System.Drawing.Point(5, 24)
        Me.PanelControl1.Name = "PanelControl1"
        Me.PanelControl1.Size = New System.Drawing.Size(1314, 692)
        Me.PanelControl1.TabIndex = 3
        '
        'UserLogin1
        '
        Me.UserLogin1.Location = New System.Drawing.Point(6, 0)
        Me.UserLogin1.Name = "UserLogin1"
        Me.UserLogin1.ShowCancelButton = False
        Me.UserLogin1.ShowOKButton = False
        Me.UserLogin1.Size = New System.Drawing.Size(1303, 621)
        Me.UserLogin1.TabIndex = 4
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button2.Font = New System.Drawing.Font("Segoe UI", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.Location = New System.Drawing.Point(1165, 627)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(144, 60)
        Me.Button2.TabIndex = 3
        Me.Button2.Text = "Ok"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'tabInit
        '
        Me.tabInit.Controls.Add(Me.Button1)
        Me.tabInit.Controls.Add(Me.lblActivationKey)
        Me.tabInit.Controls.Add(Me.ProgressPanel1)
        Me.tabInit.Name = "tabInit"
        Me.tabInit.Size = New System.Drawing.Size(1322, 719)
        Me.tabInit.Text = "tabInit"
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button1.Font = New System.Drawing.Font("Segoe UI", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(11, 656)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(124, 60)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "Ok"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'lblActivationKey
        '
        Me.lblActivationKey.Location = New System.Drawing.Point(391, 82)
        Me.lblActivationKey.Name = "lblActivationKey"
        Me.lblActivationKey.Size = New System.Drawing.Size(66, 13)
        Me.lblActivationKey.TabIndex = 1
        Me.lblActivationKey.Text = "LabelControl1"
        '
        'ProgressPanel1
        '
        Me.ProgressPanel1.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.ProgressPanel1.Appearance.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProgressPanel1.Appearance.Options.UseBackColor = True
        Me.ProgressPanel1.Appearance.Options.UseFont = True
        Me.ProgressPanel1.AppearanceCaption.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.ProgressPanel1.AppearanceCaption.Options.UseFont = True
        Me.ProgressPanel1.AppearanceDescription.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.ProgressPanel1.AppearanceDescription.Options.UseFont = True
        Me.ProgressPanel1.Location = New System.Drawing.Point(477, 301)
        Me.ProgressPanel1.Name = "ProgressPanel1"
        Me.ProgressPanel1.Size = New System.Drawing.Size(246, 66)
        Me.ProgressPanel1.TabIndex = 0
        Me.ProgressPanel1.Text = "ProgressPanel1"
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XtraTabControl1.HeaderLocation = DevExpress.XtraTab.TabHeaderLocation.Bottom
        Me.XtraTabControl1.Location = New System.Drawing.Point(0, -2)
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.tabInit
        Me.XtraTabControl1.ShowTabHeader = DevExpress.Utils.DefaultBoolean.[True]
        Me.XtraTabControl1.Size = New System.Drawing.Size(1350, 721)
        Me.XtraTabControl1.TabIndex = 4
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.tabInit, Me.tabUserLogin, Me.tabBarcode, Me.tabOrderType, Me.tabOrderStatus, Me.tabSelectSO, Me.tabScanFirstCart, Me.tabPickOrder, Me.tabProcessPick, Me.tabVerifyCarts, Me.tabPDFViewer, Me.tabComments})
        '
        'tabBarcode
        '
        Me.tabBarcode.Controls.Add(Me.Button3)
        Me.tabBarcode.Controls.Add(Me.LabelControl2)
        Me.tabBarcode.Controls.Add(Me.bcContinue)
        Me.tabBarcode.Controls.Add(Me.SimpleButton1)
        Me.tabBarcode.Controls.Add(Me.LabelControl1)
        Me.tabBarcode.Controls.Add(Me.picPairingBarcode)
        Me.tabBarcode.Name = "tabBarcode"
        Me.tabBarcode.Size = New System.Drawing.Size(1322, 719)
        Me.tabBarcode.Text = "tabBarcode"
        '
        'Button3
        '
        Me.Button3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button3.Font = New System.Drawing.Font("Segoe UI", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.Location = New System.Drawing.Point(3, 656)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(124, 60)
        Me.Button3.TabIndex = 5
        Me.Button3.Text = "Ok"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'LabelControl2
        '
        Me.LabelControl2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl2.Appearance.Font = New System.Drawing.Font("Segoe UI", 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl2.Appearance.Options.UseFont = True
        Me.LabelControl2.Appearance.Options.UseTextOptions = True
        Me.LabelControl2.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LabelControl2.Location = New System.Drawing.Point(927, 524)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(362, 47)
        Me.LabelControl2.TabIndex = 4
        Me.LabelControl2.Text = "CONTINUE"
        '
        'bcContinue
        '
        Me.bcContinue.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bcContinue.HorizontalAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.bcContinue.Location = New System.Drawing.Point(927, 577)
        Me.bcContinue.Name = "bcContinue"
        Me.bcContinue.Padding = New System.Windows.Forms.Padding(10, 2, 10, 0)
        Me.bcContinue.ShowText = False
        Me.bcContinue.Size = New System.Drawing.Size(362, 113)
        binary3.CharacterSet = DevExpress.XtraPrinting.BarCode.Code128Charset.CharsetAuto
        Me.bcContinue.Symbology = binary3
        Me.bcContinue.TabIndex = 3
        '
        'SimpleButton1
        '
        Me.SimpleButton1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SimpleButton1.Appearance.Font = New System.Drawing.Font("Segoe UI", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SimpleButton1.Appearance.Options.UseFont = True
        Me.SimpleButton1.ImageOptions.Image = CType(resources.GetObject("SimpleButton1.ImageOptions.Image"), System.Drawing.Image)
        Me.SimpleButton1.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.TopLeft
        Me.SimpleButton1.Location = New System.Drawing.Point(524, 603)
        Me.SimpleButton1.Name = "SimpleButton1"
        Me.SimpleButton1.Size = New System.Drawing.Size(274, 113)
        Me.SimpleButton1.TabIndex = 2
        Me.SimpleButton1.Text = "Close"
        '
        'LabelControl1
        '
        Me.LabelControl1.Appearance.Font = New System.Drawing.Font("Segoe UI", 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl1.Appearance.Options.UseFont = True
        Me.LabelControl1.Appearance.Options.UseTextOptions = True
        Me.LabelControl1.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LabelControl1.Location = New System.Drawing.Point(276, 89)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(770, 94)
        Me.LabelControl1.TabIndex = 1
        Me.LabelControl1.Text = "Enter the number into your device to activate01"
        '
        'picPairingBarcode
        '
        Me.picPairingBarcode.EditValue = My.Resources.Resources.BBC838500DB08
        Me.picPairingBarcode.Location = New System.Drawing.Point(408, 248)
        Me.picPairingBarcode.MenuManager = Me.BarManager1
        Me.picPairingBarcode.Name = "picPairingBarcode"
        Me.picPairingBarcode.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Stretch
        Me.picPairingBarcode.Size = New System.Drawing.Size(506, 200)
        Me.picPairingBarcode.TabIndex = 0
        '
        'BarManager1
        '
        Me.BarManager1.AllowCustomization = False
        Me.BarManager1.AllowMoveBarOnToolbar = False
        Me.BarManager1.AllowQuickCustomization = False
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar3})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.bsiCoreStatus, Me.bsiBarcodeStatus, Me.bsiVersion, Me.bsiUser})
        Me.BarManager1.MaxItemId = 5
        Me.BarManager1.StatusBar = Me.Bar3
        '
        'Bar3
        '
        Me.Bar3.BarAppearance.Normal.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Bar3.BarAppearance.Normal.Options.UseBackColor = True
        Me.Bar3.BarAppearance.Normal.Options.UseFont = True
        Me.Bar3.BarAppearance.Normal.Options.UseForeColor = True
        Me.Bar3.BarName = "Custom 2"
        Me.Bar3.CanDockStyle = DevExpress.XtraBars.BarCanDockStyle.Bottom
        Me.Bar3.DockCol = 0
        Me.Bar3.DockRow = 0
        Me.Bar3.DockStyle = DevExpress.XtraBars.BarDockStyle.Bottom
        Me.Bar3.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.bsiCoreStatus), New DevExpress.XtraBars.LinkPersistInfo(Me.bsiBarcodeStatus, True), New DevExpress.XtraBars.LinkPersistInfo(Me.bsiUser, True), New DevExpress.XtraBars.LinkPersistInfo(Me.bsiVersion)})
        Me.Bar3.OptionsBar.AllowQuickCustomization = False
        Me.Bar3.OptionsBar.DisableClose = True
        Me.Bar3.OptionsBar.DrawDragBorder = False
        Me.Bar3.OptionsBar.UseWholeRow = True
        Me.Bar3.Text = "Custom 2"
        '
        'bsiCoreStatus
        '
        Me.bsiCoreStatus.Caption = "CoreStatus"
        Me.bsiCoreStatus.Id = 1
        Me.bsiCoreStatus.ItemAppearance.Normal.BackColor = System.Drawing.Color.Yellow
        Me.bsiCoreStatus.ItemAppearance.Normal.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bsiCoreStatus.ItemAppearance.Normal.Options.UseBackColor = True
        Me.bsiCoreStatus.ItemAppearance.Normal.Options.UseFont = True
        Me.bsiCoreStatus.ItemAppearance.Normal.Options.UseForeColor = True
        Me.bsiCoreStatus.Name = "bsiCoreStatus"
        toolTipTitleItem1.Text = "CoreStatus"
        superToolTip1.Items.Add(toolTipTitleItem1)
        Me.bsiCoreStatus.SuperTip = superToolTip1
        '
        'bsiBarcodeStatus
        '
        Me.bsiBarcodeStatus.Caption = "BarcodeStatus"
        Me.bsiBarcodeStatus.Id = 2
        Me.bsiBarcodeStatus.ItemAppearance.Normal.BackColor = System.Drawing.Color.Yellow
        Me.bsiBarcodeStatus.ItemAppearance.Normal.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bsiBarcodeStatus.ItemAppearance.Normal.Options.UseBackColor = True
        Me.bsiBarcodeStatus.ItemAppearance.Normal.Options.UseBorderColor = True
        Me.bsiBarcodeStatus.ItemAppearance.Normal.Options.UseFont = True
        Me.bsiBarcodeStatus.Name = "bsiBarcodeStatus"
        '
        'bsiUser
        '
        Me.bsiUser.Caption = "User"
        Me.bsiUser.Id = 4
        Me.bsiUser.ItemAppearance.Normal.BackColor = System.Drawing.Color.Yellow
        Me.bsiUser.ItemAppearance.Normal.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bsiUser.ItemAppearance.Normal.Options.UseBackColor = True
        Me.bsiUser.ItemAppearance.Normal.Options.UseFont = True
        Me.bsiUser.Name = "bsiUser"
        '
        'bsiVersion
        '
        Me.bsiVersion.AutoSize = DevExpress.XtraBars.BarStaticItemSize.Spring
        Me.bsiVersion.Border = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.bsiVersion.Caption = "Version"
        Me.bsiVersion.Id = 3
        Me.bsiVersion.ItemAppearance.Normal.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bsiVersion.ItemAppearance.Normal.ForeColor = System.Drawing.Color.White
        Me.bsiVersion.ItemAppearance.Normal.Options.UseFont = True
        Me.bsiVersion.ItemAppearance.Normal.Options.UseForeColor = True
        Me.bsiVersion.Name = "bsiVersion"
        Me.bsiVersion.Size = New System.Drawing.Size(32, 0)
        Me.bsiVersion.TextAlignment = System.Drawing.StringAlignment.Far
        Me.bsiVersion.Width = 32
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(1350, 0)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 725)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(1350, 36)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 725)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1350, 0)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 725)
        '
        'tabOrderType
        '
        Me.tabOrderType.Appearance.PageClient.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabOrderType.Appearance.PageClient.Options.UseFont = True
        Me.tabOrderType.Controls.Add(Me.btnOrderTypeLogOut)
        Me.tabOrderType.Controls.Add(Me.LabelControl5)
        Me.tabOrderType.Controls.Add(Me.btnOrderTypeALL)
        Me.tabOrderType.Controls.Add(Me.btnOrderTypeCustom)
        Me.tabOrderType.Controls.Add(Me.btnOrderTypeStandard)
        Me.tabOrderType.Name = "tabOrderType"
        Me.tabOrderType.Size = New System.Drawing.Size(1322, 719)
        Me.tabOrderType.Text = "tabOrderType"
        '
        'btnOrderTypeLogOut
        '
        Me.btnOrderTypeLogOut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOrderTypeLogOut.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOrderTypeLogOut.Image = My.Resources.Resources.user1_lock
        Me.btnOrderTypeLogOut.Location = New System.Drawing.Point(1151, 645)
        Me.btnOrderTypeLogOut.Name = "btnOrderTypeLogOut"
        Me.btnOrderTypeLogOut.Size = New System.Drawing.Size(168, 71)
        Me.btnOrderTypeLogOut.TabIndex = 13
        Me.btnOrderTypeLogOut.Text = "Log Out"
        Me.btnOrderTypeLogOut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnOrderTypeLogOut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnOrderTypeLogOut.UseVisualStyleBackColor = True
        '
        'LabelControl5
        '
        Me.LabelControl5.Appearance.Font = New System.Drawing.Font("Segoe UI", 36.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl5.Appearance.Options.UseFont = True
        Me.LabelControl5.Appearance.Options.UseTextOptions = True
        Me.LabelControl5.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LabelControl5.Location = New System.Drawing.Point(427, 24)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(469, 65)
        Me.LabelControl5.TabIndex = 12
        Me.LabelControl5.Text = "Order Type"
        '
        'btnOrderTypeALL
        '
        Me.btnOrderTypeALL.Font = New System.Drawing.Font("Segoe UI", 26.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOrderTypeALL.Image = My.Resources.Resources.AllOrders_128x128
        Me.btnOrderTypeALL.Location = New System.Drawing.Point(411, 454)
        Me.btnOrderTypeALL.Name = "btnOrderTypeALL"
        Me.btnOrderTypeALL.Size = New System.Drawing.Size(501, 207)
        Me.btnOrderTypeALL.TabIndex = 11
        Me.btnOrderTypeALL.Text = "All Orders"
        Me.btnOrderTypeALL.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnOrderTypeALL.UseVisualStyleBackColor = True
        '
        'btnOrderTypeCustom
        '
        Me.btnOrderTypeCustom.Font = New System.Drawing.Font("Segoe UI", 26.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOrderTypeCustom.Image = My.Resources.Resources.CustomOrder_128x128
        Me.btnOrderTypeCustom.Location = New System.Drawing.Point(730, 162)
        Me.btnOrderTypeCustom.Name = "btnOrderTypeCustom"
        Me.btnOrderTypeCustom.Size = New System.Drawing.Size(501, 207)
        Me.btnOrderTypeCustom.TabIndex = 9
        Me.btnOrderTypeCustom.Text = "Custom Orders"
        Me.btnOrderTypeCustom.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnOrderTypeCustom.UseVisualStyleBackColor = True
        '
        'btnOrderTypeStandard
        '
        Me.btnOrderTypeStandard.Font = New System.Drawing.Font("Segoe UI", 26.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOrderTypeStandard.Image = My.Resources.Resources.StandardOrders_128x128
        Me.btnOrderTypeStandard.Location = New System.Drawing.Point(91, 162)
        Me.btnOrderTypeStandard.Name = "btnOrderTypeStandard"
        Me.btnOrderTypeStandard.Size = New System.Drawing.Size(501, 207)
        Me.btnOrderTypeStandard.TabIndex = 8
        Me.btnOrderTypeStandard.Text = "Standard Orders"
        Me.btnOrderTypeStandard.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnOrderTypeStandard.UseVisualStyleBackColor = True
        '
        'tabOrderStatus
        '
        Me.tabOrderStatus.Controls.Add(Me.btnOrderStatusBackOrderedReadyToPick)
        Me.tabOrderStatus.Controls.Add(Me.btnOrderStatusBack)
        Me.tabOrderStatus.Controls.Add(Me.LabelControl6)
        Me.tabOrderStatus.Controls.Add(Me.btnOrderStatusALL)
        Me.tabOrderStatus.Controls.Add(Me.btnOrderStatusPaused)
        Me.tabOrderStatus.Controls.Add(Me.btnOrderStatusBackOrdered)
        Me.tabOrderStatus.Controls.Add(Me.btnOrderStatusNew)
        Me.tabOrderStatus.Name = "tabOrderStatus"
        Me.tabOrderStatus.Size = New System.Drawing.Size(1322, 719)
        Me.tabOrderStatus.Text = "tabOrderStatus"
        '
        'btnOrderStatusBackOrderedReadyToPick
        '
        Me.btnOrderStatusBackOrderedReadyToPick.Font = New System.Drawing.Font("Segoe UI", 26.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOrderStatusBackOrderedReadyToPick.Image = My.Resources.Resources.BackOrdersReadyToPick_128x128
        Me.btnOrderStatusBackOrderedReadyToPick.Location = New System.Drawing.Point(730, 295)
        Me.btnOrderStatusBackOrderedReadyToPick.Name = "btnOrderStatusBackOrderedReadyToPick"
        Me.btnOrderStatusBackOrderedReadyToPick.Size = New System.Drawing.Size(501, 126)
        Me.btnOrderStatusBackOrderedReadyToPick.TabIndex = 15
        Me.btnOrderStatusBackOrderedReadyToPick.Text = "Back Ordered Ready To Pick"
        Me.btnOrderStatusBackOrderedReadyToPick.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnOrderStatusBackOrderedReadyToPick.UseVisualStyleBackColor = True
        '
        'btnOrderStatusBack
        '
        Me.btnOrderStatusBack.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOrderStatusBack.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOrderStatusBack.Image = My.Resources.Resources._112_LeftArrowLong_Blue_32x32_72
        Me.btnOrderStatusBack.Location = New System.Drawing.Point(11, 645)
        Me.btnOrderStatusBack.Name = "btnOrderStatusBack"
        Me.btnOrderStatusBack.Size = New System.Drawing.Size(140, 71)
        Me.btnOrderStatusBack.TabIndex = 14
        Me.btnOrderStatusBack.Text = "go back"
        Me.btnOrderStatusBack.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnOrderStatusBack.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnOrderStatusBack.UseVisualStyleBackColor = True
        '
        'LabelControl6
        '
        Me.LabelControl6.Appearance.Font = New System.Drawing.Font("Segoe UI", 36.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl6.Appearance.Options.UseFont = True
        Me.LabelControl6.Appearance.Options.UseTextOptions = True
        Me.LabelControl6.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LabelControl6.Location = New System.Drawing.Point(411, 21)
        Me.LabelControl6.Name = "LabelControl6"
        Me.LabelControl6.Size = New System.Drawing.Size(500, 65)
        Me.LabelControl6.TabIndex = 13
        Me.LabelControl6.Text = "Order Status"
        '
        'btnOrderStatusALL
        '
        Me.btnOrderStatusALL.Font = New System.Drawing.Font("Segoe UI", 26.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOrderStatusALL.Image = My.Resources.Resources.AllOrders_128x128
        Me.btnOrderStatusALL.Location = New System.Drawing.Point(730, 470)
        Me.btnOrderStatusALL.Name = "btnOrderStatusALL"
        Me.btnOrderStatusALL.Size = New System.Drawing.Size(501, 156)
        Me.btnOrderStatusALL.TabIndex = 11
        Me.btnOrderStatusALL.Text = "All Orders"
        Me.btnOrderStatusALL.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnOrderStatusALL.UseVisualStyleBackColor = True
        '
        'btnOrderStatusPaused
        '
        Me.btnOrderStatusPaused.Font = New System.Drawing.Font("Segoe UI", 26.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOrderStatusPaused.Image = My.Resources.Resources.PausedOrders_128x128
        Me.btnOrderStatusPaused.Location = New System.Drawing.Point(92, 419)
        Me.btnOrderStatusPaused.Name = "btnOrderStatusPaused"
        Me.btnOrderStatusPaused.Size = New System.Drawing.Size(501, 207)
        Me.btnOrderStatusPaused.TabIndex = 10
        Me.btnOrderStatusPaused.Text = "Paused Orders"
        Me.btnOrderStatusPaused.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnOrderStatusPaused.UseVisualStyleBackColor = True
        '
        'btnOrderStatusBackOrdered
        '
        Me.btnOrderStatusBackOrdered.Font = New System.Drawing.Font("Segoe UI", 26.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOrderStatusBackOrdered.Image = My.Resources.Resources.BackOrders_128x128
        Me.btnOrderStatusBackOrdered.Location = New System.Drawing.Point(730, 92)
        Me.btnOrderStatusBackOrdered.Name = "btnOrderStatusBackOrdered"
        Me.btnOrderStatusBackOrdered.Size = New System.Drawing.Size(501, 161)
        Me.btnOrderStatusBackOrdered.TabIndex = 9
        Me.btnOrderStatusBackOrdered.Text = "Back Orders"
        Me.btnOrderStatusBackOrdered.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnOrderStatusBackOrdered.UseVisualStyleBackColor = True
        '
        'btnOrderStatusNew
        '
        Me.btnOrderStatusNew.Font = New System.Drawing.Font("Segoe UI", 26.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOrderStatusNew.Image = My.Resources.Resources.NewOrders_128x128
        Me.btnOrderStatusNew.Location = New System.Drawing.Point(92, 92)
        Me.btnOrderStatusNew.Name = "btnOrderStatusNew"
        Me.btnOrderStatusNew.Size = New System.Drawing.Size(501, 207)
        Me.btnOrderStatusNew.TabIndex = 8
        Me.btnOrderStatusNew.Text = "New Orders"
        Me.btnOrderStatusNew.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnOrderStatusNew.UseVisualStyleBackColor = True
        '
        'tabSelectSO
        '
        Me.tabSelectSO.Controls.Add(Me.lblSelectSOFilterStatus)
        Me.tabSelectSO.Controls.Add(Me.btnSelectSOBack)
        Me.tabSelectSO.Controls.Add(Me.btnOpenSORefresh)
        Me.tabSelectSO.Controls.Add(Me.GridControl1)
        Me.tabSelectSO.Name = "tabSelectSO"
        Me.tabSelectSO.Size = New System.Drawing.Size(1322, 719)
        Me.tabSelectSO.Text = "tabSelectSO"
        '
        'lblSelectSOFilterStatus
        '
        Me.lblSelectSOFilterStatus.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSelectSOFilterStatus.Appearance.Font = New System.Drawing.Font("Segoe UI", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelectSOFilterStatus.Appearance.Options.UseFont = True
        Me.lblSelectSOFilterStatus.Appearance.Options.UseTextOptions = True
        Me.lblSelectSOFilterStatus.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.lblSelectSOFilterStatus.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.lblSelectSOFilterStatus.Location = New System.Drawing.Point(177, 658)
        Me.lblSelectSOFilterStatus.Name = "lblSelectSOFilterStatus"
        Me.lblSelectSOFilterStatus.Size = New System.Drawing.Size(968, 40)
        Me.lblSelectSOFilterStatus.TabIndex = 14
        Me.lblSelectSOFilterStatus.Text = "Open Sales Orders (ON HOLD)"
        '
        'btnSelectSOBack
        '
        Me.btnSelectSOBack.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSelectSOBack.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSelectSOBack.Image = My.Resources.Resources._112_LeftArrowLong_Blue_32x32_72
        Me.btnSelectSOBack.Location = New System.Drawing.Point(3, 645)
        Me.btnSelectSOBack.Name = "btnSelectSOBack"
        Me.btnSelectSOBack.Size = New System.Drawing.Size(168, 71)
        Me.btnSelectSOBack.TabIndex = 4
        Me.btnSelectSOBack.Text = "go back"
        Me.btnSelectSOBack.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSelectSOBack.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSelectSOBack.UseVisualStyleBackColor = True
        '
        'btnOpenSORefresh
        '
        Me.btnOpenSORefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOpenSORefresh.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOpenSORefresh.Image = My.Resources.Resources.refresh
        Me.btnOpenSORefresh.Location = New System.Drawing.Point(1151, 645)
        Me.btnOpenSORefresh.Name = "btnOpenSORefresh"
        Me.btnOpenSORefresh.Size = New System.Drawing.Size(168, 71)
        Me.btnOpenSORefresh.TabIndex = 3
        Me.btnOpenSORefresh.Text = "Refresh"
        Me.btnOpenSORefresh.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnOpenSORefresh.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnOpenSORefresh.UseVisualStyleBackColor = True
        '
        'GridControl1
        '
        Me.GridControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridControl1.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GridControl1.Location = New System.Drawing.Point(3, 11)
        Me.GridControl1.LookAndFeel.SkinName = "RentaNor"
        Me.GridControl1.LookAndFeel.UseDefaultLookAndFeel = False
        Me.GridControl1.MainView = Me.gvwOpenSalesOrders
        Me.GridControl1.MenuManager = Me.BarManager1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(1316, 628)
        Me.GridControl1.TabIndex = 0
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvwOpenSalesOrders})
        '
        'gvwOpenSalesOrders
        '
        Me.gvwOpenSalesOrders.Appearance.GroupRow.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gvwOpenSalesOrders.Appearance.GroupRow.Options.UseFont = True
        Me.gvwOpenSalesOrders.Appearance.HeaderPanel.Font = New System.Drawing.Font("Segoe UI", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gvwOpenSalesOrders.Appearance.HeaderPanel.Options.UseFont = True
        Me.gvwOpenSalesOrders.Appearance.Row.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gvwOpenSalesOrders.Appearance.Row.Options.UseFont = True
        Me.gvwOpenSalesOrders.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn1, Me.GridColumn18, Me.GridColumn13, Me.GridColumn3, Me.GridColumn4, Me.GridColumn9, Me.GridColumn10, Me.GridColumn6})
        Me.gvwOpenSalesOrders.GridControl = Me.GridControl1
        Me.gvwOpenSalesOrders.GroupCount = 1
        Me.gvwOpenSalesOrders.Name = "gvwOpenSalesOrders"
        Me.gvwOpenSalesOrders.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.gvwOpenSalesOrders.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.gvwOpenSalesOrders.OptionsBehavior.Editable = False
        Me.gvwOpenSalesOrders.OptionsCustomization.AllowColumnMoving = False
        Me.gvwOpenSalesOrders.OptionsMenu.EnableColumnMenu = False
        Me.gvwOpenSalesOrders.OptionsMenu.EnableFooterMenu = False
        Me.gvwOpenSalesOrders.OptionsMenu.EnableGroupPanelMenu = False
        Me.gvwOpenSalesOrders.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.gvwOpenSalesOrders.OptionsView.ShowGroupPanel = False
        Me.gvwOpenSalesOrders.RowHeight = 50
        Me.gvwOpenSalesOrders.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.GridColumn1, DevExpress.Data.ColumnSortOrder.Ascending), New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.GridColumn18, DevExpress.Data.ColumnSortOrder.Ascending)})
        '
        'GridColumn1
        '
        Me.GridColumn1.Caption = "Sales Order#"
        Me.GridColumn1.FieldName = "gcSalesOrder_Code"
        Me.GridColumn1.Name = "gcOpenSO_SalesOrder"
        Me.GridColumn1.Visible = True
        Me.GridColumn1.VisibleIndex = 0
        Me.GridColumn1.Width = 115
        '
        'GridColumn18
        '
        Me.GridColumn18.Caption = "Order Date"
        Me.GridColumn18.DisplayFormat.FormatString = "d"
        Me.GridColumn18.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.GridColumn18.FieldName = "gcSalesOrder_OrderDate"
        Me.GridColumn18.Name = "gcOpenSO_OrderDate"
        Me.GridColumn18.Visible = True
        Me.GridColumn18.VisibleIndex = 0
        Me.GridColumn18.Width = 182
        '
        'GridColumn13
        '
        Me.GridColumn13.Caption = "Order Type"
        Me.GridColumn13.FieldName = "gcOrderType_Description"
        Me.GridColumn13.Name = "gcOpenSO_OrderType"
        Me.GridColumn13.Visible = True
        Me.GridColumn13.VisibleIndex = 1
        Me.GridColumn13.Width = 168
        '
        'GridColumn3
        '
        Me.GridColumn3.Caption = "Customer Name"
        Me.GridColumn3.FieldName = "gcCustomer_Name"
        Me.GridColumn3.Name = "gcOpenSO_CustomerName"
        Me.GridColumn3.Visible = True
        Me.GridColumn3.VisibleIndex = 2
        Me.GridColumn3.Width = 277
        '
        'GridColumn4
        '
        Me.GridColumn4.Caption = "Ship to Name"
        Me.GridColumn4.FieldName = "gcShipTo_Name"
        Me.GridColumn4.Name = "gcOpenSO_ShipToName"
        Me.GridColumn4.Visible = True
        Me.GridColumn4.VisibleIndex = 3
        Me.GridColumn4.Width = 280
        '
        'GridColumn9
        '
        Me.GridColumn9.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn9.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn9.Caption = "Ship Via"
        Me.GridColumn9.FieldName = "gcShipTo_ShipVia"
        Me.GridColumn9.Name = "gcOpenSO_shipVIA"
        Me.GridColumn9.Visible = True
        Me.GridColumn9.VisibleIndex = 4
        Me.GridColumn9.Width = 111
        '
        'GridColumn10
        '
        Me.GridColumn10.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn10.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn10.Caption = "Carts"
        Me.GridColumn10.DisplayFormat.FormatString = "g0"
        Me.GridColumn10.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.GridColumn10.FieldName = "Carts"
        Me.GridColumn10.Name = "GridColumn2"
        Me.GridColumn10.Visible = True
        Me.GridColumn10.VisibleIndex = 5
        Me.GridColumn10.Width = 111
        '
        'GridColumn6
        '
        Me.GridColumn6.Caption = "Order Status"
        Me.GridColumn6.FieldName = "gcOrderStatus_Description"
        Me.GridColumn6.Name = "GridColumn1"
        Me.GridColumn6.Visible = True
        Me.GridColumn6.VisibleIndex = 6
        Me.GridColumn6.Width = 140
        '
        'tabScanFirstCart
        '
        Me.tabScanFirstCart.Controls.Add(Me.btnCancelScanFirstCart)
        Me.tabScanFirstCart.Controls.Add(Me.btnPreviewOrder)
        Me.tabScanFirstCart.Controls.Add(Me.lblScanFirstCartToStart)
        Me.tabScanFirstCart.Name = "tabScanFirstCart"
        Me.tabScanFirstCart.Size = New System.Drawing.Size(1322, 719)
        Me.tabScanFirstCart.Text = "tabScanFirstCart"
        '
        'btnCancelScanFirstCart
        '
        Me.btnCancelScanFirstCart.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancelScanFirstCart.AutoSize = True
        Me.btnCancelScanFirstCart.Font = New System.Drawing.Font("Segoe UI", 26.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelScanFirstCart.Image = My.Resources.Resources.delete
        Me.btnCancelScanFirstCart.Location = New System.Drawing.Point(495, 518)
        Me.btnCancelScanFirstCart.Name = "btnCancelScanFirstCart"
        Me.btnCancelScanFirstCart.Size = New System.Drawing.Size(333, 87)
        Me.btnCancelScanFirstCart.TabIndex = 6
        Me.btnCancelScanFirstCart.Text = "Cancel"
        Me.btnCancelScanFirstCart.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCancelScanFirstCart.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCancelScanFirstCart.UseVisualStyleBackColor = True
        '
        'btnPreviewOrder
        '
        Me.btnPreviewOrder.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPreviewOrder.AutoSize = True
        Me.btnPreviewOrder.Font = New System.Drawing.Font("Segoe UI", 26.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPreviewOrder.Image = My.Resources.Resources.search_2911
        Me.btnPreviewOrder.Location = New System.Drawing.Point(471, 30)
        Me.btnPreviewOrder.Name = "btnPreviewOrder"
        Me.btnPreviewOrder.Size = New System.Drawing.Size(333, 87)
        Me.btnPreviewOrder.TabIndex = 6
        Me.btnPreviewOrder.Text = "Preview Order"
        Me.btnPreviewOrder.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnPreviewOrder.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnPreviewOrder.UseVisualStyleBackColor = True
        '
        'lblScanFirstCartToStart
        '
        Me.lblScanFirstCartToStart.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblScanFirstCartToStart.Appearance.Font = New System.Drawing.Font("Segoe UI", 72.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblScanFirstCartToStart.Appearance.Options.UseFont = True
        Me.lblScanFirstCartToStart.Appearance.Options.UseTextOptions = True
        Me.lblScanFirstCartToStart.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.lblScanFirstCartToStart.Location = New System.Drawing.Point(284, 270)
        Me.lblScanFirstCartToStart.Name = "lblScanFirstCartToStart"
        Me.lblScanFirstCartToStart.Size = New System.Drawing.Size(755, 128)
        Me.lblScanFirstCartToStart.TabIndex = 5
        Me.lblScanFirstCartToStart.Text = "Scan First Cart# to Start"
        '
        'tabPickOrder
        '
        Me.tabPickOrder.Controls.Add(Me.LayoutControl3)
        Me.tabPickOrder.Controls.Add(Me.GroupControl1)
        Me.tabPickOrder.Controls.Add(Me.GridControl2)
        Me.tabPickOrder.Name = "tabPickOrder"
        Me.tabPickOrder.Size = New System.Drawing.Size(1322, 719)
        Me.tabPickOrder.Text = "tabPickOrder"
        '
        'LayoutControl3
        '
        Me.LayoutControl3.Controls.Add(Me.lblPickCustomer)
        Me.LayoutControl3.Controls.Add(Me.btnProcessPick)
        Me.LayoutControl3.Controls.Add(Me.lblPickOrderShipVia)
        Me.LayoutControl3.Controls.Add(Me.lblPickSalesOrder)
        Me.LayoutControl3.Controls.Add(Me.btnNotes)
        Me.LayoutControl3.Controls.Add(Me.btnInstructions)
        Me.LayoutControl3.Dock = System.Windows.Forms.DockStyle.Top
        Me.LayoutControl3.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl3.Name = "LayoutControl3"
        Me.LayoutControl3.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(106, 363, 575, 460)
        Me.LayoutControl3.Root = Me.LayoutControlGroup5
        Me.LayoutControl3.Size = New System.Drawing.Size(1322, 61)
        Me.LayoutControl3.TabIndex = 13
        Me.LayoutControl3.Text = "LayoutControl3"
        '
        'lblPickCustomer
        '
        Me.lblPickCustomer.Appearance.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPickCustomer.Appearance.Options.UseFont = True
        Me.lblPickCustomer.Location = New System.Drawing.Point(262, 12)
        Me.lblPickCustomer.Name = "lblPickCustomer"
        Me.lblPickCustomer.Size = New System.Drawing.Size(100, 30)
        Me.lblPickCustomer.StyleController = Me.LayoutControl3
        Me.lblPickCustomer.TabIndex = 1
        Me.lblPickCustomer.Text = "Customer:"
        Me.lblPickCustomer.UseMnemonic = False
        '
        'btnProcessPick
        '
        Me.btnProcessPick.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnProcessPick.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnProcessPick.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnProcessPick.Location = New System.Drawing.Point(1182, 12)
        Me.btnProcessPick.Name = "btnProcessPick"
        Me.btnProcessPick.Size = New System.Drawing.Size(111, 37)
        Me.btnProcessPick.TabIndex = 3
        Me.btnProcessPick.Text = "PICK"
        Me.btnProcessPick.UseVisualStyleBackColor = True
        '
        'lblPickOrderShipVia
        '
        Me.lblPickOrderShipVia.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPickOrderShipVia.Appearance.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPickOrderShipVia.Appearance.Options.UseFont = True
        Me.lblPickOrderShipVia.Location = New System.Drawing.Point(499, 12)
        Me.lblPickOrderShipVia.Name = "lblPickOrderShipVia"
        Me.lblPickOrderShipVia.Size = New System.Drawing.Size(80, 30)
        Me.lblPickOrderShipVia.StyleController = Me.LayoutControl3
        Me.lblPickOrderShipVia.TabIndex = 1
        Me.lblPickOrderShipVia.Text = "Ship Via :"
        Me.lblPickOrderShipVia.UseMnemonic = False
        '
        'lblPickSalesOrder
        '
        Me.lblPickSalesOrder.Appearance.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPickSalesOrder.Appearance.Options.UseFont = True
        Me.lblPickSalesOrder.Location = New System.Drawing.Point(12, 12)
        Me.lblPickSalesOrder.Name = "lblPickSalesOrder"
        Me.lblPickSalesOrder.Size = New System.Drawing.Size(88, 21)
        Me.lblPickSalesOrder.StyleController = Me.LayoutControl3
        Me.lblPickSalesOrder.TabIndex = 1
        Me.lblPickSalesOrder.Text = "Sales Order:"
        '
        'btnNotes
        '
        Me.btnNotes.Appearance.BorderColor = System.Drawing.Color.Black
        Me.btnNotes.Appearance.Options.UseBorderColor = True
        Me.btnNotes.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.TopLeft
        Me.btnNotes.ImageOptions.SvgImage = CType(resources.GetObject("btnNotes.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.btnNotes.Location = New System.Drawing.Point(1012, 12)
        Me.btnNotes.Name = "btnNotes"
        Me.btnNotes.Size = New System.Drawing.Size(68, 36)
        Me.btnNotes.StyleController = Me.LayoutControl3
        Me.btnNotes.TabIndex = 0
        '
        'btnInstructions
        '
        Me.btnInstructions.Appearance.BorderColor = System.Drawing.Color.Black
        Me.btnInstructions.Appearance.Options.UseBorderColor = True
        Me.btnInstructions.ImageOptions.Image = My.Resources.Resources.ClipboardRedX_Icon_32x32
        Me.btnInstructions.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.TopLeft
        Me.btnInstructions.Location = New System.Drawing.Point(1094, 12)
        Me.btnInstructions.Name = "btnInstructions"
        Me.btnInstructions.Size = New System.Drawing.Size(38, 36)
        Me.btnInstructions.StyleController = Me.LayoutControl3
        Me.btnInstructions.TabIndex = 2
        '
        'LayoutControlGroup5
        '
        Me.LayoutControlGroup5.CustomizationFormText = "Root"
        Me.LayoutControlGroup5.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup5.GroupBordersVisible = False
        Me.LayoutControlGroup5.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem11, Me.LayoutControlItem12, Me.LayoutControlItem14, Me.LayoutControlItem13, Me.EmptySpaceItem4, Me.EmptySpaceItem5, Me.lciComments, Me.EmptySpaceItem3, Me.lciInstructions, Me.EmptySpaceItem7, Me.EmptySpaceItem6, Me.lblPickCustPO, Me.lblShipToOrder})
        Me.LayoutControlGroup5.Name = "Root"
        Me.LayoutControlGroup5.Size = New System.Drawing.Size(1305, 70)
        Me.LayoutControlGroup5.TextVisible = False
        '
        'LayoutControlItem11
        '
        Me.LayoutControlItem11.Control = Me.lblPickSalesOrder
        Me.LayoutControlItem11.CustomizationFormText = "gcSalesTransactionLine_QuantityOrdered"
        Me.LayoutControlItem11.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem11.Name = "gcSalesTransactionLine_QuantityOrdered"
        Me.LayoutControlItem11.Size = New System.Drawing.Size(92, 25)
        Me.LayoutControlItem11.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem11.TextVisible = False
        '
        'LayoutControlItem12
        '
        Me.LayoutControlItem12.Control = Me.lblPickCustomer
        Me.LayoutControlItem12.CustomizationFormText = "Customer"
        Me.LayoutControlItem12.Location = New System.Drawing.Point(250, 0)
        Me.LayoutControlItem12.Name = "Customer"
        Me.LayoutControlItem12.Size = New System.Drawing.Size(104, 50)
        Me.LayoutControlItem12.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem12.TextVisible = False
        '
        'LayoutControlItem14
        '
        Me.LayoutControlItem14.Control = Me.btnProcessPick
        Me.LayoutControlItem14.CustomizationFormText = "LayoutControlItem14"
        Me.LayoutControlItem14.Location = New System.Drawing.Point(1170, 0)
        Me.LayoutControlItem14.MaxSize = New System.Drawing.Size(115, 41)
        Me.LayoutControlItem14.MinSize = New System.Drawing.Size(115, 41)
        Me.LayoutControlItem14.Name = "LayoutControlItem14"
        Me.LayoutControlItem14.Size = New System.Drawing.Size(115, 50)
        Me.LayoutControlItem14.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem14.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem14.TextVisible = False
        '
        'LayoutControlItem13
        '
        Me.LayoutControlItem13.Control = Me.lblPickOrderShipVia
        Me.LayoutControlItem13.CustomizationFormText = "Ship Via"
        Me.LayoutControlItem13.Location = New System.Drawing.Point(487, 0)
        Me.LayoutControlItem13.Name = "Ship Via"
        Me.LayoutControlItem13.Size = New System.Drawing.Size(84, 50)
        Me.LayoutControlItem13.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem13.TextVisible = False
        '
        'EmptySpaceItem4
        '
        Me.EmptySpaceItem4.AllowHotTrack = False
        Me.EmptySpaceItem4.CustomizationFormText = "EmptySpaceItem4"
        Me.EmptySpaceItem4.Location = New System.Drawing.Point(92, 0)
        Me.EmptySpaceItem4.Name = "EmptySpaceItem4"
        Me.EmptySpaceItem4.Size = New System.Drawing.Size(158, 50)
        Me.EmptySpaceItem4.TextSize = New System.Drawing.Size(0, 0)
        '
        'EmptySpaceItem5
        '
        Me.EmptySpaceItem5.AllowHotTrack = False
        Me.EmptySpaceItem5.CustomizationFormText = "EmptySpaceItem5"
        Me.EmptySpaceItem5.Location = New System.Drawing.Point(354, 0)
        Me.EmptySpaceItem5.Name = "EmptySpaceItem5"
        Me.EmptySpaceItem5.Size = New System.Drawing.Size(133, 50)
        Me.EmptySpaceItem5.TextSize = New System.Drawing.Size(0, 0)
        '
        'lciComments
        '
        Me.lciComments.Control = Me.btnNotes
        Me.lciComments.Location = New System.Drawing.Point(1000, 0)
        Me.lciComments.Name = "lciComments"
        Me.lciComments.Size = New System.Drawing.Size(72, 50)
        Me.lciComments.TextSize = New System.Drawing.Size(0, 0)
        Me.lciComments.TextVisible = False
        '
        'EmptySpaceItem3
        '
        Me.EmptySpaceItem3.AllowHotTrack = False
        Me.EmptySpaceItem3.CustomizationFormText = "EmptySpaceItem3"
        Me.EmptySpaceItem3.Location = New System.Drawing.Point(571, 0)
        Me.EmptySpaceItem3.Name = "EmptySpaceItem3"
        Me.EmptySpaceItem3.Size = New System.Drawing.Size(204, 50)
        Me.EmptySpaceItem3.TextSize = New System.Drawing.Size(0, 0)
        '
        'lciInstructions
        '
        Me.lciInstructions.Control = Me.btnInstructions
        Me.lciInstructions.Location = New System.Drawing.Point(1082, 0)
        Me.lciInstructions.Name = "lciInstructions"
        Me.lciInstructions.Size = New System.Drawing.Size(42, 50)
        Me.lciInstructions.TextSize = New System.Drawing.Size(0, 0)
        Me.lciInstructions.TextVisible = False
        '
        'EmptySpaceItem7
        '
        Me.EmptySpaceItem7.AllowHotTrack = False
        Me.EmptySpaceItem7.Location = New System.Drawing.Point(1124, 0)
        Me.EmptySpaceItem7.Name = "EmptySpaceItem7"
        Me.EmptySpaceItem7.Size = New System.Drawing.Size(46, 50)
        Me.EmptySpaceItem7.TextSize = New System.Drawing.Size(0, 0)
        '
        'EmptySpaceItem6
        '
        Me.EmptySpaceItem6.AllowHotTrack = False
        Me.EmptySpaceItem6.Location = New System.Drawing.Point(1072, 0)
        Me.EmptySpaceItem6.Name = "EmptySpaceItem6"
        Me.EmptySpaceItem6.Size = New System.Drawing.Size(10, 50)
        Me.EmptySpaceItem6.TextSize = New System.Drawing.Size(0, 0)
        '
        'lblPickCustPO
        '
        Me.lblPickCustPO.AllowHotTrack = False
        Me.lblPickCustPO.AppearanceItemCaption.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPickCustPO.AppearanceItemCaption.Options.UseFont = True
        Me.lblPickCustPO.Location = New System.Drawing.Point(0, 25)
        Me.lblPickCustPO.Name = "lblPickCustPO"
        Me.lblPickCustPO.Size = New System.Drawing.Size(92, 25)
        Me.lblPickCustPO.Text = "Cust PO #:"
        Me.lblPickCustPO.TextSize = New System.Drawing.Size(59, 21)
        '
        'lblShipToOrder
        '
        Me.lblShipToOrder.AllowHotTrack = False
        Me.lblShipToOrder.AppearanceItemCaption.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShipToOrder.AppearanceItemCaption.Options.UseFont = True
        Me.lblShipToOrder.Location = New System.Drawing.Point(775, 0)
        Me.lblShipToOrder.Name = "lblShipToOrder"
        Me.lblShipToOrder.Size = New System.Drawing.Size(225, 50)
        Me.lblShipToOrder.Text = "[Ship To] Order ID #:"
        Me.lblShipToOrder.TextSize = New System.Drawing.Size(59, 21)
        '
        'GroupControl1
        '
        Me.GroupControl1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupControl1.CaptionImageOptions.Image = My.Resources.Resources.shoppingcart1
        Me.GroupControl1.Controls.Add(Me.lblPickOrder_Carts)
        Me.GroupControl1.Location = New System.Drawing.Point(3, 645)
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.Size = New System.Drawing.Size(1314, 71)
        Me.GroupControl1.TabIndex = 11
        Me.GroupControl1.Text = "Carts for SO-12345"
        '
        'lblPickOrder_Carts
        '
        Me.lblPickOrder_Carts.Appearance.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPickOrder_Carts.Appearance.Options.UseFont = True
        Me.lblPickOrder_Carts.Appearance.Options.UseTextOptions = True
        Me.lblPickOrder_Carts.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.lblPickOrder_Carts.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.lblPickOrder_Carts.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.lblPickOrder_Carts.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lblPickOrder_Carts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblPickOrder_Carts.Location = New System.Drawing.Point(2, 21)
        Me.lblPickOrder_Carts.Name = "lblPickOrder_Carts"
        Me.lblPickOrder_Carts.Size = New System.Drawing.Size(1310, 48)
        Me.lblPickOrder_Carts.TabIndex = 3
        Me.lblPickOrder_Carts.Text = "Carts:"
        '
        'GridControl2
        '
        Me.GridControl2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridControl2.EmbeddedNavigator.Buttons.Append.Enabled = False
        Me.GridControl2.EmbeddedNavigator.Buttons.Append.Visible = False
        Me.GridControl2.EmbeddedNavigator.Buttons.CancelEdit.Enabled = False
        Me.GridControl2.EmbeddedNavigator.Buttons.CancelEdit.Visible = False
        Me.GridControl2.EmbeddedNavigator.Buttons.Edit.Enabled = False
        Me.GridControl2.EmbeddedNavigator.Buttons.EnabledAutoRepeat = False
        Me.GridControl2.EmbeddedNavigator.Buttons.EndEdit.Enabled = False
        Me.GridControl2.EmbeddedNavigator.Buttons.EndEdit.Visible = False
        Me.GridControl2.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GridControl2.Location = New System.Drawing.Point(0, 65)
        Me.GridControl2.LookAndFeel.SkinName = "RentaNor"
        Me.GridControl2.LookAndFeel.UseDefaultLookAndFeel = False
        Me.GridControl2.MainView = Me.gvwPickingOrder
        Me.GridControl2.MenuManager = Me.BarManager1
        Me.GridControl2.Name = "GridControl2"
        Me.GridControl2.Size = New System.Drawing.Size(1318, 574)
        Me.GridControl2.TabIndex = 1
        Me.GridControl2.UseEmbeddedNavigator = True
        Me.GridControl2.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvwPickingOrder})
        '
        'gvwPickingOrder
        '
        Me.gvwPickingOrder.Appearance.GroupRow.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gvwPickingOrder.Appearance.GroupRow.Options.UseFont = True
        Me.gvwPickingOrder.Appearance.HeaderPanel.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gvwPickingOrder.Appearance.HeaderPanel.Options.UseFont = True
        Me.gvwPickingOrder.Appearance.Row.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gvwPickingOrder.Appearance.Row.Options.UseFont = True
        Me.gvwPickingOrder.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn5, Me.GridColumn12, Me.gcPicking_ItemId, Me.GridColumn2, Me.GridColumn7, Me.GridColumn8, Me.GridColumn15, Me.GridColumn16, Me.gcBinLocation, Me.gcPicking_UPC, Me.GridColumn17})
        Me.gvwPickingOrder.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.None
        StyleFormatCondition3.Appearance.BackColor = System.Drawing.Color.LimeGreen
        StyleFormatCondition3.Appearance.BackColor2 = System.Drawing.Color.White
        StyleFormatCondition3.Appearance.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        StyleFormatCondition3.Appearance.Options.UseBackColor = True
        StyleFormatCondition3.ApplyToRow = True
        StyleFormatCondition3.Column = Me.GridColumn5
        StyleFormatCondition3.Condition = DevExpress.XtraGrid.FormatConditionEnum.Expression
        StyleFormatCondition3.Expression = "[gcSalesTransactionLine_QuantityOrdered] = [gcSalesTransactionLine_QuantityPick" & _
    "]"
        StyleFormatCondition3.Value1 = New Decimal(New Integer() {0, 0, 0, 0})
        Me.gvwPickingOrder.FormatConditions.AddRange(New DevExpress.XtraGrid.StyleFormatCondition() {StyleFormatCondition3})
        Me.gvwPickingOrder.GridControl = Me.GridControl2
        Me.gvwPickingOrder.Name = "gvwPickingOrder"
        Me.gvwPickingOrder.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.gvwPickingOrder.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[True]
        Me.gvwPickingOrder.OptionsBehavior.Editable = False
        Me.gvwPickingOrder.OptionsBehavior.ReadOnly = True
        Me.gvwPickingOrder.OptionsCustomization.AllowColumnMoving = False
        Me.gvwPickingOrder.OptionsLayout.Columns.AddNewColumns = False
        Me.gvwPickingOrder.OptionsLayout.Columns.RemoveOldColumns = False
        Me.gvwPickingOrder.OptionsMenu.EnableColumnMenu = False
        Me.gvwPickingOrder.OptionsMenu.EnableFooterMenu = False
        Me.gvwPickingOrder.OptionsMenu.EnableGroupPanelMenu = False
        Me.gvwPickingOrder.OptionsMenu.ShowGroupSortSummaryItems = False
        Me.gvwPickingOrder.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.gvwPickingOrder.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.gvwPickingOrder.OptionsView.ShowGroupPanel = False
        Me.gvwPickingOrder.RowHeight = 40
        Me.gvwPickingOrder.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.GridColumn17, DevExpress.Data.ColumnSortOrder.Ascending)})
        '
        'GridColumn12
        '
        Me.GridColumn12.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn12.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn12.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn12.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn12.Caption = "Ordered"
        Me.GridColumn12.DisplayFormat.FormatString = "g0"
        Me.GridColumn12.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.GridColumn12.FieldName = "gcSalesTransactionLine_QuantityOrdered"
        Me.GridColumn12.MinWidth = 100
        Me.GridColumn12.Name = "gcSalesTransactionLine_Ordered"
        Me.GridColumn12.Visible = True
        Me.GridColumn12.VisibleIndex = 1
        Me.GridColumn12.Width = 100
        '
        'gcPicking_ItemId
        '
        Me.gcPicking_ItemId.Caption = "Item Id"
        Me.gcPicking_ItemId.FieldName = "gcItems_Id"
        Me.gcPicking_ItemId.MinWidth = 100
        Me.gcPicking_ItemId.Name = "gcPicking_ItemId"
        Me.gcPicking_ItemId.Visible = True
        Me.gcPicking_ItemId.VisibleIndex = 2
        Me.gcPicking_ItemId.Width = 125
        '
        'GridColumn2
        '
        Me.GridColumn2.Caption = "SKU"
        Me.GridColumn2.FieldName = "gcItems_Code"
        Me.GridColumn2.MinWidth = 40
        Me.GridColumn2.Name = "gcPicking_SKU"
        Me.GridColumn2.Visible = True
        Me.GridColumn2.VisibleIndex = 3
        Me.GridColumn2.Width = 101
        '
        'GridColumn7
        '
        Me.GridColumn7.Caption = "Alt Code"
        Me.GridColumn7.FieldName = "Items_AlternateCode"
        Me.GridColumn7.MinWidth = 60
        Me.GridColumn7.Name = "gcPicking_AltCode"
        Me.GridColumn7.Visible = True
        Me.GridColumn7.VisibleIndex = 4
        Me.GridColumn7.Width = 95
        '
        'GridColumn8
        '
        Me.GridColumn8.Caption = "Description"
        Me.GridColumn8.FieldName = "gcItems_Description"
        Me.GridColumn8.MinWidth = 60
        Me.GridColumn8.Name = "gcPicking_Description"
        Me.GridColumn8.Visible = True
        Me.GridColumn8.VisibleIndex = 5
        Me.GridColumn8.Width = 178
        '
        'GridColumn15
        '
        Me.GridColumn15.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn15.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn15.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn15.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn15.Caption = "Pick Qty"
        Me.GridColumn15.DisplayFormat.FormatString = "g0"
        Me.GridColumn15.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.GridColumn15.FieldName = "gcSalesTransactionLine_QuantityPick"
        Me.GridColumn15.MinWidth = 60
        Me.GridColumn15.Name = "gcSalesTransactionLine_PickQty"
        Me.GridColumn15.Visible = True
        Me.GridColumn15.VisibleIndex = 6
        Me.GridColumn15.Width = 146
        '
        'GridColumn16
        '
        Me.GridColumn16.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn16.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn16.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn16.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn16.Caption = "Backordered"
        Me.GridColumn16.DisplayFormat.FormatString = "g0"
        Me.GridColumn16.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.GridColumn16.FieldName = "gcSalesTransactionLine_QuantityBackordered"
        Me.GridColumn16.MinWidth = 60
        Me.GridColumn16.Name = "gcSalesTransactionLine_BackOrdered"
        Me.GridColumn16.Visible = True
        Me.GridColumn16.VisibleIndex = 7
        Me.GridColumn16.Width = 60
        '
        'gcBinLocation
        '
        Me.gcBinLocation.AppearanceCell.Options.UseTextOptions = True
        Me.gcBinLocation.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.gcBinLocation.AppearanceHeader.Options.UseTextOptions = True
        Me.gcBinLocation.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.gcBinLocation.Caption = "Bin Location"
        Me.gcBinLocation.FieldName = "Bin_Location"
        Me.gcBinLocation.MaxWidth = 230
        Me.gcBinLocation.MinWidth = 60
        Me.gcBinLocation.Name = "gcBinLocation"
        Me.gcBinLocation.Visible = True
        Me.gcBinLocation.VisibleIndex = 8
        Me.gcBinLocation.Width = 230
        '
        'gcPicking_UPC
        '
        Me.gcPicking_UPC.Caption = "UPC"
        Me.gcPicking_UPC.FieldName = "gcItems_UPC"
        Me.gcPicking_UPC.Name = "gcPicking_UPC"
        Me.gcPicking_UPC.Width = 60
        '
        'GridColumn17
        '
        Me.GridColumn17.Caption = "Pick Sequence"
        Me.GridColumn17.FieldName = "gcSalesTransactionLine_Sequence"
        Me.GridColumn17.Name = "gcSalesTransactionLine_PickSequence"
        '
        'tabProcessPick
        '
        Me.tabProcessPick.Controls.Add(Me.LayoutControl2)
        Me.tabProcessPick.Name = "tabProcessPick"
        Me.tabProcessPick.Size = New System.Drawing.Size(1322, 719)
        Me.tabProcessPick.Text = "tabProcessPick"
        '
        'LayoutControl2
        '
        Me.LayoutControl2.Controls.Add(Me.btnPickPauseOrder)
        Me.LayoutControl2.Controls.Add(Me.btnPickBackorderFull)
        Me.LayoutControl2.Controls.Add(Me.btnPickComplete)
        Me.LayoutControl2.Controls.Add(Me.btnPickBackorderPartial)
        Me.LayoutControl2.Controls.Add(Me.btnPickCancel)
        Me.LayoutControl2.Controls.Add(Me.lblProcessStatus)
        Me.LayoutControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl2.Name = "LayoutControl2"
        Me.LayoutControl2.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(602, 213, 804, 636)
        Me.LayoutControl2.Root = Me.LayoutControlGroup3
        Me.LayoutControl2.Size = New System.Drawing.Size(1322, 719)
        Me.LayoutControl2.TabIndex = 6
        Me.LayoutControl2.Text = "LayoutControl2"
        '
        'btnPickPauseOrder
        '
        Me.btnPickPauseOrder.Font = New System.Drawing.Font("Segoe UI", 26.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPickPauseOrder.Image = My.Resources.Resources.box_white
        Me.btnPickPauseOrder.Location = New System.Drawing.Point(110, 160)
        Me.btnPickPauseOrder.Name = "btnPickPauseOrder"
        Me.btnPickPauseOrder.Size = New System.Drawing.Size(493, 100)
        Me.btnPickPauseOrder.TabIndex = 6
        Me.btnPickPauseOrder.Text = "Pause Order"
        Me.btnPickPauseOrder.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnPickPauseOrder.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnPickPauseOrder.UseVisualStyleBackColor = True
        '
        'btnPickBackorderFull
        '
        Me.btnPickBackorderFull.Font = New System.Drawing.Font("Segoe UI", 26.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPickBackorderFull.Image = My.Resources.Resources.box_previous
        Me.btnPickBackorderFull.Location = New System.Drawing.Point(110, 300)
        Me.btnPickBackorderFull.Name = "btnPickBackorderFull"
        Me.btnPickBackorderFull.Size = New System.Drawing.Size(493, 152)
        Me.btnPickBackorderFull.TabIndex = 3
        Me.btnPickBackorderFull.Text = "Back Order Full"
        Me.btnPickBackorderFull.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnPickBackorderFull.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnPickBackorderFull.UseVisualStyleBackColor = True
        '
        'btnPickComplete
        '
        Me.btnPickComplete.Font = New System.Drawing.Font("Segoe UI", 26.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPickComplete.Image = My.Resources.Resources.package_ok
        Me.btnPickComplete.Location = New System.Drawing.Point(803, 300)
        Me.btnPickComplete.Name = "btnPickComplete"
        Me.btnPickComplete.Size = New System.Drawing.Size(409, 152)
        Me.btnPickComplete.TabIndex = 5
        Me.btnPickComplete.Text = "Pick Completed"
        Me.btnPickComplete.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnPickComplete.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnPickComplete.UseVisualStyleBackColor = True
        '
        'btnPickBackorderPartial
        '
        Me.btnPickBackorderPartial.Font = New System.Drawing.Font("Segoe UI", 26.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPickBackorderPartial.Image = My.Resources.Resources.box_next
        Me.btnPickBackorderPartial.Location = New System.Drawing.Point(803, 512)
        Me.btnPickBackorderPartial.Name = "btnPickBackorderPartial"
        Me.btnPickBackorderPartial.Size = New System.Drawing.Size(409, 167)
        Me.btnPickBackorderPartial.TabIndex = 4
        Me.btnPickBackorderPartial.Text = "Back Order Partial"
        Me.btnPickBackorderPartial.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnPickBackorderPartial.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnPickBackorderPartial.UseVisualStyleBackColor = True
        '
        'btnPickCancel
        '
        Me.btnPickCancel.Font = New System.Drawing.Font("Segoe UI", 26.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPickCancel.Image = My.Resources.Resources.delete
        Me.btnPickCancel.Location = New System.Drawing.Point(110, 512)
        Me.btnPickCancel.Name = "btnPickCancel"
        Me.btnPickCancel.Size = New System.Drawing.Size(493, 167)
        Me.btnPickCancel.TabIndex = 2
        Me.btnPickCancel.Text = "Cancel"
        Me.btnPickCancel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnPickCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnPickCancel.UseVisualStyleBackColor = True
        '
        'lblProcessStatus
        '
        Me.lblProcessStatus.Appearance.Font = New System.Drawing.Font("Segoe UI", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProcessStatus.Appearance.Options.UseFont = True
        Me.lblProcessStatus.Appearance.Options.UseTextOptions = True
        Me.lblProcessStatus.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.lblProcessStatus.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lblProcessStatus.Location = New System.Drawing.Point(12, 12)
        Me.lblProcessStatus.Name = "lblProcessStatus"
        Me.lblProcessStatus.Size = New System.Drawing.Size(1298, 136)
        Me.lblProcessStatus.StyleController = Me.LayoutControl2
        Me.lblProcessStatus.TabIndex = 0
        Me.lblProcessStatus.Text = "PICK-ORDER"
        '
        'LayoutControlGroup3
        '
        Me.LayoutControlGroup3.CustomizationFormText = "Root"
        Me.LayoutControlGroup3.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup3.GroupBordersVisible = False
        Me.LayoutControlGroup3.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup4, Me.LayoutControlItem6})
        Me.LayoutControlGroup3.Name = "Root"
        Me.LayoutControlGroup3.Size = New System.Drawing.Size(1322, 719)
        Me.LayoutControlGroup3.TextVisible = False
        '
        'LayoutControlGroup4
        '
        Me.LayoutControlGroup4.CustomizationFormText = "LayoutControlGroup4"
        Me.LayoutControlGroup4.GroupBordersVisible = False
        Me.LayoutControlGroup4.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem10, Me.LayoutControlItem9, Me.LayoutControlItem7, Me.LayoutControlItem8, Me.LayoutControlItem15, Me.EmptySpaceItem8})
        Me.LayoutControlGroup4.Location = New System.Drawing.Point(0, 140)
        Me.LayoutControlGroup4.Name = "LayoutControlGroup4"
        Me.LayoutControlGroup4.Size = New System.Drawing.Size(1302, 559)
        Me.LayoutControlGroup4.TextVisible = False
        '
        'LayoutControlItem10
        '
        Me.LayoutControlItem10.Control = Me.btnPickComplete
        Me.LayoutControlItem10.CustomizationFormText = "LayoutControlItem10"
        Me.LayoutControlItem10.Location = New System.Drawing.Point(693, 120)
        Me.LayoutControlItem10.MinSize = New System.Drawing.Size(24, 24)
        Me.LayoutControlItem10.Name = "LayoutControlItem10"
        Me.LayoutControlItem10.Padding = New DevExpress.XtraLayout.Utils.Padding(100, 100, 30, 30)
        Me.LayoutControlItem10.Size = New System.Drawing.Size(609, 212)
        Me.LayoutControlItem10.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem10.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem10.TextVisible = False
        '
        'LayoutControlItem9
        '
        Me.LayoutControlItem9.Control = Me.btnPickCancel
        Me.LayoutControlItem9.CustomizationFormText = "LayoutControlItem9"
        Me.LayoutControlItem9.Location = New System.Drawing.Point(0, 332)
        Me.LayoutControlItem9.MinSize = New System.Drawing.Size(24, 24)
        Me.LayoutControlItem9.Name = "LayoutControlItem9"
        Me.LayoutControlItem9.Padding = New DevExpress.XtraLayout.Utils.Padding(100, 100, 30, 30)
        Me.LayoutControlItem9.Size = New System.Drawing.Size(693, 227)
        Me.LayoutControlItem9.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem9.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem9.TextVisible = False
        '
        'LayoutControlItem7
        '
        Me.LayoutControlItem7.Control = Me.btnPickBackorderFull
        Me.LayoutControlItem7.CustomizationFormText = "LayoutControlItem7"
        Me.LayoutControlItem7.Location = New System.Drawing.Point(0, 120)
        Me.LayoutControlItem7.MinSize = New System.Drawing.Size(24, 24)
        Me.LayoutControlItem7.Name = "LayoutControlItem7"
        Me.LayoutControlItem7.Padding = New DevExpress.XtraLayout.Utils.Padding(100, 100, 30, 30)
        Me.LayoutControlItem7.Size = New System.Drawing.Size(693, 212)
        Me.LayoutControlItem7.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem7.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem7.TextVisible = False
        '
        'LayoutControlItem8
        '
        Me.LayoutControlItem8.Control = Me.btnPickBackorderPartial
        Me.LayoutControlItem8.CustomizationFormText = "LayoutControlItem8"
        Me.LayoutControlItem8.Location = New System.Drawing.Point(693, 332)
        Me.LayoutControlItem8.MinSize = New System.Drawing.Size(24, 24)
        Me.LayoutControlItem8.Name = "LayoutControlItem8"
        Me.LayoutControlItem8.Padding = New DevExpress.XtraLayout.Utils.Padding(100, 100, 30, 30)
        Me.LayoutControlItem8.Size = New System.Drawing.Size(609, 227)
        Me.LayoutControlItem8.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem8.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem8.TextVisible = False
        '
        'LayoutControlItem15
        '
        Me.LayoutControlItem15.Control = Me.btnPickPauseOrder
        Me.LayoutControlItem15.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem15.Name = "LayoutControlItem15"
        Me.LayoutControlItem15.Padding = New DevExpress.XtraLayout.Utils.Padding(100, 100, 10, 10)
        Me.LayoutControlItem15.Size = New System.Drawing.Size(693, 120)
        Me.LayoutControlItem15.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem15.TextVisible = False
        '
        'EmptySpaceItem8
        '
        Me.EmptySpaceItem8.AllowHotTrack = False
        Me.EmptySpaceItem8.Location = New System.Drawing.Point(693, 0)
        Me.EmptySpaceItem8.Name = "EmptySpaceItem8"
        Me.EmptySpaceItem8.Padding = New DevExpress.XtraLayout.Utils.Padding(75, 75, 10, 10)
        Me.EmptySpaceItem8.Size = New System.Drawing.Size(609, 120)
        Me.EmptySpaceItem8.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem6
        '
        Me.LayoutControlItem6.Control = Me.lblProcessStatus
        Me.LayoutControlItem6.CustomizationFormText = "LayoutControlItem6"
        Me.LayoutControlItem6.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem6.MinSize = New System.Drawing.Size(31, 44)
        Me.LayoutControlItem6.Name = "LayoutControlItem6"
        Me.LayoutControlItem6.Size = New System.Drawing.Size(1302, 140)
        Me.LayoutControlItem6.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem6.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem6.TextVisible = False
        '
        'tabVerifyCarts
        '
        Me.tabVerifyCarts.Controls.Add(Me.LayoutControl1)
        Me.tabVerifyCarts.Name = "tabVerifyCarts"
        Me.tabVerifyCarts.Size = New System.Drawing.Size(1322, 719)
        Me.tabVerifyCarts.Text = "tabVerifyCarts"
        '
        'LayoutControl1
        '
        Me.LayoutControl1.Controls.Add(Me.lblVerifyCartsShipVia)
        Me.LayoutControl1.Controls.Add(Me.LabelControl4)
        Me.LayoutControl1.Controls.Add(Me.btnVerifyCarts_Confirm)
        Me.LayoutControl1.Controls.Add(Me.gcCarts)
        Me.LayoutControl1.Controls.Add(Me.LabelControl3)
        Me.LayoutControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(598, 394, 250, 350)
        Me.LayoutControl1.Root = Me.LayoutControlGroup1
        Me.LayoutControl1.Size = New System.Drawing.Size(1322, 719)
        Me.LayoutControl1.TabIndex = 12
        Me.LayoutControl1.Text = "LayoutControl1"
        '
        'lblVerifyCartsShipVia
        '
        Me.lblVerifyCartsShipVia.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblVerifyCartsShipVia.Appearance.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVerifyCartsShipVia.Appearance.Options.UseFont = True
        Me.lblVerifyCartsShipVia.Appearance.Options.UseTextOptions = True
        Me.lblVerifyCartsShipVia.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.lblVerifyCartsShipVia.Location = New System.Drawing.Point(806, 317)
        Me.lblVerifyCartsShipVia.Name = "lblVerifyCartsShipVia"
        Me.lblVerifyCartsShipVia.Size = New System.Drawing.Size(492, 174)
        Me.lblVerifyCartsShipVia.StyleController = Me.LayoutControl1
        Me.lblVerifyCartsShipVia.TabIndex = 11
        Me.lblVerifyCartsShipVia.Text = "Ship Via :"
        '
        'LabelControl4
        '
        Me.LabelControl4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl4.Appearance.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl4.Appearance.ForeColor = System.Drawing.Color.Red
        Me.LabelControl4.Appearance.Options.UseFont = True
        Me.LabelControl4.Appearance.Options.UseForeColor = True
        Me.LabelControl4.Location = New System.Drawing.Point(806, 156)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(492, 157)
        Me.LabelControl4.StyleController = Me.LayoutControl1
        Me.LabelControl4.TabIndex = 9
        Me.LabelControl4.Text = "If Verifying Carts is Complete,  press "
        '
        'btnVerifyCarts_Confirm
        '
        Me.btnVerifyCarts_Confirm.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnVerifyCarts_Confirm.Font = New System.Drawing.Font("Segoe UI", 26.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnVerifyCarts_Confirm.Image = My.Resources.Resources.package_preferences
        Me.btnVerifyCarts_Confirm.Location = New System.Drawing.Point(806, 495)
        Me.btnVerifyCarts_Confirm.Name = "btnVerifyCarts_Confirm"
        Me.btnVerifyCarts_Confirm.Size = New System.Drawing.Size(492, 200)
        Me.btnVerifyCarts_Confirm.TabIndex = 10
        Me.btnVerifyCarts_Confirm.Text = "Scan Carts To Verify"
        Me.btnVerifyCarts_Confirm.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnVerifyCarts_Confirm.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnVerifyCarts_Confirm.UseVisualStyleBackColor = True
        '
        'gcCarts
        '
        Me.gcCarts.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.gcCarts.Location = New System.Drawing.Point(463, 144)
        Me.gcCarts.LookAndFeel.SkinName = "RentaNor"
        Me.gcCarts.LookAndFeel.UseDefaultLookAndFeel = False
        Me.gcCarts.MainView = Me.gvwCarts
        Me.gcCarts.MenuManager = Me.BarManager1
        Me.gcCarts.Name = "gcCarts"
        Me.gcCarts.Size = New System.Drawing.Size(327, 563)
        Me.gcCarts.TabIndex = 7
        Me.gcCarts.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvwCarts})
        '
        'gvwCarts
        '
        Me.gvwCarts.Appearance.HeaderPanel.Font = New System.Drawing.Font("Segoe UI", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gvwCarts.Appearance.HeaderPanel.Options.UseFont = True
        Me.gvwCarts.Appearance.Row.Font = New System.Drawing.Font("Segoe UI", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gvwCarts.Appearance.Row.Options.UseFont = True
        Me.gvwCarts.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.gcVerify_CartId, Me.gcVerify_CartScanned})
        Me.gvwCarts.GridControl = Me.gcCarts
        Me.gvwCarts.Name = "gvwCarts"
        Me.gvwCarts.OptionsBehavior.Editable = False
        Me.gvwCarts.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.gvwCarts.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.gvwCarts.OptionsView.ShowGroupPanel = False
        Me.gvwCarts.RowHeight = 40
        '
        'gcVerify_CartId
        '
        Me.gcVerify_CartId.Caption = "Cart"
        Me.gcVerify_CartId.FieldName = "gcCart_Code"
        Me.gcVerify_CartId.Name = "gcVerify_CartId"
        Me.gcVerify_CartId.Visible = True
        Me.gcVerify_CartId.VisibleIndex = 0
        '
        'gcVerify_CartScanned
        '
        Me.gcVerify_CartScanned.Caption = "Scanned"
        Me.gcVerify_CartScanned.FieldName = "Scanned"
        Me.gcVerify_CartScanned.Name = "gcVerify_CartScanned"
        Me.gcVerify_CartScanned.UnboundType = DevExpress.Data.UnboundColumnType.[Boolean]
        '
        'LabelControl3
        '
        Me.LabelControl3.Appearance.Font = New System.Drawing.Font("Segoe UI", 72.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl3.Appearance.Options.UseFont = True
        Me.LabelControl3.Appearance.Options.UseTextOptions = True
        Me.LabelControl3.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LabelControl3.Location = New System.Drawing.Point(12, 12)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(1298, 128)
        Me.LabelControl3.StyleController = Me.LayoutControl1
        Me.LabelControl3.TabIndex = 8
        Me.LabelControl3.Text = "Carts Scanned"
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.CustomizationFormText = "Root"
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem2, Me.LayoutControlItem1, Me.LayoutControlGroup2, Me.EmptySpaceItem1})
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(1322, 719)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.gcCarts
        Me.LayoutControlItem2.CustomizationFormText = "LayoutControlItem2"
        Me.LayoutControlItem2.Location = New System.Drawing.Point(451, 132)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(331, 567)
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem2.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.LabelControl3
        Me.LayoutControlItem1.CustomizationFormText = "LayoutControlItem1"
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem1.MinSize = New System.Drawing.Size(727, 132)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(1302, 132)
        Me.LayoutControlItem1.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextVisible = False
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.CustomizationFormText = "LayoutControlGroup2"
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem5, Me.LayoutControlItem3, Me.LayoutControlItem4})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(782, 132)
        Me.LayoutControlGroup2.Name = "LayoutControlGroup2"
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(520, 567)
        Me.LayoutControlGroup2.TextVisible = False
        '
        'LayoutControlItem5
        '
        Me.LayoutControlItem5.Control = Me.lblVerifyCartsShipVia
        Me.LayoutControlItem5.CustomizationFormText = "LayoutControlItem5"
        Me.LayoutControlItem5.Location = New System.Drawing.Point(0, 161)
        Me.LayoutControlItem5.MinSize = New System.Drawing.Size(96, 36)
        Me.LayoutControlItem5.Name = "LayoutControlItem5"
        Me.LayoutControlItem5.Size = New System.Drawing.Size(496, 178)
        Me.LayoutControlItem5.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem5.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem5.TextVisible = False
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.Control = Me.LabelControl4
        Me.LayoutControlItem3.CustomizationFormText = "LayoutControlItem3"
        Me.LayoutControlItem3.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem3.MinSize = New System.Drawing.Size(237, 154)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(496, 161)
        Me.LayoutControlItem3.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem3.TextVisible = False
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.Control = Me.btnVerifyCarts_Confirm
        Me.LayoutControlItem4.CustomizationFormText = "LayoutControlItem4"
        Me.LayoutControlItem4.Location = New System.Drawing.Point(0, 339)
        Me.LayoutControlItem4.MinSize = New System.Drawing.Size(24, 24)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Size = New System.Drawing.Size(496, 204)
        Me.LayoutControlItem4.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem4.TextVisible = False
        '
        'EmptySpaceItem1
        '
        Me.EmptySpaceItem1.AllowHotTrack = False
        Me.EmptySpaceItem1.CustomizationFormText = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(0, 132)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(451, 567)
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'tabPDFViewer
        '
        Me.tabPDFViewer.Controls.Add(Me.btnPDFViewerBACK)
        Me.tabPDFViewer.Controls.Add(Me.PdfViewer1)
        Me.tabPDFViewer.Name = "tabPDFViewer"
        Me.tabPDFViewer.Size = New System.Drawing.Size(1322, 719)
        Me.tabPDFViewer.Text = "tabPDFViewer"
        '
        'btnPDFViewerBACK
        '
        Me.btnPDFViewerBACK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPDFViewerBACK.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPDFViewerBACK.Image = My.Resources.Resources._112_LeftArrowLong_Blue_32x32_72
        Me.btnPDFViewerBACK.Location = New System.Drawing.Point(1180, 0)
        Me.btnPDFViewerBACK.Name = "btnPDFViewerBACK"
        Me.btnPDFViewerBACK.Size = New System.Drawing.Size(125, 43)
        Me.btnPDFViewerBACK.TabIndex = 15
        Me.btnPDFViewerBACK.Text = "go back"
        Me.btnPDFViewerBACK.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnPDFViewerBACK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnPDFViewerBACK.UseVisualStyleBackColor = True
        '
        'PdfViewer1
        '
        Me.PdfViewer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PdfViewer1.Location = New System.Drawing.Point(0, 0)
        Me.PdfViewer1.MenuManager = Me.BarManager1
        Me.PdfViewer1.Name = "PdfViewer1"
        Me.PdfViewer1.Size = New System.Drawing.Size(1322, 719)
        Me.PdfViewer1.TabIndex = 0
        '
        'tabComments
        '
        Me.tabComments.Controls.Add(Me.btnCommentsBack)
        Me.tabComments.Controls.Add(Me.recComments)
        Me.tabComments.Name = "tabComments"
        Me.tabComments.Size = New System.Drawing.Size(1322, 719)
        Me.tabComments.Text = "tabComments"
        '
        'btnCommentsBack
        '
        Me.btnCommentsBack.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCommentsBack.Font = New System.Drawing.Font("Segoe UI", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCommentsBack.Image = My.Resources.Resources.media_play_green
        Me.btnCommentsBack.Location = New System.Drawing.Point(504, 590)
        Me.btnCommentsBack.Name = "btnCommentsBack"
        Me.btnCommentsBack.Size = New System.Drawing.Size(314, 87)
        Me.btnCommentsBack.TabIndex = 16
        Me.btnCommentsBack.Text = "Close"
        Me.btnCommentsBack.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.btnCommentsBack.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCommentsBack.UseVisualStyleBackColor = True
        '
        'recComments
        '
        Me.recComments.AcceptsEscape = False
        Me.recComments.AcceptsReturn = False
        Me.recComments.AcceptsTab = False
        Me.recComments.ActiveViewType = DevExpress.XtraRichEdit.RichEditViewType.PrintLayout
        Me.recComments.LayoutUnit = DevExpress.XtraRichEdit.DocumentLayoutUnit.Pixel
        Me.recComments.Location = New System.Drawing.Point(11, 11)
        Me.recComments.MenuManager = Me.BarManager1
        Me.recComments.Name = "recComments"
        Me.recComments.ReadOnly = True
        Me.recComments.Size = New System.Drawing.Size(1308, 560)
        Me.recComments.TabIndex = 7
        '
        'SimpleButton2
        '
        Me.SimpleButton2.ImageOptions.Image = My.Resources.Resources.Comment_Icon_32x32
        Me.SimpleButton2.Location = New System.Drawing.Point(413, 12)
        Me.SimpleButton2.Name = "SimpleButton2"
        Me.SimpleButton2.Size = New System.Drawing.Size(645, 36)
        Me.SimpleButton2.StyleController = Me.LayoutControl3
        Me.SimpleButton2.TabIndex = 14
        Me.SimpleButton2.Text = "SimpleButton2"
        '
        'tmrPDFBackBtn
        '
        Me.tmrPDFBackBtn.Interval = 10000
        '
        'frmMain
        '
        Me.Appearance.Options.UseFont = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1350, 761)
        Me.Controls.Add(Me.XtraTabControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IconOptions.Icon = CType(resources.GetObject("frmMain.IconOptions.Icon"), System.Drawing.Icon)
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "NA Warehouse"
        Me.tabUserLogin.ResumeLayout(False)
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl1.ResumeLayout(False)
        Me.tabInit.ResumeLayout(False)
        Me.tabInit.PerformLayout()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.tabBarcode.ResumeLayout(False)
        Me.tabBarcode.PerformLayout()
        CType(Me.picPairingBarcode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabOrderType.ResumeLayout(False)
        Me.tabOrderType.PerformLayout()
        Me.tabOrderStatus.ResumeLayout(False)
        Me.tabOrderStatus.PerformLayout()
        Me.tabSelectSO.ResumeLayout(False)
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvwOpenSalesOrders, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabScanFirstCart.ResumeLayout(False)
        Me.tabScanFirstCart.PerformLayout()
        Me.tabPickOrder.ResumeLayout(False)
        CType(Me.LayoutControl3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl3.ResumeLayout(False)
        CType(Me.LayoutControlGroup5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciComments, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciInstructions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPickCustPO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblShipToOrder, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl1.ResumeLayout(False)
        CType(Me.GridControl2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvwPickingOrder, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabProcessPick.ResumeLayout(False)
        CType(Me.LayoutControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl2.ResumeLayout(False)
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabVerifyCarts.ResumeLayout(False)
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.gcCarts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvwCarts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPDFViewer.ResumeLayout(False)
        Me.tabComments.ResumeLayout(False)
        CType(Me.BehaviorManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
