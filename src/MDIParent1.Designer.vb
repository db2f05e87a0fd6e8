<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MDIParent1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.DataCaptureToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TrafficFileEntryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileSearchToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OutwardEntryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InwardEntryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MissingListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileRelocationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DataCaptureToolStripMenuItem, Me.TrafficFileEntryToolStripMenuItem, Me.FileSearchToolStripMenuItem, Me.OutwardEntryToolStripMenuItem, Me.InwardEntryToolStripMenuItem, Me.MissingListToolStripMenuItem, Me.FileRelocationToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1000, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'DataCaptureToolStripMenuItem
        '
        Me.DataCaptureToolStripMenuItem.Name = "DataCaptureToolStripMenuItem"
        Me.DataCaptureToolStripMenuItem.Text = "Data Capture"
        '
        'TrafficFileEntryToolStripMenuItem
        '
        Me.TrafficFileEntryToolStripMenuItem.Name = "TrafficFileEntryToolStripMenuItem"
        Me.TrafficFileEntryToolStripMenuItem.Text = "Traffic File Entry"
        '
        'FileSearchToolStripMenuItem
        '
        Me.FileSearchToolStripMenuItem.Name = "FileSearchToolStripMenuItem"
        Me.FileSearchToolStripMenuItem.Text = "File Search"
        '
        'OutwardEntryToolStripMenuItem
        '
        Me.OutwardEntryToolStripMenuItem.Name = "OutwardEntryToolStripMenuItem"
        Me.OutwardEntryToolStripMenuItem.Text = "Outward Entry"
        '
        'InwardEntryToolStripMenuItem
        '
        Me.InwardEntryToolStripMenuItem.Name = "InwardEntryToolStripMenuItem"
        Me.InwardEntryToolStripMenuItem.Text = "Inward Entry"
        '
        'MissingListToolStripMenuItem
        '
        Me.MissingListToolStripMenuItem.Name = "MissingListToolStripMenuItem"
        Me.MissingListToolStripMenuItem.Text = "Missing List"
        '
        'FileRelocationToolStripMenuItem
        '
        Me.FileRelocationToolStripMenuItem.Name = "FileRelocationToolStripMenuItem"
        Me.FileRelocationToolStripMenuItem.Text = "File Relocation"
        '
        'MDIParent1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 660)
        Me.Controls.Add(Me.MenuStrip1)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "MDIParent1"
        Me.Text = "ZenlaNo"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents DataCaptureToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TrafficFileEntryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileSearchToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OutwardEntryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InwardEntryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MissingListToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileRelocationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
