' Declares the controls, drawing objects and form-level state of a Windows form with a device
' tree, network label and description text boxes, a picture box inside a panel, and a right-click
' menu of device and connection commands. WithEvents lets Handles clauses bind to these controls'
' events. Flags, coordinates and arrays at form level keep their values between event calls. The
' constructor builds the controls, and Dispose releases the component container.
Imports Microsoft.VisualBasic.PowerPacks
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmdesmain
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cmdcancel As System.Windows.Forms.Button
    Friend WithEvents cmdexit As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents treDevices As System.Windows.Forms.TreeView
    Friend WithEvents txtnetdes As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtnetlabel As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents picnetwork As System.Windows.Forms.PictureBox
    Friend WithEvents popupmenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuconfigdev As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnudevprop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuremcon As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuremdev As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnunew As System.Windows.Forms.ToolStripMenuItem

    Dim nodeclick As Boolean
    Dim picedit As Boolean
    Dim blncancelclk As Boolean
    Dim mnusave_file As Boolean
    Dim init_txtclk As Boolean
    Dim init_txtclk1 As Boolean
    Dim useddev(,) As String
    Dim dv, r, s, p As Integer
    Dim linex As Integer
    Dim liney As Integer
    Dim dbclickx As Integer
    Dim dbclicky As Integer
    Dim conmove As Boolean
    Dim picdrag As Boolean
    Dim line_draw As Boolean
    Dim line_startx As Integer
    Dim line_starty As Integer
    Dim picmove As Boolean
    Dim seldev As String
    Dim strico As String = ""
    Dim pic_refresh As Boolean
    Dim rec As Integer
    Dim pre_dev_num As Integer
    Dim dragdevice As String
    Dim strint_text() As String
    ''' <summary>
    ''' PowerPacks line shapes are drawn only after being added to a ShapeContainer, so ShapeCon
    ''' holds them; both are Public so code outside the form can reach them.
    ''' </summary>
    Public Line1() As LineShape
    Public ShapeCon As ShapeContainer
    Dim sr As Integer
    Dim ap As Integer
    Dim wp As Integer
    Dim localmouseposition As Point
    ''' <summary>
    ''' Win32 WM_SIZE message number and its wParam values for restored, minimized and maximized
    ''' windows, for reacting to resize messages.
    ''' </summary>
    Const SIZE_RESTORED As Integer = 0
    Const WM_SIZE As Integer = &H5
    Const SIZE_MINIMIZED As Integer = 1
    Const SIZE_MAXIMIZED As Integer = 2

    ''' <summary>
    ''' InitializeComponent must run first so every control field is set before any code uses it.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base form dispose even if releasing components throws.
        Try
            ' A False disposing means the call comes from finalization, where other managed
            ' objects must not be touched; components stays Nothing if no component was ever
            ' added.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
