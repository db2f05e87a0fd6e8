<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Outward_Entry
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtboxlocation = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ddlloc = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.btnsave = New System.Windows.Forms.Button()
        Me.dtreturn = New System.Windows.Forms.DateTimePicker()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtboxname = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtreason = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtauthcontact = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtrequestedby = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtfilename = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtboxlocation)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.ddlloc)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.btnsave)
        Me.GroupBox1.Controls.Add(Me.dtreturn)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txtboxname)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtreason)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtauthcontact)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtrequestedby)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtfilename)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!)
        Me.GroupBox1.ForeColor = System.Drawing.Color.SteelBlue
        Me.GroupBox1.Location = New System.Drawing.Point(115, 86)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(641, 412)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "File Outward Entry Form"
        '
        'txtboxlocation
        '
        Me.txtboxlocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        Me.txtboxlocation.Location = New System.Drawing.Point(266, 110)
        Me.txtboxlocation.Name = "txtboxlocation"
        Me.txtboxlocation.Size = New System.Drawing.Size(217, 24)
        Me.txtboxlocation.TabIndex = 16
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label8.Location = New System.Drawing.Point(107, 108)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(89, 17)
        Me.Label8.TabIndex = 15
        Me.Label8.Text = "Box Location"
        '
        'ddlloc
        '
        Me.ddlloc.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        Me.ddlloc.FormattingEnabled = True
        Me.ddlloc.Location = New System.Drawing.Point(266, 43)
        Me.ddlloc.Name = "ddlloc"
        Me.ddlloc.Size = New System.Drawing.Size(217, 26)
        Me.ddlloc.TabIndex = 0
        Me.ddlloc.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label7.Location = New System.Drawing.Point(107, 43)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(62, 17)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "Location"
        Me.Label7.Visible = False
        '
        'btnsave
        '
        Me.btnsave.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        Me.btnsave.Location = New System.Drawing.Point(266, 378)
        Me.btnsave.Name = "btnsave"
        Me.btnsave.Size = New System.Drawing.Size(103, 28)
        Me.btnsave.TabIndex = 7
        Me.btnsave.Text = "Save"
        Me.btnsave.UseVisualStyleBackColor = True
        '
        'dtreturn
        '
        Me.dtreturn.CustomFormat = """mm/dd/yyyy"""
        Me.dtreturn.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        Me.dtreturn.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtreturn.Location = New System.Drawing.Point(266, 311)
        Me.dtreturn.Name = "dtreturn"
        Me.dtreturn.Size = New System.Drawing.Size(217, 24)
        Me.dtreturn.TabIndex = 6
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label6.Location = New System.Drawing.Point(107, 309)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(147, 17)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Expected Return Date"
        '
        'txtboxname
        '
        Me.txtboxname.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        Me.txtboxname.Location = New System.Drawing.Point(266, 71)
        Me.txtboxname.Name = "txtboxname"
        Me.txtboxname.Size = New System.Drawing.Size(217, 24)
        Me.txtboxname.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label5.Location = New System.Drawing.Point(107, 69)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(120, 17)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Batch [Box] Name"
        '
        'txtreason
        '
        Me.txtreason.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        Me.txtreason.Location = New System.Drawing.Point(266, 271)
        Me.txtreason.Name = "txtreason"
        Me.txtreason.Size = New System.Drawing.Size(217, 24)
        Me.txtreason.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label4.Location = New System.Drawing.Point(107, 269)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(61, 17)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Reason "
        '
        'txtauthcontact
        '
        Me.txtauthcontact.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        Me.txtauthcontact.Location = New System.Drawing.Point(266, 231)
        Me.txtauthcontact.Name = "txtauthcontact"
        Me.txtauthcontact.Size = New System.Drawing.Size(217, 24)
        Me.txtauthcontact.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label3.Location = New System.Drawing.Point(107, 229)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(128, 17)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Authorized Contact"
        '
        'txtrequestedby
        '
        Me.txtrequestedby.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        Me.txtrequestedby.Location = New System.Drawing.Point(266, 191)
        Me.txtrequestedby.Name = "txtrequestedby"
        Me.txtrequestedby.Size = New System.Drawing.Size(217, 24)
        Me.txtrequestedby.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label2.Location = New System.Drawing.Point(107, 189)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(123, 17)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "File Requested By"
        '
        'txtfilename
        '
        Me.txtfilename.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        Me.txtfilename.Location = New System.Drawing.Point(266, 151)
        Me.txtfilename.Name = "txtfilename"
        Me.txtfilename.Size = New System.Drawing.Size(217, 24)
        Me.txtfilename.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label1.Location = New System.Drawing.Point(107, 149)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(71, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "File Name"
        '
        'Outward_Entry
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(879, 587)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "Outward_Entry"
        Me.Text = "Outward_Entry"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnsave As System.Windows.Forms.Button
    Friend WithEvents dtreturn As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtboxname As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtreason As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtauthcontact As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtrequestedby As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtfilename As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ddlloc As System.Windows.Forms.ComboBox
    Friend WithEvents txtboxlocation As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
End Class
