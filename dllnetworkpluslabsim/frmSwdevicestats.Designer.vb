<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSwdevicestats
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSwdevicestats))
        Me.lblDeviceName = New System.Windows.Forms.Label
        Me.lblipadd = New System.Windows.Forms.Label
        Me.lblmaskadd = New System.Windows.Forms.Label
        Me.txtipadd = New System.Windows.Forms.TextBox
        Me.txtmaskadd = New System.Windows.Forms.TextBox
        Me.lstports = New System.Windows.Forms.ListBox
        Me.lstConStat = New System.Windows.Forms.ListBox
        Me.lstConhost = New System.Windows.Forms.ListBox
        Me.cmdclose = New System.Windows.Forms.Button
        Me.lblport = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblDeviceName
        '
        Me.lblDeviceName.AutoSize = True
        Me.lblDeviceName.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeviceName.Location = New System.Drawing.Point(288, 9)
        Me.lblDeviceName.Name = "lblDeviceName"
        Me.lblDeviceName.Size = New System.Drawing.Size(23, 18)
        Me.lblDeviceName.TabIndex = 1
        Me.lblDeviceName.Text = "@"
        '
        'lblipadd
        '
        Me.lblipadd.AutoSize = True
        Me.lblipadd.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblipadd.Location = New System.Drawing.Point(148, 47)
        Me.lblipadd.Name = "lblipadd"
        Me.lblipadd.Size = New System.Drawing.Size(79, 16)
        Me.lblipadd.TabIndex = 2
        Me.lblipadd.Text = "IP Address :"
        '
        'lblmaskadd
        '
        Me.lblmaskadd.AutoSize = True
        Me.lblmaskadd.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblmaskadd.Location = New System.Drawing.Point(148, 83)
        Me.lblmaskadd.Name = "lblmaskadd"
        Me.lblmaskadd.Size = New System.Drawing.Size(99, 16)
        Me.lblmaskadd.TabIndex = 3
        Me.lblmaskadd.Text = "Mask Address :"
        '
        'txtipadd
        '
        Me.txtipadd.BackColor = System.Drawing.SystemColors.Window
        Me.txtipadd.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtipadd.Location = New System.Drawing.Point(272, 47)
        Me.txtipadd.Name = "txtipadd"
        Me.txtipadd.ReadOnly = True
        Me.txtipadd.Size = New System.Drawing.Size(142, 22)
        Me.txtipadd.TabIndex = 4
        '
        'txtmaskadd
        '
        Me.txtmaskadd.BackColor = System.Drawing.SystemColors.Window
        Me.txtmaskadd.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtmaskadd.Location = New System.Drawing.Point(272, 79)
        Me.txtmaskadd.Name = "txtmaskadd"
        Me.txtmaskadd.ReadOnly = True
        Me.txtmaskadd.Size = New System.Drawing.Size(142, 22)
        Me.txtmaskadd.TabIndex = 5
        '
        'lstports
        '
        Me.lstports.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstports.FormattingEnabled = True
        Me.lstports.ItemHeight = 16
        Me.lstports.Location = New System.Drawing.Point(12, 139)
        Me.lstports.Name = "lstports"
        Me.lstports.Size = New System.Drawing.Size(181, 180)
        Me.lstports.TabIndex = 9
        '
        'lstConStat
        '
        Me.lstConStat.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstConStat.FormattingEnabled = True
        Me.lstConStat.ItemHeight = 16
        Me.lstConStat.Location = New System.Drawing.Point(210, 139)
        Me.lstConStat.Name = "lstConStat"
        Me.lstConStat.Size = New System.Drawing.Size(186, 180)
        Me.lstConStat.TabIndex = 10
        '
        'lstConhost
        '
        Me.lstConhost.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstConhost.FormattingEnabled = True
        Me.lstConhost.ItemHeight = 16
        Me.lstConhost.Location = New System.Drawing.Point(407, 139)
        Me.lstConhost.Name = "lstConhost"
        Me.lstConhost.Size = New System.Drawing.Size(223, 180)
        Me.lstConhost.TabIndex = 11
        '
        'cmdclose
        '
        Me.cmdclose.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdclose.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdclose.Location = New System.Drawing.Point(517, 332)
        Me.cmdclose.Name = "cmdclose"
        Me.cmdclose.Size = New System.Drawing.Size(113, 34)
        Me.cmdclose.TabIndex = 15
        Me.cmdclose.Text = "&Close"
        Me.cmdclose.UseVisualStyleBackColor = True
        '
        'lblport
        '
        Me.lblport.AutoSize = True
        Me.lblport.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblport.Location = New System.Drawing.Point(12, 118)
        Me.lblport.Name = "lblport"
        Me.lblport.Size = New System.Drawing.Size(32, 16)
        Me.lblport.TabIndex = 16
        Me.lblport.Text = "Port"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(207, 118)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(108, 16)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "Connectio Status"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(404, 118)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(139, 16)
        Me.Label3.TabIndex = 18
        Me.Label3.Text = "Connected Host Name"
        '
        'frmSwdevicestats
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Snow
        Me.ClientSize = New System.Drawing.Size(642, 378)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblport)
        Me.Controls.Add(Me.cmdclose)
        Me.Controls.Add(Me.lstConhost)
        Me.Controls.Add(Me.lstConStat)
        Me.Controls.Add(Me.lstports)
        Me.Controls.Add(Me.txtmaskadd)
        Me.Controls.Add(Me.txtipadd)
        Me.Controls.Add(Me.lblmaskadd)
        Me.Controls.Add(Me.lblipadd)
        Me.Controls.Add(Me.lblDeviceName)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSwdevicestats"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Device properties"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblDeviceName As System.Windows.Forms.Label
    Friend WithEvents lblipadd As System.Windows.Forms.Label
    Friend WithEvents lblmaskadd As System.Windows.Forms.Label
    Friend WithEvents txtipadd As System.Windows.Forms.TextBox
    Friend WithEvents txtmaskadd As System.Windows.Forms.TextBox
    Friend WithEvents lstports As System.Windows.Forms.ListBox
    Friend WithEvents lstConStat As System.Windows.Forms.ListBox
    Friend WithEvents lstConhost As System.Windows.Forms.ListBox
    Friend WithEvents cmdclose As System.Windows.Forms.Button
    Friend WithEvents lblport As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
