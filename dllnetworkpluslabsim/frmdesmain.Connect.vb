' Handles mouse input and painting on the network design canvas picnetwork, and stores where
' interface labels sit in the OleDb database. A left click in connect mode goes through
' conmove_istrue, which hit-tests the devices and lists free interfaces in a modal frminterfaces
' dialog. The click then goes to condfor_clkin_true, which places or copies the labels for both
' ends of the link through drawlbl_move. A left click outside connect mode picks a device to drag,
' and a right click opens the device menu. All of these share form state: useddev for devices,
' Line1 and ln for links, strint_text for labels, con, and flags such as conmove and booldoinvoke.
' Paint redraws everything from useddev and strint_text.
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.PowerPacks

Partial Public Class frmdesmain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds a short label for int_name and places it near new_x,new_y, moved toward device
    ''' todev_num by at most half the link's length. It saves that position in the database and
    ''' queues the label for Paint. dev_num selects the hostname whose row is updated. line_num is
    ''' one-based into Line1 and is also stored as lineno.
    ''' </summary>
    Public Sub drawlbl_move(ByVal line_num As Integer, ByVal dev_num As Integer, ByVal todev_num As Integer, ByVal int_name As String, ByVal new_x As Integer, ByVal new_y As Integer, ByVal todev As String, ByVal toint As String)
        Dim cmd_lbl As OleDbCommand
        Dim half_x, half_y As Integer
        Dim rdr_lbl As OleDbDataReader
        Dim end_x, end_y As Integer
        Dim first_char As String
        Dim hostname As String
        Dim int_short As String
        Dim port_name As String = int_name
        Dim int_parts As String() = Split(int_name, "/")
        Dim int_lbl, int_suffix As String
        Dim ref_id, lbl_x, lbl_y As Integer
        Dim split_x, split_y As String()
        Dim slot_name As String = ""
        Dim slot_last As String

        'short name of the interface for the label
        If UBound(int_parts) > 0 Then
            ' With a slash, the slot becomes the first and last character of the part before it.
            ' For example "Serial0/1" gives slot "S0" and port "1", so the label reads "S0/1".
            slot_name = Strings.Left(int_parts(0), 1)
            slot_last = Strings.Right(int_parts(0), 1)
            slot_name &= slot_last
            port_name = int_parts(1)
        End If
        ' A longer port name is cut to its first and last character, so "Ethernet0" gives "E0".
        ' When that last character is not a digit 1 to 9, it is taken again from the end of
        ' int_name.
        If Len(port_name) > 1 Then
            int_lbl = Strings.Left(port_name, 1)
            int_suffix = Strings.Right(port_name, 1)
            first_char = Strings.Left(int_suffix, 1)
            If Not (Asc(first_char) >= 49 And Asc(first_char) <= 57) Then
                int_suffix = Strings.Right(int_name, 1)
            End If
            int_short = int_lbl & int_suffix
        Else
            int_short = port_name
        End If
        If slot_name <> "" Then
            int_lbl = slot_name & "/" & int_short
        Else
            int_lbl = int_short
        End If

        ' Line1 is indexed from zero. half_x and half_y become half the link's horizontal and
        ' vertical extent. CInt rounds halves to even, so 45 / 2 = 22.5 gives 22.
        Dim start_x As Integer = Line1(line_num - 1).X1
        end_x = Line1(line_num - 1).X2
        Dim start_y As Integer = Line1(line_num - 1).Y1
        end_y = Line1(line_num - 1).Y2
        half_x = 0
        half_y = 0
        If start_x > end_x Then
            half_x = start_x - end_x
        Else
            half_x = end_x - start_x
        End If
        If start_y > end_y Then
            half_y = start_y - end_y
        Else
            half_y = end_y - start_y
        End If
        half_x = CInt(half_x / 2)
        half_y = CInt(half_y / 2)

        'keeps the label near the device
        If new_x > useddev(0, todev_num) Then
            ' These loops only shrink the offset: to at most 14 px when the click lies right of
            ' the other device, else to at most 44 px. An offset that is already shorter is left
            ' as it is.
            Do Until new_x - half_x > new_x - 15
                half_x = half_x - 1
            Loop
        Else
            Do Until new_x + half_x < new_x + 45
                half_x = half_x - 1
            Loop
        End If
        If new_y > useddev(1, todev_num) Then
            ' Vertically the cap is 9 px below the other device, else 39 px. For example, a link
            ' from (100,100) to (300,160) gives halves of 100 and 30. Clicked right of and below
            ' the device, the label sits 14 px left of the click and 9 px above it.
            Do Until new_y - half_y > new_y - 10
                half_y = half_y - 1
            Loop
        Else
            Do Until new_x + half_y < new_x + 40
                half_y = half_y - 1
            Loop
        End If

        ' The offset points back toward the other device, so on each axis the label lies between
        ' the click and that device.
        If new_x > useddev(0, todev_num) Then
            lbl_x = new_x - half_x
        Else
            lbl_x = new_x + half_x
        End If
        If new_y > useddev(1, todev_num) Then
            lbl_y = new_y - half_y
        Else
            lbl_y = new_y + half_y
        End If

        hostname = useddev(3, dev_num)
        ' Only the part before any comma in the text form of each coordinate is kept.
        split_x = Split(CStr(lbl_x), ",")
        If UBound(split_x) > 0 Then
            lbl_x = CInt(split_x(0))
        End If
        split_y = Split(CStr(lbl_y), ",")
        If UBound(split_y) > 0 Then
            lbl_y = CInt(split_y(0))
        End If

        ' Frame Relay links keep their label in sub_int_det, keyed by the ip_index of this
        ' device's interface plus the far end's device and interface. Other links keep it on the
        ' ip row for this hostname and line number. If no ip row matches, ref_id stays 0.
        If seldev = "Frame Relay" Or frame_connection Then
            cmd_lbl = New OleDbCommand("SELECT ip_index FROM ip where hostname = ? and interfacetype = ? ", con)
            AddTextParam(cmd_lbl, hostname)
            AddTextParam(cmd_lbl, int_name)
            rdr_lbl = cmd_lbl.ExecuteReader()
            If rdr_lbl.HasRows Then
                rdr_lbl.Read()
                ref_id = CInt(rdr_lbl(0))
            End If
            rdr_lbl.Close()

            ' The integer coordinates are joined into the SQL text. The text values are bound as
            ' positional parameters, in the order of their placeholders.
            cmd_lbl = New OleDbCommand("UPDATE sub_int_det SET label_x = " & lbl_x & " ,label_y = " & lbl_y & _
                " where ref = " & ref_id & " and todevice = ? and tointerface = ?", con)
            AddTextParam(cmd_lbl, todev)
            AddTextParam(cmd_lbl, toint)
            cmd_lbl.ExecuteNonQuery()
        Else
            cmd_lbl = New OleDbCommand("UPDATE ip SET label_x = " & lbl_x & " ,label_y = " & lbl_y & _
                " where hostname = ? and lineno = " & line_num, con)
            AddTextParam(cmd_lbl, hostname)
            cmd_lbl.ExecuteNonQuery()
        End If

        ' strint_text always ends with an empty slot. The new "label#x#y" entry fills that slot
        ' and a fresh empty one is appended, which Paint skips.
        strint_text(UBound(strint_text)) = int_lbl & "#" & lbl_x & "#" & lbl_y
        ReDim Preserve strint_text(UBound(strint_text) + 1)
        booldoinvoke = False
        picnetwork.Invalidate()
        picnetwork.Refresh()
    End Sub

    ''' <summary>
    ''' Stores the click both as the line start and as dbclickx/dbclicky for the other handlers, and
    ''' clears picmove. A left click in connect mode finishes a link, a left click otherwise picks a
    ''' device to drag, and a right click outside connect mode opens the device menu.
    ''' </summary>
    Private Sub picnetwork_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picnetwork.MouseDown
        Dim res_cmo As String = ""
        line_startx = e.X
        line_starty = e.Y
        picmove = False
        dbclickx = e.X
        dbclicky = e.Y
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If conmove = True Then
                res_cmo = conmove_istrue(line_startx, line_starty)
                ' conmove_istrue answers "flag#index". The flag text converts to a Boolean, and
                ' the index is the clicked device.
                Dim result As String() = Split(res_cmo, "#")

                Dim flag_conmove As Boolean = result(0)
                Dim conm As Integer = result(1)

                ' When concancel is set, this click only restores connect mode and clears the
                ' flag.
                If concancel = True Then
                    conmove = True
                    concancel = False
                Else
                    picnetwork.Cursor = Cursors.Default
                    ' The pending link is the last shape, Line1(ln - 1), and its free end snaps to
                    ' the click.
                    If new_connection Then
                        Line1(ln - 1).X2 = e.X
                        Line1(ln - 1).Y2 = e.Y
                    End If

                    booldoinvoke = False
                    picnetwork.Invalidate()
                    If flag_conmove Then
                        condfor_clkin_true(line_startx, line_starty, conm)
                        flag_conmove = False
                        int_cat = ""
                    Else
                        Dim msg_mouse As Integer

                        msg_mouse = MsgBox("Please select the appropriate place to make the Connection." & vbCrLf & "Click on Cancel to cancel this connection", MsgBoxStyle.OkCancel, "Improper Selection")
                        ' Cancel drops the pending line and leaves connect mode.
                        If msg_mouse = vbCancel Then
                            conmove = False
                            picnetwork.Controls.Remove(ShapeCon)
                            ShapeCon.Shapes.Remove(Line1(ln - 1))
                            ln = ln - 1
                            ' Line1 keeps one spare slot past the last line, so after ln drops by
                            ' one the array is resized to ln.
                            ReDim Preserve Line1(ln)
                        End If
                        booldoinvoke = False
                        picnetwork.Invalidate()
                        picnetwork.Refresh()
                    End If
                End If
            Else
                conmove_isfalse(line_startx, line_starty)
            End If
        ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
            If conmove Then
            Else
                conmove_isfalse_forrightbutton()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Finds devices whose 30 x 30 px icon box holds the click and makes each one current through
    ''' rec, seldev, ipassign_dev and devicenet. It then shows popupmenu 100 px right of and below
    ''' the click. The loop does not stop at a hit, so a later overlapping device wins.
    ''' </summary>
    Private Sub conmove_isfalse_forrightbutton()
        Dim i As Integer

        For i = 0 To DeviceCount
            ' useddev rows 0 to 4 hold x, y, model, hostname and icon path. An empty x or y marks
            ' an unused slot.
            If useddev(0, i) <> "" And useddev(1, i) <> "" _
            AndAlso (dbclickx >= useddev(0, i) And dbclickx <= useddev(0, i) + 30 _
            And dbclicky >= useddev(1, i) And dbclicky <= useddev(1, i) + 30) Then

                rec = i

                seldev = useddev(2, i)
                ipassign_dev = useddev(2, i)
                devicenet = useddev(3, i)
                popupmenu.Show(Me.PointToScreen(New Point(dbclickx + 100, dbclicky + 100)))

            End If
        Next
    End Sub
    ''' <summary>
    ''' Selects the first device under the click for dragging: sets seldev and devicenet, refreshes
    ''' the icon path from the model, repaints, then sets rec and picmove.
    ''' </summary>
    Private Sub conmove_isfalse(ByVal xcord As Integer, ByVal ycord As Integer)
        Dim i As Integer
        For i = 0 To DeviceCount - 1

            ' The hit box here is 50 x 50 px. The first device hit stays where it is until it is
            ' dragged: MouseMove finds its link ends around its stored corner. A model not listed
            ' keeps its own icon.
            If xcord >= useddev(0, i) And xcord <= useddev(0, i) + 50 _
          And ycord >= useddev(1, i) And ycord <= useddev(1, i) + 50 Then
                seldev = useddev(2, i)
                devicenet = useddev(3, i)

                ' Router models map to router.ico and switch models to switch.ico. PCs, servers
                ' and access points get their own icons, all under gstrPath.
                If seldev = "2501" Or seldev = "2503" Or seldev = "2610" Or seldev = "2620" Or seldev = "805" _
            Or seldev = "806" Or seldev = "1710" Or seldev = "1720" Or seldev = "2621" Or seldev = "3620" Or seldev = "3640" Then
                    strico = gstrPath & "\" & "router.ico"
                ElseIf seldev = "2950" Or seldev = "1912" Or seldev = "2960-24TT-L" _
                Or seldev = "2960-8TC-l" Or seldev = "2970G-24T" Then
                    strico = gstrPath & "\" & "switch.ico"
                ElseIf seldev = "PC" Or seldev = "Wireless PC" Then
                    strico = gstrPath & "\" & "Pc04.ico"
                ElseIf seldev = "Server" Then
                    strico = gstrPath & "\" & "app-server.ico"
                ElseIf seldev = "AccessPoint" Then
                    strico = gstrPath & "\" & "access-point.ico"
                Else
                    strico = useddev(4, i)
                End If

                useddev(2, i) = seldev
                useddev(3, i) = devicenet
                useddev(4, i) = strico

                booldoinvoke = False
                picnetwork.Invalidate()
                picnetwork.Refresh()
                rec = i
                picmove = True
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Places or updates the labels for both ends of a link. One end is the clicked device (condev
    ''' and selinterface, index lbl_dev); the other is the start device (fromdevice and
    ''' frominterface). For a new link, drawlbl_move places one label at the click and one at the
    ''' start device's corner. For an existing link, each end's stored sub_int_det label is read and
    ''' written back to the row keyed by that end's ip_index.
    ''' </summary>
    Private Sub condfor_clkin_true(ByVal xcord As Integer, ByVal ycord As Integer, ByVal lbl_dev As Integer)
        'connection to the other Interface
        Dim act_dev As Integer
        'gets actual index in array of ip table for the selected device
        For act_dev = 0 To DeviceCount
            If useddev(3, act_dev) <> "" Then
                If useddev(3, act_dev) = fromdevice Then
                    Exit For
                End If
            End If
        Next
        Dim x_respect As Integer
        Dim y_respect As Integer
        Dim label_x As Integer = 0
        Dim label_y As Integer = 0
        Dim subintid As Integer = 0

        Dim con_label As OleDbCommand
        Dim con_lbl_read As OleDbDataReader

        If new_connection Then
            ' The clicked end's label is placed at the click, moved toward the start device, and
            ' saved under the clicked device's hostname.
            Call drawlbl_move(ln, lbl_dev, act_dev, selinterface, xcord, ycord, fromdevice, frominterface)
        Else

            ' If no joined row exists, label_x and label_y keep 0 and that value is written.
            con_label = New OleDbCommand("SELECT [sub_int_det].[label_x],[sub_int_det].[label_y] FROM ip INNER JOIN sub_int_det ON [ip].[ip_index]=[sub_int_det].[ref]" & _
                " where [ip].hostname = ? and [ip].interfacetype = ? and [sub_int_det].todevice  = ? and [sub_int_det].tointerface  = ? ", con)
            AddTextParam(con_label, condev)
            AddTextParam(con_label, selinterface)
            AddTextParam(con_label, fromdevice)
            AddTextParam(con_label, frominterface)
            con_lbl_read = con_label.ExecuteReader()

            If con_lbl_read.HasRows Then
                con_lbl_read.Read()
                label_x = con_lbl_read(0)
                label_y = con_lbl_read(1)
            End If
            con_lbl_read.Close()

            ' The ip_index of the clicked interface is the ref that picks the sub_int_det row to
            ' update. It stays 0 when no row is found.
            con_label = New OleDbCommand("SELECT ip_index FROM ip where hostname = ? and interfacetype = ? ", con)
            AddTextParam(con_label, condev)
            AddTextParam(con_label, selinterface)
            con_lbl_read = con_label.ExecuteReader

            If con_lbl_read.HasRows Then
                con_lbl_read.Read()
                subintid = con_lbl_read(0)
            End If
            con_lbl_read.Close()

            con_label = New OleDbCommand("UPDATE sub_int_det SET label_x = " & label_x & _
               " ,label_y = " & label_y & " where ref = " & subintid & " and todevice = ? and tointerface  = ? ", con)
            AddTextParam(con_label, fromdevice)
            AddTextParam(con_label, frominterface)
            con_label.ExecuteNonQuery()

        End If
        ' The start end's label is anchored at the start device's stored corner and moved toward
        ' the clicked device.
        x_respect = useddev(0, act_dev)
        y_respect = useddev(1, act_dev)

        If new_connection Then
            Call drawlbl_move(ln, act_dev, lbl_dev, frominterface, x_respect, y_respect, condev, selinterface)
        Else

            ' This repeats the read and write above with the two ends swapped. label_x and label_y
            ' are not reset here, so a missed row reuses the first end's values.
            con_label = New OleDbCommand("SELECT [sub_int_det].[label_x],[sub_int_det].[label_y] FROM ip INNER JOIN sub_int_det ON [ip].[ip_index]=[sub_int_det].[ref]" & _
                " where [ip].hostname = ? and [ip].interfacetype = ? and [sub_int_det].todevice  = ? and [sub_int_det].tointerface  = ? ", con)
            AddTextParam(con_label, fromdevice)
            AddTextParam(con_label, frominterface)
            AddTextParam(con_label, condev)
            AddTextParam(con_label, selinterface)
            con_lbl_read = con_label.ExecuteReader()

            If con_lbl_read.HasRows Then
                con_lbl_read.Read()
                label_x = con_lbl_read(0)
                label_y = con_lbl_read(1)
            End If
            con_lbl_read.Close()

            con_label = New OleDbCommand("SELECT ip_index FROM ip where hostname = ? and interfacetype = ? ", con)
            AddTextParam(con_label, fromdevice)
            AddTextParam(con_label, frominterface)
            con_lbl_read = con_label.ExecuteReader
            If con_lbl_read.HasRows Then
                con_lbl_read.Read()
                subintid = con_lbl_read(0)
            End If
            con_lbl_read.Close()

            con_label = New OleDbCommand("UPDATE sub_int_det SET label_x = " & label_x & _
              " ,label_y = " & label_y & " where ref = " & subintid & " and todevice = ? and tointerface  = ? ", con)
            AddTextParam(con_label, condev)
            AddTextParam(con_label, selinterface)
            con_label.ExecuteNonQuery()
        End If

    End Sub
    ''' <summary>
    ''' Hit-tests the click against each device's 30 x 30 px box. On a hit, it lists free interfaces
    ''' in a modal frminterfaces dialog, plus the parent interfaces of sub-interfaces for Frame
    ''' Relay. It then sets condev, ends connect mode and returns "True#index". With no free
    ''' interface it warns and returns "False#index". A miss keeps conmove True and returns
    ''' "False#0".
    ''' </summary>
    Private Function conmove_istrue(ByVal xcord As Integer, ByVal ycord As Integer) As String
        Dim conaddinterface As frminterfaces
        Dim ConstrSubIP As Boolean = False

        Dim intcnt As Integer
        Dim concmd As OleDbCommand
        Dim conrdr As OleDbDataReader
        Dim flag_conmove As Boolean
        flag_conmove = False
        Dim condev_index As Integer
        Dim tmpi As Integer
        Dim intercon As String
        intercon = ""
        flag_conmove = False
        Dim lbl_x, lbl_y As Integer

        For tmpi = 0 To DeviceCount
            If useddev(0, tmpi) <> "" And useddev(1, tmpi) <> "" _
            AndAlso (xcord >= useddev(0, tmpi) And xcord <= useddev(0, tmpi) + 30 _
            And ycord >= useddev(1, tmpi) And ycord <= useddev(1, tmpi) + 30) Then
                lbl_x = useddev(0, tmpi) + 30
                lbl_y = useddev(1, tmpi) + 15
                condev_index = tmpi

                ' For Frame Relay, sub-interfaces also count, and their interfaces are listed in the
                ' dialog shown below. The message appears only when both checks come up empty.
                conaddinterface = New frminterfaces
                intcnt = add_interfacesto_listbox(tmpi)
                If seldev = "Frame Relay" Then
                    ConstrSubIP = add_subinterfaceto_listbox(tmpi, conaddinterface)
                End If

                If intcnt = 0 And ConstrSubIP = False Then

                    MsgBox("There are no free interfaces for this device", MsgBoxStyle.Critical, Nothing)
                    conaddinterface.Dispose()
                    booldoinvoke = False
                    picnetwork.Invalidate()
                    picnetwork.Refresh()
                    Exit For
                End If
                endcon = True
                conmove = False
                flag_conmove = True

                ' This uses the same filter as add_interfacesto_listbox: this host's unconnected
                ' rows of category int_cat whose todevice is not 'NA' or is null. The first column
                ' of each row fills the list.
                concmd = New OleDbCommand("select * from ip where hostname = ? and connected = false and int_category = ? and (todevice <> 'NA' or todevice is null) ", con)
                AddTextParam(concmd, useddev(3, tmpi))
                AddTextParam(concmd, int_cat)
                conrdr = concmd.ExecuteReader

                condev = useddev(3, tmpi)

                While conrdr.Read()
                    intercon = conrdr(0)
                    conaddinterface.lstFreeInterfaces.Items.Add(intercon)
                End While
                conrdr.Close()
                booldoinvoke = False
                picnetwork.Invalidate()
                picnetwork.Refresh()

                ' ShowDialog blocks until the dialog closes, and only then is the dialog disposed.
                conaddinterface.ShowDialog()
                conaddinterface.Dispose()

                Exit For
            Else
                conmove = True
            End If
        Next
        Return flag_conmove & "#" & condev_index
    End Function
    ''' <summary>
    ''' Adds each distinct interface of this host that has sub_int_det rows to the dialog list, and
    ''' returns True if any such row exists. Rows arrive ordered by ref, so comparing with previd
    ''' skips repeats: refs 5, 5, 8 add the interfaces of ip_index 5 and 8 once each. A ref of 0
    ''' equals the starting previd and is not listed.
    ''' </summary>
    Private Function add_subinterfaceto_listbox(ByVal tmpi As Integer, ByVal conaddinterface As frminterfaces) As Boolean
        Dim cmdsub As OleDbCommand
        Dim rdrsub As OleDbDataReader
        Dim rrdrsub As OleDbDataReader
        Dim rcmdsub As OleDbCommand
        Dim constrSubIP As Boolean
        Dim previd, id As Integer

        previd = 0
        cmdsub = New OleDbCommand("SELECT [sub_int_det].ref FROM  ip INNER JOIN sub_int_det ON [ip].[ip_index]=[sub_int_det].[ref] where [ip].[hostname] = ?  order by ref ", con)
        AddTextParam(cmdsub, useddev(3, tmpi))
        rdrsub = cmdsub.ExecuteReader()
        While rdrsub.Read()

            constrSubIP = True

            If previd <> rdrsub(0) Then
                id = rdrsub(0)
                rcmdsub = New OleDbCommand("SELECT interfacetype FROM ip where ip_index = " & id, con)
                rrdrsub = rcmdsub.ExecuteReader()
                If rrdrsub.Read() Then
                    conaddinterface.lstFreeInterfaces.Items.Add(rrdrsub(0))
                End If
                rrdrsub.Close()
                previd = id
            End If

        End While
        rdrsub.Close()
        Return constrSubIP
    End Function
    ''' <summary>
    ''' Counts this host's free interfaces of category int_cat, using the same filter conmove_istrue
    ''' uses to fill the list. As a side effect it sets condev to the host.
    ''' </summary>
    Private Function add_interfacesto_listbox(ByVal tmpi As Integer) As Integer
        Dim rcmd As OleDbCommand
        Dim rrdr As OleDbDataReader
        Dim intcnt As Integer

        rcmd = New OleDbCommand("select * from ip where hostname = ? and connected = false and int_category = ? and (todevice <> 'NA' or todevice is null) ", con)
        AddTextParam(rcmd, useddev(3, tmpi))
        AddTextParam(rcmd, int_cat)
        rrdr = rcmd.ExecuteReader
        condev = useddev(3, tmpi)
        intcnt = 0
        While rrdr.Read()
            intcnt = intcnt + 1
        End While
        rrdr.Close()
        Return intcnt

    End Function
    Private Sub picnetwork_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picnetwork.Paint

        Dim i As Integer
        Dim x_int, y_int As Integer
        Dim x_lbl_int, y_lbl_int As Integer
        Dim ftype As Font
        Dim Drawbrush As SolidBrush
        ' The font and brush are created on each paint and disposed at the end.
        ftype = New Font("Arial", 10, FontStyle.Regular)
        Drawbrush = New SolidBrush(Color.Black)

        ' Paint draws on every repaint, so an uncovered or resized window shows the design too.
        ' Callers set booldoinvoke to False before Invalidate, and this handler sets it back to
        ' True at the end.

        ' Devices are drawn only once strico holds an icon path. Each icon is loaded from its file,
        ' and the bitmap and the file are closed after drawing. The hostname goes 30 px below it.
        If strico <> "" Then
            For i = 0 To DeviceCount
                If useddev(0, i) <> "" And useddev(1, i) <> "" Then
                    Dim icostream As FileStream = File.OpenRead(useddev(4, i))
                    Dim bmp As New Bitmap(icostream)
                    x_int = useddev(0, i)
                    y_int = useddev(1, i)
                    e.Graphics.DrawImage(bmp, x_int, y_int)
                    e.Graphics.DrawString(useddev(3, i), ftype, Drawbrush, x_int, y_int + 30)
                    bmp.Dispose()
                    icostream.Close()
                End If
            Next
        End If

        'label
        Dim tmp_int_lbl As String()
        ' Entries are "label#x#y". The last slot is the empty one that drawlbl_move appends, so
        ' the loop stops before it, and UBound 0 means there are no labels.
        If UBound(strint_text) > 0 Then
            For i = 0 To UBound(strint_text) - 1
                tmp_int_lbl = Split(strint_text(i), "#")
                x_lbl_int = tmp_int_lbl(1)
                y_lbl_int = tmp_int_lbl(2)
                e.Graphics.DrawString(tmp_int_lbl(0), ftype, Drawbrush, x_lbl_int, y_lbl_int)
            Next
        End If
        ftype.Dispose()
        Drawbrush.Dispose()
        booldoinvoke = True
    End Sub
    ''' <summary>
    ''' Ends any drag or line drawing: restores the cursor, repaints when devices exist, and clears
    ''' line_draw.
    ''' </summary>
    Private Sub picnetwork_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picnetwork.MouseUp
        picnetwork.Cursor = Cursors.Default
        If DeviceCount > 0 Then

            booldoinvoke = False
            picnetwork.Invalidate()
            picnetwork.Refresh()
        End If
        line_draw = False
    End Sub

    ''' <summary>
    ''' OleDb binds ? placeholders by position, not by name, so calls must follow the order of the ?
    ''' marks in the SQL. Nothing becomes an empty string, so every parameter gets a value.
    ''' </summary>
    Private Sub AddTextParam(ByVal cmd As OleDbCommand, ByVal value As String)
        If value Is Nothing Then value = ""
        cmd.Parameters.AddWithValue("?", value)
    End Sub

End Class
