Imports System.Data.OleDb

Public Class frmdevicestats

    'Function: This form permits the user to see basic information such as interface name, ipaddress, connected to information
    ' of their devices.

    Private Sub cmdclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdclose.Click
        Me.Close()
    End Sub

    Private Sub lstInterfaces_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstInterfaces.Click
        Dim atfound As Boolean = False
        Dim intname As String
        ' With nothing selected this is empty, the query returns no rows and no dialog opens.
        intname = lstInterfaces.Text
        rem_int_sel = intname

        ' OleDb binds ? placeholders by position, not name, so the AddWithValue calls must stay in
        ' hostname, interfacetype order.
        Dim cmdgetsubint As New OleDbCommand("SELECT [sub_int_det].[sun_int_num],[sub_int_det].[todevice],[sub_int_det].[tointerface],[sub_int_det].[to_sub_int_num] FROM ip INNER JOIN sub_int_det ON [ip].[ip_index]=[sub_int_det].[ref] where [ip].hostname = ? and [ip].interfacetype = ? order by [sub_int_det].[sun_int_num] ", con)
        cmdgetsubint.Parameters.AddWithValue("@hostname", devicenet)
        cmdgetsubint.Parameters.AddWithValue("@interfacetype", intname)

        Dim subintread As OleDbDataReader = cmdgetsubint.ExecuteReader
        Dim frm As New frmSubintProp
        Do While subintread.Read
            atfound = True
            ' Example: interface Fa0/0 with sub-interface number 2 is listed as Fa0/0.2.
            frm.lstintname.Items.Add(intname & "." & subintread.Item(0))
            frm.lstcondevname.Items.Add(subintread.Item(1))
            frm.lstintsubif.Items.Add(subintread.Item(2) & "." & subintread.Item(3))
        Loop
        ' The reader is closed before the dialog opens so it does not hold the connection while
        ' the dialog is up.
        subintread.Close()

        If atfound = True Then
            frm.lbltext.Text = "Sub Interface Configuration Details"
            frm.ShowDialog()
            frm.Dispose()
        End If

    End Sub

    Private Sub frmdevicestats_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '-----------------------------------------------------------------------------------------------------------
        ' Purpose    : Shows the interfaces of the selected device with their ip address, mask address
        '               and the device each interface is connected to
        '-----------------------------------------------------------------------------------------------------------

        Dim tempconnectedto As String
        Dim connectedtoval As String = ""
        Dim connectstring As String

        lblDeviceName.Text = devicenet & "(" & ipassign_dev & ") Interface Configuration Details "

        ' Columns are read by position (0 interface, 1 IP, 2 mask, 4 connected flag, 5 and 6
        ' peer), so with SELECT * the ip table's column order must not change.
        Dim ipcommand As New OleDbCommand("select * from ip where hostname = ?", con)
        ipcommand.Parameters.AddWithValue("@hostname", devicenet)

        Dim ipread As OleDbDataReader = ipcommand.ExecuteReader
        'j populating the values as per the sql query and showing that on the device configuration 
        'j form for the selected hostname
        'j Enables the user to see the list of intefaces that the device has and the ipaddresses/maskaddress 
        'j of the interfaces which are already assigned        
        Do While ipread.Read
            ' All four lists get exactly one item per row, so the same index refers to the same
            ' interface in each.
            lstInterfaces.Items.Add(ipread.Item(0))

            If ipread.Item(1) = "" Or ipread.Item(1) = "UA" Then
                lstIpAddress.Items.Add("unassigned")
            Else
                lstIpAddress.Items.Add(ipread.Item(1))
            End If

            If ipread.Item(2) = "" Or ipread.Item(1) = "UA" Then
                lstMaskAddress.Items.Add("unassigned")
            Else
                lstMaskAddress.Items.Add(ipread.Item(2))
            End If

            '-----------------------------------------------------------------------------------
            ' Purpose    : Here Tempconnectedto is the variable which holds the device name 
            '              to which the interface is connected to
            '-----------------------------------------------------------------------------------
            If ipread.Item(4) = True Then
                ' A connected interface with no peer device (empty, or UA as an opened design
                ' stores it) is connected through its sub-interfaces.
                If ipread.Item(5) = "" Or ipread.Item(5) = "UA" Then
                    tempconnectedto = "Please Click on the interface to view Subinterface details"
                    connectedtoval = ""

                Else
                    tempconnectedto = ipread.Item(5)
                    connectedtoval = ipread.Item(6)

                End If
                connectstring = tempconnectedto & "," & connectedtoval

                lstConnections.Items.Add(connectstring)
            Else

                connectstring = "not connected"
                lstConnections.Items.Add(connectstring)
            End If

        Loop
        ipread.Close()

    End Sub
End Class
