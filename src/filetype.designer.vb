<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class filetype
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
        Me.btnExport = New System.Windows.Forms.Button()
        Me.btnrefresh = New System.Windows.Forms.Button()
        Me.chkcomplete = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.gv1 = New System.Windows.Forms.DataGridView()
        Me.txtfilecount = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnsave = New System.Windows.Forms.Button()
        Me.ddlloc = New System.Windows.Forms.ComboBox()
        Me.txtfile = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ddlfiletype = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtbatch = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblloc = New System.Windows.Forms.Label()
        CType(Me.gv1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnExport
        '
        Me.btnExport.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.75!)
        Me.btnExport.Location = New System.Drawing.Point(757, 389)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(75, 30)
        Me.btnExport.TabIndex = 13
        Me.btnExport.Text = "Export"
        Me.btnExport.UseVisualStyleBackColor = True
        '
        'btnrefresh
        '
        Me.btnrefresh.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.75!)
        Me.btnrefresh.Location = New System.Drawing.Point(676, 389)
        Me.btnrefresh.Name = "btnrefresh"
        Me.btnrefresh.Size = New System.Drawing.Size(75, 30)
        Me.btnrefresh.TabIndex = 12
        Me.btnrefresh.Text = "Refresh"
        Me.btnrefresh.UseVisualStyleBackColor = True
        '
        'chkcomplete
        '
        Me.chkcomplete.AutoSize = True
        Me.chkcomplete.Location = New System.Drawing.Point(246, 304)
        Me.chkcomplete.Name = "chkcomplete"
        Me.chkcomplete.Size = New System.Drawing.Size(69, 29)
        Me.chkcomplete.TabIndex = 10
        Me.chkcomplete.Text = "Yes"
        Me.chkcomplete.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        Me.Label6.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label6.Location = New System.Drawing.Point(65, 305)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(122, 18)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "Batch Completed"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'gv1
        '
        Me.gv1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gv1.Location = New System.Drawing.Point(532, 30)
        Me.gv1.Name = "gv1"
        Me.gv1.Size = New System.Drawing.Size(317, 349)
        Me.gv1.TabIndex = 13
        '
        'txtfilecount
        '
        Me.txtfilecount.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        Me.txtfilecount.Location = New System.Drawing.Point(246, 263)
        Me.txtfilecount.Name = "txtfilecount"
        Me.txtfilecount.ReadOnly = True
        Me.txtfilecount.Size = New System.Drawing.Size(216, 24)
        Me.txtfilecount.TabIndex = 9
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        Me.Label5.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label5.Location = New System.Drawing.Point(65, 263)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(75, 18)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "File Count"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnsave
        '
        Me.btnsave.Enabled = False
        Me.btnsave.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        Me.btnsave.ForeColor = System.Drawing.Color.SteelBlue
        Me.btnsave.Location = New System.Drawing.Point(246, 359)
        Me.btnsave.Name = "btnsave"
        Me.btnsave.Size = New System.Drawing.Size(170, 32)
        Me.btnsave.TabIndex = 11
        Me.btnsave.Text = "Submit"
        Me.btnsave.UseVisualStyleBackColor = True
        '
        'ddlloc
        '
        Me.ddlloc.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        Me.ddlloc.FormattingEnabled = True
        Me.ddlloc.Location = New System.Drawing.Point(246, 172)
        Me.ddlloc.Name = "ddlloc"
        Me.ddlloc.Size = New System.Drawing.Size(216, 26)
        Me.ddlloc.TabIndex = 4
        '
        'txtfile
        '
        Me.txtfile.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        Me.txtfile.Location = New System.Drawing.Point(246, 219)
        Me.txtfile.Name = "txtfile"
        Me.txtfile.Size = New System.Drawing.Size(216, 24)
        Me.txtfile.TabIndex = 8
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ddlfiletype)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.btnExport)
        Me.GroupBox1.Controls.Add(Me.btnrefresh)
        Me.GroupBox1.Controls.Add(Me.chkcomplete)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.gv1)
        Me.GroupBox1.Controls.Add(Me.txtfilecount)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.btnsave)
        Me.GroupBox1.Controls.Add(Me.ddlloc)
        Me.GroupBox1.Controls.Add(Me.txtfile)
        Me.GroupBox1.Controls.Add(Me.txtbatch)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.lblloc)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.Color.SteelBlue
        Me.GroupBox1.Location = New System.Drawing.Point(2, 78)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(855, 454)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Traffic - Data Entry Form"
        '
        'ddlfiletype
        '
        Me.ddlfiletype.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlfiletype.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        Me.ddlfiletype.FormattingEnabled = True
        Me.ddlfiletype.Items.AddRange(New Object() {"Dead Files", "Traffic Files", "Objection Files"})
        Me.ddlfiletype.Location = New System.Drawing.Point(246, 83)
        Me.ddlfiletype.Name = "ddlfiletype"
        Me.ddlfiletype.Size = New System.Drawing.Size(216, 26)
        Me.ddlfiletype.TabIndex = 16
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        Me.Label3.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label3.Location = New System.Drawing.Point(65, 87)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(63, 18)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "FileType"
        '
        'txtbatch
        '
        Me.txtbatch.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        Me.txtbatch.Location = New System.Drawing.Point(246, 132)
        Me.txtbatch.Name = "txtbatch"
        Me.txtbatch.Size = New System.Drawing.Size(216, 24)
        Me.txtbatch.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        Me.Label1.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label1.Location = New System.Drawing.Point(65, 225)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(91, 18)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "File Barcode"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        Me.Label2.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label2.Location = New System.Drawing.Point(65, 132)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(130, 18)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Batch (Box) Name"
        '
        'lblloc
        '
        Me.lblloc.AutoSize = True
        Me.lblloc.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        Me.lblloc.ForeColor = System.Drawing.Color.SteelBlue
        Me.lblloc.Location = New System.Drawing.Point(65, 173)
        Me.lblloc.Name = "lblloc"
        Me.lblloc.Size = New System.Drawing.Size(65, 18)
        Me.lblloc.TabIndex = 0
        Me.lblloc.Text = "Location"
        '
        'filetype
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(879, 587)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "filetype"
        Me.Text = "Traffic_fileEntry"
        CType(Me.gv1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents btnrefresh As System.Windows.Forms.Button
    Friend WithEvents chkcomplete As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents gv1 As System.Windows.Forms.DataGridView
    Friend WithEvents txtfilecount As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnsave As System.Windows.Forms.Button
    Friend WithEvents ddlloc As System.Windows.Forms.ComboBox
    Friend WithEvents txtfile As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtbatch As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblloc As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ddlfiletype As System.Windows.Forms.ComboBox
End Class
