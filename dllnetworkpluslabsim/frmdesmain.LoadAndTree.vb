' Sets up the main design form and its palette of devices. On load it empties the device tables in
' the database, resets the shared counters and arrays, and builds the device tree. It also
' restores the saved window placement. Pressing on a tree leaf records the device name in seldev
' and starts a drag that carries that device's icon. The context-menu handlers later read seldev,
' or look up a device on the canvas, to open a configuration dialog, remove items and repaint
' picnetwork. portsadd_ip writes one ip row per switch port, numbered on from fetch_maxindex, plus
' one switch_macaddr row.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Data.Oledb
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.PowerPacks
Partial Public Class frmdesmain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The database tables are emptied before the counters are reset, so a new design never starts
    ''' with rows from an earlier run. con must already be open, because the commands run on it
    ''' directly. A failed delete throws out of Load before the tree is built.
    ''' </summary>
    Private Sub frmdesmain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        booldoinvoke = True
        blncancelclk = False
        endcon = False
        picedit = False
        init_txtclk = False
        init_txtclk1 = False
        _routerCount = 0
        delete_tableentries()
        DeviceCount = 0 : _switchCount = 0 : _pcCount = 0 : ln = 0
        ' With DeviceCount at 0 this gives a 5 by 1 array, indices 0..4 by 0. Elsewhere row 0
        ' holds a device's x, row 1 its y and row 2 its model name.
        ReDim useddev(4, DeviceCount)
        nodeclick = False
        adding_imageto_treeview()
        procto_restoreformsettings()
        mnusave_file = False
        ReDim Line1(0)
        picnetwork.AllowDrop = True
        ReDim strint_text(0)
        seldevcat = ""
    End Sub

    ''' <summary>
    ''' Each statement runs on its own with no transaction. If one fails, the exception stops the
    ''' sequence and the tables after it keep their rows.
    ''' </summary>
    Private Sub delete_tableentries()
        Dim cmd As New OleDbCommand("delete * from devicenames", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("delete * from ip", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("delete * from sub_int_det", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("delete * from switch_macaddr", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("delete * from pcipv4prop", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("delete * from pcwirelessconf", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("delete * from accpoint_setup_autoconfdhcp", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("delete * from accpoint_setup_staticip", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("delete * from accpoint_wireless", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("delete * from dhcpserver_tbl", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("delete * from dhcp_userlogin", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("delete * from accpoint_macfilter", con)
        cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' The image indices follow the order of the Add calls: 0 router, 1 switch, 2 PC, 3 connector,
    ''' 4 server, 5 access point, 6 wireless. Each leaf passes its category number as the key and
    ''' then two image indices. The key repeats among siblings, so leaves are told apart by their
    ''' text, which treDevices_MouseDown matches.
    ''' </summary>
    Private Sub adding_imageto_treeview()

        Dim treeb As TreeNode
        Dim imgl As New ImageList()
        ' Each icon file must exist under gstrpath, or File.OpenRead throws out of Load. The
        ' streams are left open because an image made by Image.FromStream needs its stream for as
        ' long as it is used.
        imgl.Images.Add(Image.FromStream(File.OpenRead(gstrpath & "\router.ico")))
        imgl.Images.Add(Image.FromStream(File.OpenRead(gstrpath & "\switch.ico")))
        imgl.Images.Add(Image.FromStream(File.OpenRead(gstrpath & "\Pc04.ico")))
        imgl.Images.Add(Image.FromStream(File.OpenRead(gstrpath & "\serial.ico")))
        imgl.Images.Add(Image.FromStream(File.OpenRead(gstrpath & "\app-server.ico")))
        imgl.Images.Add(Image.FromStream(File.OpenRead(gstrpath & "\access-point.ico")))
        imgl.Images.Add(Image.FromStream(File.OpenRead(gstrpath & "\wireless.ico")))
        treDevices.ImageList = imgl
        treDevices.ImageIndex = 0
        treDevices.SelectedImageIndex = 0
        Dim twchild As TreeNode

        Dim tnart As New TreeNode("Routers")
        tnart.ImageIndex = 0
        tnart.SelectedImageIndex = 0
        treDevices.Nodes.Add(tnart)
        tnart.Nodes.Add("0", "2501", 0, 0)
        tnart.Nodes.Add("0", "3620", 0, 0)
        Dim tnswitch As New TreeNode("Switches")
        tnswitch.ImageIndex = 1
        tnswitch.SelectedImageIndex = 1
        treDevices.Nodes.Add(tnswitch)
        tnswitch.Nodes.Add("1", "2950", 1, 1)
        tnswitch.Nodes.Add("1", "2970G-24T", 1, 1)
        twchild = New TreeNode("Other devices")
        twchild.ImageIndex = 2
        twchild.SelectedImageIndex = 2
        treDevices.Nodes.Add(twchild)
        twchild.Nodes.Add("2", "PC", 2, 2)
        ' Server takes image 4, not its category's image 2. Wireless PC below reuses the PC image.
        twchild.Nodes.Add("2", "Server", 4, 4)
        twchild.Nodes.Add("2", "AccessPoint", 5, 5)
        twchild.Nodes.Add("2", "Wireless PC", 2, 2)
        treeb = New TreeNode("Connectors")
        treeb.ImageIndex = 3
        treeb.SelectedImageIndex = 3
        treDevices.Nodes.Add(treeb)
        treeb.Nodes.Add("3", "Serial", 3, 3)
        treeb.Nodes.Add("3", "Ethernet", 3, 3)
        treeb.Nodes.Add("3", "IsdnBri", 3, 3)
        treeb.Nodes.Add("3", "Fast Ethernet", 3, 3)
        treeb.Nodes.Add("3", "Gigabit Ethernet", 3, 3)
        treeb.Nodes.Add("3", "Cross Ethernet", 3, 3)
        treeb.Nodes.Add("3", "Console", 3, 3)
        treeb.Nodes.Add("3", "Wireless", 6, 6)
    End Sub

    ''' <summary>
    ''' GetSetting reads the values saved under the application's VB settings key, and "" is the
    ''' default when a value is missing. A missing Max value restores nothing. A Max of 2 maximizes
    ''' the form and ignores the stored bounds, and a Max of 1 also keeps the default placement. Any
    ''' other stored Max goes on to the bounds.
    ''' </summary>
    Private Sub procto_restoreformsettings()
        Dim lft, tp, wdth, maxi, hgt As String

        lft = GetSetting("Networkpluslabsim", "frmdesmain", "Left", "")
        tp = GetSetting("Networkpluslabsim", "frmdesmain", "Top", "")
        wdth = GetSetting("Networkpluslabsim", "frmdesmain", "Width", "")
        hgt = GetSetting("Networkpluslabsim", "frmdesmain", "Height", "")
        maxi = GetSetting("Networkpluslabsim", "frmdesmain", "Max", "")
        If maxi = "" Then
            Exit Sub
        ElseIf maxi = 2 Then
            WindowState = FormWindowState.Maximized
            Exit Sub
        ElseIf maxi = 1 Then
            Exit Sub
        End If

        ' The bounds are applied only when at least one of the four values was stored.
        If lft = "" And tp = "" And wdth = "" And hgt = "" Then
            Exit Sub
        End If

        ' Mono centres a CenterScreen form after Load, over the restored place, unless it is Manual.
        StartPosition = FormStartPosition.Manual
        ' The stored strings are converted to integers implicitly when they are assigned.
        Left = lft
        Top = tp
        Width = wdth
        Height = hgt

    End Sub

    ''' <summary>
    ''' Some choices open a modeless form and set blnconfdev first: PC and Wireless PC open the IPv4
    ''' form, Server opens the DHCP server form and AccessPoint opens the access-point form. Every
    ''' other selection, such as a router or switch model, falls through to the modal frmIPassign,
    ''' which is disposed once closed. That path leaves blnconfdev unchanged.
    ''' </summary>
    Private Sub mnuconfigdev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuconfigdev.Click
        If seldev = "PC" Or seldev = "Wireless PC" Then
            blnconfdev = True
            Dim ipdlg As New frmipv4properties
            ipdlg.Show()
            Exit Sub
        ElseIf seldev = "Server" Then
            blnconfdev = True
            Dim srv As New DhcpServerForm
            srv.Show()
            Exit Sub
        ElseIf seldev = "AccessPoint" Then
            blnconfdev = True
            Dim accpt As New frmaccesspoint
            accpt.Show()
            Exit Sub
        End If
        Dim ipdlg1 As New frmIPassign
        ipdlg1.ShowDialog()
        ipdlg1.Dispose()
    End Sub

    Private Sub mnudevprop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnudevprop.Click
        ' Each device is treated as a 30 by 30 box measured from its stored top-left corner. For
        ' example, a device at (100, 50) matches a click at (115, 70), because 100 ≤ 115 ≤ 130 and
        ' 50 ≤ 70 ≤ 80. Overlapping boxes call showdevprop once per match, and with DeviceCount at
        ' 0 the loop does nothing.
        For l As Integer = 0 To DeviceCount - 1

            If dbclickx >= useddev(0, l) And dbclickx <= useddev(0, l) + 30 And dbclicky >= useddev(1, l) And dbclicky <= useddev(1, l) + 30 Then
                ipassign_dev = useddev(2, l)

                showdevprop()

            End If
        Next
    End Sub

    Private Sub mnuremcon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuremcon.Click
        Dim remcon As New frmremcon
        remcon.ShowDialog()
        remcon.Dispose()
        ' booldoinvoke is cleared before the repaint. An empty selinterface means no connection
        ' was chosen, so nothing is removed here. The labels are read again either way, as a
        ' sub-interface link may have been removed from the dialog itself.
        booldoinvoke = False
        ' Refresh repaints at once, so the canvas is redrawn before any removal runs.
        picnetwork.Invalidate()
        picnetwork.Refresh()
        If selinterface <> "" Then
            remove_interfaceconnection()
        End If
        pic_refresh = True
        paintpic("")
    End Sub

    ''' <summary>
    ''' Nothing happens when the canvas has no devices. The removals run only on Yes: connections
    ''' first, then sub-interfaces, then all interfaces. The image is cleared and repainted whether
    ''' or not the user confirmed.
    ''' </summary>
    Private Sub mnuremdev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuremdev.Click
        If DeviceCount > 0 Then
            ' MsgBox returns a MsgBoxResult, and comparing it with vbYes tells the Yes button
            ' apart from No.
            Dim rdiag As Integer = MsgBox(("Are you sure you want to remove the Device"), MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Confirm Remove Device")
            If rdiag = vbYes Then
                procto_remcon()
                procto_remsubinterface()
                procto_remove_allinterfaces()
            End If
            picnetwork.Image = Nothing
            pic_refresh = True
            paintpic("")
            pic_refresh = True
        End If
    End Sub
    ''' <summary>
    ''' OleDb binds ? placeholders by position, so the parameter name plays no part. The hostname
    ''' goes through that parameter, with Nothing stored as "". The coordinates and index are
    ''' Integers joined into the SQL text, so they can only add digits and a sign.
    ''' </summary>
    Private Sub insert_devicenames(ByVal devname As String, ByVal x_pos As Integer, ByVal y_pos As Integer, ByVal devindex As Integer)
        Dim cmd As New OleDbCommand("INSERT into devicenames (hostname,xpos,ypos,ref) values(?, " & x_pos & "," & y_pos & "," & devindex & ")", con)
        cmd.Parameters.AddWithValue("?", If(devname, ""))
        cmd.ExecuteNonQuery()

    End Sub

    ''' <summary>
    ''' ipassign_dev selects the port layout. Each port row gets the next ip_index after the current
    ''' maximum. For a 2950 when the maximum is 40, FastEthernet0/1..12 take 41..52, and the re-read
    ''' maximum then gives FastEthernet1 index 53. An unknown model adds no ip rows but still gets a
    ''' MAC row.
    ''' </summary>
    Public Sub portsadd_ip(ByVal host_name As String)
        Dim strport As String = ""
        Dim cmd As OleDbCommand
        Dim ipindex As Integer
        If ipassign_dev = "2950" Then
            ipindex = fetch_maxindex
            For z As Integer = 1 To 12
                strport = "FastEthernet0/" & z
                ipindex = ipindex + 1
                cmd = New OleDbCommand("INSERT INTO ip (interfacetype,ipadd,maskadd,hostname,int_category,ip_index) VALUES ('" & strport & "','NA','NA',?, 'Ethernet'," & ipindex & ")", con)
                cmd.Parameters.AddWithValue("?", If(host_name, ""))
                cmd.ExecuteNonQuery()
            Next
            ipindex = fetch_maxindex
            ipindex = ipindex + 1
            ' This last row fills todevice and tointerface with NA instead of the address columns.
            cmd = New OleDbCommand("INSERT INTO ip (interfacetype,hostname,todevice,tointerface,int_category,ip_index) VALUES ('FastEthernet1',?,'NA','NA', 'Ethernet'," & ipindex & ")", con)
            cmd.Parameters.AddWithValue("?", If(host_name, ""))
            cmd.ExecuteNonQuery()
        ElseIf ipassign_dev = "2970G-24T" Then
            ipindex = fetch_maxindex
            For z As Integer = 1 To 24
                strport = "FastEthernet0/" & z
                ipindex = ipindex + 1
                cmd = New OleDbCommand("INSERT INTO ip (interfacetype,ipadd,maskadd,hostname,int_category,ip_index) VALUES ('" & strport & "','NA','NA',?, 'Ethernet'," & ipindex & ")", con)
                cmd.Parameters.AddWithValue("?", If(host_name, ""))
                cmd.ExecuteNonQuery()
            Next
            For z As Integer = 1 To 2
                strport = "Gigabit Ethernet0/" & z
                ipindex = ipindex + 1
                cmd = New OleDbCommand("INSERT INTO ip (interfacetype,ipadd,maskadd,hostname,int_category,ip_index) VALUES ('" & strport & "','NA','NA',?, 'Ethernet'," & ipindex & ")", con)
                cmd.Parameters.AddWithValue("?", If(host_name, ""))
                cmd.ExecuteNonQuery()
            Next
            ipindex = fetch_maxindex
            ipindex = ipindex + 1
            cmd = New OleDbCommand("INSERT INTO ip (interfacetype,hostname,todevice,tointerface,int_category,ip_index) VALUES ('FastEthernet1',?,'NA','NA', 'FastEthernet'," & ipindex & ")", con)
            cmd.Parameters.AddWithValue("?", If(host_name, ""))
            cmd.ExecuteNonQuery()
        ElseIf ipassign_dev = "2960-24TT-L" Then
            ipindex = fetch_maxindex
            For z As Integer = 1 To 24
                strport = "FastEthernet0/" & z
                ipindex = ipindex + 1
                cmd = New OleDbCommand("INSERT INTO ip (interfacetype,ipadd,maskadd,hostname,int_category,ip_index) VALUES ('" & strport & "','NA','NA',?, 'Ethernet'," & ipindex & ")", con)
                cmd.Parameters.AddWithValue("?", If(host_name, ""))
                cmd.ExecuteNonQuery()
            Next
            For z As Integer = 1 To 2
                strport = "Gigabit Ethernet0/" & z
                ipindex = ipindex + 1
                cmd = New OleDbCommand("INSERT INTO ip (interfacetype,ipadd,maskadd,hostname,int_category,ip_index) VALUES ('" & strport & "','NA','NA',?, 'Ethernet'," & ipindex & ")", con)
                cmd.Parameters.AddWithValue("?", If(host_name, ""))
                cmd.ExecuteNonQuery()
            Next
            ipindex = fetch_maxindex
            ipindex = ipindex + 1
            cmd = New OleDbCommand("INSERT INTO ip (interfacetype,hostname,todevice,tointerface,int_category,ip_index) VALUES ('FastEthernet1',?,'NA','NA', 'FastEthernet'," & ipindex & ")", con)
            cmd.Parameters.AddWithValue("?", If(host_name, ""))
            cmd.ExecuteNonQuery()
        ElseIf ipassign_dev = "2960-8TC-L" Then
            ipindex = fetch_maxindex
            For z As Integer = 1 To 8
                strport = "FastEthernet0/" & z
                ipindex = ipindex + 1
                cmd = New OleDbCommand("INSERT INTO ip (interfacetype,ipadd,maskadd,hostname,int_category,ip_index) VALUES ('" & strport & "','NA','NA',?, 'Ethernet'," & ipindex & ")", con)
                cmd.Parameters.AddWithValue("?", If(host_name, ""))
                cmd.ExecuteNonQuery()
            Next
            ipindex = fetch_maxindex
            ipindex = ipindex + 1
            cmd = New OleDbCommand("INSERT INTO ip (interfacetype,ipadd,maskadd,hostname,int_category,ip_index) VALUES ('Gigabit Ethernet0/1','NA','NA',?, 'Ethernet'," & ipindex & ")", con)
            cmd.Parameters.AddWithValue("?", If(host_name, ""))
            cmd.ExecuteNonQuery()
            ipindex = fetch_maxindex
            ipindex = ipindex + 1
            cmd = New OleDbCommand("INSERT INTO ip (interfacetype,hostname,todevice,tointerface,int_category,ip_index) VALUES ('FastEthernet1',?,'NA','NA', 'FastEthernet'," & ipindex & ")", con)
            cmd.Parameters.AddWithValue("?", If(host_name, ""))
            cmd.ExecuteNonQuery()
        ElseIf ipassign_dev = "1912" Then
            ipindex = fetch_maxindex
            For z As Integer = 1 To 12
                strport = "Ethernet0/" & z
                ipindex = ipindex + 1
                cmd = New OleDbCommand("INSERT INTO ip (interfacetype,ipadd,maskadd,hostname,int_category,ip_index) VALUES ('" & strport & "','NA','NA',?, 'Ethernet'," & ipindex & ")", con)
                cmd.Parameters.AddWithValue("?", If(host_name, ""))
                cmd.ExecuteNonQuery()
            Next
            ipindex = fetch_maxindex
            ipindex = ipindex + 1
            cmd = New OleDbCommand("INSERT INTO ip (interfacetype,ipadd,maskadd,hostname,int_category,ip_index) VALUES ('FastEthernet0/26','NA','NA',?, 'Ethernet'," & ipindex & ")", con)
            cmd.Parameters.AddWithValue("?", If(host_name, ""))
            cmd.ExecuteNonQuery()
            ipindex = ipindex + 1
            cmd = New OleDbCommand("INSERT INTO ip (interfacetype,ipadd,maskadd,hostname,int_category,ip_index) VALUES ('FastEthernet0/27','NA','NA',?, 'Ethernet'," & ipindex & ")", con)
            cmd.Parameters.AddWithValue("?", If(host_name, ""))
            cmd.ExecuteNonQuery()
            ipindex = ipindex + 1
            cmd = New OleDbCommand("INSERT INTO ip (interfacetype,hostname,todevice,tointerface,int_category,ip_index) VALUES ('Ethernet0',?,'NA','NA', 'Ethernet'," & ipindex & ")", con)
            cmd.Parameters.AddWithValue("?", If(host_name, ""))
            cmd.ExecuteNonQuery()
        End If
        ' The MAC stored for the device is this fixed prefix joined with whatever CreateMacAddr
        ' returns.
        Dim htmp As String = "00A0.c914."
        htmp = htmp & CreateMacAddr()
        cmd = New OleDbCommand("insert into switch_macaddr(mac_addr,dev_name) values(?,?)", con)
        cmd.Parameters.AddWithValue("?", htmp)
        cmd.Parameters.AddWithValue("?", If(host_name, ""))
        cmd.ExecuteNonQuery()
    End Sub
    ''' <summary>
    ''' Rows with ip_index 0 are left out of the maximum. On an empty table MAX still returns one
    ''' row holding NULL, so HasRows is true and the DBNull check yields 0. The first port then gets
    ''' index 1. If the query throws, the message is shown and 0 is returned.
    ''' </summary>
    Private Function fetch_maxindex() As Integer
        Dim cmd As OleDbCommand
        Dim objread As OleDbDataReader
        Dim maxindex As Integer
        Try
            cmd = New OleDbCommand("select max(ip_index) from ip where ip_index<>0", con)
            objread = cmd.ExecuteReader
            If objread.HasRows Then
                objread.Read()
                maxindex = IIf(IsDBNull(objread(0)), 0, objread(0))
            Else
                maxindex = 0
            End If
            objread.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)

        End Try
        Return maxindex
    End Function

    ''' <summary>
    ''' nodeclick is true only from the end of an expand until the next expand starts or a collapse
    ''' ends. Load also clears it.
    ''' </summary>
    Private Sub treDevices_AfterCollapse(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treDevices.AfterCollapse
        nodeclick = False
    End Sub

    Private Sub treDevices_AfterExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treDevices.AfterExpand
        nodeclick = True
    End Sub

    Private Sub treDevices_BeforeExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles treDevices.BeforeExpand
        nodeclick = False
    End Sub

    ''' <summary>
    ''' The drag cursor is built from the icon file that treDevices_MouseDown chose, and it is
    ''' rebuilt on every feedback event. Any failure only shows a message, and the drag goes on.
    ''' </summary>
    Private Sub treDevices_GiveFeedback(ByVal sender As Object, ByVal e As System.Windows.Forms.GiveFeedbackEventArgs) Handles treDevices.GiveFeedback
        Try
            e.UseDefaultCursors = False
            If (e.Effect And DragDropEffects.Move) = DragDropEffects.Move Then
                System.Windows.Forms.Cursor.Current = New System.Windows.Forms.Cursor(strico)
            Else
                System.Windows.Forms.Cursor.Current = New System.Windows.Forms.Cursor(strico)
            End If
        Catch ex As Exception
            MessageBox.Show("Give feed back error")
        End Try
    End Sub

    ''' <summary>
    ''' Only a left press on a leaf starts a drag. Empty space and the top category nodes set
    ''' nothing. The node is selected first, so a failed drag still leaves seldev and seldevcat at
    ''' the leaf's text.
    ''' </summary>
    Private Sub treDevices_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles treDevices.MouseDown
        Dim tree As TreeView = CType(sender, TreeView)
        Dim tn As TreeNode
        Dim b As Bitmap
        Try
            If e.Button = Windows.Forms.MouseButtons.Left Then
                tn = tree.GetNodeAt(e.X, e.Y)
                tree.SelectedNode = tn
                If tree.SelectedNode Is Nothing Then
                    Exit Sub
                ElseIf tree.SelectedNode.Parent Is Nothing Then
                    Exit Sub
                End If
                seldev = tree.SelectedNode.Text
                seldevcat = seldev

                ' These name lists cover more models than the tree offers. A name matching none of
                ' them keeps the previous strico, so the earlier icon is used.
                If seldev = "2501" Or seldev = "2503" Or seldev = "2610" Or seldev = "2620" Or seldev = "805" Or seldev = "806" Or seldev = "1710" Or seldev = "1720" Or seldev = "2621" Or seldev = "3620" Or seldev = "3640" Then
                    strico = gstrpath & "\router.ico"
                ElseIf seldev = "2950" Or seldev = "1912" Or seldev = "2960-24TT-L" Or seldev = "2960-8TC-L" Or seldev = "2970G-24T" Then
                    strico = gstrpath & "\switch.ico"
                ElseIf seldev = "PC" Or seldev = "Wireless PC" Then
                    strico = gstrpath & "\Pc04.ico"
                ElseIf seldev = "Serial" Or seldev = "Ethernet" Or seldev = "IsdnBri" Or seldev = "Frame Relay" Or seldev = "Fast Ethernet" Or seldev = "Gigabit Ethernet" Or seldev = "Cross Ethernet" Or seldev = "Console" Then
                    strico = gstrpath & "\serial.ico"
                ElseIf seldev = "Server" Then
                    strico = gstrpath & "\app-server.ico"
                ElseIf seldev = "AccessPoint" Then
                    strico = gstrpath & "\access-point.ico"
                ElseIf seldev = "Wireless" Then
                    strico = gstrpath & "\wireless.ico"
                End If

                Dim icostream As FileStream = File.OpenRead(strico)
                b = New Bitmap(icostream)
                ' DoDragDrop blocks until the drop ends or is cancelled, so the bitmap and its
                ' stream are released only afterwards. The bitmap is disposed before the stream is
                ' closed, because a Bitmap made from a stream needs that stream while it lives.
                tree.DoDragDrop(b, DragDropEffects.Copy)
                b.Dispose()
                icostream.Close()

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

End Class
