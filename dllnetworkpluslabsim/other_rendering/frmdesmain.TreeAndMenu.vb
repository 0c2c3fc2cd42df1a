' Builds the device palette tree, starts drags from it and handles the design form's device and
' connection menu commands, reading and writing the Access tables through the shared OleDb
' connection con. A left click on a model node in treDevices sets seldev and the icon path strico,
' then starts a drag. GiveFeedback reuses strico as the cursor, so MouseDown must set it before
' DoDragDrop. When a switch model is added, portsadd_ip writes one ip row per port, numbering them
' after the current largest ip_index from fetch_maxindex, and then one switch_macaddr row.
' delete_tableentries clears every table those inserts fill.
Imports System
Imports System.Windows.Forms
Imports System.Data.OleDb
Imports System.Drawing

Partial Public Class frmdesmain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each delete runs at once with no transaction or Try, so an error in one table stops the
    ''' sequence with the earlier tables already empty and the later ones untouched.
    ''' </summary>
    Private Sub delete_tableentries()


        Dim cmd As OleDbCommand

        'Delete all hostnames from the database table

        cmd = New OleDbCommand("delete * from devicenames", con)
        cmd.ExecuteNonQuery()


        'Delete all ipaddress from the database

        cmd = New OleDbCommand("delete * from ip", con)
        cmd.ExecuteNonQuery()


        'Reset the sub-interface feature and delete all sub-interface

        cmd = New OleDbCommand("delete * from sub_int_det", con)
        cmd.ExecuteNonQuery()


        'Reset the mac address related information 

        cmd = New OleDbCommand("delete * from switch_macaddr", con)
        cmd.ExecuteNonQuery()

        'Delete all device name from ipv4 database
        cmd = New OleDbCommand("delete * from pcipv4prop", con)
        cmd.ExecuteNonQuery()

        'Delete all the device name from pcwirelessconf database
        cmd = New OleDbCommand("delete * from pcwirelessconf", con)
        cmd.ExecuteNonQuery()

        'Delete all the device name from accpoint_setup_autoconfdhcp database
        cmd = New OleDbCommand("delete * from accpoint_setup_autoconfdhcp", con)
        cmd.ExecuteNonQuery()

        'Delete all the device name from accpoint_setup_staticip database
        cmd = New OleDbCommand("delete * from accpoint_setup_staticip", con)
        cmd.ExecuteNonQuery()

        'Delete all the device name from accpoint_wireless database
        cmd = New OleDbCommand("delete * from accpoint_wireless", con)
        cmd.ExecuteNonQuery()

        'Delete all the device name from dhcpserver_tbl database
        cmd = New OleDbCommand("delete * from dhcpserver_tbl", con)
        cmd.ExecuteNonQuery()

        'Delete all the device name from dhcp_userlogin database
        cmd = New OleDbCommand("delete * from dhcp_userlogin", con)
        cmd.ExecuteNonQuery()

        'Delete all the device name from accpoint_macfilter database
        cmd = New OleDbCommand("delete * from accpoint_macfilter", con)
        cmd.ExecuteNonQuery()
    End Sub
    ''' <summary>
    ''' Images are added in a fixed order, and that order sets the index used below: router 0,
    ''' switch 1, PC 2, serial 3, server 4, access point 5, wireless 6. Image.FromFile throws if any
    ''' icon is missing from gstrpath.
    ''' </summary>
    Private Sub adding_imageto_treeview()
        Dim imglist As New ImageList
        imglist.Images.Add(Image.FromFile(gstrpath & "\router.ico"))
        imglist.Images.Add(Image.FromFile(gstrpath & "\switch.ico"))
        imglist.Images.Add(Image.FromFile(gstrpath & "\Pc04.ico"))
        imglist.Images.Add(Image.FromFile(gstrpath & "\serial.ico"))
        imglist.Images.Add(Image.FromFile(gstrpath & "\app-server.ico"))
        imglist.Images.Add(Image.FromFile(gstrpath & "\access-point.ico"))
        imglist.Images.Add(Image.FromFile(gstrpath & "\wireless.ico"))


        ' Index 0 is the tree's default, so any node added without its own index shows the router
        ' icon.
        treDevices.ImageList = imglist
        treDevices.ImageIndex = 0
        treDevices.SelectedImageIndex = 0

        Dim tvroutgp As New TreeNode("Routers")
        tvroutgp.ImageIndex = 0
        tvroutgp.SelectedImageIndex = 0
        treDevices.Nodes.Add(tvroutgp)

        ' The arguments are key, text, image index and selected image index. Every child in a
        ' group shares the same key, so keys do not tell nodes apart; MouseDown reads the node
        ' text into seldev instead.
        tvroutgp.Nodes.Add("0", "2501", 0, 0)
        tvroutgp.Nodes.Add("0", "3620", 0, 0)


        Dim tvbrdgp As New TreeNode("Switches")
        tvbrdgp.ImageIndex = 1
        tvbrdgp.SelectedImageIndex = 1
        treDevices.Nodes.Add(tvbrdgp)

        tvbrdgp.Nodes.Add("1", "2950", 1, 1)
        tvbrdgp.Nodes.Add("1", "2970G-24T", 1, 1)

        Dim tvotherdev As New TreeNode("Other devices")
        tvotherdev.ImageIndex = 2
        tvotherdev.SelectedImageIndex = 2
        treDevices.Nodes.Add(tvotherdev)

        tvotherdev.Nodes.Add("2", "PC", 2, 2)
        ' Server and AccessPoint use images 4 and 5, while Wireless PC reuses the PC image 2.
        tvotherdev.Nodes.Add("2", "Server", 4, 4)
        tvotherdev.Nodes.Add("2", "AccessPoint", 5, 5)
        tvotherdev.Nodes.Add("2", "Wireless PC", 2, 2)


        Dim tvconnectors As New TreeNode("Connectors")
        tvconnectors.ImageIndex = 3
        tvconnectors.SelectedImageIndex = 3
        treDevices.Nodes.Add(tvconnectors)

        tvconnectors.Nodes.Add("3", "Serial", 3, 3)
        tvconnectors.Nodes.Add("3", "Ethernet", 3, 3)
        tvconnectors.Nodes.Add("3", "IsdnBri", 3, 3)
        tvconnectors.Nodes.Add("3", "Fast Ethernet", 3, 3)
        tvconnectors.Nodes.Add("3", "Gigabit Ethernet", 3, 3)
        tvconnectors.Nodes.Add("3", "Cross Ethernet", 3, 3)
        tvconnectors.Nodes.Add("3", "Console", 3, 3)
        ' Only the Wireless connector uses the wireless image 6; every other connector uses the
        ' serial image 3.
        tvconnectors.Nodes.Add("3", "Wireless", 6, 6)
    End Sub

    ''' <summary>
    ''' Reads the saved window state from the VB registry settings store and returns "" for any
    ''' missing value. Without a saved Max value, nothing is restored.
    ''' </summary>
    Private Sub procto_restoreformsettings()

        Dim curl, curt, curwidth, curheight, curmax As String


        ''restore the previous window size and position 
        curl = GetSetting("Networkpluslabsim", "frmdesmain", "Left", "")
        curt = GetSetting("Networkpluslabsim", "frmdesmain", "Top", "")
        curwidth = GetSetting("Networkpluslabsim", "frmdesmain", "Width", "")
        curheight = GetSetting("Networkpluslabsim", "frmdesmain", "Height", "")
        curmax = GetSetting("Networkpluslabsim", "frmdesmain", "Max", "")
        If curmax = "" Then
            Exit Sub
        End If

        ' curmax is a string compared with integer cases, so VB converts it to a number; "2"
        ' maximizes, "1" leaves the window as it is, and any other number applies the saved
        ' bounds.
        Select Case curmax
            Case 2
                Me.WindowState = FormWindowState.Maximized
            Case 1

            Case Else

                ' Bounds are skipped only when all four values are empty. Otherwise each string is
                ' converted implicitly to an integer when assigned, so all four must hold numbers.
                If curl = "" And curt = "" And curwidth = "" And curheight = "" Then
                Else
                    Me.Left = curl
                    Me.Top = curt
                    Me.Width = curwidth
                    Me.Height = curheight
                End If
        End Select
    End Sub

    ''' <summary>
    ''' The three named device types set blnconfdev and open their form without blocking. Any other
    ''' selection opens frmIPassign modally and leaves blnconfdev unchanged.
    ''' </summary>
    Private Sub mnuconfigdev_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuconfigdev.Click
        Select Case seldev
            Case "PC", "Wireless PC"
                blnconfdev = True
                Dim ipv4 As New frmipv4properties
                ipv4.Show()

            Case "Server"
                blnconfdev = True
                Dim dhcp As New DhcpServerForm
                dhcp.Show()
            Case "AccessPoint"
                blnconfdev = True
                Dim ap As New frmaccesspoint
                ap.Show()
            Case Else
                Dim ipaddassign As New frmIPassign
                ipaddassign.ShowDialog()
        End Select

    End Sub
    ''' <summary>
    ''' Hit-tests the double-click point against each placed device: useddev row 0 holds x, row 1
    ''' holds y and row 2 the device label, and each device occupies a 30x30 box from its top-left
    ''' corner. Example: a device at (100,50) matches a click at (115,70), because
    ''' 100&lt;=115&lt;=130 and 50&lt;=70&lt;=80.
    ''' </summary>
    Private Sub mnudevprop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnudevprop.Click
        Dim i As Integer
        For i = 0 To dv - 1

            ' The loop does not stop at the first hit, so overlapping boxes call showdevprop once
            ' per match, and ipassign_dev keeps the last matched label.
            If dbclickx >= useddev(0, i) And dbclickx <= useddev(0, i) + 30 And dbclicky >= useddev(1, i) And dbclicky <= useddev(1, i) + 30 Then
                ipassign_dev = useddev(2, i)
                showdevprop()
            End If

        Next

    End Sub
    ''' <summary>
    ''' The modal dialog must close before the canvas is repainted. The connection is removed only
    ''' when selinterface is non-empty once the dialog has closed.
    ''' </summary>
    Private Sub mnuremcon_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuremcon.Click

        Dim frmrmcon As New frmremcon
        frmrmcon.ShowDialog()
        booldoinvoke = False 'Do no backup function when removing the connection 
        picnetwork.Invalidate()
        picnetwork.Refresh()
        If selinterface <> "" Then
            remove_interfaceconnection()
            pic_refresh = True
            paintpic("")
        End If
    End Sub
    Private Sub mnuremdev_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuremdev.Click
        If dv > 0 Then
            Dim restoreondel As Integer
            ' MsgBox returns the button pressed; only Yes runs the removal steps.
            restoreondel = MsgBox("Are you sure you want to remove the Device", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Confirm Remove Device")
            ' The canvas below is cleared and repainted even when the user answers No.
            If restoreondel = vbYes Then
                ' Connections, then sub-interfaces, then all interfaces are removed, in that
                ' order.
                procto_remcon()
                procto_remsubinterface()
                procto_remove_allinterfaces()
            End If
            ' Clearing the image and setting pic_refresh before paintpic makes the canvas redraw
            ' from nothing. The flag is set again afterwards, so it is True once this handler
            ' finishes whatever paintpic does with it.
            picnetwork.Image = Nothing
            pic_refresh = True
            paintpic("")
            pic_refresh = True
        End If
    End Sub
    ''' <summary>
    ''' The hostname is bound as a positional OleDb parameter (the ? is matched by order, not by the
    ''' @ name), while the integer coordinates and index are written straight into the SQL text.
    ''' </summary>
    Private Sub insert_devicenames(ByVal devname As String, ByVal x_pos As Integer, ByVal y_pos As Integer, ByVal devindex As Integer)

        Dim cmd As OleDbCommand
        'Insert the hostname into the database 

        cmd = New OleDbCommand("INSERT into devicenames (hostname,xpos,ypos,ref) values(?, " & x_pos & "," & y_pos & "," & devindex & ")", con)
        cmd.Parameters.AddWithValue("@hostname", devname)
        cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' The port layout is chosen by ipassign_dev, not by host_name. A model not listed below gets
    ''' no ip rows but still gets a MAC address row. Row counts per model: 2950 13, 2970G-24T 27,
    ''' 2960-24TT-L 27, 2960-8TC-L 10, 1912 15.
    ''' </summary>
    Public Sub portsadd_ip(ByVal host_name As String)
        Dim cmd As OleDbCommand
        Dim ipindex As Integer
        Dim porttype As String
        Dim mac_addr1 As String = ""

        If ipassign_dev = "2950" Then

            ' Each new row takes the next number after the current largest ip_index. Example: with
            ' a maximum of 40, a 2950's FastEthernet0/1 to 0/12 get 41 to 52; the fetch after the
            ' loop returns 52, so FastEthernet1 gets 53.
            ipindex = fetch_maxindex()

            'Add the first 12 ports of 2950 switch 

            Dim k As Integer
            For k = 1 To 12
                porttype = "FastEthernet0/" & k
                ipindex = ipindex + 1
                cmd = New OleDbCommand("INSERT INTO ip (interfacetype,ipadd,maskadd,hostname,int_category,ip_index) VALUES ('" & porttype & "','NA','NA',?, 'Ethernet'," & ipindex & ")", con)
                cmd.Parameters.AddWithValue("@hostname", host_name)
                cmd.ExecuteNonQuery()
            Next
            ipindex = fetch_maxindex()
            ipindex = ipindex + 1
            ' The closing row per model fills todevice and tointerface with 'NA' instead of ipadd
            ' and maskadd. Its int_category is 'Ethernet' here and 'FastEthernet' for the 2970 and
            ' 2960 models.
            cmd = New OleDbCommand("INSERT INTO ip (interfacetype,hostname,todevice,tointerface,int_category,ip_index) VALUES ('FastEthernet1',?,'NA','NA', 'Ethernet'," & ipindex & ")", con)
            cmd.Parameters.AddWithValue("@hostname", host_name)
            cmd.ExecuteNonQuery()

        ElseIf ipassign_dev = "2970G-24T" Then

            ipindex = fetch_maxindex()

            'Add the first 24 ports of 2970 switch
            Dim j As Integer
            For j = 1 To 24
                porttype = "FastEthernet0/" & j
                ipindex = ipindex + 1
                cmd = New OleDbCommand("INSERT INTO ip (interfacetype,ipadd,maskadd,hostname,int_category,ip_index) VALUES ('" & porttype & "','NA','NA',?, 'Ethernet'," & ipindex & ")", con)
                cmd.Parameters.AddWithValue("@hostname", host_name)
                cmd.ExecuteNonQuery()
            Next

            'Add last 2 ports of 2970 switch

            Dim k As Integer
            For k = 1 To 2
                ' The "Gigabit Ethernet0/" prefix contains a space, unlike the FastEthernet port
                ' names; the same text is used for the 2960-24TT-L uplinks.
                porttype = "Gigabit Ethernet0/" & k
                ipindex = ipindex + 1
                cmd = New OleDbCommand("INSERT INTO ip (interfacetype,ipadd,maskadd,hostname,int_category,ip_index) VALUES ('" & porttype & "','NA','NA',?, 'Ethernet'," & ipindex & ")", con)
                cmd.Parameters.AddWithValue("@hostname", host_name)
                cmd.ExecuteNonQuery()
            Next
            ipindex = fetch_maxindex()
            ipindex = ipindex + 1
            cmd = New OleDbCommand("INSERT INTO ip (interfacetype,hostname,todevice,tointerface,int_category,ip_index) VALUES ('FastEthernet1',?,'NA','NA', 'FastEthernet'," & ipindex & ")", con)
            cmd.Parameters.AddWithValue("@hostname", host_name)
            cmd.ExecuteNonQuery()

        ElseIf ipassign_dev = "2960-24TT-L" Then


            ipindex = fetch_maxindex()
            'Add the first 24 ports of the switch
            Dim p As Integer
            For p = 1 To 24
                porttype = "FastEthernet0/" & p
                ipindex = ipindex + 1
                cmd = New OleDbCommand("INSERT INTO ip (interfacetype,ipadd,maskadd,hostname,int_category,ip_index) VALUES ('" & porttype & "','NA','NA',?, 'Ethernet'," & ipindex & ")", con)
                cmd.Parameters.AddWithValue("@hostname", host_name)
                cmd.ExecuteNonQuery()
            Next

            Dim j As Integer
            For j = 1 To 2
                porttype = "Gigabit Ethernet0/" & j
                ipindex = ipindex + 1
                cmd = New OleDbCommand("INSERT INTO ip (interfacetype,ipadd,maskadd,hostname,int_category,ip_index) VALUES ('" & porttype & "','NA','NA',?, 'Ethernet'," & ipindex & ")", con)
                cmd.Parameters.AddWithValue("@hostname", host_name)
                cmd.ExecuteNonQuery()
            Next
            ipindex = fetch_maxindex()
            ipindex = ipindex + 1
            cmd = New OleDbCommand("INSERT INTO ip (interfacetype,hostname,todevice,tointerface,int_category,ip_index) VALUES ('FastEthernet1',?,'NA','NA', 'FastEthernet'," & ipindex & ")", con)
            cmd.Parameters.AddWithValue("@hostname", host_name)
            cmd.ExecuteNonQuery()

        ElseIf ipassign_dev = "2960-8TC-L" Then

            ipindex = fetch_maxindex()
            Dim p As Integer
            For p = 1 To 8
                porttype = "FastEthernet0/" & p
                ipindex = ipindex + 1
                cmd = New OleDbCommand("INSERT INTO ip (interfacetype,ipadd,maskadd,hostname,int_category,ip_index) VALUES ('" & porttype & "','NA','NA',?, 'Ethernet'," & ipindex & ")", con)
                cmd.Parameters.AddWithValue("@hostname", host_name)
                cmd.ExecuteNonQuery()
            Next

            ipindex = fetch_maxindex()
            ipindex = ipindex + 1
            ' The 2960-8TC-L has only one Gigabit port, so it is inserted directly instead of in a
            ' loop.
            cmd = New OleDbCommand("INSERT INTO ip (interfacetype,ipadd,maskadd,hostname,int_category,ip_index) VALUES ('Gigabit Ethernet0/1','NA','NA',?, 'Ethernet'," & ipindex & ")", con)
            cmd.Parameters.AddWithValue("@hostname", host_name)
            cmd.ExecuteNonQuery()

            ipindex = fetch_maxindex()
            ipindex = ipindex + 1
            cmd = New OleDbCommand("INSERT INTO ip (interfacetype,hostname,todevice,tointerface,int_category,ip_index) VALUES ('FastEthernet1',?,'NA','NA', 'FastEthernet'," & ipindex & ")", con)
            cmd.Parameters.AddWithValue("@hostname", host_name)
            cmd.ExecuteNonQuery()

        ElseIf ipassign_dev = "1912" Then

            ipindex = fetch_maxindex()
            Dim k As Integer
            For k = 1 To 12
                porttype = "Ethernet0/" & k
                ipindex = ipindex + 1
                cmd = New OleDbCommand("INSERT INTO ip (interfacetype,ipadd,maskadd,hostname,int_category,ip_index) VALUES ('" & porttype & "','NA','NA',?, 'Ethernet'," & ipindex & ")", con)
                cmd.Parameters.AddWithValue("@hostname", host_name)
                cmd.ExecuteNonQuery()
            Next

            ipindex = fetch_maxindex()
            ipindex = ipindex + 1
            ' The 1912 skips from Ethernet0/12 to FastEthernet0/26 and 0/27. These rows count up
            ' from the fetched maximum without fetching it again.
            cmd = New OleDbCommand("INSERT INTO ip (interfacetype,ipadd,maskadd,hostname,int_category,ip_index) VALUES ('FastEthernet0/26','NA','NA',?, 'Ethernet'," & ipindex & ")", con)
            cmd.Parameters.AddWithValue("@hostname", host_name)
            cmd.ExecuteNonQuery()

            ipindex = ipindex + 1
            cmd = New OleDbCommand("INSERT INTO ip (interfacetype,ipadd,maskadd,hostname,int_category,ip_index) VALUES ('FastEthernet0/27','NA','NA',?, 'Ethernet'," & ipindex & ")", con)
            cmd.Parameters.AddWithValue("@hostname", host_name)
            cmd.ExecuteNonQuery()

            ipindex = ipindex + 1
            cmd = New OleDbCommand("INSERT INTO ip (interfacetype,hostname,todevice,tointerface,int_category,ip_index) VALUES ('Ethernet0',?,'NA','NA', 'Ethernet'," & ipindex & ")", con)
            cmd.Parameters.AddWithValue("@hostname", host_name)
            cmd.ExecuteNonQuery()

        End If

        'Insert the Mac addresses of the switch into the switch macaddr table 

        mac_addr1 = "00A0.c914."
        mac_addr1 = mac_addr1 + CreateMacAddr()

        cmd = New OleDbCommand("insert into switch_macaddr(mac_addr,dev_name) values('" & mac_addr1 & "',?)", con)
        cmd.Parameters.AddWithValue("@dev_name", host_name)
        cmd.ExecuteNonQuery()
    End Sub
    ''' <summary>
    ''' MAX over ip_index ignores zero rows. An aggregate query returns one row even on an empty
    ''' table, and its value is NULL then, which IIf turns into 0. If any error occurs, the message
    ''' is shown and the function returns Integer's default of 0.
    ''' </summary>
    Private Function fetch_maxindex() As Integer
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader

        Try
            cmd = New OleDbCommand("select max(ip_index) from ip where ip_index<>0", con)
            dr = cmd.ExecuteReader
            If dr.HasRows Then
                dr.Read()
                fetch_maxindex = IIf(IsDBNull(dr(0)), 0, dr(0))
            Else
                fetch_maxindex = 0
            End If
            dr.Close()
        Catch ex As System.Exception
            MessageBox.Show(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' nodeclick is False before an expand and after a collapse, and becomes True only once an
    ''' expand has finished.
    ''' </summary>
    Private Sub treDevices_AfterCollapse(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treDevices.AfterCollapse
        nodeclick = False
    End Sub

    Private Sub treDevices_AfterExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treDevices.AfterExpand
        nodeclick = True
    End Sub

    Private Sub treDevices_BeforeExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles treDevices.BeforeExpand
        nodeclick = False
    End Sub

    ''' <summary>
    ''' Both branches load the same cursor from strico, so the drag effect never changes the cursor.
    ''' strico must already point to a readable icon file set by MouseDown, or the fixed error
    ''' message is shown.
    ''' </summary>
    Private Sub treDevices_GiveFeedback(ByVal sender As Object, ByVal e As System.Windows.Forms.GiveFeedbackEventArgs) Handles treDevices.GiveFeedback
        Try
            ' Set the custom cursor based upon the effect.
            e.UseDefaultCursors = False
            If ((e.Effect And DragDropEffects.Move) = DragDropEffects.Move) Then

                Cursor.Current = New Cursor(strico)
            Else


                Cursor.Current = New Cursor(strico)
            End If
        Catch ex As System.Exception
            MessageBox.Show("Give feed back error")
        End Try
    End Sub

    ''' <summary>
    ''' Only left clicks on child nodes start a drag. Group nodes have no Parent and are ignored, as
    ''' are clicks on empty space.
    ''' </summary>
    Private Sub treDevices_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles treDevices.MouseDown

        Dim TrV As TreeView = CType(sender, TreeView)
        Try
            ' Start dragging only if the left mouse button is clicked.
            If e.Button = MouseButtons.Left Then
                Dim tn As TreeNode
                ' Node at the point where mouse is clicked.
                tn = TrV.GetNodeAt(e.X, e.Y)

                ' Select the node at the mouse position.
                TrV.SelectedNode = tn

                If TrV.SelectedNode Is Nothing Then
                    Exit Sub
                End If
                If TrV.SelectedNode.Parent Is Nothing Then
                    Exit Sub
                End If
                seldev = TrV.SelectedNode.Text
                ' seldevcat is given the same node text as seldev.
                seldevcat = seldev
                ' These lists cover more model and connector names than the tree shows. Text
                ' matching none of them leaves strico with its previous value.
                If seldev = "2501" Or seldev = "2503" Or seldev = "2610" Or seldev = "2620" Or seldev = "805" Or seldev = "806" Or seldev = "1710" Or seldev = "1720" Or seldev = "2621" Or seldev = "3620" Or seldev = "3640" Then
                    strico = gstrpath + "\router.ico"

                ElseIf seldev = "2950" Or seldev = "1912" Or seldev = "2960-24TT-L" Or seldev = "2960-8TC-L" Or seldev = "2970G-24T" Then
                    strico = gstrpath + "\switch.ico"

                ElseIf seldev = "PC" Or seldev = "Wireless PC" Then
                    strico = gstrpath + "\Pc04.ico"


                ElseIf seldev = "Serial" Or seldev = "Ethernet" Or seldev = "IsdnBri" Or seldev = "Frame Relay" Or seldev = "Fast Ethernet" Or seldev = "Gigabit Ethernet" Or seldev = "Cross Ethernet" Or seldev = "Console" Then
                    strico = gstrpath + "\serial.ico"
                ElseIf seldev = "Server" Then
                    strico = gstrpath + "\app-server.ico"
                ElseIf seldev = "AccessPoint" Then
                    strico = gstrpath & "\access-point.ico"
                ElseIf seldev = "Wireless" Then
                    strico = gstrpath & "\wireless.ico"
                End If

                ' The icon file is loaded as a bitmap and becomes the drag data.
                Dim img As New Bitmap(strico)

                ' DoDragDrop blocks until the drop finishes, so the bitmap is disposed only after
                ' the drop. A drop handler that needs the image must copy it rather than keep this
                ' reference. Only Copy is offered as an effect.
                TrV.DoDragDrop(img, DragDropEffects.Copy)
                img.Dispose()

            End If
        Catch excpt As Exception
            MessageBox.Show(excpt.Message)
        End Try
    End Sub

End Class
