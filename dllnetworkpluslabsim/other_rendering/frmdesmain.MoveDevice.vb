' Repositions devices on the network design canvas and handles the form's simple input and close
' events. A mouse move on picnetwork does one of three things: it drags the selected device,
' stretches the line being drawn, or, in connection mode, shows a cross cursor over devices. A
' drag calls condfor_picdragtrue, which moves the ends of every line touching the device's old box
' and finds each link's interface rows in the ip table, falling back to a join with sub_int_det.
' It then redraws both end labels through drawlbl_move and saves the new position to devicenames.
' The shared array useddev holds the x, y, model and host name of each device in its columns, and
' rec picks the dragged device. Line records in the database are numbered from 1, while Line1 is
' indexed from 0.
Imports System.Data.OleDb
Imports System.IO
Imports Microsoft.VisualBasic.PowerPacks
Partial Public Class frmdesmain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Looks up the interface on line line_num for host h_name, then the interface on the same line
    ''' for the host named in that row, and builds a short label in arrowstrad1 for each. Each
    ''' lookup tries the plain ip row first and then ip joined with sub_int_det. The joined row
    ''' lists ip's columns first, so coordinates and host are read from columns 17, 18 and 14
    ''' instead of 9, 10 and 5.
    ''' </summary>
    Public Sub move_drawint(ByVal line_num As Integer, ByVal h_name As String)
        Dim cmd As OleDb.OleDbCommand
        Dim rs As OleDbDataReader
        Dim arrowstrad1, portno2 As String
        ' strip starts empty, so when neither query finds a row, Split yields one empty element
        ' and the label comes out empty.
        Dim strip As String = ""
        Dim spltnum() As String
        Dim A, portno As String
        Dim xpos, ypos As Integer
        Dim pno As String
        Dim first_wordp, rest_wordp As String
        Dim first_wordq, rest_wordq As String
        Dim hname As String = ""

        A = ""
        pno = ""

        portno = ""
        first_wordp = ""
        rest_wordp = ""
        first_wordq = ""
        rest_wordq = ""

        cmd = New OleDbCommand("select * from ip where lineno = ? and hostname = ? ", con)
        cmd.Parameters.AddWithValue("@lineno", line_num)
        cmd.Parameters.AddWithValue("@hostname", If(h_name, ""))
        rs = cmd.ExecuteReader()
        If rs.HasRows Then
            rs.Read()
            xpos = rs.Item(9)
            ypos = rs.Item(10)
            strip = rs.Item(0)
            ' Column 5 holds the host at the other end of the line (condfor_picdragtrue reads it
            ' as todev), and the second half of this method looks that host up.
            hname = rs.Item(5)
            rs.Close()

        Else
            rs.Close()
            cmd = New OleDbCommand("SELECT * FROM ip INNER JOIN sub_int_det ON [ip].[ip_index]=[sub_int_det].[ref] where [sub_int_det].[lineno] = ? and  [ip].hostname = ? ", con)
            cmd.Parameters.AddWithValue("@lineno", line_num)
            cmd.Parameters.AddWithValue("@hostname", If(h_name, ""))

            rs = cmd.ExecuteReader()
            If rs.HasRows Then
                rs.Read()
                xpos = rs.Item(17)
                ypos = rs.Item(18)
                strip = rs.Item(0)
                hname = rs.Item(14)

            End If

            rs.Close()

        End If

        ' Worked example: "Fa0/1" splits into "Fa0" and "1", giving portno2 "F0" (first and last
        ' character) and strip "1", so the label becomes "F0/1".
        spltnum = Split(strip, "/")
        If UBound(spltnum) > 0 Then
            portno2 = Microsoft.VisualBasic.Left(spltnum(0), 1)
            A = Microsoft.VisualBasic.Right(spltnum(0), 1)
            portno2 = portno2 + A
            strip = spltnum(1)
        End If
        ' Names without a slash that are longer than one character keep only their first and last
        ' characters, e.g. "Fa0" becomes "F0" and "s0" stays "s0"; a name of one character or an
        ' empty name is used as it is.
        If (Len(strip) > 1) Then
            first_wordp = Microsoft.VisualBasic.Left(strip, 1)
            rest_wordp = Microsoft.VisualBasic.Right(strip, 1)
            pno = Microsoft.VisualBasic.Left(rest_wordp, 1)
            If Not (Asc(pno) >= Asc("1") And Asc(pno) <= Asc("9")) Then
                rest_wordp = Microsoft.VisualBasic.Right(strip, 1)
            End If
            portno = first_wordp + rest_wordp
        Else
            portno = strip
        End If
        ' portno2 is never assigned when no slash was found; VB compares Nothing as equal to "",
        ' so the bare port name is used.
        If portno2 <> "" Then
            arrowstrad1 = portno2 & "/" & portno
        Else
            arrowstrad1 = portno
        End If

        ' Second lookup: same line number, but the host is the peer taken from the first row;
        ' hname stays "" if both earlier queries found nothing.
        cmd = New OleDbCommand("select * from ip where lineno = ? and hostname = ? ", con)
        cmd.Parameters.AddWithValue("@lineno", line_num)
        cmd.Parameters.AddWithValue("@hostname", If(hname, ""))
        rs = cmd.ExecuteReader()
        If rs.HasRows Then
            rs.Read()
            xpos = rs.Item(9)
            ypos = rs.Item(10)
            strip = rs.Item(0)
            rs.Close()

        Else
            rs.Close()
            cmd = New OleDbCommand("SELECT * FROM ip INNER JOIN sub_int_det ON [ip].[ip_index]=[sub_int_det].[ref] where [sub_int_det].[lineno] = ? and  [ip].hostname = ? ", con)
            cmd.Parameters.AddWithValue("@lineno", line_num)
            cmd.Parameters.AddWithValue("@hostname", If(hname, ""))

            rs = cmd.ExecuteReader()
            If rs.HasRows Then
                rs.Read()
                xpos = rs.Item(17)
                ypos = rs.Item(18)
                strip = rs.Item(0)
                hname = rs.Item(14)
            End If
            rs.Close()

        End If

        spltnum = Split(strip, "/")
        ' Reset so the peer's label does not inherit the module part of the first interface.
        portno2 = ""
        If UBound(spltnum) > 0 Then
            portno2 = Microsoft.VisualBasic.Left(spltnum(0), 1)
            A = Microsoft.VisualBasic.Right(spltnum(0), 1)
            portno2 = portno2 + A
            strip = spltnum(1)
        End If
        If (Len(strip) > 1) Then

            first_wordq = Microsoft.VisualBasic.Left(strip, 1)
            rest_wordq = Microsoft.VisualBasic.Right(strip, 1)
            pno = Microsoft.VisualBasic.Left(rest_wordq, 1)
            If Not (Asc(pno) >= Asc("1") And Asc(pno) <= Asc("9")) Then
                rest_wordq = Microsoft.VisualBasic.Right(strip, 1)

            End If
            portno = first_wordq + rest_wordq
        Else
            portno = strip
        End If

        If portno2 <> "" Then
            arrowstrad1 = portno2 & "/" & portno

        Else
            arrowstrad1 = portno


        End If

    End Sub
    Private Sub mnuexit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuexit.Click
        ' Exit paths store False and the cancel button stores True in blncancelclk before closing,
        ' recording how the form was left.
        blncancelclk = False
        Me.Close()
    End Sub 'mnuexit_Click
    Private Sub cmdexit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdexit.Click
        blncancelclk = False
        Me.Close()
    End Sub 'cmdexit_Click
    Private Sub cmdcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdcancel.Click
        blncancelclk = True
        Me.Close()
    End Sub 'cmdcancel_Click
    Private Sub txtnetlabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtnetlabel.Click
        ' The first click clears the preset text; the flag stops later clicks from erasing what
        ' the user typed.
        If init_txtclk1 = False Then
            init_txtclk1 = True
            txtnetlabel.Text = ""
        End If
    End Sub 'txtnetlabel_Click
    Private Sub txtnetlabel_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtnetlabel.KeyPress
        ' Only letters, digits, dot, space, Backspace, Enter and Tab get through; any other key is
        ' marked handled, so the text box ignores it.
        Dim allowedChars As String = "abcdefghijklmnopqrstuvwxyzABCDEFGHIJKLMNOPQRSTUVWXYZ0123456789." + ChrW(Keys.Back) + "." + ChrW(Keys.Enter) + ChrW(Keys.Tab) + " "
        If Not allowedChars.Contains(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub
    Private Sub txtnetdes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtnetdes.Click
        ' Same first-click clearing as the label box, but with its own flag init_txtclk.
        If init_txtclk = False Then
            init_txtclk = True
            txtnetdes.Text = ""
        End If
    End Sub 'txtnetdes_Click
    Private Sub txtnetdes_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtnetdes.KeyPress
        ' Same key filter as the label box.
        Dim allowedChars As String = "abcdefghijklmnopqrstuvwxyzABCDEFGHIJKLMNOPQRSTUVWXYZ0123456789." + ChrW(Keys.Back) + "." + ChrW(Keys.Enter) + ChrW(Keys.Tab) + " "
        If Not allowedChars.Contains(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub
    Private Sub picnetwork_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picnetwork.DoubleClick
        Dim i As Integer
        ' Hit test against a 30-pixel square from each device's stored top-left corner, using
        ' dbclickx/dbclicky. The loop does not stop at the first hit, so overlapping devices each
        ' open their properties. Nothing happens in connection mode.
        If Not conmove Then
            For i = 0 To dv - 1
                If dbclickx >= useddev(0, i) And dbclickx <= (useddev(0, i) + 30) And dbclicky >= useddev(1, i) And dbclicky <= (useddev(1, i) + 30) Then
                    ipassign_dev = useddev(2, i)
                    showdevprop()
                End If
            Next
        End If

    End Sub 'picnetwork_DoubleClick


    Private Sub picnetwork_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picnetwork.MouseMove
        Dim gg As MemoryStream
        Dim sql As OleDbCommand
        Dim i As Integer
        ' The current point is recorded on every move; the connection-mode branch below places the
        ' loose line end from it.
        line_startx = e.X
        line_starty = e.Y
        picnetwork.Cursor = Cursors.Default
        If e.Button = Windows.Forms.MouseButtons.Left And picmove = True Then

            ' The model code picks the drag cursor icon, and strico keeps its path; a code not
            ' listed here keeps the default cursor set above.
            If (seldev = "2501" Or seldev = "2503" Or seldev = "2610" Or seldev = "2620" Or seldev = "805" Or seldev = "806" Or seldev = "1710" Or seldev = "1720" Or seldev = "2621" Or seldev = "3620" Or seldev = "3640") Then
                strico = gstrpath + "\router.ico"
                picnetwork.Cursor = New Cursor(gstrpath + "\router.ico")
            ElseIf (seldev = "2950" Or seldev = "1912" Or seldev = "2960-24TT-L" Or seldev = "2960-8TC-L" Or seldev = "2970G-24T") Then
                picnetwork.Cursor = New Cursor(gstrpath + "\switch.ico")
                strico = gstrpath + "\switch.ico"
            ElseIf (seldev = "PC" Or seldev = "Wireless PC") Then
                strico = gstrpath + "\Pc04.ico"
                picnetwork.Cursor = New Cursor(gstrpath + "\Pc04.ico")
            ElseIf (seldev = "Server") Then
                strico = gstrpath + "\app-server.ico"
                picnetwork.Cursor = New Cursor(gstrpath + "\app-server.ico")
            ElseIf (seldev = "AccessPoint") Then
                strico = gstrpath + "\access-point.ico"
                picnetwork.Cursor = New Cursor(gstrpath + "\access-point.ico")
            End If



            ' This runs while useddev(0/1, rec) still hold the old position, which it needs to
            ' find the attached line ends. It blanks them at its end, so the lines below store the
            ' current mouse point again.
            condfor_picdragtrue(e.X, e.Y)

            useddev(0, rec) = e.X
            useddev(1, rec) = e.Y
            useddev(2, rec) = seldev
            useddev(3, rec) = devicenet

            ' The position is saved again with e.X/e.Y, after condfor_picdragtrue saved
            ' localmouseposition for the same host.
            sql = New OleDbCommand("UPDATE devicenames SET xpos = ? , ypos = ? WHERE hostname = ? ", con)
            sql.Parameters.AddWithValue("@xpos", e.X)
            sql.Parameters.AddWithValue("@ypos", e.Y)
            sql.Parameters.AddWithValue("@hostname", If(devicenet, ""))


            sql.ExecuteNonQuery()



            ' booldoinvoke is cleared before each repaint; Refresh makes the paint happen now
            ' rather than at the next idle moment.
            booldoinvoke = False
            picnetwork.Invalidate()
            picnetwork.Refresh()


        ElseIf e.Button = Windows.Forms.MouseButtons.Left And line_draw = True Then
            booldoinvoke = False
            picnetwork.Invalidate()
            picnetwork.Refresh()

            ' Worked example: pointer (100,50) gives line_start (90,60) and line end (80,70), so
            ' the free end trails 20 pixels left of and below the pointer. The line being drawn is
            ' the one before UBound(Line1).
            line_startx = e.X - 10
            line_starty = e.Y + 10

            Line1(UBound(Line1) - 1).X2 = line_startx - 10
            Line1(UBound(Line1) - 1).Y2 = line_starty + 10
        Else
            If conmove = True Then
                ' The loop runs through dv inclusive and skips devices with a blank x or y. Exit
                ' For keeps the cross cursor on a hit in the 50-pixel box; otherwise the last
                ' device checked sets the default cursor.
                For i = 0 To dv
                    If useddev(0, i) <> "" And useddev(1, i) <> "" Then
                        If e.X >= useddev(0, i) And e.X <= (useddev(0, i) + 50) And e.Y >= useddev(1, i) And e.Y <= (useddev(1, i) + 50) Then
                            ' The CROSS03 resource bytes are wrapped in a stream so a Cursor can
                            ' be built from them.
                            gg = New MemoryStream(My.Resources.CROSS03)
                            picnetwork.Cursor = New Cursor(gg)
                            Exit For

                        Else
                            picnetwork.Cursor = Cursors.Default
                        End If
                    End If


                Next

                ' Here line_startx is still e.X, so the free end of line ln-1 sits 10 pixels left
                ' of and below the pointer.
                Line1(ln - 1).X2 = line_startx - 10
                Line1(ln - 1).Y2 = line_starty + 10

                booldoinvoke = False
                picnetwork.Invalidate()
                picnetwork.Refresh()
            End If

        End If
    End Sub 'picnetwork_MouseMove
    ''' <summary>
    ''' Moves every line end attached to device rec to follow the mouse, relabels both ends of each
    ''' such line, stores the new position, ends the drag and repaints. rix and riy are overwritten
    ''' from localmouseposition before use.
    ''' </summary>
    Private Sub condfor_picdragtrue(ByVal rix As Integer, ByVal riy As Integer)
        Dim rt As Integer
        Dim sql As OleDbCommand
        Dim ss1t As Integer
        Dim ss2t As Integer
        Dim rds As OleDbDataReader
        Dim dtname As String
        Dim st1 As Integer
        Dim st2 As Integer
        Dim int_name As String
        Dim todev As String
        Dim toint As String
        Dim wd As Integer
        Dim ht As Integer
        Dim wdx As Integer
        Dim htx As Integer
        Dim stp As Integer
        ' Line1 runs from 0 to ln-1; the matching database line number is rt+1.
        For rt = 0 To ln - 1

            ' Tests whether the start point lies in the 50x50 box at the device's old position;
            ' because of ElseIf, a line with both ends in the box has only its start moved.
            If Line1(rt).X1 >= useddev(0, rec) And Line1(rt).X1 <= (useddev(0, rec) + 50) And Line1(rt).Y1 >= useddev(1, rec) And Line1(rt).Y1 <= (useddev(1, rec) + 50) Then
                ss1t = Line1(rt).X1
                ss2t = Line1(rt).Y1
                ' The end keeps its offset inside the device: device (100,100) and start (120,130)
                ' give offset (20,30), so with the mouse at (200,150) the start moves to
                ' (220,180).
                wd = Line1(rt).X1 - useddev(0, rec)
                ht = Line1(rt).Y1 - useddev(1, rec)
                Line1(rt).X1 = localmouseposition.X + wd
                Line1(rt).Y1 = localmouseposition.Y + ht
                dtname = useddev(3, rec)

                ' Refreshes the interface label data for this line and the dragged host before the
                ' two label passes below.
                move_drawint(rt + 1, dtname)

                dtname = useddev(3, rec)
                sql = New OleDbCommand("select * from ip where lineno = ? and hostname = ? ", con)
                sql.Parameters.AddWithValue("@lineno", rt + 1)
                sql.Parameters.AddWithValue("@hostname", If(dtname, ""))
                rds = sql.ExecuteReader()
                ' frame_connection records which query matched, False for the ip row and True for
                ' the sub_int_det join, at the time drawlbl_move is called.
                frame_connection = False
                If rds.HasRows Then
                    rds.Read()
                    int_name = rds.Item(0)
                    todev = rds.Item(5)
                    toint = rds.Item(6)
                    rds.Close()
                Else
                    rds.Close()
                    sql = New OleDbCommand("SELECT * FROM ip INNER JOIN sub_int_det ON [ip].[ip_index]=[sub_int_det].[ref] where [sub_int_det].[lineno] = ? and  [ip].hostname = ? ", con)
                    sql.Parameters.AddWithValue("@lineno", rt + 1)
                    sql.Parameters.AddWithValue("@hostname", If(dtname, ""))
                    rds = sql.ExecuteReader()
                    frame_connection = True
                    If Not rds.Read() Then
                        ' No row of the dragged host for this line: the end is another device's.
                        rds.Close()
                        Continue For
                    End If
                    int_name = rds.Item(0)
                    todev = rds.Item(14)
                    toint = rds.Item(15)
                    rds.Close()
                End If

                ' Finds the column of the peer device named todev; if none matches, stp ends at
                ' dv+1, since a For loop leaves its counter one past the limit.
                For stp = 0 To dv
                    If useddev(3, stp) <> "" Then
                        If useddev(3, stp) = todev Then
                            Exit For
                        End If
                    End If
                Next
                st1 = localmouseposition.X
                st2 = localmouseposition.Y


                ' First label pass: dragged device rec to peer stp, drawn at the mouse position.
                drawlbl_move(rt + 1, rec, stp, int_name, st1, st2, todev, toint)

                ' Repeats the lookup from the peer's side of the same line and draws its label at
                ' the peer's stored coordinates, with rec and stp swapped.
                dtname = useddev(3, stp)
                sql = New OleDbCommand("select * from ip where lineno = ? and hostname = ? ", con)
                sql.Parameters.AddWithValue("@lineno", rt + 1)
                sql.Parameters.AddWithValue("@hostname", If(dtname, ""))
                rds = sql.ExecuteReader()
                frame_connection = False
                If rds.HasRows Then
                    rds.Read()
                    int_name = rds.Item(0)
                    todev = rds.Item(5)
                    toint = rds.Item(6)
                    rds.Close()
                Else
                    rds.Close()
                    sql = New OleDbCommand("SELECT * FROM ip INNER JOIN sub_int_det ON [ip].[ip_index]=[sub_int_det].[ref] where [sub_int_det].[lineno] = ? and  [ip].hostname = ? ", con)
                    sql.Parameters.AddWithValue("@lineno", rt + 1)
                    sql.Parameters.AddWithValue("@hostname", If(dtname, ""))
                    rds = sql.ExecuteReader()
                    frame_connection = True
                    rds.Read()
                    int_name = rds.Item(0)
                    todev = rds.Item(14)
                    toint = rds.Item(15)
                    rds.Close()
                End If

                st1 = useddev(0, stp)
                st2 = useddev(1, stp)


                drawlbl_move(rt + 1, stp, rec, int_name, st1, st2, todev, toint)
            ElseIf Line1(rt).X2 >= useddev(0, rec) And Line1(rt).X2 <= (useddev(0, rec) + 50) And Line1(rt).Y2 >= useddev(1, rec) And Line1(rt).Y2 <= (useddev(1, rec) + 50) Then
                ss1t = Line1(rt).X2
                ss2t = Line1(rt).Y2
                wdx = Line1(rt).X2 - useddev(0, rec)
                htx = Line1(rt).Y2 - useddev(1, rec)
                Line1(rt).X2 = localmouseposition.X + wdx
                Line1(rt).Y2 = localmouseposition.Y + htx

                dtname = useddev(3, rec)

                move_drawint(rt + 1, dtname)

                dtname = useddev(3, rec)
                sql = New OleDbCommand("select * from ip where lineno = ? and hostname = ? ", con)
                sql.Parameters.AddWithValue("@lineno", rt + 1)
                sql.Parameters.AddWithValue("@hostname", If(dtname, ""))
                rds = sql.ExecuteReader()
                If rds.HasRows Then
                    rds.Read()
                    int_name = rds.Item(0)
                    todev = rds.Item(5)
                    toint = rds.Item(6)
                    rds.Close()
                Else
                    rds.Close()
                    sql = New OleDbCommand("SELECT * FROM ip INNER JOIN sub_int_det ON [ip].[ip_index]=[sub_int_det].[ref] where [sub_int_det].[lineno] = ? and  [ip].hostname = ? ", con)
                    sql.Parameters.AddWithValue("@lineno", rt + 1)
                    sql.Parameters.AddWithValue("@hostname", If(dtname, ""))
                    rds = sql.ExecuteReader()
                    If Not rds.Read() Then
                        ' No row of the dragged host for this line: the end is another device's.
                        rds.Close()
                        Continue For
                    End If
                    int_name = rds.Item(0)
                    todev = rds.Item(14)
                    toint = rds.Item(15)
                    rds.Close()
                End If

                For stp = 0 To dv
                    If useddev(3, stp) <> "" Then
                        If useddev(3, stp) = todev Then
                            Exit For
                        End If
                    End If
                Next
                st1 = localmouseposition.X
                st2 = localmouseposition.Y


                drawlbl_move(rt + 1, rec, stp, int_name, st1, st2, todev, toint)

                dtname = useddev(3, stp)
                sql = New OleDbCommand("select * from ip where lineno = ? and hostname = ? ", con)
                sql.Parameters.AddWithValue("@lineno", rt + 1)
                sql.Parameters.AddWithValue("@hostname", If(dtname, ""))
                rds = sql.ExecuteReader()
                If rds.HasRows Then
                    rds.Read()
                    int_name = rds.Item(0)
                    todev = rds.Item(5)
                    toint = rds.Item(6)
                    rds.Close()
                Else
                    rds.Close()
                    sql = New OleDbCommand("SELECT * FROM ip INNER JOIN sub_int_det ON [ip].[ip_index]=[sub_int_det].[ref] where [sub_int_det].[lineno] = ? and  [ip].hostname = ? ", con)
                    sql.Parameters.AddWithValue("@lineno", rt + 1)
                    sql.Parameters.AddWithValue("@hostname", If(dtname, ""))
                    rds = sql.ExecuteReader()
                    rds.Read()
                    int_name = rds.Item(0)
                    todev = rds.Item(14)
                    toint = rds.Item(15)
                    rds.Close()
                End If

                st1 = useddev(0, stp)
                st2 = useddev(1, stp)


                drawlbl_move(rt + 1, stp, rec, int_name, st1, st2, todev, toint)

            End If
        Next
        ' The final position comes from localmouseposition, not from the arguments passed in.
        rix = localmouseposition.X
        riy = localmouseposition.Y
        useddev(0, rec) = rix
        useddev(1, rec) = riy
        useddev(2, rec) = seldev
        useddev(3, rec) = devicenet

        sql = New OleDbCommand("UPDATE devicenames SET xpos = ? , ypos = ? WHERE hostname = ? ", con)
        sql.Parameters.AddWithValue("@xpos", rix)
        sql.Parameters.AddWithValue("@ypos", riy)
        sql.Parameters.AddWithValue("@hostname", If(devicenet, ""))

        sql.ExecuteNonQuery()

        ' Clearing picdrag ends the drag; blanking x and y makes hover tests skip this device
        ' until MouseMove writes them again.
        picdrag = False
        useddev(0, rec) = ""
        useddev(1, rec) = ""

        ' The image is cleared and pic_refresh set so that paintpic("") rebuilds the canvas.
        picnetwork.Image = Nothing
        booldoinvoke = False

        picnetwork.Invalidate()
        picnetwork.Refresh()
        pic_refresh = True
        paintpic("")
    End Sub 'condfor_picdragtrue
End Class 'frmdesmain
