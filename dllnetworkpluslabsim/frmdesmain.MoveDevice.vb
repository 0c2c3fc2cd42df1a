' Handles the network designer form's close buttons, its two name text boxes, and pointer work on
' the picnetwork canvas, chiefly dragging a placed device. While the left button is held with
' picmove set, picnetwork_MouseMove picks a drag cursor from the model in seldev and calls
' condfor_picdragtrue. For each line with an end inside the device's 50-pixel box at its old
' position, that routine moves the end, reads the line's interface rows from ip (or from ip joined
' to sub_int_det) and calls drawlbl_move for both ends. Positions live in the shared useddev array
' (row 0 x, row 1 y, row 2 model, row 3 host name; column rec is the dragged device) and are saved
' to devicenames by host name. Each query binds the host name through a positional '?' marker and
' puts the line number, the Line1 index plus one, straight into the SQL text.
Imports System.Data.OleDb
Partial Public Class frmdesmain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The exit paths clear blncancelclk and cmdcancel sets it, so after Close the flag tells which
    ''' way the form was left.
    ''' </summary>
    Private Sub mnuexit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuexit.Click
        blncancelclk = False
        Me.Close()
    End Sub
    Private Sub cmdexit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdexit.Click
        blncancelclk = False
        Me.Close()
    End Sub

    Private Sub cmdcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdcancel.Click
        ' Set before Me.Close so the value is already in place when the form's closing events run.
        blncancelclk = True

        Me.Close()
    End Sub

    Private Sub txtnetlabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtnetlabel.Click
        ' init_txtclk1 limits the clearing to the first click, so text the user has typed is not
        ' wiped by later clicks; nothing here sets it back to False.
        If init_txtclk1 = False Then
            init_txtclk1 = True
            txtnetlabel.Text = ""
        End If

    End Sub

    Private Sub txtnetlabel_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtnetlabel.KeyPress
        ' Allowed are ASCII letters, digits, period, space, and the control keys backspace, Enter
        ' and Tab; the control keys must be listed too, or backspace would be blocked in the box.
        Dim arr As String = "abcdefghijklmnopqrstuvwxyzABCDEFGHIJKLMNOPQRSTUVWXYZ0123456789." & vbBack & "." & vbCr & vbTab & " "
        ' Any key that is not in arr is rejected by setting e.Handled to True
        If Not arr.Contains(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtnetdes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtnetdes.Click
        ' Same one-time clearing as txtnetlabel, with its own flag init_txtclk.
        If init_txtclk = False Then
            init_txtclk = True
            txtnetdes.Text = ""
        End If

    End Sub

    Private Sub txtnetdes_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtnetdes.KeyPress
        ' Same character set as txtnetlabel_KeyPress, held as a separate literal, so a change must
        ' be made in both places.
        Dim arr As String = "abcdefghijklmnopqrstuvwxyzABCDEFGHIJKLMNOPQRSTUVWXYZ0123456789." & vbBack & "." & vbCr & vbTab & " "
        ' Any key that is not in arr is rejected by setting e.Handled to True
        If Not arr.Contains(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub


    ''' <summary>
    ''' Builds a short interface label for each end of line line_num: first the end owned by h_name,
    ''' then the end owned by todev, the peer host read from that first row. The label is left in
    ''' the local sstring, and pri and sec hold the last row's columns 9 and 10, or 17 and 18 for a
    ''' sub-interface row.
    ''' </summary>
    Public Sub move_drawint(ByVal line_num As Integer, ByVal h_name As String)
        Dim cmd As OleDbCommand
        Dim int_name As String = ""
        Dim dstring() As String
        Dim pstring, sstring, p1st, p2nd As String
        Dim drr As OleDbDataReader
        Dim pri, sec As Integer
        Dim todev As String = ""
        Dim temp_arry() As String
        Dim head As String = ""
        Dim ss As String = ""
        pstring = ""
        sstring = ""
        p1st = ""
        p2nd = ""
        ' The SQL text is joined from five pieces: line_num is converted to text and inserted
        ' literally, while the host name goes in through the '?' marker.
        Dim sqlparts() As String = New String(4) {}
        sqlparts(0) = "select * from ip where lineno = "
        sqlparts(1) = line_num
        sqlparts(2) = " and hostname = "
        sqlparts(3) = "?"
        sqlparts(4) = " "
        cmd = New OleDbCommand(String.Concat(sqlparts), con)
        ' OleDb binds '?' markers by position, so the parameter name is only a label; a Nothing
        ' host is sent as an empty string.
        cmd.Parameters.AddWithValue("@hostname", If(h_name, ""))
        drr = cmd.ExecuteReader
        ' A direct ip row for this line and host gives the interface name in column 0 and the peer
        ' host in column 5.
        If drr.HasRows Then
            drr.Read()
            pri = CType(drr.Item(9), Integer)
            sec = CType(drr.Item(10), Integer)
            int_name = CType(drr.Item(0), String)
            todev = CType(drr.Item(5), String)
            drr.Close()
        Else
            ' No direct row: the line may belong to a sub-interface, so it is looked up through
            ' sub_int_det, whose lineno is matched instead; the joined row uses column positions
            ' 0, 14, 17 and 18.
            drr.Close()
            sqlparts = New String(4) {}
            sqlparts(0) = "SELECT * FROM ip INNER JOIN sub_int_det ON [ip].[ip_index]=[sub_int_det].[ref] where [sub_int_det].[lineno] = "
            sqlparts(1) = line_num
            sqlparts(2) = " and  [ip].hostname = "
            sqlparts(3) = "?"
            sqlparts(4) = " "
            cmd = New OleDbCommand(String.Concat(sqlparts), con)
            cmd.Parameters.AddWithValue("@hostname", If(h_name, ""))
            drr = cmd.ExecuteReader
            If drr.HasRows Then
                drr.Read()
                pri = CType(drr.Item(17), Integer)
                sec = CType(drr.Item(18), Integer)
                int_name = CType(drr.Item(0), String)
                todev = CType(drr.Item(14), String)
            End If
            drr.Close()
        End If

        ' A name with a slash is split as prefix/suffix: the head keeps the prefix's first and
        ' last characters and int_name becomes the part after the first slash, so 'Serial0/1'
        ' gives head 'S0' and int_name '1'; parts after a second slash are dropped.
        dstring = Split(int_name, "/")
        If UBound(dstring) > 0 Then
            head = Strings.Left(dstring(0), 1)
            ss = Strings.Right(dstring(0), 1)
            head = head & ss
            int_name = dstring(1)

        End If

        ' A name of two or more characters shrinks to its first and last characters, so
        ' 'Ethernet0' becomes 'E0'; a one-character name such as '1' is kept as it is.
        If Len(int_name) > 1 Then
            sstring = Strings.Left(int_name, 1)

            pstring = Strings.Right(int_name, 1)
            ss = Strings.Left(pstring, 1)
            ' ASCII codes 49 to 57 are the characters '1' to '9'.
            If Not (Asc(ss) >= 49 And Asc(ss) <= 57) Then
                pstring = Strings.Right(int_name, 1)
            End If

            p1st = sstring & pstring
        Else
            p1st = int_name
        End If

        ' Rejoining: with a head, 'Serial0/1' comes out as 'S0/1'; without one, 'Ethernet0' stays
        ' 'E0'.
        If head <> "" Then
            sstring = head & "/" & p1st
        Else
            sstring = p1st
        End If

        sqlparts = New String(4) {}
        sqlparts(0) = "select * from ip where lineno = "
        sqlparts(1) = line_num
        sqlparts(2) = " and hostname = "
        sqlparts(3) = "?"
        sqlparts(4) = " "
        cmd = New OleDbCommand(String.Concat(sqlparts), con)
        ' Repeats the same lookup and shortening keyed by todev, the host at the other end of the
        ' link as read from the first row.
        cmd.Parameters.AddWithValue("@hostname", If(todev, ""))
        drr = cmd.ExecuteReader
        If drr.HasRows Then
            drr.Read()
            pri = CType(drr.Item(9), Integer)
            sec = CType(drr.Item(10), Integer)
            ' In this direct branch todev is not reread, since it is the host the lookup was keyed
            ' on; the join branch below overwrites it with that row's column 14.
            int_name = CType(drr.Item(0), String)
            drr.Close()
        Else
            drr.Close()
            sqlparts = New String(4) {}
            sqlparts(0) = "SELECT * FROM ip INNER JOIN sub_int_det ON [ip].[ip_index]=[sub_int_det].[ref] where [sub_int_det].[lineno] = "
            sqlparts(1) = line_num
            sqlparts(2) = " and  [ip].hostname = "
            sqlparts(3) = "?"
            sqlparts(4) = " "
            cmd = New OleDbCommand(String.Concat(sqlparts), con)
            cmd.Parameters.AddWithValue("@hostname", If(todev, ""))
            drr = cmd.ExecuteReader
            If drr.HasRows Then
                drr.Read()
                pri = CType(drr.Item(17), Integer)
                sec = CType(drr.Item(18), Integer)
                int_name = CType(drr.Item(0), String)
                todev = CType(drr.Item(14), String)
            End If
            drr.Close()
        End If


        temp_arry = Split(int_name, "/")
        ' head must be reset here, or a peer interface name without a slash would take on the
        ' first end's prefix.
        head = ""
        If UBound(temp_arry) > 0 Then
            head = Strings.Left(temp_arry(0), 1)
            ss = Strings.Right(temp_arry(0), 1)
            head = head & ss
            int_name = temp_arry(1)

        End If

        ' Same shortening as for the first end, now applied to the peer's interface name.
        If Len(int_name) > 1 Then

            sstring = Strings.Left(int_name, 1)
            pstring = Strings.Right(int_name, 1)
            ss = Strings.Left(pstring, 1)
            If Not (Asc(ss) >= 49 And Asc(ss) <= 57) Then
                pstring = Strings.Right(int_name, 1)
            End If

            p1st = sstring & pstring
        Else
            p1st = int_name
        End If

        If head <> "" Then
            sstring = head & "/" & p1st
        Else
            sstring = p1st
        End If

    End Sub
    ''' <summary>
    ''' Opens the properties of the device under the last recorded double-click point (dbclickx,
    ''' dbclicky), ignored while conmove is set. ipassign_dev receives the device's row 2 model text
    ''' before showdevprop runs, and the loop does not stop at a match, so every device whose square
    ''' holds the point triggers showdevprop.
    ''' </summary>
    Private Sub picnetwork_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles picnetwork.DoubleClick

        If conmove = False Then
            For a As Integer = 0 To DeviceCount - 1
                ' Hit test uses a 30-pixel square from the stored corner: a device at (100, 60) is
                ' hit for points from (100, 60) to (130, 90) inclusive.
                If dbclickx >= useddev(0, a) And dbclickx <= useddev(0, a) + 30 And dbclicky >= useddev(1, a) And dbclicky <= useddev(1, a) + 30 Then
                    ipassign_dev = useddev(2, a)
                    showdevprop()
                End If
            Next
        End If


    End Sub

    Private Sub picnetwork_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picnetwork.MouseMove


        ' The pointer is saved on every move, before any branch; the conmove branch derives the
        ' end of the line being connected from it.
        line_startx = e.X
        line_starty = e.Y

        Dim myimage As System.IO.MemoryStream
        Dim cmd As OleDbCommand
        ' The cursor is reset to the default first, so it only shows a device icon or the cross
        ' while a branch below sets one.
        picnetwork.Cursor = Cursors.Default

        ' Three modes are tested in order: dragging a device (left button with picmove), drawing a
        ' new line (left button with line_draw), and, without the left button, following the
        ' pointer while conmove is set.
        If e.Button = Windows.Forms.MouseButtons.Left And picmove = True Then
            ' The drag cursor and strico follow the model in seldev, and the icon file under
            ' gstrpath is loaded again on each move; a model not listed leaves the default cursor
            ' and the previous strico.
            If seldev = "2501" Or seldev = "2503" Or seldev = "2610" Or seldev = "2620" Or seldev = "805" Or seldev = "806" Or seldev = "1710" Or seldev = "1720" _
            Or seldev = "2621" Or seldev = "3620" Or seldev = "3640" Then
                strico = gstrpath & "\router.ico"
                picnetwork.Cursor = New Cursor(gstrpath & "\router.ico")
            ElseIf seldev = "2950" Or seldev = "1912" Or seldev = "2960-24TT-L" Or seldev = "2960-8TC-L" Or seldev = "2970G-24T" Then
                picnetwork.Cursor = New Cursor(gstrpath & "\switch.ico")
                strico = gstrpath & "\switch.ico"
            ElseIf seldev = "PC" Or seldev = "Wireless PC" Then
                strico = gstrpath & "\Pc04.ico"
                picnetwork.Cursor = New Cursor(gstrpath & "\Pc04.ico")
            ElseIf seldev = "Server" Then
                strico = gstrpath & "\app-server.ico"
                picnetwork.Cursor = New Cursor(gstrpath & "\app-server.ico")
            ElseIf seldev = "AccessPoint" Then
                strico = gstrpath & "\access-point.ico"
                picnetwork.Cursor = New Cursor(gstrpath & "\access-point.ico")
            End If
            ' condfor_picdragtrue must run before useddev(0/1, rec) is updated here, because it
            ' finds the attached link ends by the device's old position. It also empties those two
            ' cells, and the assignments below refill them with the new position. It places the
            ' link ends at localmouseposition, so that is the pointer here.
            localmouseposition = e.Location
            condfor_picdragtrue(e.X, e.Y)

            useddev(0, rec) = e.X
            useddev(1, rec) = e.Y
            useddev(2, rec) = seldev
            useddev(3, rec) = devicenet

            ' The new corner is written to devicenames on every move event, so the saved layout
            ' follows the drag without a separate save step; condfor_picdragtrue has already
            ' written the same values.
            Dim updatesqlparts(6) As String
            updatesqlparts(0) = "UPDATE devicenames SET xpos = " : updatesqlparts(1) = e.X : updatesqlparts(2) = ", ypos = " : updatesqlparts(3) = e.Y : updatesqlparts(4) = " WHERE hostname = " : updatesqlparts(5) = "?" : updatesqlparts(6) = " "
            cmd = New OleDbCommand(String.Concat(updatesqlparts), con)
            cmd.Parameters.AddWithValue("@hostname", If(devicenet, ""))
            cmd.ExecuteNonQuery()
            booldoinvoke = False
            ' Invalidate marks the canvas dirty and Refresh repaints it at once, so the device
            ' shows at its new place during the drag rather than after it.
            picnetwork.Invalidate()
            picnetwork.Refresh()
        ElseIf e.Button = Windows.Forms.MouseButtons.Left And line_draw = True Then
            booldoinvoke = False
            picnetwork.Invalidate()
            picnetwork.Refresh()
            ' The free end of the line being drawn trails the pointer: line_startx is moved 10
            ' left and X2 a further 10, line_starty 10 down and Y2 a further 10, so a pointer at
            ' (100, 100) puts the end at (80, 120).
            line_startx = e.X - 10
            line_starty = e.Y + 10
            ' This branch treats the second-last slot of Line1 as the line in progress, while the
            ' conmove branch uses Line1(ln - 1).
            Line1(UBound(Line1) - 1).X2 = line_startx - 10
            Line1(UBound(Line1) - 1).Y2 = line_starty + 10
        Else
            If conmove = True Then
                ' Runs to DeviceCount inclusive and skips slots whose x or y cell is empty.
                For i As Integer = 0 To DeviceCount

                    If useddev(0, i) <> "" And useddev(1, i) <> "" Then
                        ' The hit box here is 50 pixels square, larger than the 30 used for
                        ' double-click; the cross cursor is built from the CROSS03 resource bytes
                        ' through a MemoryStream.
                        If e.X >= useddev(0, i) And e.X <= useddev(0, i) + 50 And e.Y >= useddev(1, i) And e.Y <= useddev(1, i) + 50 Then

                            myimage = New System.IO.MemoryStream(My.Resources.CROSS03)
                            picnetwork.Cursor = New Cursor(myimage)
                        Else
                            picnetwork.Cursor = Cursors.Default
                        End If
                    End If
                Next

                ' The line being connected ends 10 left of and 10 below the pointer: a pointer at
                ' (100, 100) gives (90, 110).
                Line1(ln - 1).X2 = line_startx - 10
                Line1(ln - 1).Y2 = line_starty + 10
                booldoinvoke = False
                picnetwork.Invalidate()
                picnetwork.Refresh()

            End If
        End If
    End Sub


    ''' <summary>
    ''' Moves the lines attached to the dragged device rec to the pointer in localmouseposition,
    ''' refreshes both ends' interface labels, then saves the new position and repaints. rix and riy
    ''' are overwritten from localmouseposition before use, and the caller passes the same point.
    ''' </summary>
    Private Sub condfor_picdragtrue(ByVal rix As Integer, ByVal riy As Integer)
        Dim cmd As OleDbCommand
        Dim lx1, ly1 As Integer
        Dim hostna As String
        Dim drr As OleDbDataReader
        Dim int_name, toint, todev As String
        Dim offx, offy, new_x, new_y, el, a As Integer

        ' Line1 index el is stored in the database as lineno el + 1.
        For el = 0 To ln - 1
            ' The start point is tested first against the 50-pixel box at the device's old corner;
            ' with the ElseIf, a line with both ends inside the box moves only its start.
            If Line1(el).X1 >= useddev(0, rec) And Line1(el).X1 <= useddev(0, rec) + 50 And Line1(el).Y1 >= useddev(1, rec) And Line1(el).Y1 <= useddev(1, rec) + 50 Then
                lx1 = Line1(el).X1
                ly1 = Line1(el).Y1
                ' The end keeps its offset from the device corner: device at (200, 150), end at
                ' (220, 170) and pointer at (260, 180) give offset (20, 20) and a new end at (280,
                ' 200).
                offx = Line1(el).X1 - useddev(0, rec)
                offy = Line1(el).Y1 - useddev(1, rec)
                Line1(el).X1 = localmouseposition.X + offx
                Line1(el).Y1 = localmouseposition.Y + offy

                hostna = useddev(3, rec)
                ' The short labels for this line are computed before the dragged host's row is
                ' read again below.
                move_drawint(el + 1, hostna)

                hostna = useddev(3, rec)
                Dim sqlparts(4) As String
                sqlparts(0) = "select * from ip where lineno = " : sqlparts(1) = el + 1 : sqlparts(2) = " and hostname = " : sqlparts(3) = "?" : sqlparts(4) = " "
                cmd = New OleDbCommand(String.Concat(sqlparts), con)
                cmd.Parameters.AddWithValue("@hostname", If(hostna, ""))
                drr = cmd.ExecuteReader
                ' frame_connection records which query matched: False for a direct ip row, True
                ' for a row found through sub_int_det.
                frame_connection = False
                If drr.HasRows Then
                    drr.Read()
                    ' From a direct row, column 0 is the local interface, 5 the peer host and 6
                    ' the peer interface; the joined row holds them at 0, 14 and 15.
                    int_name = CType(drr.Item(0), String)
                    todev = CType(drr.Item(5), String)
                    toint = CType(drr.Item(6), String)
                    drr.Close()

                Else
                    drr.Close()
                    sqlparts(0) = "SELECT * FROM ip INNER JOIN sub_int_det ON [ip].[ip_index]=[sub_int_det].[ref] where [sub_int_det].[lineno] = " : sqlparts(1) = el + 1 : sqlparts(2) = " and  [ip].hostname = " : sqlparts(3) = "?" : sqlparts(4) = " "
                    cmd = New OleDbCommand(String.Concat(sqlparts), con)
                    cmd.Parameters.AddWithValue("@hostname", If(hostna, ""))
                    drr = cmd.ExecuteReader

                    frame_connection = True

                    If Not drr.Read() Then
                        ' No row of the dragged host for this line: the end is another device's.
                        drr.Close()
                        Continue For
                    End If
                    int_name = CType(drr.Item(0), String)
                    todev = CType(drr.Item(14), String)
                    toint = CType(drr.Item(15), String)
                    drr.Close()
                End If


                ' Finds the peer device's slot by host name; a stops at the first slot whose row 3
                ' equals todev, and empty names are passed over.
                For a = 0 To DeviceCount
                    If Not useddev(3, a) = "" Then

                        If useddev(3, a) = todev Then
                            Exit For
                        End If
                    End If
                Next a

                ' The dragged end is labelled at the pointer, with rec as the owning device and a
                ' as the far one.
                new_x = localmouseposition.X
                new_y = localmouseposition.Y
                drawlbl_move(el + 1, rec, a, int_name, new_x, new_y, todev, toint)

                ' Second pass: the peer's own row for the same line is read and its end labelled
                ' at its stored position, with rec and a swapped in the drawlbl_move call.
                hostna = useddev(3, a)
                Dim peersqlparts(4) As String
                peersqlparts(0) = "select * from ip where lineno = " : peersqlparts(1) = el + 1 : peersqlparts(2) = " and hostname = " : peersqlparts(3) = "?" : peersqlparts(4) = " "
                cmd = New OleDbCommand(String.Concat(peersqlparts), con)
                cmd.Parameters.AddWithValue("@hostname", If(hostna, ""))
                drr = cmd.ExecuteReader
                frame_connection = False
                If drr.HasRows Then
                    drr.Read()
                    int_name = CType(drr.Item(0), String)
                    todev = CType(drr.Item(5), String)
                    toint = CType(drr.Item(6), String)
                    drr.Close()
                Else
                    drr.Close()
                    peersqlparts(0) = "SELECT * FROM ip INNER JOIN sub_int_det ON [ip].[ip_index]=[sub_int_det].[ref] where [sub_int_det].[lineno] = " : peersqlparts(1) = el + 1 : peersqlparts(2) = " and  [ip].hostname = " : peersqlparts(3) = "?" : peersqlparts(4) = " "
                    cmd = New OleDbCommand(String.Concat(peersqlparts), con)
                    cmd.Parameters.AddWithValue("@hostname", If(hostna, ""))
                    drr = cmd.ExecuteReader
                    frame_connection = True
                    drr.Read()
                    int_name = CType(drr.Item(0), String)
                    todev = CType(drr.Item(14), String)
                    toint = CType(drr.Item(15), String)
                    drr.Close()
                End If
                new_x = useddev(0, a)
                new_y = useddev(1, a)
                drawlbl_move(el + 1, a, rec, int_name, new_x, new_y, todev, toint)


            ElseIf Line1(el).X2 >= useddev(0, rec) And Line1(el).X2 <= useddev(0, rec) + 50 And Line1(el).Y2 >= useddev(1, rec) And Line1(el).Y2 <= useddev(1, rec) + 50 Then
                ' Same handling as the start-point branch, applied to the line's end point (X2,
                ' Y2) when the start lies outside the box.
                lx1 = Line1(el).X2
                ly1 = Line1(el).Y2
                offx = Line1(el).X2 - useddev(0, rec)
                offy = Line1(el).Y2 - useddev(1, rec)
                Line1(el).X2 = localmouseposition.X + offx
                Line1(el).Y2 = localmouseposition.Y + offy

                hostna = useddev(3, rec)
                move_drawint(el + 1, hostna)

                hostna = useddev(3, rec)
                Dim sqlparts(4) As String
                sqlparts(0) = "select * from ip where lineno = " : sqlparts(1) = el + 1 : sqlparts(2) = " and hostname = " : sqlparts(3) = "?" : sqlparts(4) = " "
                cmd = New OleDbCommand(String.Concat(sqlparts), con)
                cmd.Parameters.AddWithValue("@hostname", If(hostna, ""))
                drr = cmd.ExecuteReader

                If drr.HasRows Then
                    drr.Read()
                    int_name = CType(drr.Item(0), String)
                    todev = CType(drr.Item(5), String)
                    toint = CType(drr.Item(6), String)
                    drr.Close()

                Else
                    drr.Close()
                    sqlparts(0) = "SELECT * FROM ip INNER JOIN sub_int_det ON [ip].[ip_index]=[sub_int_det].[ref] where [sub_int_det].[lineno] = " : sqlparts(1) = el + 1 : sqlparts(2) = " and  [ip].hostname = " : sqlparts(3) = "?" : sqlparts(4) = " "
                    cmd = New OleDbCommand(String.Concat(sqlparts), con)
                    cmd.Parameters.AddWithValue("@hostname", If(hostna, ""))
                    drr = cmd.ExecuteReader
                    If Not drr.Read() Then
                        ' No row of the dragged host for this line: the end is another device's.
                        drr.Close()
                        Continue For
                    End If
                    int_name = CType(drr.Item(0), String)
                    todev = CType(drr.Item(14), String)
                    toint = CType(drr.Item(15), String)
                    drr.Close()
                End If


                For a = 0 To DeviceCount
                    If Not useddev(3, a) = "" Then

                        If useddev(3, a) = todev Then
                            Exit For
                        End If
                    End If
                Next a

                new_x = localmouseposition.X
                new_y = localmouseposition.Y
                drawlbl_move(el + 1, rec, a, int_name, new_x, new_y, todev, toint)

                hostna = useddev(3, a)
                Dim peersqlparts(4) As String
                peersqlparts(0) = "select * from ip where lineno = " : peersqlparts(1) = el + 1 : peersqlparts(2) = " and hostname = " : peersqlparts(3) = "?" : peersqlparts(4) = " "
                cmd = New OleDbCommand(String.Concat(peersqlparts), con)
                cmd.Parameters.AddWithValue("@hostname", If(hostna, ""))
                drr = cmd.ExecuteReader

                If drr.HasRows Then
                    drr.Read()
                    int_name = CType(drr.Item(0), String)
                    todev = CType(drr.Item(5), String)
                    toint = CType(drr.Item(6), String)
                    drr.Close()
                Else
                    drr.Close()
                    peersqlparts(0) = "SELECT * FROM ip INNER JOIN sub_int_det ON [ip].[ip_index]=[sub_int_det].[ref] where [sub_int_det].[lineno] = " : peersqlparts(1) = el + 1 : peersqlparts(2) = " and  [ip].hostname = " : peersqlparts(3) = "?" : peersqlparts(4) = " "
                    cmd = New OleDbCommand(String.Concat(peersqlparts), con)
                    cmd.Parameters.AddWithValue("@hostname", If(hostna, ""))
                    drr = cmd.ExecuteReader

                    drr.Read()
                    int_name = CType(drr.Item(0), String)
                    todev = CType(drr.Item(14), String)
                    toint = CType(drr.Item(15), String)
                    drr.Close()
                End If
                new_x = useddev(0, a)
                new_y = useddev(1, a)
                drawlbl_move(el + 1, a, rec, int_name, new_x, new_y, todev, toint)
            End If
        Next el
        ' rix and riy take the pointer position, the same point the caller passed in.
        rix = localmouseposition.X
        riy = localmouseposition.Y

        ' The new corner is stored in useddev and saved for devicenet, the dragged device's host
        ' name.
        useddev(0, rec) = rix
        useddev(1, rec) = riy
        useddev(2, rec) = seldev
        useddev(3, rec) = devicenet

        Dim updatesqlparts(6) As String
        updatesqlparts(0) = "UPDATE devicenames SET xpos = " : updatesqlparts(1) = rix : updatesqlparts(2) = ", ypos = " : updatesqlparts(3) = riy : updatesqlparts(4) = " WHERE hostname = " : updatesqlparts(5) = "?" : updatesqlparts(6) = " "
        cmd = New OleDbCommand(String.Concat(updatesqlparts), con)
        cmd.Parameters.AddWithValue("@hostname", If(devicenet, ""))
        cmd.ExecuteNonQuery()
        picdrag = False
        useddev(0, rec) = ""
        useddev(1, rec) = ""
        ' The canvas image is dropped before the repaint, and pic_refresh is set to True before
        ' paintpic is called with an empty argument.
        picnetwork.Image = Nothing
        booldoinvoke = False
        picnetwork.Invalidate()
        picnetwork.Refresh()
        pic_refresh = True
        paintpic("")
    End Sub
End Class
