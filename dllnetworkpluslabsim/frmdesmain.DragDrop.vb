' Handles drops onto the network canvas picnetwork. A drop either places a new router, switch, PC,
' server, access point or wireless PC, or, when a cable type is selected, starts a link from the
' device under the cursor. A new device goes through condfor_hostname, then
' checkfor_hostnameexists, then insert_devicenamestable. Next, interface rows are written to the
' ip table, then a per-kind settings dialog is shown, and finally the position is saved to
' devicenames and appended to useddev. For a cable, the target host's free interfaces are read
' from the ip table into frminterfaces, and unless the user cancels, a line control is created.
' The routines pass values through form state (seldev, devicenet, dragdevice, drag_device_cat,
' DeviceCount, useddev, the connection con), and most steps clear booldoinvoke and invalidate and
' refresh picnetwork to repaint.
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.PowerPacks


Partial Public Class frmdesmain
    Inherits System.Windows.Forms.Form


    'Declaration for frame  relay


    Private Sub picnetwork_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles picnetwork.DragDrop
        ' localmouseposition is a form field that both the interface path and the device path read
        ' later, so it must be set before any branch runs.
        localmouseposition = picnetwork.PointToClient(Cursor.Position)
        ' A non-cable device dropped onto an existing device's icon lands in this empty branch, so
        ' the drop does nothing.
        If condfor_picdragdrop(localmouseposition.X, localmouseposition.Y) Then

            'skips the unwanted cases
        ElseIf picdrag = True Then
            ' When picdrag is set, the drop goes to condfor_picdragtrue with the event's X and Y,
            ' which are screen coordinates rather than the client point computed above.
            condfor_picdragtrue(e.X, e.Y)

        ElseIf (seldev = "Serial") Or (seldev = "Ethernet") Or (seldev = "IsdnBri") Or (seldev = "Frame Relay") _
        Or (seldev = "Fast Ethernet") Or (seldev = "Gigabit Ethernet") Or (seldev = "Console") Or (seldev = "Wireless") Or (seldev = "Cross Ethernet") Then

            ' Each of these cable types starts a link from the device under the drop point instead
            ' of placing a device.
            condfor_selected_device_interface()

        Else

            condfor_selected_device_routerswitchpc()
        End If

    End Sub

    ''' <summary>
    ''' Returns True only when seldev is a non-cable device and the point lies strictly inside the
    ''' 40-pixel square whose top-left is a placed device's stored position; a device at (100, 200)
    ''' catches points from (101, 201) to (139, 239). Otherwise the loop finishes and the function
    ''' returns False, the Boolean default. The loop runs to DeviceCount inclusive, the spare column
    ''' kept for the next device; columns without stored coordinates are skipped.
    ''' </summary>
    Private Function condfor_picdragdrop(ByVal xcord As Integer, ByVal ycord As Integer) As Boolean

        For i = 0 To DeviceCount
            If (useddev(0, i) <> "") And (useddev(1, i) <> "") Then
                If (seldev <> "") Then
                    If ((xcord > useddev(0, i)) And (xcord < useddev(0, i) + 40) And (ycord > useddev(1, i)) And (ycord < useddev(1, i) + 40)) And _
                    ((seldev <> "Serial") And (seldev <> "Ethernet") And (seldev <> "IsdnBri") And (seldev <> "Frame Relay") _
                     And (seldev <> "Fast Ethernet") And (seldev <> "Gigabit Ethernet") And (seldev <> "Console") And (seldev <> "Wireless") And (seldev <> "Cross Ethernet")) Then

                        ' The cursor is reset because the drop is being rejected.
                        picnetwork.Cursor = Cursors.Default

                        Return True
                    End If
                End If
            End If

        Next
    End Function

    ''' <summary>
    ''' Finds the first placed device whose 30-pixel square, edges included, contains the drop
    ''' point. It lists that device's free interfaces in frminterfaces and, after the dialog, draws
    ''' a link line. The box is smaller than the 40-pixel one in condfor_picdragdrop. If no device
    ''' is hit, the canvas is only repainted.
    ''' </summary>
    Private Sub condfor_selected_device_interface()

        Dim interfaceoptions As frminterfaces

        Dim intfname As String = ""

        interfaceoptions = New frminterfaces
        Dim xcord As Integer = localmouseposition.X
        Dim ycord As Integer = localmouseposition.Y
        For i = 0 To DeviceCount - 1
            If (xcord >= useddev(0, i)) And (xcord <= useddev(0, i) + 30) And (ycord >= useddev(1, i)) And (ycord <= useddev(1, i) + 30) Then

                ' int_cat is the ip-table category used in the query below, while cabletype keeps
                ' the exact cable name. Frame Relay maps to Serial, and the Fast, Cross and
                ' Gigabit kinds map to Ethernet; Serial, Ethernet, IsdnBri, Console and Wireless
                ' pass through unchanged.
                int_cat = seldev
                cabletype = seldev
                If int_cat = "Frame Relay" Then
                    int_cat = "Serial"

                ElseIf (int_cat = "Fast Ethernet") Or (int_cat = "Cross Ethernet") Then
                    int_cat = "Ethernet"

                ElseIf int_cat = "Gigabit Ethernet" Then
                    int_cat = "Ethernet"

                ElseIf int_cat = "Console" Then
                    int_cat = "Console"

                ElseIf int_cat = "Wireless" Then
                    int_cat = "Wireless"
                End If


                ' pre_dev_num keeps the useddev column of the device the link starts from.
                pre_dev_num = i

                ' The line end is anchored at the middle of the icon's right edge, whatever point
                ' inside it was hit: a device at (100, 200) gives (130, 215).
                xcord = useddev(0, i) + 30
                ycord = useddev(1, i) + 15

                ' Row 3 of useddev holds the hostname, which both condev and fromdevice take.
                condev = useddev(3, i)
                fromdevice = useddev(3, i)


                ' Only unconnected interfaces of this host in the category are listed. Rows whose
                ' todevice is 'NA' are left out; a new row's null todevice is kept.
                Dim freeintfcmd As New OleDbCommand("select * from ip where hostname = ? and connected = false and int_category = ? and (todevice <> 'NA' or todevice is null) ", con)
                freeintfcmd.Parameters.AddWithValue("?", useddev(3, i))
                freeintfcmd.Parameters.AddWithValue("?", int_cat)

                Dim frdr As OleDbDataReader = freeintfcmd.ExecuteReader()


                ' Counts the listed rows. A count of zero, together with no Frame Relay parents,
                ' triggers the no-free-interfaces message below; intfname ends up holding only the
                ' last row's name.
                Dim freeintfinlist As Integer = 0

                While frdr.Read()
                    freeintfinlist = freeintfinlist + 1
                    intfname = CType(frdr.Item(0), String)


                    interfaceoptions.lstFreeInterfaces.Items.Add(frdr.Item(0))

                End While

                frdr.Close()

                Dim linkname As String
                Dim blnframerelaysub As Boolean = False

                ' For a Frame Relay cable, interfaces that have rows in sub_int_det are also
                ' offered. This query does not filter on connected, so a parent interface appears
                ' even when it is already linked.
                If seldev = "Frame Relay" Then

                    Dim previd As Integer
                    previd = 0
                    Dim ipindex As Integer

                    ' Ordering by ref keeps repeated parents adjacent. previd remembers the
                    ' last ref so each parent interface is listed once. It starts at 0, so a ref
                    ' of 0 would be treated as already seen.
                    Dim framerelaysub As New OleDbCommand("SELECT [sub_int_det].ref FROM " _
                              & " ip INNER JOIN sub_int_det ON [ip].[ip_index]=[sub_int_det].[ref] where [ip].[hostname] = ?  order by ref ", con)
                    framerelaysub.Parameters.AddWithValue("?", useddev(3, i))

                    Dim fdr As OleDbDataReader = framerelaysub.ExecuteReader()

                    While fdr.Read()

                        blnframerelaysub = True

                        If previd <> fdr.Item(0) Then

                            ipindex = CType(fdr.Item(0), Integer)

                            ' The variable is reused for the per-ref lookup; the open reader fdr
                            ' belongs to the earlier command and keeps reading its rows.
                            framerelaysub = New OleDbCommand("SELECT interfacetype FROM ip where ip_index = ? ", con)
                            framerelaysub.Parameters.AddWithValue("?", ipindex)

                            Dim frdr1 As OleDbDataReader = framerelaysub.ExecuteReader()

                            ' At most one interface type is added per distinct ref.
                            If frdr1.Read() Then
                                interfaceoptions.lstFreeInterfaces.Items.Add(frdr1.Item(0))
                            End If
                            frdr1.Close()

                            previd = ipindex

                        End If

                    End While

                    fdr.Close()

                End If

                ' skiprepaint is used because the no-interface path has already repainted.
                If (freeintfinlist = 0 And blnframerelaysub = False And seldev = "Cloud") Then
                    linkname = gstrpath & "\imgCloud.ico"

                    GoTo skiprepaint
                ElseIf freeintfinlist = 0 And blnframerelaysub = False Then
                    ' With nothing to offer, the user is told, and the drop ends without creating
                    ' a line.
                    MsgBox("There are no free interfaces for this device", MsgBoxStyle.Critical)
                    booldoinvoke = False
                    picnetwork.Invalidate()
                    picnetwork.Refresh()
                    GoTo skiprepaint
                End If

                ' Repainting before the modal dialog leaves the canvas redrawn underneath it.
                booldoinvoke = False
                picnetwork.Invalidate()
                picnetwork.Refresh()


                ' ShowDialog blocks until frminterfaces closes; whether the user cancelled comes
                ' back through concancel.
                interfaceoptions.ShowDialog()
                interfaceoptions.Dispose()

                If concancel = True Then
                    booldoinvoke = False
                    picnetwork.Invalidate()
                    picnetwork.Refresh()
                    ' concancel is cleared so that a later drop does not look cancelled.
                    concancel = False
                    GoTo skiprepaint
                End If

                booldoinvoke = False
                picnetwork.Invalidate()
                picnetwork.Refresh()

                ' The line runs from the drop point to the anchor computed from the device's
                ' stored position.
                linex = localmouseposition.X
                liney = localmouseposition.Y

                ' create_linecontrol runs before Line1(ln) is set, so it must provide element ln;
                ' ln then advances to the next free slot.
                create_linecontrol()

                Line1(ln).X1 = linex
                Line1(ln).Y1 = liney

                Line1(ln).X2 = xcord
                Line1(ln).Y2 = ycord


                ln = ln + 1

                conmove = True

                ' The GoTo leaves the loop after the first matching device, so when icons overlap
                ' only the lowest-index one gets the link.
                GoTo repaintarea

            End If

        Next
' Reached both after a line is drawn and when no device contained the drop point; both cases
' repaint.
repaintarea:
        booldoinvoke = False
        picnetwork.Invalidate()
        picnetwork.Refresh()
skiprepaint:

    End Sub
    ''' <summary>
    ''' Places a new router, switch, PC, server, access point or wireless PC at the drop point. It
    ''' builds its database rows, shows the matching settings dialog, then records the device in
    ''' devicenames and useddev. When the name is empty or already taken, nothing is stored, and the
    ''' kind's counter is rolled back instead.
    ''' </summary>
    Private Sub condfor_selected_device_routerswitchpc()

        Dim ipassignfrm As New frmIPassign

        Dim ipv4propfrm As New frmipv4properties

        Dim dhcpserversettings As New DhcpServerForm

        Dim friendlydevoptions As frmaccesspoint

        friendlydevoptions = New frmaccesspoint

        Dim hostexists As Boolean

        ' condfor_hostname raises the kind's counter before the name is checked; the ElseIf
        ' branches at the end undo that when the name is rejected.
        condfor_hostname()

        hostexists = checkfor_hostnameexists()


        'Send in the selected device and get the particular  device name
        If devicenet <> "" And hostexists = False Then


            ' Runs only for a non-empty, unused name. Besides inserting the row, it sets
            ' ipassign_dev, which the test below reads.
            insert_devicenamestable()


            ' Switch models get their ports from portsadd_ip; other models go through optional
            ' slot selection and then interface insertion. If insert_devicenamestable matched no
            ' model, ipassign_dev still holds the previous drop's value.
            If ipassign_dev = "2950" Or ipassign_dev = "1912" Or ipassign_dev = "2960-24TT-L" Or ipassign_dev = "2960-8TC-L" Or ipassign_dev = "2970G-24T" Then

                portsadd_ip(devicenet)

            Else

                checkfor_device_configures()

                insert_selected_interfaceto_table()

            End If


            If DeviceCount > 0 Then
                booldoinvoke = False
                picnetwork.Invalidate()
                picnetwork.Refresh()

            End If

            If (seldev = "PC") Or (seldev = "Wireless PC") Then

                ' PCs and wireless PCs get a MAC row before their IP settings dialog opens.
                Call genandsavemacadd()
                ' Each dialog is disposed once closed: under Mono, one left to the finalizer takes
                ' the program down when it owns a message box it showed.
                ipv4propfrm.ShowDialog()
                ipv4propfrm.Dispose()

            ElseIf seldev = "Server" Then

                dhcpserversettings.ShowDialog()
                dhcpserversettings.Dispose()
            ElseIf seldev = "AccessPoint" Then
                friendlydevoptions.ShowDialog()
                friendlydevoptions.Dispose()
            Else

                ipassignfrm.ShowDialog()
                ipassignfrm.Dispose()

            End If

            booldoinvoke = False
            picnetwork.Invalidate()

            Dim xcord As Integer = localmouseposition.X
            Dim ycord As Integer = localmouseposition.Y

            ' The position is saved only after the dialog closes, using the drop point captured
            ' when the event started.
            Dim cmdupdate As New OleDbCommand("UPDATE devicenames SET xpos = ?, ypos = ? WHERE hostname = ?", con)
            cmdupdate.Parameters.AddWithValue("?", xcord)
            cmdupdate.Parameters.AddWithValue("?", ycord)
            cmdupdate.Parameters.AddWithValue("?", devicenet)
            cmdupdate.ExecuteNonQuery()

            ' Each device is one column: row 0 is x, row 1 is y, row 2 the seldev type, row 3 the
            ' hostname and row 4 strico. Column DeviceCount is the first free one.
            useddev(0, DeviceCount) = xcord
            useddev(1, DeviceCount) = ycord
            useddev(2, DeviceCount) = seldev
            useddev(3, DeviceCount) = devicenet
            useddev(4, DeviceCount) = strico
            DeviceCount = DeviceCount + 1

            ' ReDim Preserve can resize only the last dimension, which is why devices are columns;
            ' this adds the spare column at index DeviceCount for the next device.
            ReDim Preserve useddev(4, DeviceCount)

        ElseIf seldev = "2501" Or seldev = "2503" Or seldev = "2610" Or seldev = "2620" Or seldev = "805" Or seldev = "806" Or seldev = "1710" Or seldev = "1720" Or seldev = "2621" Or seldev = "3620" Or seldev = "3640" Then
            ' A rejected name undoes the increment from condfor_hostname, so the next default
            ' reuses the number: after R3 is rejected, _routerCount returns to 2 and the next
            ' router is offered R3 again.
            _routerCount = _routerCount - 1
        ElseIf seldev = "2950" Or seldev = "1912" Or seldev = "2960-24TT-L" Or seldev = "2960-8TC-L" Or seldev = "2970G-24T" Then
            _switchCount = _switchCount - 1
        ElseIf seldev = "PC" Then
            _pcCount = _pcCount - 1
        ElseIf seldev = "Server" Then
            _serverCount = _serverCount - 1
        ElseIf seldev = "AccessPoint" Then
            _accessPointCount = _accessPointCount - 1
        ElseIf seldev = "Wireless PC" Then
            _wirelessPcCount = _wirelessPcCount - 1
        End If

        If DeviceCount > 0 Then
            booldoinvoke = False
            picnetwork.Invalidate()
            picnetwork.Refresh()

        End If

        ' The dialogs that were not shown are disposed too; the shown one is already.
        ipassignfrm.Dispose()
        ipv4propfrm.Dispose()
        dhcpserversettings.Dispose()
        friendlydevoptions.Dispose()

    End Sub

    ''' <summary>
    ''' Builds a MAC from a fixed prefix plus whatever CreateMacAddr returns, and stores it in
    ''' switch_macaddr under devicenet, which must already hold the final hostname.
    ''' </summary>
    Private Sub genandsavemacadd()
        Dim createmac As String
        Dim cmdmac As New OleDbCommand

        createmac = "00A0.c914."
        createmac = createmac & CreateMacAddr()


        cmdmac = New OleDbCommand("insert into switch_macaddr(mac_addr,dev_name) values(?,?)", con)
        cmdmac.Parameters.AddWithValue("?", createmac)
        cmdmac.Parameters.AddWithValue("?", devicenet)
        cmdmac.ExecuteNonQuery()
    End Sub


    ''' <summary>
    ''' Reads every devicenames row and compares its second column with devicenet. It does not stop
    ''' at the first match, so each matching row shows the message; the result is True if any row
    ''' matched.
    ''' </summary>
    Private Function checkfor_hostnameexists() As Boolean

        Dim cmd As New OleDbCommand("select * from devicenames", con)
        Dim dr As OleDbDataReader = cmd.ExecuteReader()

        Dim strdevicefound As Boolean = False


        'TO CHECK IF THE ENTERED HOST NAME IS ALREADY EXISTS OR NOT

        While dr.Read()

            If dr.Item(1) = devicenet Then
                MsgBox("This hostname is already used,Please choose another name", MsgBoxStyle.Critical)
                strdevicefound = True

            End If

        End While

        dr.Close()

        checkfor_hostnameexists = strdevicefound

    End Function
    ''' <summary>
    ''' Chooses a default hostname from a per-kind prefix and counter and lets the user edit it in
    ''' an InputBox, leaving the result in devicenet. It also copies seldev to dragdevice and clears
    ''' drag_device_cat, both of which later routines read.
    ''' </summary>
    Private Sub condfor_hostname()

        drag_device_cat = "" 'Assign an empty value for later condition checks

        Dim strico As String

        If seldev = "2501" Or seldev = "2503" Or seldev = "2610" Or seldev = "2620" Or seldev = "805" Or seldev = "806" Or seldev = "1710" Or seldev = "1720" Or seldev = "2621" Or seldev = "3620" _
Or seldev = "3640" Then
            ' The counter is raised first, so the third router is offered R3.
            _routerCount = _routerCount + 1
            devicenet = "R" & _routerCount
            strico = gstrpath & "\router.ico"

        ElseIf seldev = "2950" Or seldev = "1912" Or seldev = "2960-24TT-L" Or seldev = "2960-8TC-L" Or seldev = "2970G-24T" Then
            _switchCount = _switchCount + 1
            devicenet = "SW" & _switchCount
            strico = gstrpath & "\switch.ico"


        ElseIf seldev = "PC" Then
            _pcCount = _pcCount + 1
            devicenet = "PC" & _pcCount
            strico = gstrpath & "\Pc04.ico"

        ElseIf seldev = "Server" Then
            _serverCount = _serverCount + 1
            devicenet = "SR" & _serverCount
            strico = gstrpath & "\app-server.ico"

        ElseIf seldev = "AccessPoint" Then
            _accessPointCount = _accessPointCount + 1
            devicenet = "AP" & _accessPointCount
            strico = gstrpath & "\access-point.ico"

        ElseIf seldev = "Wireless PC" Then
            _wirelessPcCount = _wirelessPcCount + 1
            devicenet = "WP" & _wirelessPcCount
            strico = gstrpath & "\Pc04.ico"

        End If

        dragdevice = seldev

        If DeviceCount > 0 Then
            booldoinvoke = False
            picnetwork.Invalidate()
            picnetwork.Refresh()

        End If


        ' InputBox returns an empty string on Cancel, which leaves devicenet empty;
        ' condfor_selected_device_routerswitchpc treats that as a rejected name.
        devicenet = InputBox("Enter The Hostname:", "Host Name", devicenet)

        If devicenet <> "" Then
            picedit = True
        End If


        'assigning nme to the device
        Dim finds As Integer
        ' Every space-separated part is kept and joined: "my core router" becomes
        ' "mycorerouter".
        finds = InStr(devicenet, " ")
        ' Only the first two parts are trimmed, but joining with an empty separator drops every
        ' space anyway, and the empty parts from doubled spaces add nothing: "a  b" splits into
        ' "a", "", "b" and becomes "ab".
        If finds > 0 Then
            Dim spacearray() As String
            spacearray = Split(devicenet, " ")
            spacearray(0) = Trim(spacearray(0))
            spacearray(1) = Trim(spacearray(1))

            devicenet = Join(spacearray, "")
        End If
    End Sub

    ''' <summary>
    ''' Finds the device_models row whose model equals seldev, keeping the model name in
    ''' ipassign_dev and dev_index in devind, then inserts the devicenames row (hostname, ref). If
    ''' no row matches, devind stays 0 and ipassign_dev keeps its previous value.
    ''' </summary>
    Private Sub insert_devicenamestable()

        Dim dbcommand As New OleDbCommand("select dev_index,device_name,device_model from device_models", con)
        Dim data As OleDbDataReader = dbcommand.ExecuteReader()

        Dim devind As Integer

        'GETTING the device model from database
        While data.Read()

            ' Exit While stops at the first match, and the reader is closed right after.
            If data.Item(2) = seldev Then
                ipassign_dev = data.Item(2)
                devind = data.Item(0)
                Exit While
            End If

        End While
        data.Close()

        dbcommand = New OleDbCommand("INSERT into devicenames (hostname,ref) values(?, ?)", con)
        dbcommand.Parameters.AddWithValue("?", devicenet)
        dbcommand.Parameters.AddWithValue("?", devind)
        dbcommand.ExecuteNonQuery()

        dbcommand.Dispose()


    End Sub

    ''' <summary>
    ''' If the model's fourth column is True, drag_device_cat takes the model name and frmSlotSel is
    ''' shown; otherwise drag_device_cat stays as condfor_hostname cleared it.
    ''' insert_selected_interfaceto_table keys its default-slot query on that value.
    ''' </summary>
    Private Sub checkfor_device_configures()

        Dim dbcommand As OleDbCommand
        Dim data As OleDbDataReader
        Dim frmslotsel As New frmSlotSel


        dbcommand = New OleDbCommand("select * from device_models where device_model = ? ", con)
        dbcommand.Parameters.AddWithValue("?", dragdevice)
        data = dbcommand.ExecuteReader()

        If data.HasRows() Then
            data.Read()
            If data.Item(3) = True Then
                drag_device_cat = dragdevice

                frmslotsel.ShowDialog()
                frmslotsel.Dispose()


            End If

        End If


        data.Close()
        dbcommand.Dispose()

    End Sub

    ''' <summary>
    ''' Reads the configure flag of dragdevice and inserts default_slot interfaces for the model
    ''' named by drag_device_cat. It then hands over to condfor_configurabledev or
    ''' condfor_nonconfigurabledev according to the flag; the reader dr stays open throughout.
    ''' </summary>
    Private Sub insert_selected_interfaceto_table()

        Dim interfacedata As New DataTable
        Dim intf As String
        Dim intfcmd As OleDbCommand
        Dim adpter As OleDbDataAdapter
        Dim intfname As String
        Dim int_cate As String

        Dim dr As OleDbDataReader

        intfcmd = New OleDbCommand("select configure from device_models where device_model = ?", con)
        intfcmd.Parameters.AddWithValue("?", dragdevice)

        dr = intfcmd.ExecuteReader()
        intfcmd.Dispose()

        If dr.HasRows() Then

            dr.Read()

            Dim blnconfigurable As Boolean
            blnconfigurable = dr.Item(0)

            Dim maxind As Integer

            Try

                'Get the device interfaces inerted from device creation process
                adpter = New OleDbDataAdapter("SELECT [device_models].[device_model], [slot_info].[slot_number], [interface_info].[interface_type], [interface_info].[interface_num]" _
                & "FROM (device_models INNER JOIN slot_info ON [device_models].[dev_index]=[slot_info].[ref]) INNER JOIN interface_info ON [slot_info].[slot_index]=[interface_info].[ref] where [device_models].[device_model] = ? and [slot_info].[slot_number] = 'default_slot' ", con)
                ' Keyed on drag_device_cat rather than dragdevice, so it finds the model only when
                ' checkfor_device_configures set that field. Otherwise it queries the cleared
                ' value, and the interface rows come from condfor_nonconfigurabledev.
                adpter.SelectCommand.Parameters.AddWithValue("?", drag_device_cat)

                adpter.Fill(interfacedata)
                For Each row As DataRow In interfacedata.Rows
                    Dim intcnt As Integer
                    intcnt = row.Item(3)
                    intfname = row.Item(2)
                    ' Only FastEthernet is mapped to Ethernet here; every other type is its own
                    ' category.
                    If intfname = "FastEthernet" Then
                        int_cate = "Ethernet"
                    Else
                        int_cate = intfname
                    End If

                    ' fetch_maxindex is re-read for each row so new indexes follow the rows just
                    ' inserted; a maximum of 41 and a count of 2 give ip_index 42 and 43.
                    maxind = fetch_maxindex()

                    'Interface name  as FE00 , maintains slot and port thats why this is used, and condition for 2600 rotuers
                    If drag_device_cat = "2620" Or drag_device_cat = "2621" Then
                        ' For 2620 and 2621 routers, names carry slot 0: FastEthernet with a count
                        ' of 2 gives FastEthernet0/0 and FastEthernet0/1.
                        For i = 0 To intcnt - 1


                            intf = intfname & "0/" & i
                            maxind = maxind + 1

                            intfcmd = New OleDbCommand("INSERT into ip (interfacetype,hostname,int_category,ip_index) values(?, ?, ?, ?)", con)
                            intfcmd.Parameters.AddWithValue("?", intf)
                            intfcmd.Parameters.AddWithValue("?", devicenet)
                            intfcmd.Parameters.AddWithValue("?", int_cate)
                            intfcmd.Parameters.AddWithValue("?", maxind)
                            intfcmd.ExecuteNonQuery()

                        Next
                    Else
                        ' Other models append only the port number, so Serial with a count of 2
                        ' gives Serial0 and Serial1.
                        For i = 0 To intcnt - 1

                            intf = intfname & i
                            maxind = maxind + 1

                            intfcmd = New OleDbCommand("INSERT into ip (interfacetype,hostname,int_category,ip_index) values(?, ?, ?, ?)", con)
                            intfcmd.Parameters.AddWithValue("?", intf)
                            intfcmd.Parameters.AddWithValue("?", devicenet)
                            intfcmd.Parameters.AddWithValue("?", int_cate)
                            intfcmd.Parameters.AddWithValue("?", maxind)
                            intfcmd.ExecuteNonQuery()

                        Next

                    End If

                Next

                interfacedata.Rows.Clear()

                adpter.Dispose()
            Catch ex As Exception
                ' Any failure shows a generic message; rows already inserted stay, and the
                ' configurable or non-configurable step below still runs.
                MsgBox("error")
            End Try

            If blnconfigurable = True Then
                condfor_configurabledev()
            Else
                condfor_nonconfigurabledev()
            End If


        End If

        dr.Close()
    End Sub

    ''' <summary>
    ''' Inserts the default_slot interfaces of dragdevice, filtering for that slot in code rather
    ''' than in the SQL. Both FastEthernet and "Gigabit Ethernet" map to the Ethernet category here,
    ''' and names carry no slot prefix.
    ''' </summary>
    Private Sub condfor_nonconfigurabledev()


        Dim slotcmd As OleDbCommand

        Dim slotinface As New OleDbCommand("SELECT [device_models].[device_model], [slot_info].[slot_number], [interface_info].[interface_type], [interface_info].[interface_num]" _
                                & " FROM (device_models INNER JOIN slot_info ON [device_models].[dev_index]=[slot_info].[ref]) INNER JOIN interface_info ON [slot_info].[slot_index]=[interface_info].[ref] where [device_models].[device_model] = ? ", con)
        slotinface.Parameters.AddWithValue("?", dragdevice)

        Dim slotdr As OleDbDataReader = slotinface.ExecuteReader()
        Dim interfacename As String
        Dim interfacetype As String
        Dim interfaceno As Integer
        Dim int_cate As String
        Dim maxind As Integer

        While slotdr.Read()

            If slotdr.Item(1) = "default_slot" Then

                interfacetype = slotdr.Item(2)
                interfaceno = slotdr.Item(3)


                If interfacetype = "FastEthernet" Or interfacetype = "Gigabit Ethernet" Then
                    int_cate = "Ethernet"
                Else
                    int_cate = interfacetype
                End If


                'Maximum index in ip table
                maxind = fetch_maxindex()

                ' A FastEthernet row with a count of 2 gives FastEthernet0 and FastEthernet1.
                For i = 0 To interfaceno - 1
                    interfacename = interfacetype & i

                    maxind = maxind + 1

                    slotcmd = New OleDbCommand("INSERT into ip (interfacetype,hostname,int_category,ip_index) values(?, ?, ?, ?)", con)
                    slotcmd.Parameters.AddWithValue("?", interfacename)
                    slotcmd.Parameters.AddWithValue("?", devicenet)
                    slotcmd.Parameters.AddWithValue("?", int_cate)
                    slotcmd.Parameters.AddWithValue("?", maxind)

                    slotcmd.ExecuteNonQuery()

                Next

            End If
        End While

        slotdr.Close()

    End Sub
End Class
