Partial Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnLookupSO As Button
    Friend WithEvents txtSalesOrderNo As TextBox
    Friend WithEvents RichTextBox1 As RichTextBox
    Friend WithEvents txtItemID As TextBox
    Friend WithEvents btnLookupItemID As Button
    Friend WithEvents txtItemKey As TextBox
    Friend WithEvents btnLUItemKey As Button
    Friend WithEvents btnGetOpenSO As Button
    Friend WithEvents dgvOpenSalesOrders As DataGridView
    Friend WithEvents dgvSalesOrderLines As DataGridView
    Friend WithEvents colSOPriority As DataGridViewTextBoxColumn
    Friend WithEvents colSOCreateDate As DataGridViewTextBoxColumn
    Friend WithEvents colSOTranNo As DataGridViewTextBoxColumn
    Friend WithEvents colSOCustName As DataGridViewTextBoxColumn
    Friend WithEvents colSOLQtyOpenToShip As DataGridViewTextBoxColumn
    Friend WithEvents colSOLItemID As DataGridViewTextBoxColumn
    Friend WithEvents colSOLUOM As DataGridViewTextBoxColumn
    Friend WithEvents colSOLDescription As DataGridViewTextBoxColumn
    Friend WithEvents colSOLQtyOrd As DataGridViewTextBoxColumn
    Friend WithEvents colSOLQtyBO As DataGridViewTextBoxColumn
    Friend WithEvents colSOLQtyShip As DataGridViewTextBoxColumn
    Friend WithEvents colQtyPicked As DataGridViewTextBoxColumn
    Friend WithEvents colsolUPC As DataGridViewTextBoxColumn
    Friend WithEvents btnShowPairingBarcode As Button
    Friend WithEvents lblScanStatus As Label
    Friend WithEvents tmrScanStatus As Timer
End Class
