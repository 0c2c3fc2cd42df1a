<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmaccesspoint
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.grpsetup = New System.Windows.Forms.GroupBox()
        Me.lbllocalip = New System.Windows.Forms.Label()
        Me.txtlocalip = New System.Windows.Forms.TextBox()
        Me.lblstaticip = New System.Windows.Forms.Label()
        Me.txtstaticip = New System.Windows.Forms.TextBox()
        Me.lblstaticmask = New System.Windows.Forms.Label()
        Me.txtstaticmask = New System.Windows.Forms.TextBox()
        Me.lblstaticgateway = New System.Windows.Forms.Label()
        Me.txtstaticgateway = New System.Windows.Forms.TextBox()
        Me.grpdhcp = New System.Windows.Forms.GroupBox()
        Me.lblstartip = New System.Windows.Forms.Label()
        Me.txtstartip = New System.Windows.Forms.TextBox()
        Me.lblmaxusers = New System.Windows.Forms.Label()
        Me.txtmaxusers = New System.Windows.Forms.TextBox()
        Me.lbldns1 = New System.Windows.Forms.Label()
        Me.txtdns1 = New System.Windows.Forms.TextBox()
        Me.lbldns2 = New System.Windows.Forms.Label()
        Me.txtdns2 = New System.Windows.Forms.TextBox()
        Me.lbldns3 = New System.Windows.Forms.Label()
        Me.txtdns3 = New System.Windows.Forms.TextBox()
        Me.grpwireless = New System.Windows.Forms.GroupBox()
        Me.lblssid = New System.Windows.Forms.Label()
        Me.txtssid = New System.Windows.Forms.TextBox()
        Me.lblkey = New System.Windows.Forms.Label()
        Me.txtkey = New System.Windows.Forms.TextBox()
        Me.grpmacfilter = New System.Windows.Forms.GroupBox()
        Me.optpermit = New System.Windows.Forms.RadioButton()
        Me.optdeny = New System.Windows.Forms.RadioButton()
        Me.butmacfilter = New System.Windows.Forms.Button()
        Me.butok = New System.Windows.Forms.Button()
        Me.butcancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lbllocalip
        '
        Me.lbllocalip.AutoSize = True
        Me.lbllocalip.Location = New System.Drawing.Point(15, 28)
        Me.lbllocalip.Name = "lbllocalip"
        Me.lbllocalip.Text = "Local IP Address :"
        '
        'txtlocalip
        '
        Me.txtlocalip.Location = New System.Drawing.Point(220, 25)
        Me.txtlocalip.Name = "txtlocalip"
        Me.txtlocalip.Size = New System.Drawing.Size(200, 20)
        Me.txtlocalip.TabIndex = 0
        '
        'lblstaticip
        '
        Me.lblstaticip.AutoSize = True
        Me.lblstaticip.Location = New System.Drawing.Point(15, 60)
        Me.lblstaticip.Name = "lblstaticip"
        Me.lblstaticip.Text = "Internet IP Address (Static IP) :"
        '
        'txtstaticip
        '
        Me.txtstaticip.Location = New System.Drawing.Point(220, 57)
        Me.txtstaticip.Name = "txtstaticip"
        Me.txtstaticip.Size = New System.Drawing.Size(200, 20)
        Me.txtstaticip.TabIndex = 1
        '
        'lblstaticmask
        '
        Me.lblstaticmask.AutoSize = True
        Me.lblstaticmask.Location = New System.Drawing.Point(15, 92)
        Me.lblstaticmask.Name = "lblstaticmask"
        Me.lblstaticmask.Text = "Subnet Mask :"
        '
        'txtstaticmask
        '
        Me.txtstaticmask.Location = New System.Drawing.Point(220, 89)
        Me.txtstaticmask.Name = "txtstaticmask"
        Me.txtstaticmask.Size = New System.Drawing.Size(200, 20)
        Me.txtstaticmask.TabIndex = 2
        '
        'lblstaticgateway
        '
        Me.lblstaticgateway.AutoSize = True
        Me.lblstaticgateway.Location = New System.Drawing.Point(15, 124)
        Me.lblstaticgateway.Name = "lblstaticgateway"
        Me.lblstaticgateway.Text = "Default Gateway :"
        '
        'txtstaticgateway
        '
        Me.txtstaticgateway.Location = New System.Drawing.Point(220, 121)
        Me.txtstaticgateway.Name = "txtstaticgateway"
        Me.txtstaticgateway.Size = New System.Drawing.Size(200, 20)
        Me.txtstaticgateway.TabIndex = 3
        '
        'grpsetup
        '
        Me.grpsetup.Controls.Add(Me.lbllocalip)
        Me.grpsetup.Controls.Add(Me.txtlocalip)
        Me.grpsetup.Controls.Add(Me.lblstaticip)
        Me.grpsetup.Controls.Add(Me.txtstaticip)
        Me.grpsetup.Controls.Add(Me.lblstaticmask)
        Me.grpsetup.Controls.Add(Me.txtstaticmask)
        Me.grpsetup.Controls.Add(Me.lblstaticgateway)
        Me.grpsetup.Controls.Add(Me.txtstaticgateway)
        Me.grpsetup.Location = New System.Drawing.Point(12, 12)
        Me.grpsetup.Name = "grpsetup"
        Me.grpsetup.Size = New System.Drawing.Size(440, 160)
        Me.grpsetup.Text = "Setup"
        '
        'lblstartip
        '
        Me.lblstartip.AutoSize = True
        Me.lblstartip.Location = New System.Drawing.Point(15, 28)
        Me.lblstartip.Name = "lblstartip"
        Me.lblstartip.Text = "Starting IP Address :"
        '
        'txtstartip
        '
        Me.txtstartip.Location = New System.Drawing.Point(220, 25)
        Me.txtstartip.Name = "txtstartip"
        Me.txtstartip.Size = New System.Drawing.Size(200, 20)
        Me.txtstartip.TabIndex = 4
        '
        'lblmaxusers
        '
        Me.lblmaxusers.AutoSize = True
        Me.lblmaxusers.Location = New System.Drawing.Point(15, 60)
        Me.lblmaxusers.Name = "lblmaxusers"
        Me.lblmaxusers.Text = "Maximum Number of Users :"
        '
        'txtmaxusers
        '
        Me.txtmaxusers.Location = New System.Drawing.Point(220, 57)
        Me.txtmaxusers.Name = "txtmaxusers"
        Me.txtmaxusers.Size = New System.Drawing.Size(200, 20)
        Me.txtmaxusers.TabIndex = 5
        '
        'lbldns1
        '
        Me.lbldns1.AutoSize = True
        Me.lbldns1.Location = New System.Drawing.Point(15, 92)
        Me.lbldns1.Name = "lbldns1"
        Me.lbldns1.Text = "Static DNS 1 :"
        '
        'txtdns1
        '
        Me.txtdns1.Location = New System.Drawing.Point(220, 89)
        Me.txtdns1.Name = "txtdns1"
        Me.txtdns1.Size = New System.Drawing.Size(200, 20)
        Me.txtdns1.TabIndex = 6
        '
        'lbldns2
        '
        Me.lbldns2.AutoSize = True
        Me.lbldns2.Location = New System.Drawing.Point(15, 124)
        Me.lbldns2.Name = "lbldns2"
        Me.lbldns2.Text = "Static DNS 2 :"
        '
        'txtdns2
        '
        Me.txtdns2.Location = New System.Drawing.Point(220, 121)
        Me.txtdns2.Name = "txtdns2"
        Me.txtdns2.Size = New System.Drawing.Size(200, 20)
        Me.txtdns2.TabIndex = 7
        '
        'lbldns3
        '
        Me.lbldns3.AutoSize = True
        Me.lbldns3.Location = New System.Drawing.Point(15, 156)
        Me.lbldns3.Name = "lbldns3"
        Me.lbldns3.Text = "Static DNS 3 :"
        '
        'txtdns3
        '
        Me.txtdns3.Location = New System.Drawing.Point(220, 153)
        Me.txtdns3.Name = "txtdns3"
        Me.txtdns3.Size = New System.Drawing.Size(200, 20)
        Me.txtdns3.TabIndex = 8
        '
        'grpdhcp
        '
        Me.grpdhcp.Controls.Add(Me.lblstartip)
        Me.grpdhcp.Controls.Add(Me.txtstartip)
        Me.grpdhcp.Controls.Add(Me.lblmaxusers)
        Me.grpdhcp.Controls.Add(Me.txtmaxusers)
        Me.grpdhcp.Controls.Add(Me.lbldns1)
        Me.grpdhcp.Controls.Add(Me.txtdns1)
        Me.grpdhcp.Controls.Add(Me.lbldns2)
        Me.grpdhcp.Controls.Add(Me.txtdns2)
        Me.grpdhcp.Controls.Add(Me.lbldns3)
        Me.grpdhcp.Controls.Add(Me.txtdns3)
        Me.grpdhcp.Location = New System.Drawing.Point(12, 180)
        Me.grpdhcp.Name = "grpdhcp"
        Me.grpdhcp.Size = New System.Drawing.Size(440, 190)
        Me.grpdhcp.Text = "DHCP Server Settings"
        '
        'lblssid
        '
        Me.lblssid.AutoSize = True
        Me.lblssid.Location = New System.Drawing.Point(15, 28)
        Me.lblssid.Name = "lblssid"
        Me.lblssid.Text = "Network Name (SSID) :"
        '
        'txtssid
        '
        Me.txtssid.Location = New System.Drawing.Point(220, 25)
        Me.txtssid.Name = "txtssid"
        Me.txtssid.Size = New System.Drawing.Size(200, 20)
        Me.txtssid.TabIndex = 9
        '
        'lblkey
        '
        Me.lblkey.AutoSize = True
        Me.lblkey.Location = New System.Drawing.Point(15, 60)
        Me.lblkey.Name = "lblkey"
        Me.lblkey.Text = "Network Key :"
        '
        'txtkey
        '
        Me.txtkey.Location = New System.Drawing.Point(220, 57)
        Me.txtkey.Name = "txtkey"
        Me.txtkey.Size = New System.Drawing.Size(200, 20)
        Me.txtkey.TabIndex = 10
        Me.txtkey.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        '
        'grpwireless
        '
        Me.grpwireless.Controls.Add(Me.lblssid)
        Me.grpwireless.Controls.Add(Me.txtssid)
        Me.grpwireless.Controls.Add(Me.lblkey)
        Me.grpwireless.Controls.Add(Me.txtkey)
        Me.grpwireless.Location = New System.Drawing.Point(12, 378)
        Me.grpwireless.Name = "grpwireless"
        Me.grpwireless.Size = New System.Drawing.Size(440, 90)
        Me.grpwireless.Text = "Wireless"
        '
        'optpermit
        '
        Me.optpermit.AutoSize = True
        Me.optpermit.Checked = True
        Me.optpermit.Location = New System.Drawing.Point(15, 25)
        Me.optpermit.Name = "optpermit"
        Me.optpermit.TabIndex = 11
        Me.optpermit.Text = "Permit the PCs listed"
        '
        'optdeny
        '
        Me.optdeny.AutoSize = True
        Me.optdeny.Location = New System.Drawing.Point(15, 50)
        Me.optdeny.Name = "optdeny"
        Me.optdeny.TabIndex = 12
        Me.optdeny.Text = "Prevent the PCs listed"
        '
        'butmacfilter
        '
        Me.butmacfilter.Location = New System.Drawing.Point(250, 35)
        Me.butmacfilter.Name = "butmacfilter"
        Me.butmacfilter.Size = New System.Drawing.Size(170, 23)
        Me.butmacfilter.TabIndex = 13
        Me.butmacfilter.Text = "Edit MAC Filter List"
        '
        'grpmacfilter
        '
        Me.grpmacfilter.Controls.Add(Me.optpermit)
        Me.grpmacfilter.Controls.Add(Me.optdeny)
        Me.grpmacfilter.Controls.Add(Me.butmacfilter)
        Me.grpmacfilter.Location = New System.Drawing.Point(12, 476)
        Me.grpmacfilter.Name = "grpmacfilter"
        Me.grpmacfilter.Size = New System.Drawing.Size(440, 80)
        Me.grpmacfilter.Text = "Wireless MAC Filter"
        '
        'butok
        '
        Me.butok.Location = New System.Drawing.Point(296, 566)
        Me.butok.Name = "butok"
        Me.butok.Size = New System.Drawing.Size(75, 23)
        Me.butok.TabIndex = 14
        Me.butok.Text = "OK"
        '
        'butcancel
        '
        Me.butcancel.Location = New System.Drawing.Point(377, 566)
        Me.butcancel.Name = "butcancel"
        Me.butcancel.Size = New System.Drawing.Size(75, 23)
        Me.butcancel.TabIndex = 15
        Me.butcancel.Text = "Cancel"
        '
        'frmaccesspoint
        '
        Me.AcceptButton = Me.butok
        Me.CancelButton = Me.butcancel
        Me.ClientSize = New System.Drawing.Size(464, 601)
        Me.Controls.Add(Me.grpsetup)
        Me.Controls.Add(Me.grpdhcp)
        Me.Controls.Add(Me.grpwireless)
        Me.Controls.Add(Me.grpmacfilter)
        Me.Controls.Add(Me.butok)
        Me.Controls.Add(Me.butcancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmaccesspoint"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Access Point Settings"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grpsetup As System.Windows.Forms.GroupBox
    Friend WithEvents lbllocalip As System.Windows.Forms.Label
    Friend WithEvents txtlocalip As System.Windows.Forms.TextBox
    Friend WithEvents lblstaticip As System.Windows.Forms.Label
    Friend WithEvents txtstaticip As System.Windows.Forms.TextBox
    Friend WithEvents lblstaticmask As System.Windows.Forms.Label
    Friend WithEvents txtstaticmask As System.Windows.Forms.TextBox
    Friend WithEvents lblstaticgateway As System.Windows.Forms.Label
    Friend WithEvents txtstaticgateway As System.Windows.Forms.TextBox
    Friend WithEvents grpdhcp As System.Windows.Forms.GroupBox
    Friend WithEvents lblstartip As System.Windows.Forms.Label
    Friend WithEvents txtstartip As System.Windows.Forms.TextBox
    Friend WithEvents lblmaxusers As System.Windows.Forms.Label
    Friend WithEvents txtmaxusers As System.Windows.Forms.TextBox
    Friend WithEvents lbldns1 As System.Windows.Forms.Label
    Friend WithEvents txtdns1 As System.Windows.Forms.TextBox
    Friend WithEvents lbldns2 As System.Windows.Forms.Label
    Friend WithEvents txtdns2 As System.Windows.Forms.TextBox
    Friend WithEvents lbldns3 As System.Windows.Forms.Label
    Friend WithEvents txtdns3 As System.Windows.Forms.TextBox
    Friend WithEvents grpwireless As System.Windows.Forms.GroupBox
    Friend WithEvents lblssid As System.Windows.Forms.Label
    Friend WithEvents txtssid As System.Windows.Forms.TextBox
    Friend WithEvents lblkey As System.Windows.Forms.Label
    Friend WithEvents txtkey As System.Windows.Forms.TextBox
    Friend WithEvents grpmacfilter As System.Windows.Forms.GroupBox
    Friend WithEvents optpermit As System.Windows.Forms.RadioButton
    Friend WithEvents optdeny As System.Windows.Forms.RadioButton
    Friend WithEvents butmacfilter As System.Windows.Forms.Button
    Friend WithEvents butok As System.Windows.Forms.Button
    Friend WithEvents butcancel As System.Windows.Forms.Button
End Class
