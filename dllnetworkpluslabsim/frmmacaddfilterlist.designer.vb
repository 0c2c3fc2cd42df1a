<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmmacaddfilterlist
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmmacaddfilterlist))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblmac10 = New System.Windows.Forms.Label()
        Me.lblmac9 = New System.Windows.Forms.Label()
        Me.lblmac8 = New System.Windows.Forms.Label()
        Me.lblmac7 = New System.Windows.Forms.Label()
        Me.lblmac6 = New System.Windows.Forms.Label()
        Me.lblmac5 = New System.Windows.Forms.Label()
        Me.lblmac4 = New System.Windows.Forms.Label()
        Me.lblmac3 = New System.Windows.Forms.Label()
        Me.lblmac2 = New System.Windows.Forms.Label()
        Me.lblmac1 = New System.Windows.Forms.Label()
        Me.butwirelessclientmaclist = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.butsave = New System.Windows.Forms.Button()
        Me.butcancel = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.BackColor = System.Drawing.Color.Snow
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.lblmac10)
        Me.Panel1.Controls.Add(Me.lblmac9)
        Me.Panel1.Controls.Add(Me.lblmac8)
        Me.Panel1.Controls.Add(Me.lblmac7)
        Me.Panel1.Controls.Add(Me.lblmac6)
        Me.Panel1.Controls.Add(Me.lblmac5)
        Me.Panel1.Controls.Add(Me.lblmac4)
        Me.Panel1.Controls.Add(Me.lblmac3)
        Me.Panel1.Controls.Add(Me.lblmac2)
        Me.Panel1.Controls.Add(Me.lblmac1)
        Me.Panel1.Controls.Add(Me.butwirelessclientmaclist)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(29, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(489, 456)
        Me.Panel1.TabIndex = 3
        '
        'lblmac10
        '
        Me.lblmac10.AutoSize = True
        Me.lblmac10.Location = New System.Drawing.Point(29, 430)
        Me.lblmac10.Name = "lblmac10"
        Me.lblmac10.Size = New System.Drawing.Size(51, 13)
        Me.lblmac10.TabIndex = 12
        Me.lblmac10.Text = "MAC 10 :"
        '
        'lblmac9
        '
        Me.lblmac9.AutoSize = True
        Me.lblmac9.Location = New System.Drawing.Point(29, 396)
        Me.lblmac9.Name = "lblmac9"
        Me.lblmac9.Size = New System.Drawing.Size(51, 13)
        Me.lblmac9.TabIndex = 11
        Me.lblmac9.Text = "MAC 09 :"
        '
        'lblmac8
        '
        Me.lblmac8.AutoSize = True
        Me.lblmac8.Location = New System.Drawing.Point(29, 364)
        Me.lblmac8.Name = "lblmac8"
        Me.lblmac8.Size = New System.Drawing.Size(51, 13)
        Me.lblmac8.TabIndex = 10
        Me.lblmac8.Text = "MAC 08 :"
        '
        'lblmac7
        '
        Me.lblmac7.AutoSize = True
        Me.lblmac7.Location = New System.Drawing.Point(29, 331)
        Me.lblmac7.Name = "lblmac7"
        Me.lblmac7.Size = New System.Drawing.Size(51, 13)
        Me.lblmac7.TabIndex = 9
        Me.lblmac7.Text = "MAC 07 :"
        '
        'lblmac6
        '
        Me.lblmac6.AutoSize = True
        Me.lblmac6.Location = New System.Drawing.Point(29, 297)
        Me.lblmac6.Name = "lblmac6"
        Me.lblmac6.Size = New System.Drawing.Size(51, 13)
        Me.lblmac6.TabIndex = 8
        Me.lblmac6.Text = "MAC 06 :"
        '
        'lblmac5
        '
        Me.lblmac5.AutoSize = True
        Me.lblmac5.Location = New System.Drawing.Point(29, 264)
        Me.lblmac5.Name = "lblmac5"
        Me.lblmac5.Size = New System.Drawing.Size(51, 13)
        Me.lblmac5.TabIndex = 7
        Me.lblmac5.Text = "MAC 05 :"
        '
        'lblmac4
        '
        Me.lblmac4.AutoSize = True
        Me.lblmac4.Location = New System.Drawing.Point(29, 232)
        Me.lblmac4.Name = "lblmac4"
        Me.lblmac4.Size = New System.Drawing.Size(51, 13)
        Me.lblmac4.TabIndex = 6
        Me.lblmac4.Text = "MAC 04 :"
        '
        'lblmac3
        '
        Me.lblmac3.AutoSize = True
        Me.lblmac3.Location = New System.Drawing.Point(29, 198)
        Me.lblmac3.Name = "lblmac3"
        Me.lblmac3.Size = New System.Drawing.Size(51, 13)
        Me.lblmac3.TabIndex = 5
        Me.lblmac3.Text = "MAC 03 :"
        '
        'lblmac2
        '
        Me.lblmac2.AutoSize = True
        Me.lblmac2.Location = New System.Drawing.Point(29, 163)
        Me.lblmac2.Name = "lblmac2"
        Me.lblmac2.Size = New System.Drawing.Size(51, 13)
        Me.lblmac2.TabIndex = 4
        Me.lblmac2.Text = "MAC 02 :"
        '
        'lblmac1
        '
        Me.lblmac1.AutoSize = True
        Me.lblmac1.Location = New System.Drawing.Point(29, 132)
        Me.lblmac1.Name = "lblmac1"
        Me.lblmac1.Size = New System.Drawing.Size(51, 13)
        Me.lblmac1.TabIndex = 3
        Me.lblmac1.Text = "MAC 01 :"
        '
        'butwirelessclientmaclist
        '
        Me.butwirelessclientmaclist.Enabled = False
        Me.butwirelessclientmaclist.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butwirelessclientmaclist.Location = New System.Drawing.Point(26, 92)
        Me.butwirelessclientmaclist.Name = "butwirelessclientmaclist"
        Me.butwirelessclientmaclist.Size = New System.Drawing.Size(164, 29)
        Me.butwirelessclientmaclist.TabIndex = 2
        Me.butwirelessclientmaclist.Text = "Wireles Client MAC list"
        Me.butwirelessclientmaclist.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(23, 55)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(336, 32)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Enter MAC address in this format  XX:XX:XX:XX:XX:XX:XX" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(113, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(228, 24)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "MAC Address Filter List"
        '
        'butsave
        '
        Me.butsave.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butsave.Location = New System.Drawing.Point(293, 474)
        Me.butsave.Name = "butsave"
        Me.butsave.Size = New System.Drawing.Size(111, 29)
        Me.butsave.TabIndex = 25
        Me.butsave.Text = "Save Settings"
        Me.butsave.UseVisualStyleBackColor = True
        '
        'butcancel
        '
        Me.butcancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butcancel.Location = New System.Drawing.Point(407, 474)
        Me.butcancel.Name = "butcancel"
        Me.butcancel.Size = New System.Drawing.Size(111, 29)
        Me.butcancel.TabIndex = 26
        Me.butcancel.Text = "Cancel changes"
        Me.butcancel.UseVisualStyleBackColor = True
        '
        'frmmacaddfilterlist
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Snow
        Me.ClientSize = New System.Drawing.Size(546, 527)
        Me.Controls.Add(Me.butcancel)
        Me.Controls.Add(Me.butsave)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmmacaddfilterlist"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "MAC Address Filter List"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblmac10 As System.Windows.Forms.Label
    Friend WithEvents lblmac9 As System.Windows.Forms.Label
    Friend WithEvents lblmac8 As System.Windows.Forms.Label
    Friend WithEvents lblmac7 As System.Windows.Forms.Label
    Friend WithEvents lblmac6 As System.Windows.Forms.Label
    Friend WithEvents lblmac5 As System.Windows.Forms.Label
    Friend WithEvents lblmac4 As System.Windows.Forms.Label
    Friend WithEvents lblmac3 As System.Windows.Forms.Label
    Friend WithEvents lblmac2 As System.Windows.Forms.Label
    Friend WithEvents lblmac1 As System.Windows.Forms.Label
    Friend WithEvents butwirelessclientmaclist As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents butsave As System.Windows.Forms.Button
    Friend WithEvents butcancel As System.Windows.Forms.Button
End Class
