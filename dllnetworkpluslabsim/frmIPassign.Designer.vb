<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIPassign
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmIPassign))
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblintname = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtipaddress = New System.Windows.Forms.TextBox
        Me.txtmaskaddress = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.lstintname = New System.Windows.Forms.ListBox
        Me.lstipaddress = New System.Windows.Forms.ListBox
        Me.lstmaskaddress = New System.Windows.Forms.ListBox
        Me.cmdclose = New System.Windows.Forms.Button
        Me.cmdipassign = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(152, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(289, 20)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Please Select the Interface to assign the IP address"
        '
        'lblintname
        '
        Me.lblintname.AutoSize = True
        Me.lblintname.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblintname.Location = New System.Drawing.Point(256, 42)
        Me.lblintname.Name = "lblintname"
        Me.lblintname.Size = New System.Drawing.Size(18, 18)
        Me.lblintname.TabIndex = 2
        Me.lblintname.Text = "X"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 83)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(134, 16)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Enter the IP address :"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 121)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(155, 16)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Enter the Mask address :"
        '
        'txtipaddress
        '
        Me.txtipaddress.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtipaddress.Location = New System.Drawing.Point(215, 77)
        Me.txtipaddress.Name = "txtipaddress"
        Me.txtipaddress.Size = New System.Drawing.Size(199, 22)
        Me.txtipaddress.TabIndex = 5
        '
        'txtmaskaddress
        '
        Me.txtmaskaddress.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtmaskaddress.Location = New System.Drawing.Point(215, 121)
        Me.txtmaskaddress.Name = "txtmaskaddress"
        Me.txtmaskaddress.Size = New System.Drawing.Size(199, 22)
        Me.txtmaskaddress.TabIndex = 6
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(17, 188)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(99, 16)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Interface Name"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(203, 188)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 16)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "I. P Address"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(389, 188)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(95, 16)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "Mask Address"
        '
        'lstintname
        '
        Me.lstintname.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstintname.FormattingEnabled = True
        Me.lstintname.ItemHeight = 16
        Me.lstintname.Location = New System.Drawing.Point(15, 210)
        Me.lstintname.Name = "lstintname"
        Me.lstintname.Size = New System.Drawing.Size(180, 132)
        Me.lstintname.TabIndex = 12
        '
        'lstipaddress
        '
        Me.lstipaddress.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstipaddress.FormattingEnabled = True
        Me.lstipaddress.ItemHeight = 16
        Me.lstipaddress.Location = New System.Drawing.Point(201, 210)
        Me.lstipaddress.Name = "lstipaddress"
        Me.lstipaddress.Size = New System.Drawing.Size(180, 132)
        Me.lstipaddress.TabIndex = 13
        '
        'lstmaskaddress
        '
        Me.lstmaskaddress.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstmaskaddress.FormattingEnabled = True
        Me.lstmaskaddress.ItemHeight = 16
        Me.lstmaskaddress.Location = New System.Drawing.Point(387, 210)
        Me.lstmaskaddress.Name = "lstmaskaddress"
        Me.lstmaskaddress.Size = New System.Drawing.Size(180, 132)
        Me.lstmaskaddress.TabIndex = 14
        '
        'cmdclose
        '
        Me.cmdclose.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdclose.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdclose.Location = New System.Drawing.Point(353, 353)
        Me.cmdclose.Name = "cmdclose"
        Me.cmdclose.Size = New System.Drawing.Size(113, 24)
        Me.cmdclose.TabIndex = 15
        Me.cmdclose.Text = "&Close"
        Me.cmdclose.UseVisualStyleBackColor = True
        '
        'cmdipassign
        '
        Me.cmdipassign.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdipassign.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdipassign.Location = New System.Drawing.Point(472, 353)
        Me.cmdipassign.Name = "cmdipassign"
        Me.cmdipassign.Size = New System.Drawing.Size(113, 24)
        Me.cmdipassign.TabIndex = 16
        Me.cmdipassign.Text = "Assign"
        Me.cmdipassign.UseVisualStyleBackColor = True
        '
        'frmIPassign
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Snow
        Me.ClientSize = New System.Drawing.Size(606, 390)
        Me.Controls.Add(Me.cmdipassign)
        Me.Controls.Add(Me.cmdclose)
        Me.Controls.Add(Me.lstmaskaddress)
        Me.Controls.Add(Me.lstipaddress)
        Me.Controls.Add(Me.lstintname)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtmaskaddress)
        Me.Controls.Add(Me.txtipaddress)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblintname)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmIPassign"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "IP Address assign"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblintname As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtipaddress As System.Windows.Forms.TextBox
    Friend WithEvents txtmaskaddress As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lstintname As System.Windows.Forms.ListBox
    Friend WithEvents lstipaddress As System.Windows.Forms.ListBox
    Friend WithEvents lstmaskaddress As System.Windows.Forms.ListBox
    Friend WithEvents cmdclose As System.Windows.Forms.Button
    Friend WithEvents cmdipassign As System.Windows.Forms.Button
End Class
