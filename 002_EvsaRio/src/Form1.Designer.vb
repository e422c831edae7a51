Partial Class Form1
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.Panel11.SuspendLayout()
        Me.Panel12.SuspendLayout()
        Me.SplitContainerControl11.Panel1.SuspendLayout()
        Me.SplitContainerControl11.Panel2.SuspendLayout()
        Me.SplitContainerControl11.SuspendLayout()
        CType(Me.gvTable1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel13.SuspendLayout()
        Me.Panel14.SuspendLayout()
        Me.Panel15.SuspendLayout()
        Me.Panel16.SuspendLayout()
        Me.Panel17.SuspendLayout()
        CType(Me.gvTable2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel11
        '
        Me.Panel11.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Panel11.Location = New System.Drawing.Point(1016, 111)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(200, 100)
        Me.Panel11.TabIndex = 10
        '
        'Panel12
        '
        Me.Panel12.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Panel12.BackColor = System.Drawing.Color.Blue
        Me.Panel12.Controls.Add(Me.SplitContainerControl11)
        Me.Panel12.Location = New System.Drawing.Point(810, 205)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Padding = New System.Windows.Forms.Padding(2)
        Me.Panel12.Size = New System.Drawing.Size(256, 503)
        Me.Panel12.TabIndex = 11
        '
        'SplitContainerControl11
        '
        Me.SplitContainerControl11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerControl11.Location = New System.Drawing.Point(2, 2)
        Me.SplitContainerControl11.Name = "SplitContainerControl11"
        Me.SplitContainerControl11.Panel1.Controls.Add(Me.Panel13)
        Me.SplitContainerControl11.Panel1.Text = "Panel1"
        Me.SplitContainerControl11.Panel2.Controls.Add(Me.Panel14)
        Me.SplitContainerControl11.Panel2.Text = "Panel2"
        Me.SplitContainerControl11.Size = New System.Drawing.Size(252, 499)
        Me.SplitContainerControl11.SplitterPosition = 201
        Me.SplitContainerControl11.TabIndex = 0
        Me.SplitContainerControl11.Text = "SplitContainerControl11"
        '
        'gvTable1
        '
        Me.gvTable1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.gvTable1.Location = New System.Drawing.Point(4, 56)
        Me.gvTable1.Name = "gvTable1"
        Me.gvTable1.Size = New System.Drawing.Size(241, 140)
        Me.gvTable1.TabIndex = 5
        '
        'Panel13
        '
        Me.Panel13.AutoScroll = True
        Me.Panel13.Controls.Add(Me.Panel15)
        Me.Panel13.Controls.Add(Me.Panel16)
        Me.Panel13.Controls.Add(Me.gvTable1)
        Me.Panel13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel13.Location = New System.Drawing.Point(0, 0)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(201, 499)
        Me.Panel13.TabIndex = 2
        '
        'Panel14
        '
        Me.Panel14.AutoScroll = True
        Me.Panel14.Controls.Add(Me.Panel17)
        Me.Panel14.Controls.Add(Me.gvTable2)
        Me.Panel14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel14.Location = New System.Drawing.Point(0, 0)
        Me.Panel14.Name = "Panel14"
        Me.Panel14.Size = New System.Drawing.Size(46, 499)
        Me.Panel14.TabIndex = 2
        '
        'Panel15
        '
        Me.Panel15.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel15.Location = New System.Drawing.Point(0, 31)
        Me.Panel15.Name = "Panel15"
        Me.Panel15.Size = New System.Drawing.Size(201, 25)
        Me.Panel15.TabIndex = 1
        '
        'Panel16
        '
        Me.Panel16.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel16.Location = New System.Drawing.Point(0, 0)
        Me.Panel16.Name = "Panel16"
        Me.Panel16.Size = New System.Drawing.Size(201, 31)
        Me.Panel16.TabIndex = 0
        '
        'Panel17
        '
        Me.Panel17.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel17.Location = New System.Drawing.Point(0, 0)
        Me.Panel17.Name = "Panel17"
        Me.Panel17.Size = New System.Drawing.Size(25, 499)
        Me.Panel17.TabIndex = 1
        '
        'gvTable2
        '
        Me.gvTable2.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.gvTable2.BackgroundColor = System.Drawing.Color.White
        Me.gvTable2.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Single
        Me.gvTable2.Location = New System.Drawing.Point(171, 56)
        Me.gvTable2.Name = "gvTable2"
        Me.gvTable2.Size = New System.Drawing.Size(90, 399)
        Me.gvTable2.TabIndex = 6
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(292, 281)
        Me.Controls.Add(Me.Panel12)
        Me.Controls.Add(Me.Panel11)
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
        Me.Text = "Form1"
        Me.Panel11.ResumeLayout(False)
        Me.Panel12.ResumeLayout(False)
        Me.SplitContainerControl11.Panel1.ResumeLayout(False)
        Me.SplitContainerControl11.Panel2.ResumeLayout(False)
        Me.SplitContainerControl11.ResumeLayout(False)
        CType(Me.gvTable1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel13.ResumeLayout(False)
        Me.Panel14.ResumeLayout(False)
        Me.Panel15.ResumeLayout(False)
        Me.Panel16.ResumeLayout(False)
        Me.Panel17.ResumeLayout(False)
        CType(Me.gvTable2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
