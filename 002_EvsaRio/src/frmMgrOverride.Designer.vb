<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMgrOverride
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
        Me.lblPrompt = New DevExpress.XtraEditors.LabelControl()
        Me.PinPad1 = New EvsaRio.PinPad()
        Me.SuspendLayout()
        '
        'lblPrompt
        '
        Me.lblPrompt.Appearance.Font = New System.Drawing.Font("Tahoma", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrompt.Appearance.Options.UseFont = True
        Me.lblPrompt.Appearance.Options.UseTextOptions = True
        Me.lblPrompt.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.lblPrompt.Location = New System.Drawing.Point(39, 12)
        Me.lblPrompt.Name = "lblPrompt"
        Me.lblPrompt.Size = New System.Drawing.Size(225, 74)
        Me.lblPrompt.TabIndex = 6
        Me.lblPrompt.Text = "Manager Override"
        '
        'PinPad1
        '
        Me.PinPad1.Location = New System.Drawing.Point(12, 98)
        Me.PinPad1.Name = "PinPad1"
        Me.PinPad1.Size = New System.Drawing.Size(273, 418)
        Me.PinPad1.TabIndex = 7
        '
        'frmMgrOverride
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(297, 512)
        Me.Controls.Add(Me.PinPad1)
        Me.Controls.Add(Me.lblPrompt)
        Me.MaximumSize = New System.Drawing.Size(313, 576)
        Me.Name = "frmMgrOverride"
        Me.Text = "Manager Override"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblPrompt As DevExpress.XtraEditors.LabelControl
    Friend WithEvents PinPad1 As PinPad
End Class
