Imports System.Drawing.Drawing2D
Imports System.IO
Imports System.Security.Cryptography
Imports Microsoft.VisualBasic.PowerPacks

'---------------------------------------------
'This is the main form for differnt operations
'1. Creating Physical Device Connection 
'2. Creating network maps
'3. Saving and retrieving configuration
'---------------------------------------------

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmdesmain
    Inherits System.Windows.Forms.Form

    Private nodeclick As Boolean 'If you click inside the device tree view this is true
    Private picedit As Boolean 'this is true when a conenction is being drawn/attached/selected to be removed
    Private blncancelclk As Boolean 'This is true when cancel button is clicked
    Private mnusave_file As Boolean 'This is true when a script file is saved from a script is deployed
    ''' <summary>
    ''' Starts False, as every Boolean field does, so the first click on the lab title can be told
    ''' apart from later ones.
    ''' </summary>
    Private init_txtclk As Boolean 'used to make sure the lab title is cleared only once when it is clicked
    Private init_txtclk1 As Boolean 'used to make sure the lab description is cleared only once when it is clicked
    ''' <summary>
    ''' Declared without bounds, so it stays Nothing until ReDim sizes it.
    ''' </summary>
    Private useddev(,) As String 'One column a device: x, y, model, hostname and icon path (rows 0 to 4)
    ''' <summary>
    ''' Devices are the columns, which is the last dimension of useddev. ReDim Preserve can change
    ''' only the last dimension, so it can grow useddev one device at a time while keeping rows 0 to
    ''' 4.
    ''' </summary>
    Private DeviceCount As Int32 'Number of devices on the design area, the next free column of useddev
    ''' <summary>
    ''' Each kind of device has its own counter, so routers, switches and PCs are numbered
    ''' independently and R1, SW1 and PC1 can coexist.
    ''' </summary>
    Private _routerCount, _switchCount, _pcCount As Int32 'numbers behind the default hostnames R1, SW1, PC1
    Private linex, liney As Int32
    Private dbclickx, dbclicky As Int32
    Private conmove As Boolean
    Private picdrag As Boolean
    Private line_draw As Boolean
    Private line_startx As Int32
    Private line_starty As Int32
    Private picmove As Boolean
    Private seldev As String
    ''' <summary>
    ''' Starts as an empty string, while seldev and dragdevice start as Nothing. Calling an instance
    ''' method on a field that is still Nothing throws.
    ''' </summary>
    Private strico As String = ""
    Private pic_refresh As Boolean
    Private rec As Int32
    Private pre_dev_num As Int32
    Private dragdevice As String
    ''' <summary>
    ''' Like useddev, it stays Nothing until sized, so UBound or indexing before then throws.
    ''' </summary>
    Private strint_text() As String
    ''' <summary>
    ''' Nothing until sized, and a LineShape is only drawn once its parent is a ShapeContainer such
    ''' as ShapeCon.
    ''' </summary>
    Public Line1() As LineShape
    Public ShapeCon As ShapeContainer

    'Minimizing from form code
    Private _serverCount, _accessPointCount, _wirelessPcCount As Int32 'and SR1, AP1, WP1
    ''' <summary>
    ''' Point is a structure, so this holds (0,0) rather than Nothing until it is set.
    ''' </summary>
    Private localmouseposition As Point
    ''' <summary>
    ''' Also a WM_SIZE wParam code: the one sent when the window returns to normal size.
    ''' </summary>
    Private Const SIZE_RESTORED As Integer = 0
    ''' <summary>
    ''' WM_SIZE, SIZE_MINIMIZED and SIZE_MAXIMIZED hold the Win32 values of the WM_SIZE message and
    ''' its wParam codes, so they must not be renumbered.
    ''' </summary>
    Private Const WM_SIZE As Integer = 5
    ''' <summary>
    ''' In WM_SIZE the size code arrives in wParam, while lParam carries the new client width and
    ''' height.
    ''' </summary>
    Private Const SIZE_MINIMIZED As Integer = 1
    Private Const SIZE_MAXIMIZED As Integer = 2

    ''' <summary>
    ''' InitializeComponent must run first, because every control field is Nothing until it does.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes the base Dispose run even when disposing the components throws.
        Try
            ' components is skipped on the finalizer path, where disposing is False and managed
            ' objects must not be touched.
            If disposing AndAlso components IsNot Nothing Then
                ' popupmenu was created with components as its container and is never added to
                ' Controls, so this call is what releases it.
                components.Dispose()
            End If
        Finally
            ' The base Form releases its handle and child controls here. Any exception from
            ' components.Dispose still propagates after this runs.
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmdesmain))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnunew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuopenconfig = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnusaveconfig = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuexportconfig = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuexit = New System.Windows.Forms.ToolStripMenuItem()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.panelnavbuttons = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.cmdexpconf = New System.Windows.Forms.Button()
        Me.cmdsaveconf = New System.Windows.Forms.Button()
        Me.cmdopenconffile = New System.Windows.Forms.Button()
        Me.cmdcancel = New System.Windows.Forms.Button()
        Me.cmdexit = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.treDevices = New System.Windows.Forms.TreeView()
        Me.txtnetdes = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtnetlabel = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.picnetwork = New System.Windows.Forms.PictureBox()
        Me.popupmenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuconfigdev = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnudevprop = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuremcon = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuremdev = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.panelnavbuttons.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.picnetwork, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.popupmenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(767, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnunew, Me.mnuopenconfig, Me.mnusaveconfig, Me.mnuexportconfig, Me.mnuexit})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'mnunew
        '
        Me.mnunew.Name = "mnunew"
        Me.mnunew.Size = New System.Drawing.Size(184, 22)
        Me.mnunew.Text = "New"
        '
        'mnuopenconfig
        '
        Me.mnuopenconfig.Name = "mnuopenconfig"
        Me.mnuopenconfig.Size = New System.Drawing.Size(184, 22)
        Me.mnuopenconfig.Text = "Open Config File"
        '
        'mnusaveconfig
        '
        Me.mnusaveconfig.Name = "mnusaveconfig"
        Me.mnusaveconfig.Size = New System.Drawing.Size(184, 22)
        Me.mnusaveconfig.Text = "Save Configuration"
        '
        'mnuexportconfig
        '
        Me.mnuexportconfig.Name = "mnuexportconfig"
        Me.mnuexportconfig.Size = New System.Drawing.Size(184, 22)
        Me.mnuexportconfig.Text = "Export Configuration"
        '
        'mnuexit
        '
        Me.mnuexit.Name = "mnuexit"
        Me.mnuexit.Size = New System.Drawing.Size(184, 22)
        Me.mnuexit.Text = "Exit"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 24.51108!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 75.48891!))
        Me.TableLayoutPanel1.Controls.Add(Me.panelnavbuttons, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel3, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 1, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 24)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 13.42593!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 86.57407!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(767, 436)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'panelnavbuttons
        '
        Me.panelnavbuttons.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TableLayoutPanel1.SetColumnSpan(Me.panelnavbuttons, 2)
        Me.panelnavbuttons.Controls.Add(Me.TableLayoutPanel2)
        Me.panelnavbuttons.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelnavbuttons.Location = New System.Drawing.Point(3, 3)
        Me.panelnavbuttons.Name = "panelnavbuttons"
        Me.panelnavbuttons.Size = New System.Drawing.Size(761, 52)
        Me.panelnavbuttons.TabIndex = 0
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 5
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.31183!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 19.30255!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 19.93336!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 19.90763!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.54463!))
        Me.TableLayoutPanel2.Controls.Add(Me.cmdexpconf, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cmdsaveconf, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cmdopenconffile, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cmdcancel, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cmdexit, 4, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label3, 0, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 15.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(759, 50)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'cmdexpconf
        '
        Me.cmdexpconf.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.cmdexpconf.BackColor = System.Drawing.SystemColors.Control
        Me.cmdexpconf.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdexpconf.Location = New System.Drawing.Point(303, 5)
        Me.cmdexpconf.Name = "cmdexpconf"
        Me.cmdexpconf.Size = New System.Drawing.Size(145, 24)
        Me.cmdexpconf.TabIndex = 7
        Me.cmdexpconf.Text = "&Export Configuration"
        Me.cmdexpconf.UseVisualStyleBackColor = False
        '
        'cmdsaveconf
        '
        Me.cmdsaveconf.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.cmdsaveconf.BackColor = System.Drawing.SystemColors.Control
        Me.cmdsaveconf.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdsaveconf.Location = New System.Drawing.Point(158, 5)
        Me.cmdsaveconf.Name = "cmdsaveconf"
        Me.cmdsaveconf.Size = New System.Drawing.Size(139, 24)
        Me.cmdsaveconf.TabIndex = 4
        Me.cmdsaveconf.Text = "&Save Configuration"
        Me.cmdsaveconf.UseVisualStyleBackColor = False
        '
        'cmdopenconffile
        '
        Me.cmdopenconffile.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.cmdopenconffile.BackColor = System.Drawing.SystemColors.Control
        Me.cmdopenconffile.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdopenconffile.Location = New System.Drawing.Point(3, 5)
        Me.cmdopenconffile.Name = "cmdopenconffile"
        Me.cmdopenconffile.Size = New System.Drawing.Size(148, 24)
        Me.cmdopenconffile.TabIndex = 3
        Me.cmdopenconffile.Text = "&Open Configuration File"
        Me.cmdopenconffile.UseVisualStyleBackColor = False
        '
        'cmdcancel
        '
        Me.cmdcancel.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.cmdcancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdcancel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdcancel.Location = New System.Drawing.Point(463, 5)
        Me.cmdcancel.Name = "cmdcancel"
        Me.cmdcancel.Size = New System.Drawing.Size(136, 24)
        Me.cmdcancel.TabIndex = 5
        Me.cmdcancel.Text = "Cancel && Exit"
        Me.cmdcancel.UseVisualStyleBackColor = False
        '
        'cmdexit
        '
        Me.cmdexit.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.cmdexit.BackColor = System.Drawing.SystemColors.Control
        Me.cmdexit.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdexit.Location = New System.Drawing.Point(623, 5)
        Me.cmdexit.Name = "cmdexit"
        Me.cmdexit.Size = New System.Drawing.Size(133, 24)
        Me.cmdexit.TabIndex = 6
        Me.cmdexit.Text = "E&xit"
        Me.cmdexit.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.Label3, 4)
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(3, 35)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(521, 15)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Devices and Connectors                                                                                        Network Design Area"
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.treDevices, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.txtnetdes, 0, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.Label2, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.txtnetlabel, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.Label4, 0, 3)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 61)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 5
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 90.44369!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 9.556314!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 47.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(182, 372)
        Me.TableLayoutPanel3.TabIndex = 2
        '
        'treDevices
        '
        Me.treDevices.Dock = System.Windows.Forms.DockStyle.Fill
        Me.treDevices.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.treDevices.Location = New System.Drawing.Point(3, 3)
        Me.treDevices.Name = "treDevices"
        Me.treDevices.Size = New System.Drawing.Size(176, 206)
        Me.treDevices.TabIndex = 0
        '
        'txtnetdes
        '
        Me.txtnetdes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtnetdes.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtnetdes.Location = New System.Drawing.Point(3, 304)
        Me.txtnetdes.Multiline = True
        Me.txtnetdes.Name = "txtnetdes"
        Me.txtnetdes.Size = New System.Drawing.Size(176, 65)
        Me.txtnetdes.TabIndex = 4
        Me.txtnetdes.Text = "Please enter the description of the lab here"
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(3, 215)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 15)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Lab Title :"
        '
        'txtnetlabel
        '
        Me.txtnetlabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtnetlabel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtnetlabel.Location = New System.Drawing.Point(3, 237)
        Me.txtnetlabel.Multiline = True
        Me.txtnetlabel.Name = "txtnetlabel"
        Me.txtnetlabel.Size = New System.Drawing.Size(176, 41)
        Me.txtnetlabel.TabIndex = 2
        Me.txtnetlabel.Text = "Enter the Lab Title here"
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(3, 283)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(100, 15)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Lab Description :"
        '
        'Panel1
        '
        Me.Panel1.AllowDrop = True
        Me.Panel1.AutoScroll = True
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.picnetwork)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(191, 61)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(573, 372)
        Me.Panel1.TabIndex = 3
        '
        'picnetwork
        '
        Me.picnetwork.BackColor = System.Drawing.SystemColors.Window
        Me.picnetwork.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picnetwork.Location = New System.Drawing.Point(0, 0)
        Me.picnetwork.Name = "picnetwork"
        Me.picnetwork.Size = New System.Drawing.Size(571, 370)
        Me.picnetwork.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picnetwork.TabIndex = 0
        Me.picnetwork.TabStop = False
        '
        'popupmenu
        '
        Me.popupmenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuconfigdev, Me.mnudevprop, Me.mnuremcon, Me.mnuremdev})
        Me.popupmenu.Name = "popupmenu"
        Me.popupmenu.Size = New System.Drawing.Size(183, 92)
        '
        'mnuconfigdev
        '
        Me.mnuconfigdev.Name = "mnuconfigdev"
        Me.mnuconfigdev.Size = New System.Drawing.Size(182, 22)
        Me.mnuconfigdev.Text = "Configure Device"
        '
        'mnudevprop
        '
        Me.mnudevprop.Name = "mnudevprop"
        Me.mnudevprop.Size = New System.Drawing.Size(182, 22)
        Me.mnudevprop.Text = "Device Properties"
        '
        'mnuremcon
        '
        Me.mnuremcon.Name = "mnuremcon"
        Me.mnuremcon.Size = New System.Drawing.Size(182, 22)
        Me.mnuremcon.Text = "Remove Connection"
        '
        'mnuremdev
        '
        Me.mnuremdev.Name = "mnuremdev"
        Me.mnuremdev.Size = New System.Drawing.Size(182, 22)
        Me.mnuremdev.Text = "Remove Device"
        '
        'frmdesmain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Snow
        Me.ClientSize = New System.Drawing.Size(767, 460)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MinimumSize = New System.Drawing.Size(783, 498)
        Me.Name = "frmdesmain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Network Map Designer"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.panelnavbuttons.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.picnetwork, System.ComponentModel.ISupportInitialize).EndInit()
        Me.popupmenu.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    ''' <summary>
    ''' Handles clauses name these WithEvents fields, so renaming one means renaming it in every
    ''' Handles clause.
    ''' </summary>
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    ''' <summary>
    ''' Its Text "File" has no ampersand, so the File menu gets no Alt access key.
    ''' </summary>
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuopenconfig As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnusaveconfig As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuexportconfig As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuexit As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Its rows split 13.4% and 86.6%. The button bar spans both columns on top. Below it, the left
    ''' 24.5% holds the device tree and lab text, and the right 75.5% holds the design panel.
    ''' </summary>
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents panelnavbuttons As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cmdexpconf As System.Windows.Forms.Button
    Friend WithEvents cmdsaveconf As System.Windows.Forms.Button
    ''' <summary>
    ''' These three buttons sit at x = 3, 158 and 303, which lays out Open, Save and Export from
    ''' left to right.
    ''' </summary>
    Friend WithEvents cmdopenconffile As System.Windows.Forms.Button
    ''' <summary>
    ''' Its doubled ampersand displays a literal &amp;, while E&amp;xit on cmdexit makes Alt+X its
    ''' key.
    ''' </summary>
    Friend WithEvents cmdcancel As System.Windows.Forms.Button
    Friend WithEvents cmdexit As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    ''' <summary>
    ''' Its three fixed rows take 47 + 20 + 70 = 137 of its 372 pixels. The two percent rows split
    ''' the remaining 235, giving about 212 to the tree and 22 to the title label.
    ''' </summary>
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents treDevices As System.Windows.Forms.TreeView
    Friend WithEvents txtnetdes As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    ''' <summary>
    ''' Its starting text is a prompt, which init_txtclk lets a click clear only once.
    ''' </summary>
    Friend WithEvents txtnetlabel As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    ''' <summary>
    ''' Docked to fill Panel1, it covers the whole design area, so mouse events over that area go to
    ''' this box rather than to Panel1.
    ''' </summary>
    Friend WithEvents picnetwork As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' A ContextMenuStrip appears only when it is shown or assigned to a control, and
    ''' InitializeComponent does neither.
    ''' </summary>
    Friend WithEvents popupmenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuconfigdev As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnudevprop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuremcon As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuremdev As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The File menu order comes from AddRange, not from this declaration order.
    ''' </summary>
    Friend WithEvents mnunew As System.Windows.Forms.ToolStripMenuItem

End Class
'----------------------------------
'End of frmdesmain
'----------------------------------
