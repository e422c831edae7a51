<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPreview
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl
        Me.gvItems = New DevExpress.XtraGrid.Views.Grid.GridView
        Me.ItemID = New DevExpress.XtraGrid.Columns.GridColumn
        Me.Description = New DevExpress.XtraGrid.Columns.GridColumn
        Me.QtyToPick = New DevExpress.XtraGrid.Columns.GridColumn
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvItems, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GridControl1
        '
        Me.GridControl1.Font = New System.Drawing.Font("", 12.0!)
        Me.GridControl1.Location = New System.Drawing.Point(0, 12)
        Me.GridControl1.MainView = Me.gvItems
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(1074, 758)
        Me.GridControl1.TabIndex = 0
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvItems})
        '
        'gvItems
        '
        Me.gvItems.Appearance.Row.Font = New System.Drawing.Font("", 15.0!)
        Me.gvItems.Appearance.Row.Options.UseFont = True
        Me.gvItems.Appearance.Row.Options.UseTextOptions = True
        Me.gvItems.Appearance.Row.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.gvItems.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.ItemID, Me.Description, Me.QtyToPick})
        Me.gvItems.GridControl = Me.GridControl1
        Me.gvItems.Name = "gvItems"
        Me.gvItems.OptionsBehavior.AlignGroupSummaryInGroupRow = DevExpress.Utils.DefaultBoolean.[False]
        Me.gvItems.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.gvItems.OptionsView.ColumnHeaderAutoHeight = DevExpress.Utils.DefaultBoolean.[True]
        Me.gvItems.OptionsView.RowAutoHeight = True
        '
        'ItemID
        '
        Me.ItemID.AppearanceCell.Font = New System.Drawing.Font("", 15.0!)
        Me.ItemID.AppearanceCell.Options.UseFont = True
        Me.ItemID.AppearanceHeader.Font = New System.Drawing.Font("", 15.0!)
        Me.ItemID.AppearanceHeader.Options.UseFont = True
        Me.ItemID.Caption = "ItemID"
        Me.ItemID.FieldName = "ItemID"
        Me.ItemID.ImageOptions.Alignment = System.Drawing.StringAlignment.Center
        Me.ItemID.MinWidth = 25
        Me.ItemID.Name = "ItemID"
        Me.ItemID.Visible = True
        Me.ItemID.VisibleIndex = 0
        Me.ItemID.Width = 146
        '
        'Description
        '
        Me.Description.AppearanceCell.Font = New System.Drawing.Font("", 15.0!)
        Me.Description.AppearanceCell.Options.UseFont = True
        Me.Description.AppearanceHeader.Font = New System.Drawing.Font("", 15.0!)
        Me.Description.AppearanceHeader.Options.UseFont = True
        Me.Description.Caption = "Description"
        Me.Description.FieldName = "Description"
        Me.Description.MinWidth = 25
        Me.Description.Name = "Description"
        Me.Description.Visible = True
        Me.Description.VisibleIndex = 1
        Me.Description.Width = 567
        '
        'QtyToPick
        '
        Me.QtyToPick.AppearanceCell.Font = New System.Drawing.Font("", 15.0!)
        Me.QtyToPick.AppearanceCell.Options.UseFont = True
        Me.QtyToPick.AppearanceHeader.Font = New System.Drawing.Font("", 15.0!)
        Me.QtyToPick.AppearanceHeader.Options.UseFont = True
        Me.QtyToPick.Caption = ""
        Me.QtyToPick.FieldName = "QtyToPick"
        Me.QtyToPick.ImageOptions.Alignment = System.Drawing.StringAlignment.Center
        Me.QtyToPick.MinWidth = 25
        Me.QtyToPick.Name = "QtyToPick"
        Me.QtyToPick.Visible = True
        Me.QtyToPick.VisibleIndex = 2
        Me.QtyToPick.Width = 141
        '
        'frmPreview
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(1073, 767)
        Me.Controls.Add(Me.GridControl1)
        Me.Name = "frmPreview"
        Me.Text = ""
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvItems, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvItems As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents ItemID As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Description As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents QtyToPick As DevExpress.XtraGrid.Columns.GridColumn
End Class
