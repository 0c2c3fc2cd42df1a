Partial Class DhcpServerForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DhcpServerForm))
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.grpservdefgateway = New System.Windows.Forms.GroupBox
        Me.txtserdefgate4 = New System.Windows.Forms.TextBox
        Me.txtserdefgate1 = New System.Windows.Forms.TextBox
        Me.lblserdefgate3 = New System.Windows.Forms.Label
        Me.lblserdefgate1 = New System.Windows.Forms.Label
        Me.txtserdefgate3 = New System.Windows.Forms.TextBox
        Me.txtserdefgate2 = New System.Windows.Forms.TextBox
        Me.lblserdefgate2 = New System.Windows.Forms.Label
        Me.grpservsubnetmask = New System.Windows.Forms.GroupBox
        Me.txtservsubmask4 = New System.Windows.Forms.TextBox
        Me.txtservsubmask1 = New System.Windows.Forms.TextBox
        Me.lblservsubmask3 = New System.Windows.Forms.Label
        Me.lblservsubmask1 = New System.Windows.Forms.Label
        Me.txtservsubmask3 = New System.Windows.Forms.TextBox
        Me.txtservsubmask2 = New System.Windows.Forms.TextBox
        Me.lblservsubmask2 = New System.Windows.Forms.Label
        Me.grpservipadd = New System.Windows.Forms.GroupBox
        Me.txtservipadd4 = New System.Windows.Forms.TextBox
        Me.txtservipadd1 = New System.Windows.Forms.TextBox
        Me.lblservipadd3 = New System.Windows.Forms.Label
        Me.lblservipadd1 = New System.Windows.Forms.Label
        Me.txtservipadd3 = New System.Windows.Forms.TextBox
        Me.txtservipadd2 = New System.Windows.Forms.TextBox
        Me.lblservipadd2 = New System.Windows.Forms.Label
        Me.lbldefgateway = New System.Windows.Forms.Label
        Me.lblsubnetmask = New System.Windows.Forms.Label
        Me.lblserveripadd = New System.Windows.Forms.Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.grpdns2 = New System.Windows.Forms.GroupBox
        Me.txtdns2add4 = New System.Windows.Forms.TextBox
        Me.txtdns2add1 = New System.Windows.Forms.TextBox
        Me.lbldns2add3 = New System.Windows.Forms.Label
        Me.lbldns2add1 = New System.Windows.Forms.Label
        Me.txtdns2add3 = New System.Windows.Forms.TextBox
        Me.txtdns2add2 = New System.Windows.Forms.TextBox
        Me.lbldns2add2 = New System.Windows.Forms.Label
        Me.grpdns1 = New System.Windows.Forms.GroupBox
        Me.txtdns1add4 = New System.Windows.Forms.TextBox
        Me.txtdns1add1 = New System.Windows.Forms.TextBox
        Me.lbldns1add3 = New System.Windows.Forms.Label
        Me.lbldns1add1 = New System.Windows.Forms.Label
        Me.txtdns1add3 = New System.Windows.Forms.TextBox
        Me.txtdns1add2 = New System.Windows.Forms.TextBox
        Me.lbldns1add2 = New System.Windows.Forms.Label
        Me.grpdefgateway = New System.Windows.Forms.GroupBox
        Me.txtdefgate4 = New System.Windows.Forms.TextBox
        Me.txtdefgate1 = New System.Windows.Forms.TextBox
        Me.lbldefgate3 = New System.Windows.Forms.Label
        Me.lbldefgate1 = New System.Windows.Forms.Label
        Me.txtdefgate3 = New System.Windows.Forms.TextBox
        Me.txtdefgate2 = New System.Windows.Forms.TextBox
        Me.lbldefgate2 = New System.Windows.Forms.Label
        Me.grpsubnetmask = New System.Windows.Forms.GroupBox
        Me.txtsubmask4 = New System.Windows.Forms.TextBox
        Me.txtsubmask1 = New System.Windows.Forms.TextBox
        Me.lblsubmask3 = New System.Windows.Forms.Label
        Me.lblsubmask1 = New System.Windows.Forms.Label
        Me.txtsubmask3 = New System.Windows.Forms.TextBox
        Me.txtsubmask2 = New System.Windows.Forms.TextBox
        Me.lblsubmask2 = New System.Windows.Forms.Label
        Me.grpendipadd = New System.Windows.Forms.GroupBox
        Me.txtendipadd4 = New System.Windows.Forms.TextBox
        Me.txtendipadd1 = New System.Windows.Forms.TextBox
        Me.lblendipadd3 = New System.Windows.Forms.Label
        Me.lblendipadd1 = New System.Windows.Forms.Label
        Me.txtendipadd3 = New System.Windows.Forms.TextBox
        Me.txtendipadd2 = New System.Windows.Forms.TextBox
        Me.lblendipadd2 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.grpstartipadd = New System.Windows.Forms.GroupBox
        Me.txtstartipadd4 = New System.Windows.Forms.TextBox
        Me.txtstartipadd1 = New System.Windows.Forms.TextBox
        Me.lblstartadd3 = New System.Windows.Forms.Label
        Me.lblstartadd1 = New System.Windows.Forms.Label
        Me.txtstartipadd3 = New System.Windows.Forms.TextBox
        Me.txtstartipadd2 = New System.Windows.Forms.TextBox
        Me.lblstartadd2 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.txtpassword = New System.Windows.Forms.TextBox
        Me.txtusername = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.lblusername = New System.Windows.Forms.Label
        Me.butok = New System.Windows.Forms.Button
        Me.butcancel = New System.Windows.Forms.Button
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.grpservdefgateway.SuspendLayout()
        Me.grpservsubnetmask.SuspendLayout()
        Me.grpservipadd.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.grpdns2.SuspendLayout()
        Me.grpdns1.SuspendLayout()
        Me.grpdefgateway.SuspendLayout()
        Me.grpsubnetmask.SuspendLayout()
        Me.grpendipadd.SuspendLayout()
        Me.grpstartipadd.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(2, 9)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(624, 408)
        Me.TabControl1.TabIndex = 2
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(4)
        Me.TabPage1.Size = New System.Drawing.Size(616, 379)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "DHCP Server IP Settings"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.grpservdefgateway)
        Me.GroupBox1.Controls.Add(Me.grpservsubnetmask)
        Me.GroupBox1.Controls.Add(Me.grpservipadd)
        Me.GroupBox1.Controls.Add(Me.lbldefgateway)
        Me.GroupBox1.Controls.Add(Me.lblsubnetmask)
        Me.GroupBox1.Controls.Add(Me.lblserveripadd)
        Me.GroupBox1.Location = New System.Drawing.Point(27, 20)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Size = New System.Drawing.Size(563, 235)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(23, 22)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(528, 48)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = resources.GetString("Label2.Text")
        '
        'grpservdefgateway
        '
        Me.grpservdefgateway.Controls.Add(Me.txtserdefgate4)
        Me.grpservdefgateway.Controls.Add(Me.txtserdefgate1)
        Me.grpservdefgateway.Controls.Add(Me.lblserdefgate3)
        Me.grpservdefgateway.Controls.Add(Me.lblserdefgate1)
        Me.grpservdefgateway.Controls.Add(Me.txtserdefgate3)
        Me.grpservdefgateway.Controls.Add(Me.txtserdefgate2)
        Me.grpservdefgateway.Controls.Add(Me.lblserdefgate2)
        Me.grpservdefgateway.Location = New System.Drawing.Point(188, 181)
        Me.grpservdefgateway.Margin = New System.Windows.Forms.Padding(4)
        Me.grpservdefgateway.Name = "grpservdefgateway"
        Me.grpservdefgateway.Padding = New System.Windows.Forms.Padding(4)
        Me.grpservdefgateway.Size = New System.Drawing.Size(165, 32)
        Me.grpservdefgateway.TabIndex = 6
        Me.grpservdefgateway.TabStop = False
        '
        'txtserdefgate4
        '
        Me.txtserdefgate4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtserdefgate4.Location = New System.Drawing.Point(133, 12)
        Me.txtserdefgate4.Margin = New System.Windows.Forms.Padding(4)
        Me.txtserdefgate4.MaxLength = 3
        Me.txtserdefgate4.Name = "txtserdefgate4"
        Me.txtserdefgate4.Size = New System.Drawing.Size(25, 15)
        Me.txtserdefgate4.TabIndex = 6
        '
        'txtserdefgate1
        '
        Me.txtserdefgate1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtserdefgate1.Location = New System.Drawing.Point(8, 12)
        Me.txtserdefgate1.Margin = New System.Windows.Forms.Padding(4)
        Me.txtserdefgate1.MaxLength = 3
        Me.txtserdefgate1.Name = "txtserdefgate1"
        Me.txtserdefgate1.Size = New System.Drawing.Size(25, 15)
        Me.txtserdefgate1.TabIndex = 0
        '
        'lblserdefgate3
        '
        Me.lblserdefgate3.AutoSize = True
        Me.lblserdefgate3.Location = New System.Drawing.Point(119, 12)
        Me.lblserdefgate3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblserdefgate3.Name = "lblserdefgate3"
        Me.lblserdefgate3.Size = New System.Drawing.Size(11, 16)
        Me.lblserdefgate3.TabIndex = 5
        Me.lblserdefgate3.Text = "."
        '
        'lblserdefgate1
        '
        Me.lblserdefgate1.AutoSize = True
        Me.lblserdefgate1.Location = New System.Drawing.Point(37, 12)
        Me.lblserdefgate1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblserdefgate1.Name = "lblserdefgate1"
        Me.lblserdefgate1.Size = New System.Drawing.Size(11, 16)
        Me.lblserdefgate1.TabIndex = 1
        Me.lblserdefgate1.Text = "."
        '
        'txtserdefgate3
        '
        Me.txtserdefgate3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtserdefgate3.Location = New System.Drawing.Point(92, 11)
        Me.txtserdefgate3.Margin = New System.Windows.Forms.Padding(4)
        Me.txtserdefgate3.MaxLength = 3
        Me.txtserdefgate3.Name = "txtserdefgate3"
        Me.txtserdefgate3.Size = New System.Drawing.Size(25, 15)
        Me.txtserdefgate3.TabIndex = 4
        '
        'txtserdefgate2
        '
        Me.txtserdefgate2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtserdefgate2.Location = New System.Drawing.Point(51, 12)
        Me.txtserdefgate2.Margin = New System.Windows.Forms.Padding(4)
        Me.txtserdefgate2.MaxLength = 3
        Me.txtserdefgate2.Name = "txtserdefgate2"
        Me.txtserdefgate2.Size = New System.Drawing.Size(25, 15)
        Me.txtserdefgate2.TabIndex = 2
        '
        'lblserdefgate2
        '
        Me.lblserdefgate2.AutoSize = True
        Me.lblserdefgate2.Location = New System.Drawing.Point(80, 12)
        Me.lblserdefgate2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblserdefgate2.Name = "lblserdefgate2"
        Me.lblserdefgate2.Size = New System.Drawing.Size(11, 16)
        Me.lblserdefgate2.TabIndex = 3
        Me.lblserdefgate2.Text = "."
        '
        'grpservsubnetmask
        '
        Me.grpservsubnetmask.Controls.Add(Me.txtservsubmask4)
        Me.grpservsubnetmask.Controls.Add(Me.txtservsubmask1)
        Me.grpservsubnetmask.Controls.Add(Me.lblservsubmask3)
        Me.grpservsubnetmask.Controls.Add(Me.lblservsubmask1)
        Me.grpservsubnetmask.Controls.Add(Me.txtservsubmask3)
        Me.grpservsubnetmask.Controls.Add(Me.txtservsubmask2)
        Me.grpservsubnetmask.Controls.Add(Me.lblservsubmask2)
        Me.grpservsubnetmask.Location = New System.Drawing.Point(188, 137)
        Me.grpservsubnetmask.Margin = New System.Windows.Forms.Padding(4)
        Me.grpservsubnetmask.Name = "grpservsubnetmask"
        Me.grpservsubnetmask.Padding = New System.Windows.Forms.Padding(4)
        Me.grpservsubnetmask.Size = New System.Drawing.Size(165, 32)
        Me.grpservsubnetmask.TabIndex = 5
        Me.grpservsubnetmask.TabStop = False
        '
        'txtservsubmask4
        '
        Me.txtservsubmask4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtservsubmask4.Location = New System.Drawing.Point(133, 12)
        Me.txtservsubmask4.Margin = New System.Windows.Forms.Padding(4)
        Me.txtservsubmask4.MaxLength = 3
        Me.txtservsubmask4.Name = "txtservsubmask4"
        Me.txtservsubmask4.Size = New System.Drawing.Size(25, 15)
        Me.txtservsubmask4.TabIndex = 6
        '
        'txtservsubmask1
        '
        Me.txtservsubmask1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtservsubmask1.Location = New System.Drawing.Point(8, 12)
        Me.txtservsubmask1.Margin = New System.Windows.Forms.Padding(4)
        Me.txtservsubmask1.MaxLength = 3
        Me.txtservsubmask1.Name = "txtservsubmask1"
        Me.txtservsubmask1.Size = New System.Drawing.Size(25, 15)
        Me.txtservsubmask1.TabIndex = 0
        '
        'lblservsubmask3
        '
        Me.lblservsubmask3.AutoSize = True
        Me.lblservsubmask3.Location = New System.Drawing.Point(119, 12)
        Me.lblservsubmask3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblservsubmask3.Name = "lblservsubmask3"
        Me.lblservsubmask3.Size = New System.Drawing.Size(11, 16)
        Me.lblservsubmask3.TabIndex = 5
        Me.lblservsubmask3.Text = "."
        '
        'lblservsubmask1
        '
        Me.lblservsubmask1.AutoSize = True
        Me.lblservsubmask1.Location = New System.Drawing.Point(37, 11)
        Me.lblservsubmask1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblservsubmask1.Name = "lblservsubmask1"
        Me.lblservsubmask1.Size = New System.Drawing.Size(11, 16)
        Me.lblservsubmask1.TabIndex = 1
        Me.lblservsubmask1.Text = "."
        '
        'txtservsubmask3
        '
        Me.txtservsubmask3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtservsubmask3.Location = New System.Drawing.Point(92, 12)
        Me.txtservsubmask3.Margin = New System.Windows.Forms.Padding(4)
        Me.txtservsubmask3.MaxLength = 3
        Me.txtservsubmask3.Name = "txtservsubmask3"
        Me.txtservsubmask3.Size = New System.Drawing.Size(25, 15)
        Me.txtservsubmask3.TabIndex = 4
        '
        'txtservsubmask2
        '
        Me.txtservsubmask2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtservsubmask2.Location = New System.Drawing.Point(51, 12)
        Me.txtservsubmask2.Margin = New System.Windows.Forms.Padding(4)
        Me.txtservsubmask2.MaxLength = 3
        Me.txtservsubmask2.Name = "txtservsubmask2"
        Me.txtservsubmask2.Size = New System.Drawing.Size(25, 15)
        Me.txtservsubmask2.TabIndex = 2
        '
        'lblservsubmask2
        '
        Me.lblservsubmask2.AutoSize = True
        Me.lblservsubmask2.Location = New System.Drawing.Point(80, 12)
        Me.lblservsubmask2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblservsubmask2.Name = "lblservsubmask2"
        Me.lblservsubmask2.Size = New System.Drawing.Size(11, 16)
        Me.lblservsubmask2.TabIndex = 3
        Me.lblservsubmask2.Text = "."
        '
        'grpservipadd
        '
        Me.grpservipadd.Controls.Add(Me.txtservipadd4)
        Me.grpservipadd.Controls.Add(Me.txtservipadd1)
        Me.grpservipadd.Controls.Add(Me.lblservipadd3)
        Me.grpservipadd.Controls.Add(Me.lblservipadd1)
        Me.grpservipadd.Controls.Add(Me.txtservipadd3)
        Me.grpservipadd.Controls.Add(Me.txtservipadd2)
        Me.grpservipadd.Controls.Add(Me.lblservipadd2)
        Me.grpservipadd.Location = New System.Drawing.Point(188, 97)
        Me.grpservipadd.Margin = New System.Windows.Forms.Padding(4)
        Me.grpservipadd.Name = "grpservipadd"
        Me.grpservipadd.Padding = New System.Windows.Forms.Padding(4)
        Me.grpservipadd.Size = New System.Drawing.Size(165, 32)
        Me.grpservipadd.TabIndex = 4
        Me.grpservipadd.TabStop = False
        '
        'txtservipadd4
        '
        Me.txtservipadd4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtservipadd4.Location = New System.Drawing.Point(133, 12)
        Me.txtservipadd4.Margin = New System.Windows.Forms.Padding(4)
        Me.txtservipadd4.MaxLength = 3
        Me.txtservipadd4.Name = "txtservipadd4"
        Me.txtservipadd4.Size = New System.Drawing.Size(25, 15)
        Me.txtservipadd4.TabIndex = 6
        '
        'txtservipadd1
        '
        Me.txtservipadd1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtservipadd1.Location = New System.Drawing.Point(8, 12)
        Me.txtservipadd1.Margin = New System.Windows.Forms.Padding(4)
        Me.txtservipadd1.MaxLength = 3
        Me.txtservipadd1.Name = "txtservipadd1"
        Me.txtservipadd1.Size = New System.Drawing.Size(25, 15)
        Me.txtservipadd1.TabIndex = 0
        '
        'lblservipadd3
        '
        Me.lblservipadd3.AutoSize = True
        Me.lblservipadd3.Location = New System.Drawing.Point(119, 12)
        Me.lblservipadd3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblservipadd3.Name = "lblservipadd3"
        Me.lblservipadd3.Size = New System.Drawing.Size(11, 16)
        Me.lblservipadd3.TabIndex = 5
        Me.lblservipadd3.Text = "."
        '
        'lblservipadd1
        '
        Me.lblservipadd1.AutoSize = True
        Me.lblservipadd1.Location = New System.Drawing.Point(37, 12)
        Me.lblservipadd1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblservipadd1.Name = "lblservipadd1"
        Me.lblservipadd1.Size = New System.Drawing.Size(11, 16)
        Me.lblservipadd1.TabIndex = 1
        Me.lblservipadd1.Text = "."
        '
        'txtservipadd3
        '
        Me.txtservipadd3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtservipadd3.Location = New System.Drawing.Point(92, 12)
        Me.txtservipadd3.Margin = New System.Windows.Forms.Padding(4)
        Me.txtservipadd3.MaxLength = 3
        Me.txtservipadd3.Name = "txtservipadd3"
        Me.txtservipadd3.Size = New System.Drawing.Size(23, 15)
        Me.txtservipadd3.TabIndex = 4
        '
        'txtservipadd2
        '
        Me.txtservipadd2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtservipadd2.Location = New System.Drawing.Point(51, 12)
        Me.txtservipadd2.Margin = New System.Windows.Forms.Padding(4)
        Me.txtservipadd2.MaxLength = 3
        Me.txtservipadd2.Name = "txtservipadd2"
        Me.txtservipadd2.Size = New System.Drawing.Size(23, 15)
        Me.txtservipadd2.TabIndex = 2
        '
        'lblservipadd2
        '
        Me.lblservipadd2.AutoSize = True
        Me.lblservipadd2.Location = New System.Drawing.Point(80, 12)
        Me.lblservipadd2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblservipadd2.Name = "lblservipadd2"
        Me.lblservipadd2.Size = New System.Drawing.Size(11, 16)
        Me.lblservipadd2.TabIndex = 3
        Me.lblservipadd2.Text = "."
        '
        'lbldefgateway
        '
        Me.lbldefgateway.AutoSize = True
        Me.lbldefgateway.Location = New System.Drawing.Point(23, 189)
        Me.lbldefgateway.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbldefgateway.Name = "lbldefgateway"
        Me.lbldefgateway.Size = New System.Drawing.Size(112, 16)
        Me.lbldefgateway.TabIndex = 2
        Me.lbldefgateway.Text = "Default Gateway :"
        '
        'lblsubnetmask
        '
        Me.lblsubnetmask.AutoSize = True
        Me.lblsubnetmask.Location = New System.Drawing.Point(23, 143)
        Me.lblsubnetmask.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblsubnetmask.Name = "lblsubnetmask"
        Me.lblsubnetmask.Size = New System.Drawing.Size(92, 16)
        Me.lblsubnetmask.TabIndex = 1
        Me.lblsubnetmask.Text = "Subnet Mask :"
        '
        'lblserveripadd
        '
        Me.lblserveripadd.AutoSize = True
        Me.lblserveripadd.Location = New System.Drawing.Point(23, 97)
        Me.lblserveripadd.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblserveripadd.Name = "lblserveripadd"
        Me.lblserveripadd.Size = New System.Drawing.Size(123, 16)
        Me.lblserveripadd.TabIndex = 0
        Me.lblserveripadd.Text = "Server IP Address :"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GroupBox5)
        Me.TabPage2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(4)
        Me.TabPage2.Size = New System.Drawing.Size(616, 379)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "DHCP Scope"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.grpdns2)
        Me.GroupBox5.Controls.Add(Me.grpdns1)
        Me.GroupBox5.Controls.Add(Me.grpdefgateway)
        Me.GroupBox5.Controls.Add(Me.grpsubnetmask)
        Me.GroupBox5.Controls.Add(Me.grpendipadd)
        Me.GroupBox5.Controls.Add(Me.Label20)
        Me.GroupBox5.Controls.Add(Me.Label19)
        Me.GroupBox5.Controls.Add(Me.Label15)
        Me.GroupBox5.Controls.Add(Me.Label1)
        Me.GroupBox5.Controls.Add(Me.grpstartipadd)
        Me.GroupBox5.Controls.Add(Me.Label12)
        Me.GroupBox5.Controls.Add(Me.Label13)
        Me.GroupBox5.Controls.Add(Me.Label14)
        Me.GroupBox5.Location = New System.Drawing.Point(25, 18)
        Me.GroupBox5.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox5.Size = New System.Drawing.Size(567, 350)
        Me.GroupBox5.TabIndex = 1
        Me.GroupBox5.TabStop = False
        '
        'grpdns2
        '
        Me.grpdns2.Controls.Add(Me.txtdns2add4)
        Me.grpdns2.Controls.Add(Me.txtdns2add1)
        Me.grpdns2.Controls.Add(Me.lbldns2add3)
        Me.grpdns2.Controls.Add(Me.lbldns2add1)
        Me.grpdns2.Controls.Add(Me.txtdns2add3)
        Me.grpdns2.Controls.Add(Me.txtdns2add2)
        Me.grpdns2.Controls.Add(Me.lbldns2add2)
        Me.grpdns2.Location = New System.Drawing.Point(195, 304)
        Me.grpdns2.Margin = New System.Windows.Forms.Padding(4)
        Me.grpdns2.Name = "grpdns2"
        Me.grpdns2.Padding = New System.Windows.Forms.Padding(4)
        Me.grpdns2.Size = New System.Drawing.Size(165, 32)
        Me.grpdns2.TabIndex = 16
        Me.grpdns2.TabStop = False
        '
        'txtdns2add4
        '
        Me.txtdns2add4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtdns2add4.Location = New System.Drawing.Point(133, 12)
        Me.txtdns2add4.Margin = New System.Windows.Forms.Padding(4)
        Me.txtdns2add4.MaxLength = 3
        Me.txtdns2add4.Name = "txtdns2add4"
        Me.txtdns2add4.Size = New System.Drawing.Size(25, 15)
        Me.txtdns2add4.TabIndex = 6
        '
        'txtdns2add1
        '
        Me.txtdns2add1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtdns2add1.Location = New System.Drawing.Point(8, 12)
        Me.txtdns2add1.Margin = New System.Windows.Forms.Padding(4)
        Me.txtdns2add1.MaxLength = 3
        Me.txtdns2add1.Name = "txtdns2add1"
        Me.txtdns2add1.Size = New System.Drawing.Size(25, 15)
        Me.txtdns2add1.TabIndex = 0
        '
        'lbldns2add3
        '
        Me.lbldns2add3.AutoSize = True
        Me.lbldns2add3.Location = New System.Drawing.Point(119, 12)
        Me.lbldns2add3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbldns2add3.Name = "lbldns2add3"
        Me.lbldns2add3.Size = New System.Drawing.Size(11, 16)
        Me.lbldns2add3.TabIndex = 5
        Me.lbldns2add3.Text = "."
        '
        'lbldns2add1
        '
        Me.lbldns2add1.AutoSize = True
        Me.lbldns2add1.Location = New System.Drawing.Point(37, 11)
        Me.lbldns2add1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbldns2add1.Name = "lbldns2add1"
        Me.lbldns2add1.Size = New System.Drawing.Size(11, 16)
        Me.lbldns2add1.TabIndex = 1
        Me.lbldns2add1.Text = "."
        '
        'txtdns2add3
        '
        Me.txtdns2add3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtdns2add3.Location = New System.Drawing.Point(92, 12)
        Me.txtdns2add3.Margin = New System.Windows.Forms.Padding(4)
        Me.txtdns2add3.MaxLength = 3
        Me.txtdns2add3.Name = "txtdns2add3"
        Me.txtdns2add3.Size = New System.Drawing.Size(25, 15)
        Me.txtdns2add3.TabIndex = 4
        '
        'txtdns2add2
        '
        Me.txtdns2add2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtdns2add2.Location = New System.Drawing.Point(51, 12)
        Me.txtdns2add2.Margin = New System.Windows.Forms.Padding(4)
        Me.txtdns2add2.MaxLength = 3
        Me.txtdns2add2.Name = "txtdns2add2"
        Me.txtdns2add2.Size = New System.Drawing.Size(25, 15)
        Me.txtdns2add2.TabIndex = 2
        '
        'lbldns2add2
        '
        Me.lbldns2add2.AutoSize = True
        Me.lbldns2add2.Location = New System.Drawing.Point(80, 12)
        Me.lbldns2add2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbldns2add2.Name = "lbldns2add2"
        Me.lbldns2add2.Size = New System.Drawing.Size(11, 16)
        Me.lbldns2add2.TabIndex = 3
        Me.lbldns2add2.Text = "."
        '
        'grpdns1
        '
        Me.grpdns1.Controls.Add(Me.txtdns1add4)
        Me.grpdns1.Controls.Add(Me.txtdns1add1)
        Me.grpdns1.Controls.Add(Me.lbldns1add3)
        Me.grpdns1.Controls.Add(Me.lbldns1add1)
        Me.grpdns1.Controls.Add(Me.txtdns1add3)
        Me.grpdns1.Controls.Add(Me.txtdns1add2)
        Me.grpdns1.Controls.Add(Me.lbldns1add2)
        Me.grpdns1.Location = New System.Drawing.Point(195, 264)
        Me.grpdns1.Margin = New System.Windows.Forms.Padding(4)
        Me.grpdns1.Name = "grpdns1"
        Me.grpdns1.Padding = New System.Windows.Forms.Padding(4)
        Me.grpdns1.Size = New System.Drawing.Size(165, 32)
        Me.grpdns1.TabIndex = 15
        Me.grpdns1.TabStop = False
        '
        'txtdns1add4
        '
        Me.txtdns1add4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtdns1add4.Location = New System.Drawing.Point(133, 12)
        Me.txtdns1add4.Margin = New System.Windows.Forms.Padding(4)
        Me.txtdns1add4.MaxLength = 3
        Me.txtdns1add4.Name = "txtdns1add4"
        Me.txtdns1add4.Size = New System.Drawing.Size(25, 15)
        Me.txtdns1add4.TabIndex = 6
        '
        'txtdns1add1
        '
        Me.txtdns1add1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtdns1add1.Location = New System.Drawing.Point(8, 12)
        Me.txtdns1add1.Margin = New System.Windows.Forms.Padding(4)
        Me.txtdns1add1.MaxLength = 3
        Me.txtdns1add1.Name = "txtdns1add1"
        Me.txtdns1add1.Size = New System.Drawing.Size(25, 15)
        Me.txtdns1add1.TabIndex = 0
        '
        'lbldns1add3
        '
        Me.lbldns1add3.AutoSize = True
        Me.lbldns1add3.Location = New System.Drawing.Point(119, 12)
        Me.lbldns1add3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbldns1add3.Name = "lbldns1add3"
        Me.lbldns1add3.Size = New System.Drawing.Size(11, 16)
        Me.lbldns1add3.TabIndex = 5
        Me.lbldns1add3.Text = "."
        '
        'lbldns1add1
        '
        Me.lbldns1add1.AutoSize = True
        Me.lbldns1add1.Location = New System.Drawing.Point(37, 11)
        Me.lbldns1add1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbldns1add1.Name = "lbldns1add1"
        Me.lbldns1add1.Size = New System.Drawing.Size(11, 16)
        Me.lbldns1add1.TabIndex = 1
        Me.lbldns1add1.Text = "."
        '
        'txtdns1add3
        '
        Me.txtdns1add3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtdns1add3.Location = New System.Drawing.Point(92, 12)
        Me.txtdns1add3.Margin = New System.Windows.Forms.Padding(4)
        Me.txtdns1add3.MaxLength = 3
        Me.txtdns1add3.Name = "txtdns1add3"
        Me.txtdns1add3.Size = New System.Drawing.Size(25, 15)
        Me.txtdns1add3.TabIndex = 4
        '
        'txtdns1add2
        '
        Me.txtdns1add2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtdns1add2.Location = New System.Drawing.Point(51, 12)
        Me.txtdns1add2.Margin = New System.Windows.Forms.Padding(4)
        Me.txtdns1add2.MaxLength = 3
        Me.txtdns1add2.Name = "txtdns1add2"
        Me.txtdns1add2.Size = New System.Drawing.Size(25, 15)
        Me.txtdns1add2.TabIndex = 2
        '
        'lbldns1add2
        '
        Me.lbldns1add2.AutoSize = True
        Me.lbldns1add2.Location = New System.Drawing.Point(80, 12)
        Me.lbldns1add2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbldns1add2.Name = "lbldns1add2"
        Me.lbldns1add2.Size = New System.Drawing.Size(11, 16)
        Me.lbldns1add2.TabIndex = 3
        Me.lbldns1add2.Text = "."
        '
        'grpdefgateway
        '
        Me.grpdefgateway.Controls.Add(Me.txtdefgate4)
        Me.grpdefgateway.Controls.Add(Me.txtdefgate1)
        Me.grpdefgateway.Controls.Add(Me.lbldefgate3)
        Me.grpdefgateway.Controls.Add(Me.lbldefgate1)
        Me.grpdefgateway.Controls.Add(Me.txtdefgate3)
        Me.grpdefgateway.Controls.Add(Me.txtdefgate2)
        Me.grpdefgateway.Controls.Add(Me.lbldefgate2)
        Me.grpdefgateway.Location = New System.Drawing.Point(195, 223)
        Me.grpdefgateway.Margin = New System.Windows.Forms.Padding(4)
        Me.grpdefgateway.Name = "grpdefgateway"
        Me.grpdefgateway.Padding = New System.Windows.Forms.Padding(4)
        Me.grpdefgateway.Size = New System.Drawing.Size(165, 32)
        Me.grpdefgateway.TabIndex = 14
        Me.grpdefgateway.TabStop = False
        '
        'txtdefgate4
        '
        Me.txtdefgate4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtdefgate4.Location = New System.Drawing.Point(133, 12)
        Me.txtdefgate4.Margin = New System.Windows.Forms.Padding(4)
        Me.txtdefgate4.MaxLength = 3
        Me.txtdefgate4.Name = "txtdefgate4"
        Me.txtdefgate4.Size = New System.Drawing.Size(25, 15)
        Me.txtdefgate4.TabIndex = 6
        '
        'txtdefgate1
        '
        Me.txtdefgate1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtdefgate1.Location = New System.Drawing.Point(8, 12)
        Me.txtdefgate1.Margin = New System.Windows.Forms.Padding(4)
        Me.txtdefgate1.MaxLength = 3
        Me.txtdefgate1.Name = "txtdefgate1"
        Me.txtdefgate1.Size = New System.Drawing.Size(25, 15)
        Me.txtdefgate1.TabIndex = 0
        '
        'lbldefgate3
        '
        Me.lbldefgate3.AutoSize = True
        Me.lbldefgate3.Location = New System.Drawing.Point(119, 12)
        Me.lbldefgate3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbldefgate3.Name = "lbldefgate3"
        Me.lbldefgate3.Size = New System.Drawing.Size(11, 16)
        Me.lbldefgate3.TabIndex = 5
        Me.lbldefgate3.Text = "."
        '
        'lbldefgate1
        '
        Me.lbldefgate1.AutoSize = True
        Me.lbldefgate1.Location = New System.Drawing.Point(37, 11)
        Me.lbldefgate1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbldefgate1.Name = "lbldefgate1"
        Me.lbldefgate1.Size = New System.Drawing.Size(11, 16)
        Me.lbldefgate1.TabIndex = 1
        Me.lbldefgate1.Text = "."
        '
        'txtdefgate3
        '
        Me.txtdefgate3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtdefgate3.Location = New System.Drawing.Point(92, 12)
        Me.txtdefgate3.Margin = New System.Windows.Forms.Padding(4)
        Me.txtdefgate3.MaxLength = 3
        Me.txtdefgate3.Name = "txtdefgate3"
        Me.txtdefgate3.Size = New System.Drawing.Size(25, 15)
        Me.txtdefgate3.TabIndex = 4
        '
        'txtdefgate2
        '
        Me.txtdefgate2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtdefgate2.Location = New System.Drawing.Point(51, 12)
        Me.txtdefgate2.Margin = New System.Windows.Forms.Padding(4)
        Me.txtdefgate2.MaxLength = 3
        Me.txtdefgate2.Name = "txtdefgate2"
        Me.txtdefgate2.Size = New System.Drawing.Size(25, 15)
        Me.txtdefgate2.TabIndex = 2
        '
        'lbldefgate2
        '
        Me.lbldefgate2.AutoSize = True
        Me.lbldefgate2.Location = New System.Drawing.Point(80, 12)
        Me.lbldefgate2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbldefgate2.Name = "lbldefgate2"
        Me.lbldefgate2.Size = New System.Drawing.Size(11, 16)
        Me.lbldefgate2.TabIndex = 3
        Me.lbldefgate2.Text = "."
        '
        'grpsubnetmask
        '
        Me.grpsubnetmask.Controls.Add(Me.txtsubmask4)
        Me.grpsubnetmask.Controls.Add(Me.txtsubmask1)
        Me.grpsubnetmask.Controls.Add(Me.lblsubmask3)
        Me.grpsubnetmask.Controls.Add(Me.lblsubmask1)
        Me.grpsubnetmask.Controls.Add(Me.txtsubmask3)
        Me.grpsubnetmask.Controls.Add(Me.txtsubmask2)
        Me.grpsubnetmask.Controls.Add(Me.lblsubmask2)
        Me.grpsubnetmask.Location = New System.Drawing.Point(195, 183)
        Me.grpsubnetmask.Margin = New System.Windows.Forms.Padding(4)
        Me.grpsubnetmask.Name = "grpsubnetmask"
        Me.grpsubnetmask.Padding = New System.Windows.Forms.Padding(4)
        Me.grpsubnetmask.Size = New System.Drawing.Size(165, 32)
        Me.grpsubnetmask.TabIndex = 13
        Me.grpsubnetmask.TabStop = False
        '
        'txtsubmask4
        '
        Me.txtsubmask4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtsubmask4.Location = New System.Drawing.Point(133, 12)
        Me.txtsubmask4.Margin = New System.Windows.Forms.Padding(4)
        Me.txtsubmask4.MaxLength = 3
        Me.txtsubmask4.Name = "txtsubmask4"
        Me.txtsubmask4.Size = New System.Drawing.Size(25, 15)
        Me.txtsubmask4.TabIndex = 6
        '
        'txtsubmask1
        '
        Me.txtsubmask1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtsubmask1.Location = New System.Drawing.Point(8, 12)
        Me.txtsubmask1.Margin = New System.Windows.Forms.Padding(4)
        Me.txtsubmask1.MaxLength = 3
        Me.txtsubmask1.Name = "txtsubmask1"
        Me.txtsubmask1.Size = New System.Drawing.Size(25, 15)
        Me.txtsubmask1.TabIndex = 0
        '
        'lblsubmask3
        '
        Me.lblsubmask3.AutoSize = True
        Me.lblsubmask3.Location = New System.Drawing.Point(119, 12)
        Me.lblsubmask3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblsubmask3.Name = "lblsubmask3"
        Me.lblsubmask3.Size = New System.Drawing.Size(11, 16)
        Me.lblsubmask3.TabIndex = 5
        Me.lblsubmask3.Text = "."
        '
        'lblsubmask1
        '
        Me.lblsubmask1.AutoSize = True
        Me.lblsubmask1.Location = New System.Drawing.Point(37, 11)
        Me.lblsubmask1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblsubmask1.Name = "lblsubmask1"
        Me.lblsubmask1.Size = New System.Drawing.Size(11, 16)
        Me.lblsubmask1.TabIndex = 1
        Me.lblsubmask1.Text = "."
        '
        'txtsubmask3
        '
        Me.txtsubmask3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtsubmask3.Location = New System.Drawing.Point(92, 12)
        Me.txtsubmask3.Margin = New System.Windows.Forms.Padding(4)
        Me.txtsubmask3.MaxLength = 3
        Me.txtsubmask3.Name = "txtsubmask3"
        Me.txtsubmask3.Size = New System.Drawing.Size(25, 15)
        Me.txtsubmask3.TabIndex = 4
        '
        'txtsubmask2
        '
        Me.txtsubmask2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtsubmask2.Location = New System.Drawing.Point(51, 12)
        Me.txtsubmask2.Margin = New System.Windows.Forms.Padding(4)
        Me.txtsubmask2.MaxLength = 3
        Me.txtsubmask2.Name = "txtsubmask2"
        Me.txtsubmask2.Size = New System.Drawing.Size(25, 15)
        Me.txtsubmask2.TabIndex = 2
        '
        'lblsubmask2
        '
        Me.lblsubmask2.AutoSize = True
        Me.lblsubmask2.Location = New System.Drawing.Point(80, 12)
        Me.lblsubmask2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblsubmask2.Name = "lblsubmask2"
        Me.lblsubmask2.Size = New System.Drawing.Size(11, 16)
        Me.lblsubmask2.TabIndex = 3
        Me.lblsubmask2.Text = "."
        '
        'grpendipadd
        '
        Me.grpendipadd.Controls.Add(Me.txtendipadd4)
        Me.grpendipadd.Controls.Add(Me.txtendipadd1)
        Me.grpendipadd.Controls.Add(Me.lblendipadd3)
        Me.grpendipadd.Controls.Add(Me.lblendipadd1)
        Me.grpendipadd.Controls.Add(Me.txtendipadd3)
        Me.grpendipadd.Controls.Add(Me.txtendipadd2)
        Me.grpendipadd.Controls.Add(Me.lblendipadd2)
        Me.grpendipadd.Location = New System.Drawing.Point(195, 143)
        Me.grpendipadd.Margin = New System.Windows.Forms.Padding(4)
        Me.grpendipadd.Name = "grpendipadd"
        Me.grpendipadd.Padding = New System.Windows.Forms.Padding(4)
        Me.grpendipadd.Size = New System.Drawing.Size(165, 32)
        Me.grpendipadd.TabIndex = 12
        Me.grpendipadd.TabStop = False
        '
        'txtendipadd4
        '
        Me.txtendipadd4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtendipadd4.Location = New System.Drawing.Point(133, 12)
        Me.txtendipadd4.Margin = New System.Windows.Forms.Padding(4)
        Me.txtendipadd4.MaxLength = 3
        Me.txtendipadd4.Name = "txtendipadd4"
        Me.txtendipadd4.Size = New System.Drawing.Size(25, 15)
        Me.txtendipadd4.TabIndex = 6
        '
        'txtendipadd1
        '
        Me.txtendipadd1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtendipadd1.Location = New System.Drawing.Point(8, 12)
        Me.txtendipadd1.Margin = New System.Windows.Forms.Padding(4)
        Me.txtendipadd1.MaxLength = 3
        Me.txtendipadd1.Name = "txtendipadd1"
        Me.txtendipadd1.Size = New System.Drawing.Size(25, 15)
        Me.txtendipadd1.TabIndex = 0
        '
        'lblendipadd3
        '
        Me.lblendipadd3.AutoSize = True
        Me.lblendipadd3.Location = New System.Drawing.Point(119, 12)
        Me.lblendipadd3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblendipadd3.Name = "lblendipadd3"
        Me.lblendipadd3.Size = New System.Drawing.Size(11, 16)
        Me.lblendipadd3.TabIndex = 5
        Me.lblendipadd3.Text = "."
        '
        'lblendipadd1
        '
        Me.lblendipadd1.AutoSize = True
        Me.lblendipadd1.Location = New System.Drawing.Point(37, 11)
        Me.lblendipadd1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblendipadd1.Name = "lblendipadd1"
        Me.lblendipadd1.Size = New System.Drawing.Size(11, 16)
        Me.lblendipadd1.TabIndex = 1
        Me.lblendipadd1.Text = "."
        '
        'txtendipadd3
        '
        Me.txtendipadd3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtendipadd3.Location = New System.Drawing.Point(92, 12)
        Me.txtendipadd3.Margin = New System.Windows.Forms.Padding(4)
        Me.txtendipadd3.MaxLength = 3
        Me.txtendipadd3.Name = "txtendipadd3"
        Me.txtendipadd3.Size = New System.Drawing.Size(25, 15)
        Me.txtendipadd3.TabIndex = 4
        '
        'txtendipadd2
        '
        Me.txtendipadd2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtendipadd2.Location = New System.Drawing.Point(51, 12)
        Me.txtendipadd2.Margin = New System.Windows.Forms.Padding(4)
        Me.txtendipadd2.MaxLength = 3
        Me.txtendipadd2.Name = "txtendipadd2"
        Me.txtendipadd2.Size = New System.Drawing.Size(25, 15)
        Me.txtendipadd2.TabIndex = 2
        '
        'lblendipadd2
        '
        Me.lblendipadd2.AutoSize = True
        Me.lblendipadd2.Location = New System.Drawing.Point(80, 12)
        Me.lblendipadd2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblendipadd2.Name = "lblendipadd2"
        Me.lblendipadd2.Size = New System.Drawing.Size(11, 16)
        Me.lblendipadd2.TabIndex = 3
        Me.lblendipadd2.Text = "."
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(36, 311)
        Me.Label20.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(50, 16)
        Me.Label20.TabIndex = 11
        Me.Label20.Text = "DNS2 :"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(36, 275)
        Me.Label19.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(50, 16)
        Me.Label19.TabIndex = 10
        Me.Label19.Text = "DNS1 :"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(36, 232)
        Me.Label15.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(112, 16)
        Me.Label15.TabIndex = 8
        Me.Label15.Text = "Default Gateway :"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(23, 22)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(535, 48)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = resources.GetString("Label1.Text")
        '
        'grpstartipadd
        '
        Me.grpstartipadd.Controls.Add(Me.txtstartipadd4)
        Me.grpstartipadd.Controls.Add(Me.txtstartipadd1)
        Me.grpstartipadd.Controls.Add(Me.lblstartadd3)
        Me.grpstartipadd.Controls.Add(Me.lblstartadd1)
        Me.grpstartipadd.Controls.Add(Me.txtstartipadd3)
        Me.grpstartipadd.Controls.Add(Me.txtstartipadd2)
        Me.grpstartipadd.Controls.Add(Me.lblstartadd2)
        Me.grpstartipadd.Location = New System.Drawing.Point(195, 101)
        Me.grpstartipadd.Margin = New System.Windows.Forms.Padding(4)
        Me.grpstartipadd.Name = "grpstartipadd"
        Me.grpstartipadd.Padding = New System.Windows.Forms.Padding(4)
        Me.grpstartipadd.Size = New System.Drawing.Size(165, 32)
        Me.grpstartipadd.TabIndex = 4
        Me.grpstartipadd.TabStop = False
        '
        'txtstartipadd4
        '
        Me.txtstartipadd4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtstartipadd4.Location = New System.Drawing.Point(133, 12)
        Me.txtstartipadd4.Margin = New System.Windows.Forms.Padding(4)
        Me.txtstartipadd4.MaxLength = 3
        Me.txtstartipadd4.Name = "txtstartipadd4"
        Me.txtstartipadd4.Size = New System.Drawing.Size(25, 15)
        Me.txtstartipadd4.TabIndex = 6
        '
        'txtstartipadd1
        '
        Me.txtstartipadd1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtstartipadd1.Location = New System.Drawing.Point(8, 12)
        Me.txtstartipadd1.Margin = New System.Windows.Forms.Padding(4)
        Me.txtstartipadd1.MaxLength = 3
        Me.txtstartipadd1.Name = "txtstartipadd1"
        Me.txtstartipadd1.Size = New System.Drawing.Size(25, 15)
        Me.txtstartipadd1.TabIndex = 0
        '
        'lblstartadd3
        '
        Me.lblstartadd3.AutoSize = True
        Me.lblstartadd3.Location = New System.Drawing.Point(119, 12)
        Me.lblstartadd3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblstartadd3.Name = "lblstartadd3"
        Me.lblstartadd3.Size = New System.Drawing.Size(11, 16)
        Me.lblstartadd3.TabIndex = 5
        Me.lblstartadd3.Text = "."
        '
        'lblstartadd1
        '
        Me.lblstartadd1.AutoSize = True
        Me.lblstartadd1.Location = New System.Drawing.Point(37, 12)
        Me.lblstartadd1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblstartadd1.Name = "lblstartadd1"
        Me.lblstartadd1.Size = New System.Drawing.Size(11, 16)
        Me.lblstartadd1.TabIndex = 1
        Me.lblstartadd1.Text = "."
        '
        'txtstartipadd3
        '
        Me.txtstartipadd3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtstartipadd3.Location = New System.Drawing.Point(92, 12)
        Me.txtstartipadd3.Margin = New System.Windows.Forms.Padding(4)
        Me.txtstartipadd3.MaxLength = 3
        Me.txtstartipadd3.Name = "txtstartipadd3"
        Me.txtstartipadd3.Size = New System.Drawing.Size(25, 15)
        Me.txtstartipadd3.TabIndex = 4
        '
        'txtstartipadd2
        '
        Me.txtstartipadd2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtstartipadd2.Location = New System.Drawing.Point(51, 12)
        Me.txtstartipadd2.Margin = New System.Windows.Forms.Padding(4)
        Me.txtstartipadd2.MaxLength = 3
        Me.txtstartipadd2.Name = "txtstartipadd2"
        Me.txtstartipadd2.Size = New System.Drawing.Size(25, 15)
        Me.txtstartipadd2.TabIndex = 2
        '
        'lblstartadd2
        '
        Me.lblstartadd2.AutoSize = True
        Me.lblstartadd2.Location = New System.Drawing.Point(80, 12)
        Me.lblstartadd2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblstartadd2.Name = "lblstartadd2"
        Me.lblstartadd2.Size = New System.Drawing.Size(11, 16)
        Me.lblstartadd2.TabIndex = 3
        Me.lblstartadd2.Text = "."
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(36, 191)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(92, 16)
        Me.Label12.TabIndex = 2
        Me.Label12.Text = "Subnet Mask :"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(36, 151)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(107, 16)
        Me.Label13.TabIndex = 1
        Me.Label13.Text = "End IP Address :"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(36, 112)
        Me.Label14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(110, 16)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "Start IP Address :"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.GroupBox2)
        Me.TabPage3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabPage3.Location = New System.Drawing.Point(4, 25)
        Me.TabPage3.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(4)
        Me.TabPage3.Size = New System.Drawing.Size(616, 379)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Add Users"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtpassword)
        Me.GroupBox2.Controls.Add(Me.txtusername)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.lblusername)
        Me.GroupBox2.Location = New System.Drawing.Point(29, 30)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox2.Size = New System.Drawing.Size(541, 145)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        '
        'txtpassword
        '
        Me.txtpassword.Location = New System.Drawing.Point(205, 79)
        Me.txtpassword.Name = "txtpassword"
        Me.txtpassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtpassword.Size = New System.Drawing.Size(178, 22)
        Me.txtpassword.TabIndex = 4
        '
        'txtusername
        '
        Me.txtusername.Location = New System.Drawing.Point(205, 31)
        Me.txtusername.Margin = New System.Windows.Forms.Padding(4)
        Me.txtusername.MaxLength = 50
        Me.txtusername.Name = "txtusername"
        Me.txtusername.Size = New System.Drawing.Size(176, 22)
        Me.txtusername.TabIndex = 3
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(83, 85)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(74, 16)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = "Password :"
        '
        'lblusername
        '
        Me.lblusername.AutoSize = True
        Me.lblusername.Location = New System.Drawing.Point(83, 37)
        Me.lblusername.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblusername.Name = "lblusername"
        Me.lblusername.Size = New System.Drawing.Size(83, 16)
        Me.lblusername.TabIndex = 1
        Me.lblusername.Text = "User Name :"
        '
        'butok
        '
        Me.butok.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butok.Location = New System.Drawing.Point(448, 424)
        Me.butok.Name = "butok"
        Me.butok.Size = New System.Drawing.Size(86, 23)
        Me.butok.TabIndex = 5
        Me.butok.Text = "OK"
        Me.butok.UseVisualStyleBackColor = True
        '
        'butcancel
        '
        Me.butcancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butcancel.Location = New System.Drawing.Point(540, 424)
        Me.butcancel.Name = "butcancel"
        Me.butcancel.Size = New System.Drawing.Size(86, 23)
        Me.butcancel.TabIndex = 6
        Me.butcancel.Text = "Cancel"
        Me.butcancel.UseVisualStyleBackColor = True
        '
        'DhcpServerForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Snow
        Me.ClientSize = New System.Drawing.Size(633, 469)
        Me.Controls.Add(Me.butcancel)
        Me.Controls.Add(Me.butok)
        Me.Controls.Add(Me.TabControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmdhcpserver"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Server"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.grpservdefgateway.ResumeLayout(False)
        Me.grpservdefgateway.PerformLayout()
        Me.grpservsubnetmask.ResumeLayout(False)
        Me.grpservsubnetmask.PerformLayout()
        Me.grpservipadd.ResumeLayout(False)
        Me.grpservipadd.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.grpdns2.ResumeLayout(False)
        Me.grpdns2.PerformLayout()
        Me.grpdns1.ResumeLayout(False)
        Me.grpdns1.PerformLayout()
        Me.grpdefgateway.ResumeLayout(False)
        Me.grpdefgateway.PerformLayout()
        Me.grpsubnetmask.ResumeLayout(False)
        Me.grpsubnetmask.PerformLayout()
        Me.grpendipadd.ResumeLayout(False)
        Me.grpendipadd.PerformLayout()
        Me.grpstartipadd.ResumeLayout(False)
        Me.grpstartipadd.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
