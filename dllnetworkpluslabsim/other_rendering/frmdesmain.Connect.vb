' Handles mouse clicks on the network picture box of a device diagram: moving device icons,
' opening a device's popup menu, and completing a cable between two devices. Device state lives in
' the shared useddev array (column 0 x, 1 y, 2 device type, 3 hostname, 4 icon path), and cable
' shapes live in Line1 with ln as their count. A left click while conmove is set goes through
' conmove_istrue, which picks the target device and lists its free interfaces in a modal dialog.
' It then goes through condfor_clkin_true, which places or rewrites the interface labels at both
' ends, either via drawlbl_move or by direct database updates. Label positions are kept in the ip
' and sub_int_det tables over the shared OleDb connection con, and changes end by clearing
' booldoinvoke and repainting picnetwork.
Imports Microsoft.VisualBasic.PowerPacks

Partial Public Class frmdesmain
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Computes where an interface label sits near one end of cable line_num (1-based into Line1),
    ''' stores it in the database and queues its text for drawing. dev_num is the device whose
    ''' hostname owns the label; todev_num is the device at the other end, whose position decides
    ''' which side of (new_x,new_y) the label goes.
    ''' </summary>
    Public Sub drawlbl_move(ByVal line_num As Integer, ByVal dev_num As Integer, ByVal todev_num As Integer, ByVal int_name As String, ByVal new_x As Integer, ByVal new_y As Integer, ByVal todev As String, ByVal toint As String)

        Dim cmd As OleDb.OleDbCommand
        Dim x_dif As Integer = 0
        Dim y_dif As Integer = 0
        Dim rs As OleDb.OleDbDataReader
        Dim x1 As Integer
        Dim y1 As Integer
        Dim x2 As Integer
        Dim y2 As Integer
        Dim fchar As String
        Dim intshort As String
        Dim dev_index As Integer
        Dim strintpart As String

        ' Short label: the part before "/" shrinks to its first and last characters, and the part
        ' after it (or the whole name) to its first and last characters too; for example
        ' "Serial0/1" gives "S0/1" and "Ethernet0" gives "E0".
        strintpart = int_name
        Dim temp_intname() As String

        temp_intname = Split(int_name, "/")
        Dim fnochar As String
        Dim rchar As String
        Dim pmchar As String = ""
        Dim strf As String
        Dim strl As String

        If UBound(temp_intname) > 0 Then
            pmchar = Strings.Left(temp_intname(0), 1)
            strl = Strings.Right(temp_intname(0), 1)
            pmchar = pmchar & strl
            strintpart = temp_intname(1)
        End If

        If Len(strintpart) > 1 Then
            fnochar = Strings.Left(strintpart, 1)
            rchar = Strings.Right(strintpart, 1)
            fchar = Strings.Left(rchar, 1)
            ' ASCII 49 to 57 are the digits 1 to 9; when the last character is not one of them,
            ' the last character of the full int_name is used instead, which for a name without
            ' "/" is the same character.
            If (Not (Asc(fchar) >= 49 And Asc(fchar) <= 57)) Then
                rchar = Strings.Right(int_name, 1)
            End If
            intshort = fnochar & rchar
        Else
            intshort = strintpart
        End If

        If pmchar <> "" Then
            strf = pmchar & "/" & intshort
        Else
            strf = intshort
        End If
        ' line_num is 1-based, so the shape is Line1(line_num - 1); the new_connection path passes
        ' ln, the most recently added line.
        x1 = 0
        x1 = Line1(line_num - 1).X1
        x2 = Line1(line_num - 1).X2
        y1 = Line1(line_num - 1).Y1
        y2 = Line1(line_num - 1).Y2

        x_dif = 0
        y_dif = 0
        If x1 > x2 Then
            x_dif = x1 - x2
        Else
            x_dif = x2 - x1
        End If
        If y1 > y2 Then
            y_dif = y1 - y2
        Else
            y_dif = y2 - y1
        End If
        ' Half the line's width and height, each at least zero. Integer assignment of the division
        ' rounds halves to even, so a width of 105 gives 52 and 103 gives 52 too.
        x_dif = x_dif / 2
        y_dif = y_dif / 2

        ' Each loop only shrinks the offset until it is under a bound: under 15 horizontally when
        ' this end lies right of the other device, under 45 otherwise; vertically under 10 below
        ' the other device and under 40 otherwise. Offsets already under the bound are left
        ' unchanged.
        If new_x > useddev(0, todev_num) Then
            Do
                If new_x - x_dif > new_x - 15 Then
                    Exit Do
                End If
                x_dif = x_dif - 1
            Loop
        Else
            Do
                If new_x + x_dif < new_x + 45 Then
                    Exit Do
                End If
                x_dif = x_dif - 1
            Loop
        End If

        If new_y > useddev(1, todev_num) Then
            Do
                If new_y - y_dif > new_y - 10 Then
                    Exit Do
                End If
                y_dif = y_dif - 1
            Loop
        Else
            Do
                If new_x + y_dif < new_x + 40 Then
                    Exit Do
                End If
                y_dif = y_dif - 1
            Loop
        End If

        ' The offset is applied toward the other device. Example: new_x 200, other device at x 100
        ' and line width 100 give x_dif 50, capped to 14, so the label x becomes 186.
        If new_x > useddev(0, todev_num) Then
            x1 = new_x - x_dif

        Else
            x1 = new_x + x_dif
        End If
        If new_y > useddev(1, todev_num) Then

            y1 = new_y - y_dif
        Else
            y1 = new_y + y_dif
        End If


        '** Code to check if the Lablel position is correctly positioned in the Mid of the line **********
        fchar = useddev(3, dev_num)
        Dim strsplit1() As String
        ' Each coordinate is turned into text and, if a comma appears in it, only the part before
        ' the first comma is kept.
        strsplit1 = Split(x1, ",")
        If UBound(strsplit1) > 0 Then
            x1 = strsplit1(0)
        End If
        Dim strsplit2() As String
        strsplit2 = Split(y1, ",")
        If UBound(strsplit2) > 0 Then
            y1 = strsplit2(0)
        End If
        '*** Code ENDS Here *******

        If seldev IsNot Nothing Then


            ' fchar, set just above from column 3 of dev_num, is the hostname keying these rows.
            ' Frame Relay links keep labels per sub_int_det row, found through the ip_index of the
            ' hostname's interface; other links keep them on the ip row for the hostname and line
            ' number. OleDb binds ? placeholders by position, so parameters must be added in
            ' placeholder order; If(...,"") sends an empty string for Nothing.
            If seldev = "Frame Relay" Or frame_connection = True Then
                cmd = New OleDb.OleDbCommand("SELECT ip_index FROM ip where hostname = ? and interfacetype = ? ", con)
                cmd.Parameters.AddWithValue("@hostname", If(fchar, ""))
                cmd.Parameters.AddWithValue("@interfacetype", If(int_name, ""))
                rs = cmd.ExecuteReader
                If rs.HasRows Then
                    rs.Read()
                    dev_index = rs(0)
                End If
                rs.Close()
                ' If no ip row matched, dev_index stays 0 and the update is keyed on ref 0.
                cmd = New OleDb.OleDbCommand("UPDATE sub_int_det SET label_x = " & x1 & _
               " ,label_y = " & y1 & " where ref = " & dev_index & " and todevice = ? and tointerface = ?", con)
                cmd.Parameters.AddWithValue("@todevice", If(todev, ""))
                cmd.Parameters.AddWithValue("@tointerface", If(toint, ""))
            Else
                cmd = New OleDb.OleDbCommand("UPDATE ip SET label_x = " & x1 & _
             " ,label_y = " & y1 & " where hostname = ? and lineno = " & line_num, con)
                cmd.Parameters.AddWithValue("@hostname", If(fchar, ""))
            End If

        Else
            ' With no selected device, only frame_connection decides between the same two updates.
            If frame_connection = True Then

                cmd = New OleDb.OleDbCommand("SELECT ip_index FROM ip where hostname = ? and interfacetype = ? ", con)
                cmd.Parameters.AddWithValue("@hostname", If(fchar, ""))
                cmd.Parameters.AddWithValue("@interfacetype", If(int_name, ""))
                rs = cmd.ExecuteReader
                If rs.HasRows Then
                    rs.Read()
                    dev_index = rs(0)
                End If
                rs.Close()
                cmd = New OleDb.OleDbCommand("UPDATE sub_int_det SET label_x = " & x1 & _
                       " ,label_y = " & y1 & " where ref = " & dev_index & " and todevice = ? and tointerface = ?", con)
                cmd.Parameters.AddWithValue("@todevice", If(todev, ""))
                cmd.Parameters.AddWithValue("@tointerface", If(toint, ""))
            Else
                cmd = New OleDb.OleDbCommand("UPDATE ip SET label_x = " & x1 & _
                   " ,label_y = " & y1 & " where hostname = ? and lineno = " & line_num, con)
                cmd.Parameters.AddWithValue("@hostname", If(fchar, ""))
            End If

        End If
        ' cmd is whichever update was chosen above; every branch assigns one.
        cmd.ExecuteNonQuery()


        ' strint_text keeps a spare last slot: the entry "label#x#y", for example "S0/1#186#120",
        ' fills it, and the array grows by one for the next entry.
        strint_text(UBound(strint_text)) = strf & "#" & x1 & "#" & y1
        ReDim Preserve strint_text(UBound(strint_text) + 1)


        booldoinvoke = False
        picnetwork.Invalidate()
        picnetwork.Refresh()
    End Sub



    ''' <summary>
    ''' Left clicks either complete a pending connection (conmove) or grab a device; right clicks
    ''' open the device menu when no connection is pending. The click point is saved in the
    ''' line_start and dbclick fields, which the helpers read.
    ''' </summary>
    Private Sub picnetwork_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picnetwork.MouseDown

        Dim fvalue As Boolean = False
        Dim lblindex As Integer = 0

        Dim arrinterface1() As String
        Dim infvalue As String = ""


        line_startx = e.X
        line_starty = e.Y
        picmove = False
        dbclickx = e.X
        dbclicky = e.Y
        If (e.Button = System.Windows.Forms.MouseButtons.Left) Then

            '' Code For the Connection Between Devices When pressed on the pic box '
            If conmove Then
                ' conmove_istrue packs its result as text such as "True#3" or "False#0": whether a
                ' device with free interfaces was hit, and a device index.
                infvalue = conmove_istrue(line_startx, line_starty)
                arrinterface1 = Split(infvalue, "#")
                fvalue = CBool(arrinterface1(0))
                lblindex = CInt(arrinterface1(1))


                ' A pending cancel consumes this click: conmove stays set and the line is not
                ' ended.
                If concancel Then
                    conmove = True
                    concancel = False
                    Exit Sub
                End If

                picnetwork.Cursor = Cursors.Default
                If new_connection Then
                    ' The dragged line's free end is pinned to the click point.
                    Line1(ln - 1).X2 = e.X
                    Line1(ln - 1).Y2 = e.Y
                End If
                booldoinvoke = False
                picnetwork.Invalidate()

                If fvalue Then
                    condfor_clkin_true(line_startx, line_starty, lblindex)
                    fvalue = False
                    int_cat = ""

                Else

                    Dim msg As Integer


                    ' MsgBox returns MsgBoxResult; its Cancel and DialogResult.Cancel share the
                    ' value 2, so the comparison below holds.
                    msg = MsgBox("Please select the appropriate place to make the Connection." & vbCrLf & "Click on Cancel to cancel this connection", MsgBoxStyle.OkCancel, "Improper Selection")

                    If msg = DialogResult.Cancel Then

                        ' Cancel discards the pending line: the shape container leaves the picture
                        ' box, the last line is removed from it, and Line1 is shrunk to upper
                        ' bound ln.
                        conmove = False
                        picnetwork.Controls.Remove(ShapeCon)
                        ShapeCon.Shapes.Remove(Line1(ln - 1))
                        ln = ln - 1
                        ReDim Preserve Line1(ln)



                    End If

                    booldoinvoke = False
                    picnetwork.Invalidate()
                    picnetwork.Refresh()

                End If
            Else
                ' Not connecting, so the click may pick up a device for moving.
                conmove_isfalse(line_startx, line_starty)
            End If

        ElseIf (e.Button = System.Windows.Forms.MouseButtons.Right) Then
            If conmove = False Then
                conmove_isfalse_forrightbutton()

            End If
        End If

    End Sub

    ''' <summary>
    ''' Hit-tests the last right click against each device's 30 by 30 box over indices 0 to dv,
    ''' skipping slots with no position. A hit makes that device current (rec, seldev, ipassign_dev,
    ''' devicenet) and shows the popup 100 pixels right of and below the click. The loop does not
    ''' stop at a hit, so overlapping devices each show the menu and the last one's values remain.
    ''' </summary>
    Private Sub conmove_isfalse_forrightbutton()

        Dim tmpi As Integer = 0
        For tmpi = 0 To dv
            If useddev(0, tmpi) <> "" And useddev(1, tmpi) <> "" Then
                If dbclickx >= useddev(0, tmpi) And dbclickx <= useddev(0, tmpi) + 30 And dbclicky >= useddev(1, tmpi) And dbclicky <= useddev(1, tmpi) + 30 Then
                    rec = tmpi
                    seldev = useddev(2, tmpi)
                    ipassign_dev = useddev(2, tmpi)
                    devicenet = useddev(3, tmpi)

                    popupmenu.Show(Me.PointToScreen(New Point((dbclickx + 100), (dbclicky + 100))))
                End If
            End If
        Next


    End Sub

    ''' <summary>
    ''' Grabs the first device whose 50 by 50 box from its stored corner holds the click, scanning
    ''' indices 0 to dv - 1. The icon path is chosen from the device type, picmove is set (MouseDown
    ''' cleared it) and rec names the device.
    ''' </summary>
    Private Sub conmove_isfalse(ByVal xcord As Integer, ByVal ycord As Integer)

        Dim tmpi As Integer = 0
        For tmpi = 0 To dv - 1
            If xcord >= useddev(0, tmpi) And xcord <= useddev(0, tmpi) + 50 And ycord >= useddev(1, tmpi) And ycord <= useddev(1, tmpi) + 50 Then
                seldev = useddev(2, tmpi)
                devicenet = useddev(3, tmpi)

                ' A model that matches none of these keeps its own icon.
                If (seldev = "2501") Or (seldev = "2503") Or (seldev = "2610") Or (seldev = "2620") Or _
                (seldev = "805") Or (seldev = "806") Or (seldev = "1710") Or (seldev = "1720") Or _
                (seldev = "2621") Or (seldev = "3620") Or (seldev = "3640") Then
                    strico = gstrpath & "\router.ico"
                ElseIf (seldev = "2950") Or (seldev = "1912") Or (seldev = "2960-24TT-L") Or _
                (seldev = "2960-8TC-l") Or (seldev = "2970G-24T") Then
                    strico = gstrpath & "\switch.ico"
                ElseIf (seldev = "PC") Or (seldev = "Wireless PC") Then
                    strico = gstrpath & "\Pc04.ico"
                ElseIf (seldev = "Server") Then
                    strico = gstrpath & "\app-server.ico"
                ElseIf (seldev = "AccessPoint") Then
                    strico = gstrpath & "\access-point.ico"
                Else
                    strico = useddev(4, tmpi)
                End If
                ' Writing back all five columns moves the device's corner to the click point; for
                ' example a device at (100,100) clicked at (130,140) now sits at (130,140).
                useddev(0, tmpi) = xcord
                useddev(1, tmpi) = ycord
                useddev(2, tmpi) = seldev
                useddev(3, tmpi) = devicenet
                useddev(4, tmpi) = strico
                booldoinvoke = False
                picnetwork.Invalidate()
                picnetwork.Refresh()

                rec = tmpi

                picmove = True
                Exit Sub
            End If

        Next

    End Sub

    ''' <summary>
    ''' Finishes a connection after the target interface was chosen: the target end (condev,
    ''' selinterface) and the source end (fromdevice, frominterface) each get a label. On a new
    ''' connection, drawlbl_move computes them from the click point and from the source device's
    ''' position; otherwise each end's stored sub_int_det label is read and written back to its row.
    ''' lbl_dev is the target device index from conmove_istrue.
    ''' </summary>
    Private Sub condfor_clkin_true(ByVal xcord As Integer, ByVal ycord As Integer, ByVal lbl_dev As Integer)

        Dim cmd As OleDb.OleDbCommand
        Dim rs As OleDb.OleDbDataReader
        Dim dev_index As Integer
        Dim label_x As Integer
        Dim label_y As Integer
        Dim con_dev As String = condev
        Dim con_int As String = selinterface
        Dim from_dev As String = fromdevice
        Dim tmpi As Integer = 0

        ' Finds the source device by hostname; if none matches, the For leaves tmpi at dv + 1.
        For tmpi = 0 To dv
            If useddev(3, tmpi) <> "" Then
                If useddev(3, tmpi) = from_dev Then
                    Exit For
                End If
            End If
        Next
        Dim xcordn As Integer = xcord
        Dim ycordn As Integer = ycord
        ' Target end: the label is placed near the click, offset relative to the source device
        ' tmpi.
        If new_connection Then
            drawlbl_move(ln, lbl_dev, tmpi, con_int, xcordn, ycordn, fromdevice, frominterface)
        Else
            cmd = New OleDb.OleDbCommand("SELECT [sub_int_det].[label_x],[sub_int_det].[label_y] FROM ip INNER JOIN sub_int_det ON [ip].[ip_index]=[sub_int_det].[ref] where [ip].hostname = ? and [ip].interfacetype = ? and [sub_int_det].todevice  = ? and [sub_int_det].tointerface  = ? ", con)
            cmd.Parameters.AddWithValue("@hostname", If(condev, ""))
            cmd.Parameters.AddWithValue("@interfacetype", If(selinterface, ""))
            cmd.Parameters.AddWithValue("@todevice", If(fromdevice, ""))
            cmd.Parameters.AddWithValue("@tointerface", If(frominterface, ""))
            rs = cmd.ExecuteReader
            ' label_x and label_y stay 0 when no joined row exists, and the update then writes 0.
            If rs.HasRows Then
                rs.Read()
                label_x = rs(0)
                label_y = rs(1)
            End If
            rs.Close()
            cmd = New OleDb.OleDbCommand("SELECT ip_index FROM ip where hostname = ? and interfacetype = ? ", con)
            cmd.Parameters.AddWithValue("@hostname", If(condev, ""))
            cmd.Parameters.AddWithValue("@interfacetype", If(selinterface, ""))
            rs = cmd.ExecuteReader
            If rs.HasRows Then
                rs.Read()
                dev_index = rs(0)
            End If
            rs.Close()

            cmd = New OleDb.OleDbCommand("UPDATE sub_int_det SET label_x = " & label_x & _
                   " ,label_y = " & label_y & " where ref = " & dev_index & " and todevice = ? and tointerface  = ? ", con)
            cmd.Parameters.AddWithValue("@todevice", If(fromdevice, ""))
            cmd.Parameters.AddWithValue("@tointerface", If(frominterface, ""))
            cmd.ExecuteNonQuery()
        End If

        ' Source end: the roles swap, and the label is placed from the source device's stored
        ' corner relative to the target device lbl_dev.
        con_dev = fromdevice
        con_int = frominterface
        xcordn = useddev(0, tmpi)
        ycordn = useddev(1, tmpi)
        If new_connection Then
            drawlbl_move(ln, tmpi, lbl_dev, con_int, xcordn, ycordn, condev, selinterface)
        Else
            cmd = New OleDb.OleDbCommand("SELECT [sub_int_det].[label_x],[sub_int_det].[label_y] FROM ip INNER JOIN sub_int_det ON [ip].[ip_index]=[sub_int_det].[ref] where [ip].hostname = ? and [ip].interfacetype = ? and [sub_int_det].todevice  = ? and [sub_int_det].tointerface  = ? ", con)
            cmd.Parameters.AddWithValue("@hostname", If(fromdevice, ""))
            cmd.Parameters.AddWithValue("@interfacetype", If(frominterface, ""))
            cmd.Parameters.AddWithValue("@todevice", If(condev, ""))
            cmd.Parameters.AddWithValue("@tointerface", If(selinterface, ""))
            rs = cmd.ExecuteReader
            If rs.HasRows Then
                rs.Read()
                label_x = rs(0)
                label_y = rs(1)
            End If
            rs.Close()
            cmd = New OleDb.OleDbCommand("SELECT ip_index FROM ip where hostname = ? and interfacetype = ? ", con)
            cmd.Parameters.AddWithValue("@hostname", If(fromdevice, ""))
            cmd.Parameters.AddWithValue("@interfacetype", If(frominterface, ""))
            rs = cmd.ExecuteReader
            If rs.HasRows Then
                rs.Read()
                dev_index = rs(0)
            End If
            rs.Close()

            cmd = New OleDb.OleDbCommand("UPDATE sub_int_det SET label_x = " & label_x & _
            " ,label_y = " & label_y & " where ref = " & dev_index & " and todevice = ? and tointerface  = ? ", con)
            cmd.Parameters.AddWithValue("@todevice", If(condev, ""))
            cmd.Parameters.AddWithValue("@tointerface", If(selinterface, ""))
            cmd.ExecuteNonQuery()
        End If


    End Sub
    ''' <summary>
    ''' Finds the device under the click in a 30 by 30 box over indices 0 to dv and, if it has free
    ''' interfaces of category int_cat, lists them in a modal frminterfaces dialog. Success sets
    ''' endcon, clears conmove and returns "True#index". No hit returns "False#0", and a device
    ''' without free interfaces returns "False#index".
    ''' </summary>
    Private Function conmove_istrue(ByVal xcord As Integer, ByVal ycord As Integer) As String

        Dim blnhassubint As Boolean = False
        Dim fvalue As Boolean = False
        Dim cmd As OleDb.OleDbCommand
        Dim rs As OleDb.OleDbDataReader

        Dim s_iname As String = ""
        Dim num As Integer
        Dim s_lblx As Integer
        Dim s_lbly As Integer
        Dim lblindex As Integer

        Dim tmpi As Integer = 0
        For tmpi = 0 To dv
            If useddev(0, tmpi) <> "" And useddev(1, tmpi) <> "" Then
                If xcord >= useddev(0, tmpi) And xcord <= useddev(0, tmpi) + 30 And ycord >= useddev(1, tmpi) And ycord <= useddev(1, tmpi) + 30 Then

                    s_lblx = useddev(0, tmpi) + 30
                    s_lbly = useddev(1, tmpi) + 15
                    lblindex = tmpi
                    Dim frmint As New frminterfaces
                    ' Counting also sets condev to this device's hostname.
                    num = add_interfacesto_listbox(tmpi)
                    If seldev = "Frame Relay" Then
                        blnhassubint = add_subinterfaceto_listbox(tmpi, frmint)
                    End If


                    ' Frame Relay devices also count sub-interface rows, and their interfaces are
                    ' listed in the dialog shown below. Only when both are absent does this report
                    ' no free interfaces, leaving fvalue False.
                    If num = 0 And Not blnhassubint Then
                        MsgBox("There are no free interfaces for this device", MsgBoxStyle.Critical)
                        frmint.Dispose()
                        booldoinvoke = False
                        picnetwork.Invalidate()
                        picnetwork.Refresh()
                        Exit For
                    End If


                    endcon = True
                    conmove = False
                    fvalue = True


                    ' Same filter as add_interfacesto_listbox; the first column of each row is the
                    ' listed interface name.
                    cmd = New OleDb.OleDbCommand("select * from ip where hostname = ? and connected = false and int_category = ? and (todevice <> 'NA' or todevice is null) ", con)
                    cmd.Parameters.AddWithValue("@hostname", If(useddev(3, tmpi), ""))
                    cmd.Parameters.AddWithValue("@int_category", If(int_cat, ""))
                    rs = cmd.ExecuteReader
                    condev = useddev(3, tmpi)
                    While rs.Read

                        s_iname = rs(0)
                        frmint.lstFreeInterfaces.Items.Add(s_iname)
                    End While
                    rs.Close()

                    booldoinvoke = False
                    picnetwork.Invalidate()
                    picnetwork.Refresh()

                    frmint.ShowDialog()
                    frmint.Dispose()

                    Exit For

                End If
            End If
            ' Reached only by iterations that did not exit, so conmove stays False after a
            ' successful hit.
            conmove = True
        Next

        Return fvalue & "#" & lblindex


    End Function
    ''' <summary>
    ''' Adds each interface of the device that has sub-interface rows to the dialog list once, and
    ''' reports whether any such row exists. Rows come ordered by ref, so repeats are adjacent and
    ''' skipped by comparing with the previous ref; for refs 4, 4, 7 only 4 and 7 are looked up.
    ''' tempref starts at 0, so a ref of 0 is never looked up.
    ''' </summary>
    Private Function add_subinterfaceto_listbox(ByVal tmpi As Integer, ByVal frmint As frminterfaces) As Boolean
        Dim temp_cmd As OleDb.OleDbCommand
        Dim rstemp1 As OleDb.OleDbDataReader
        Dim rstemp2 As OleDb.OleDbDataReader
        Dim tempint As Integer
        Dim tempref As Integer = 0
        Dim bol_has_subint As Boolean
        bol_has_subint = False

        temp_cmd = New OleDb.OleDbCommand("SELECT [sub_int_det].ref FROM  ip INNER JOIN sub_int_det ON [ip].[ip_index]=[sub_int_det].[ref] where [ip].[hostname] = ?  order by ref ", con)
        temp_cmd.Parameters.AddWithValue("@hostname", If(useddev(3, tmpi), ""))

        rstemp1 = temp_cmd.ExecuteReader
        While rstemp1.Read
            bol_has_subint = True
            If tempref <> rstemp1(0) Then
                tempint = rstemp1(0)
                temp_cmd = New OleDb.OleDbCommand("SELECT interfacetype FROM ip where ip_index = " & tempint, con)
                rstemp2 = temp_cmd.ExecuteReader

                If rstemp2.Read() Then
                    frmint.lstFreeInterfaces.Items.Add(rstemp2(0))
                End If
                rstemp2.Close()
                tempref = tempint
            End If

        End While
        rstemp1.Close()

        Return bol_has_subint

    End Function

    ''' <summary>
    ''' Counts, without listing them, the device's interfaces that are unconnected, of category
    ''' int_cat and whose todevice is not 'NA'; conmove_istrue lists them with the same query. It
    ''' also sets condev to the device's hostname.
    ''' </summary>
    Private Function add_interfacesto_listbox(ByVal tmpi As Integer) As Integer

        Dim cmd As OleDb.OleDbCommand
        Dim rs As OleDb.OleDbDataReader
        Dim s_iname As String = ""
        Dim num As Integer
        ' In SQL a NULL todevice fails todevice <> 'NA', so the is null test keeps interfaces that
        ' have no todevice.
        cmd = New OleDb.OleDbCommand("select * from ip where hostname = ? and connected = false and int_category = ? and (todevice <> 'NA' or todevice is null) ", con)
        cmd.Parameters.AddWithValue("@hostname", If(useddev(3, tmpi), ""))
        cmd.Parameters.AddWithValue("@int_category", If(int_cat, ""))
        rs = cmd.ExecuteReader
        condev = useddev(3, tmpi)
        num = 0
        While rs.Read
            num = num + 1

        End While

        rs.Close()

        Return num

    End Function

End Class
