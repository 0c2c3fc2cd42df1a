<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmwireless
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
        Me.lblssid = New System.Windows.Forms.Label()
        Me.txtssid = New System.Windows.Forms.TextBox()
        Me.lblkey = New System.Windows.Forms.Label()
        Me.txtkey = New System.Windows.Forms.TextBox()
        Me.butok = New System.Windows.Forms.Button()
        Me.butcancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblssid
        '
        Me.lblssid.AutoSize = True
        Me.lblssid.Location = New System.Drawing.Point(20, 23)
        Me.lblssid.Name = "lblssid"
        Me.lblssid.Text = "Network Name (SSID) :"
        '
        'txtssid
        '
        Me.txtssid.Location = New System.Drawing.Point(160, 20)
        Me.txtssid.MaxLength = 32
        Me.txtssid.Name = "txtssid"
        Me.txtssid.Size = New System.Drawing.Size(180, 20)
        Me.txtssid.TabIndex = 0
        '
        'lblkey
        '
        Me.lblkey.AutoSize = True
        Me.lblkey.Location = New System.Drawing.Point(20, 58)
        Me.lblkey.Name = "lblkey"
        Me.lblkey.Text = "Network Key :"
        '
        'txtkey
        '
        Me.txtkey.Location = New System.Drawing.Point(160, 55)
        Me.txtkey.MaxLength = 64
        Me.txtkey.Name = "txtkey"
        Me.txtkey.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtkey.Size = New System.Drawing.Size(180, 20)
        Me.txtkey.TabIndex = 1
        '
        'butok
        '
        Me.butok.Location = New System.Drawing.Point(184, 95)
        Me.butok.Name = "butok"
        Me.butok.Size = New System.Drawing.Size(75, 23)
        Me.butok.TabIndex = 2
        Me.butok.Text = "OK"
        '
        'butcancel
        '
        Me.butcancel.Location = New System.Drawing.Point(265, 95)
        Me.butcancel.Name = "butcancel"
        Me.butcancel.Size = New System.Drawing.Size(75, 23)
        Me.butcancel.TabIndex = 3
        Me.butcancel.Text = "Cancel"
        '
        'frmwireless
        '
        Me.AcceptButton = Me.butok
        Me.CancelButton = Me.butcancel
        Me.ClientSize = New System.Drawing.Size(360, 135)
        Me.Controls.Add(Me.lblssid)
        Me.Controls.Add(Me.txtssid)
        Me.Controls.Add(Me.lblkey)
        Me.Controls.Add(Me.txtkey)
        Me.Controls.Add(Me.butok)
        Me.Controls.Add(Me.butcancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmwireless"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Wireless Network Settings"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblssid As System.Windows.Forms.Label
    Friend WithEvents txtssid As System.Windows.Forms.TextBox
    Friend WithEvents lblkey As System.Windows.Forms.Label
    Friend WithEvents txtkey As System.Windows.Forms.TextBox
    Friend WithEvents butok As System.Windows.Forms.Button
    Friend WithEvents butcancel As System.Windows.Forms.Button
End Class
