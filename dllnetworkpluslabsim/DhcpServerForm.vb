' Declares the controls of a dialog that collects four dotted addresses (start, end, subnet mask
' and default gateway), a username and password, and OK and Cancel buttons. The constructor runs
' InitializeComponent to build these controls. Dispose releases the designer's component container
' before the base form cleans up its own resources. The WithEvents declarations let Handles
' clauses in this class attach event handlers to these controls.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class DhcpServerForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each address is typed into four numbered text boxes with labels between them, so code that
    ''' reads or fills an address must handle all four boxes.
    ''' </summary>
    Friend WithEvents txtdefgate4 As System.Windows.Forms.TextBox
    Friend WithEvents txtdefgate1 As System.Windows.Forms.TextBox
    Friend WithEvents lbldefgate3 As System.Windows.Forms.Label
    Friend WithEvents lbldefgate1 As System.Windows.Forms.Label
    Friend WithEvents txtdefgate3 As System.Windows.Forms.TextBox
    Friend WithEvents txtdefgate2 As System.Windows.Forms.TextBox
    Friend WithEvents lbldefgate2 As System.Windows.Forms.Label
    Friend WithEvents grpsubnetmask As System.Windows.Forms.GroupBox
    Friend WithEvents txtsubmask4 As System.Windows.Forms.TextBox
    Friend WithEvents txtsubmask1 As System.Windows.Forms.TextBox
    Friend WithEvents lblsubmask3 As System.Windows.Forms.Label
    Friend WithEvents lblsubmask1 As System.Windows.Forms.Label
    Friend WithEvents txtsubmask3 As System.Windows.Forms.TextBox
    Friend WithEvents txtsubmask2 As System.Windows.Forms.TextBox
    Friend WithEvents lblsubmask2 As System.Windows.Forms.Label
    Friend WithEvents grpendipadd As System.Windows.Forms.GroupBox
    Friend WithEvents txtendipadd4 As System.Windows.Forms.TextBox
    Friend WithEvents txtendipadd1 As System.Windows.Forms.TextBox
    Friend WithEvents lblendipadd3 As System.Windows.Forms.Label
    Friend WithEvents lblendipadd1 As System.Windows.Forms.Label
    Friend WithEvents txtendipadd3 As System.Windows.Forms.TextBox
    Friend WithEvents txtendipadd2 As System.Windows.Forms.TextBox
    Friend WithEvents lblendipadd2 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents grpstartipadd As System.Windows.Forms.GroupBox
    Friend WithEvents txtstartipadd4 As System.Windows.Forms.TextBox
    Friend WithEvents txtstartipadd1 As System.Windows.Forms.TextBox
    Friend WithEvents lblstartadd3 As System.Windows.Forms.Label
    Friend WithEvents lblstartadd1 As System.Windows.Forms.Label
    Friend WithEvents txtstartipadd3 As System.Windows.Forms.TextBox
    Friend WithEvents txtstartipadd2 As System.Windows.Forms.TextBox
    Friend WithEvents lblstartadd2 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' These credential fields and the OK and Cancel buttons are declared as Friend, so other code
    ''' in the same assembly can reach them directly.
    ''' </summary>
    Friend WithEvents txtpassword As System.Windows.Forms.TextBox
    Friend WithEvents txtusername As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblusername As System.Windows.Forms.Label
    Friend WithEvents butok As System.Windows.Forms.Button
    Friend WithEvents butcancel As System.Windows.Forms.Button

    Dim blnexist As Boolean
    Dim blnadduser As Boolean

    ''' <summary>
    ''' InitializeComponent must run before any member touches the controls above, because until it
    ''' runs those fields hold Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes the base form's Dispose run even if disposing the component
        ' container throws.
        Try
            ' The components container is skipped when disposing is False, as happens during
            ' finalization, and when no container was ever created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The same disposing flag is passed on so the base form frees its window handle and
            ' child controls in the matching mode.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
