' Keeps a network lab's database rows in step with the connection lines drawn on picnetwork.
' Interfaces are stored in the ip table, sub-interfaces in sub_int_det and devices in devicenames,
' all through ModNwdes.con. Each line's number k in the tables is drawn by Line1(k - 1), and
' ModNwdes.ln counts the lines in use. The removal routines move later line geometry down one
' slot, drop the last shape and reduce every stored lineno above the removed one, so numbers and
' array slots stay matched. mnunew_Click resets the tables' companion state in the form and module
' to an empty lab.
Imports Microsoft.VisualBasic.PowerPacks

Partial Public Class frmdesmain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds one ip row per port for each of the ten entries in ModNwdes.interfaces_selected. The
    ''' rows belong to ModNwdes.devicenet, and each gets a fresh ip_index counting up from
    ''' fetch_maxindex().
    ''' </summary>
    Private Sub condfor_configurabledev()
        For e = 0 To 9
            Dim cmd As New OleDb.OleDbCommand
            Dim intcount As Integer, intlen As Integer, intn As Integer, strslot As String, strinttype As String, strstr() As String
            Dim maxind As Integer, strinter As String, strcat As String

            ' An entry is expected as "slot/count type". For example, "0/2 FastEthernet" gives
            ' slot "0", count 2 and type "FastEthernet".
            strinter = ModNwdes.interfaces_selected(e)

            strstr = Split(strinter, "/")
            ' An entry without a "/", or without a space after it, adds nothing.
            If UBound(strstr) > 0 Then
                strslot = strstr(0)
                strstr = Split(strstr(1), " ")

                If UBound(strstr) > 0 Then
                    intcount = CInt(strstr(0))
                    strinttype = strstr(1)
                    ' FastEthernet ports are stored under the category "Ethernet". Every other
                    ' type is its own category.
                    If strinttype = "FastEthernet" Then strcat = "Ethernet" Else strcat = strinttype

                    ' The maximum is read once per entry and then counted up locally, so each
                    ' inserted row gets the next index. Continuing the example with a maximum of
                    ' 10, the rows get indexes 11 and 12.
                    maxind = fetch_maxindex()

                    For n = 0 To (intcount - 1)
                        ' Port names are numbered from 0 with no separator, giving
                        ' "0/FastEthernet0" and "0/FastEthernet1" for the example.
                        strinter = strslot & "/" & strinttype & n
                        maxind = maxind + 1
                        cmd = New OleDb.OleDbCommand("INSERT into ip (interfacetype,hostname,int_category,ip_index) values(?, ?, ?," & maxind & ")", ModNwdes.con)
                        cmd.Parameters.AddWithValue("?", strinter)
                        cmd.Parameters.AddWithValue("?", ModNwdes.devicenet)
                        cmd.Parameters.AddWithValue("?", strcat)
                        cmd.ExecuteNonQuery()
                    Next
                End If
            End If

        Next
    End Sub
    ''' <summary>
    ''' Builds the LineShape at Line1(ModNwdes.ln), named after its one-based number, and styles it
    ''' by the link type in seldev. It does not advance ModNwdes.ln, so the caller must do that.
    ''' </summary>
    Private Sub create_linecontrol()
        Try
            Dim intln As Integer
            ' A new ShapeContainer is made and parented to picnetwork on every call, and the new
            ' line is placed in it.
            ShapeCon = New ShapeContainer
            ShapeCon.Name = "shapecon1"
            ShapeCon.Parent = Me.picnetwork


            intln = ModNwdes.ln + 1
            Line1(ModNwdes.ln) = New LineShape
            Line1(ModNwdes.ln).Name = "Lines" & (intln)
            Line1(ModNwdes.ln).Parent = ShapeCon
            Line1(ModNwdes.ln).Visible = True
            ' Ethernet and Fast Ethernet draw black, ISDN BRI light pink, Frame Relay light green
            ' and Serial red, all 2 wide. Any other seldev value leaves the LineShape's default
            ' look.
            If seldev = "Ethernet" Then
                Line1(ModNwdes.ln).BorderColor = Color.Black
                Line1(ModNwdes.ln).BorderWidth = 2
            ElseIf seldev = "IsdnBri" Then
                Line1(ModNwdes.ln).BorderColor = Color.LightPink
                Line1(ModNwdes.ln).BorderWidth = 2
            ElseIf seldev = "Frame Relay" Then
                Line1(ModNwdes.ln).BorderColor = Color.LightGreen
                Line1(ModNwdes.ln).BorderWidth = 2
            ElseIf seldev = "Serial" Then
                Line1(ModNwdes.ln).BorderColor = Color.Red
                Line1(ModNwdes.ln).BorderWidth = 2
            ElseIf seldev = "Fast Ethernet" Then
                Line1(ModNwdes.ln).BorderColor = Color.Black
                Line1(ModNwdes.ln).BorderWidth = 2
            End If

            Line1(ModNwdes.ln).BringToFront()
            ShapeCon.BringToFront()

            ' Grows the array by one so that Line1(ln) exists for the next call once the caller
            ' has advanced ln.
            ReDim Preserve Line1(UBound(Line1) + 1)

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Only bitmap drags, such as device images, are accepted onto the drawing area, and they are
    ''' accepted as copies.
    ''' </summary>
    Private Sub picnetwork_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles picnetwork.DragEnter
        Try

            If e.Data.GetDataPresent(GetType(Bitmap)) Then
                e.Effect = DragDropEffects.Copy
            Else
                e.Effect = DragDropEffects.None
            End If
        Catch
            MessageBox.Show("Drag Enter error")
        End Try
    End Sub
    ''' <summary>
    ''' Removes every drawn connection of ModNwdes.devicenet, one line number at a time from the
    ''' lowest. For each one it frees the far end's interface, deletes this device's row and
    ''' renumbers later lines in both tables.
    ''' </summary>
    Private Sub procto_remcon()
        Dim cmd As New OleDb.OleDbCommand
        Dim rdcon As OleDb.OleDbDataReader
        Dim inti As Integer
        Dim strtodev As String
        Dim strlineno As Integer
        Dim inttobed As Integer
        Dim intdrawcount As Integer
        ' This outer reader only decides how many passes run.
        cmd = New OleDb.OleDbCommand("select * from ip where hostname = ? and connected = true and lineno <> 0 order by lineno ", ModNwdes.con)
        cmd.Parameters.AddWithValue("?", ModNwdes.devicenet)
        rdcon = cmd.ExecuteReader
        While rdcon.Read
            ' Each pass re-queries and takes the first row. After the previous pass deleted and
            ' renumbered, that row is the lowest remaining connected line.
            cmd = New OleDb.OleDbCommand("select * from ip where hostname = ? and connected = true and lineno <> 0 order by lineno ", ModNwdes.con)
            cmd.Parameters.AddWithValue("?", ModNwdes.devicenet)
            Dim rdfirst As OleDb.OleDbDataReader
            Dim strinterface As String
            rdfirst = cmd.ExecuteReader
            rdfirst.Read()
            ' Column 7 holds lineno, read by ordinal, so changing the ip table's column order
            ' changes what is read here.
            strlineno = CInt(rdfirst(7))
            strinterface = CStr(rdfirst(0))
            If strlineno <> 0 Then
                move_drawint(strlineno, ModNwdes.devicenet)

                If intdrawcount <= 2 Then
                    'get line array index
                    move_drawint(strlineno, ModNwdes.devicenet)
                    ' Slides every later line's ends and colour down one slot. For example, with
                    ' lineno 2 and ln 4, Line1(2) is copied into Line1(1) and Line1(3) into
                    ' Line1(2), so Line1(3) becomes spare.
                    For intdrawl = strlineno To ModNwdes.ln - 1
                        'test cases to remove err lines from imageline()
                        inti = intdrawl - 1
                        If Line1(inti + 1) IsNot Nothing Then
                            Line1(inti).X1 = Line1(inti + 1).X1
                            Line1(inti).X2 = Line1(inti + 1).X2
                            Line1(inti).Y1 = Line1(inti + 1).Y1
                            Line1(inti).Y2 = Line1(inti + 1).Y2
                            Line1(inti).BorderColor = Line1(inti + 1).BorderColor
                        End If

                    Next
                    ModNwdes.booldoinvoke = False
                    Me.picnetwork.Invalidate()
                    Me.picnetwork.Refresh()


                    ' The now-duplicate last shape leaves the container, ln drops by one and the
                    ' array shrinks, so Line1 again has one spare slot past ln.
                    If ModNwdes.ln <> 0 Then
                        ShapeCon.Shapes.Remove(Line1(ModNwdes.ln - 1))
                        Line1(ModNwdes.ln - 1).Visible = False
                        Line1(ModNwdes.ln - 1).Name = ""
                        ModNwdes.ln = ModNwdes.ln - 1
                        ReDim Preserve Line1(UBound(Line1) - 1)
                    End If
                    Dim strtoint As String
                    ' The far end is read before rdfirst is closed, because the reader is not used
                    ' after that.
                    strtodev = CStr(rdfirst("todevice"))
                    strtoint = CStr(rdfirst("tointerface"))
                    rdfirst.Close()
                    ' Resets the peer interface to unconnected, with "UA" in place of its target
                    ' and its line and label positions zeroed.
                    cmd = New OleDb.OleDbCommand("UPDATE ip SET connected = False,todevice = 'UA',tointerface = 'UA',lineno = 0,label_x = 0,label_y = 0 where hostname = ? and interfacetype = ? ", ModNwdes.con)
                    cmd.Parameters.AddWithValue("?", strtodev)
                    cmd.Parameters.AddWithValue("?", strtoint)
                    cmd.ExecuteNonQuery()
                    ' Removes this device's interface row that carried the line, not just its
                    ' connection fields.
                    cmd = New OleDb.OleDbCommand("delete * from ip where hostname = ? and lineno = " & strlineno & " ", ModNwdes.con)
                    cmd.Parameters.AddWithValue("?", ModNwdes.devicenet)
                    cmd.ExecuteNonQuery()
                    ' Every line numbered above the removed one moves down by one in both tables,
                    ' matching the shift made in Line1.
                    cmd = New OleDb.OleDbCommand("UPDATE ip SET lineno = lineno - 1 where lineno > 0 and lineno > " & strlineno, ModNwdes.con)
                    cmd.ExecuteNonQuery()

                    cmd = New OleDb.OleDbCommand("UPDATE sub_int_det SET lineno = lineno - 1 where lineno > 0 and lineno > " & strlineno, ModNwdes.con)
                    cmd.ExecuteNonQuery()
                End If
            End If
        End While
        rdcon.Close()
    End Sub
    ''' <summary>
    ''' Deletes the device's ip and devicenames rows, then removes its column rec from useddev,
    ''' whose rows 0 to 4 hold per-device values. When no device is left in the database, it also
    ''' clears the per-type counters and the edited flag.
    ''' </summary>
    Private Sub procto_remove_allinterfaces()
        Dim cmd As New OleDb.OleDbCommand
        Dim y As Integer
        Dim i As Integer, x As Integer
        Dim strri As Integer, strrj As Integer
        Dim c As Integer
        Dim n As Integer
        cmd = New OleDb.OleDbCommand("delete * from ip where hostname = ?", ModNwdes.con)
        cmd.Parameters.AddWithValue("?", ModNwdes.devicenet)
        cmd.ExecuteNonQuery()

        cmd = New OleDb.OleDbCommand("delete * from devicenames where hostname = ?", ModNwdes.con)
        cmd.Parameters.AddWithValue("?", ModNwdes.devicenet)
        cmd.ExecuteNonQuery()
        y = Me.useddev(0, rec)
        x = Me.useddev(1, rec)
        strri = CInt(Me.useddev(0, rec) + 140)
        strrj = CInt(Me.useddev(1, rec) + 140)
        ' Moves each later device column down one place. For example, with DeviceCount 3 and rec
        ' 0, columns 1 and 2 become 0 and 1 and column 2 is then blanked.
        For i = rec To DeviceCount - 2
            Me.useddev(0, i) = Me.useddev(0, i + 1)
            Me.useddev(1, i) = Me.useddev(1, i + 1)
            Me.useddev(2, i) = Me.useddev(2, i + 1)
            Me.useddev(3, i) = Me.useddev(3, i + 1)
            Me.useddev(4, i) = Me.useddev(4, i + 1)

        Next
        Me.useddev(0, DeviceCount - 1) = ""
        Me.useddev(1, DeviceCount - 1) = ""
        Me.useddev(2, DeviceCount - 1) = ""
        Me.useddev(3, DeviceCount - 1) = ""
        Me.useddev(4, DeviceCount - 1) = ""
        DeviceCount = DeviceCount - 1
        MsgBox("The device and all its connections have been removed successfully", , "Device Removal Success")
        cmd = New OleDb.OleDbCommand("select hostname from devicenames", ModNwdes.con)
        Dim rd As OleDb.OleDbDataReader
        rd = cmd.ExecuteReader
        n = 0
        ' The loop stops after the first row, so n is only 0 or 1, meaning "any device left".
        While rd.Read()
            n = n + 1
            Exit While
        End While
        rd.Close()
        If n = 0 Then
            _routerCount = 0

            _switchCount = 0
            _pcCount = 0
            picedit = False
        End If
    End Sub

    ''' <summary>
    ''' Removes each connected sub-interface link of ModNwdes.devicenet. It deletes both ends'
    ''' sub_int_det rows, marks the peer interface unconnected once it has no sub-interfaces left,
    ''' and removes and renumbers the drawn line when no other link shares it.
    ''' </summary>
    Private Sub procto_remsubinterface()
        Dim cmd As New OleDb.OleDbCommand
        Dim rd, rd1 As OleDb.OleDbDataReader
        Dim tosubintnum As Integer, strlineno As Integer
        Dim subintnum As Integer
        Dim intref As Integer
        Dim strdevice, strint As String
        Dim cnt As Integer

        ' The same ip and sub_int_det join is re-run inside the loop, so each pass takes the
        ' lowest line number still present after the previous deletions.
        cmd = New OleDb.OleDbCommand("SELECT * FROM ip INNER JOIN sub_int_det ON [ip].[ip_index]=[sub_int_det].[ref] where [ip].hostname = ? and [ip].[connected] = true and [sub_int_det].[lineno] <> 0 order by [sub_int_det].[lineno] ", ModNwdes.con)
        cmd.Parameters.AddWithValue("?", ModNwdes.devicenet)
        rd = cmd.ExecuteReader
        While rd.Read()
            cmd = New OleDb.OleDbCommand("SELECT * FROM ip INNER JOIN sub_int_det ON [ip].[ip_index]=[sub_int_det].[ref] where [ip].hostname = ? and [ip].[connected] = true and [sub_int_det].[lineno] <> 0 order by [sub_int_det].[lineno] ", ModNwdes.con)
            cmd.Parameters.AddWithValue("?", ModNwdes.devicenet)
            Dim rd2 As OleDb.OleDbDataReader
            Dim intli As Integer

            rd2 = cmd.ExecuteReader
            rd2.Read()
            ' The ordinals 13 to 16 and 21 index the joined row, ip's columns followed by
            ' sub_int_det's. A change to either table's column order shifts them.
            strlineno = CInt(rd2(16))
            subintnum = CInt(rd2(13))

            If strlineno <> 0 Then
                Dim cmdcount As New OleDb.OleDbCommand
                ' Counts the joined rows, from any host, that use this line number.
                cmdcount = New OleDb.OleDbCommand("SELECT * FROM ip INNER JOIN sub_int_det ON [ip].[ip_index]=[sub_int_det].[ref] where [sub_int_det].lineno = " & strlineno & " ", ModNwdes.con)
                rd1 = cmdcount.ExecuteReader
                cnt = 0
                While rd1.Read()
                    cnt = cnt + 1
                End While
                rd1.Close()


                ' At most two rows means the line joins only this pair of ends, so the drawing is
                ' removed. With more rows, the line and all numbering stay as they are.
                If cnt <= 2 Then
                    move_drawint(strlineno, ModNwdes.devicenet)
                    ' Line number strlineno is drawn by Line1(strlineno - 1); the later lines move
                    ' down one slot.
                    For intdrawl = strlineno - 1 To (UBound(Line1) - 1)
                        'test cases to remove err lines from imageline()

                        If Line1(intdrawl + 1) IsNot Nothing Then
                            Line1(intdrawl).X1 = Line1(intdrawl + 1).X1
                            Line1(intdrawl).X2 = Line1(intdrawl + 1).X2
                            Line1(intdrawl).Y1 = Line1(intdrawl + 1).Y1
                            Line1(intdrawl).Y2 = Line1(intdrawl + 1).Y2
                            Line1(intdrawl).BorderColor = Line1(intdrawl + 1).BorderColor
                        End If
                    Next
                    ' The last slot is hidden and ln drops, but Line1 keeps its length here.
                    If ModNwdes.ln <> 0 Then
                        ShapeCon.Shapes.Remove(Line1(ModNwdes.ln - 1))
                        Line1(ModNwdes.ln - 1).Visible = False
                        ModNwdes.ln = ModNwdes.ln - 1

                    End If
                End If
                strdevice = CStr(rd2(14))
                strint = CStr(rd2(15))
                tosubintnum = CInt(rd2(21))
                rd2.Close()
                ' Finds the peer interface's ip_index, which is sub_int_det's ref. If no row
                ' matches, intref keeps its earlier value, which is 0 on the first pass.
                cmd = New OleDb.OleDbCommand("SELECT ip_index FROM ip where hostname = ? and interfacetype = ? ", ModNwdes.con)
                cmd.Parameters.AddWithValue("?", strdevice)
                cmd.Parameters.AddWithValue("?", strint)
                rd1 = cmd.ExecuteReader
                If rd1.HasRows Then
                    rd1.Read()
                    intref = CInt(rd1(0))
                End If
                rd1.Close()

                ' Deletes the peer's sub-interface row that pointed back at this link.
                cmd = New OleDb.OleDbCommand("delete * from sub_int_det where ref = " & intref & " and sun_int_num = " & tosubintnum, ModNwdes.con)
                cmd.ExecuteNonQuery()

                cmd = New OleDb.OleDbCommand("SELECT * FROM ip INNER JOIN sub_int_det ON [ip].[ip_index]=[sub_int_det].[ref] where [ip].hostname = ? and [ip].[interfacetype] = ? ", ModNwdes.con)
                cmd.Parameters.AddWithValue("?", strdevice)
                cmd.Parameters.AddWithValue("?", strint)
                rd1 = cmd.ExecuteReader
                ' No remaining sub-interface rows on the peer interface means its physical port is
                ' no longer in use.
                If Not (rd1.HasRows) Then
                    cmd = New OleDb.OleDbCommand("UPDATE ip SET connected = False where hostname = ? and interfacetype = ? ", ModNwdes.con)
                    cmd.Parameters.AddWithValue("?", strdevice)
                    cmd.Parameters.AddWithValue("?", strint)
                    cmd.ExecuteNonQuery()
                End If
                rd1.Close()

                cmd = New OleDb.OleDbCommand("delete * from sub_int_det where lineno = " & strlineno & " and sun_int_num =  " & subintnum, ModNwdes.con)
                cmd.ExecuteNonQuery()
                ' Renumbering follows only when the line was removed above. Otherwise numbers
                ' would move while Line1 kept the same shapes.
                If cnt <= 2 Then
                    cmd = New OleDb.OleDbCommand("UPDATE ip SET lineno = lineno - 1 where lineno > 0 and lineno > " & strlineno, ModNwdes.con)
                    cmd.ExecuteNonQuery()

                    cmd = New OleDb.OleDbCommand("UPDATE sub_int_det SET lineno = lineno - 1 where lineno > 0 and lineno > " & strlineno, ModNwdes.con)
                    cmd.ExecuteNonQuery()
                End If

            End If
        End While
        rd.Close()
    End Sub
    Private Sub mnunew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnunew.Click
        Dim msgdlg As Integer
        ' The prompt appears only for an edited lab that has not been saved. Only Yes saves, No
        ' goes on to clear the lab and Cancel, or a dismissed save dialog, leaves it as it is.
        If picedit And (Not mnusave_file) Then
            msgdlg = MsgBox("Do you want to save the network", MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question, "Save the Network?")
            If msgdlg = MsgBoxResult.Yes Then
                If Not proctoquitwith_saving() Then Exit Sub
            ElseIf msgdlg = MsgBoxResult.Cancel Then
                Exit Sub
            End If
        End If
        Me.picnetwork.Image = Nothing
        Me.picnetwork.Refresh()
        ' Clears the drawn lines from the container before the array is reset. When ln is above 0,
        ' ShapeCon must already exist.
        For i = 0 To ln - 1
            Me.ShapeCon.Shapes.Remove(Line1(i))
            Line1(i).Visible = False
            Line1(i).Name = ""
        Next

        booldoinvoke = True
        blncancelclk = False
        ModNwdes.endcon = False
        picedit = False
        init_txtclk = False
        init_txtclk1 = False
        _routerCount = 0
        pgmexit()
        DeviceCount = 0
        _switchCount = 0
        _pcCount = 0
        ln = 0
        ' Leaves useddev with its five rows and one empty device column, since DeviceCount is now
        ' 0.
        ReDim useddev(4, DeviceCount)

        Me.nodeclick = False
        Me.mnusave_file = False
        ' One empty slot at index 0, which create_linecontrol fills next now that ln is 0.
        ReDim Line1(0)
        ReDim strint_text(0)
        seldevcat = ""

        ' Restores the placeholder prompts shown in a new lab's title and description boxes.
        Me.txtnetlabel.Text = ""
        Me.txtnetlabel.Text = "Enter the Lab Title here"
        Me.txtnetdes.Text = ""
        Me.txtnetdes.Text = "Please enter the description of the lab here"
    End Sub
    ''' <summary>
    ''' Reads the status flag from the first tempnetdes row and, if it is set, writes No to every
    ''' row. An empty table leaves the flag False and nothing is updated.
    ''' </summary>
    Private Sub checkfor_netdefileexists()
        Dim cmdnetdestmp As OleDb.OleDbCommand
        Dim redtempfl As OleDb.OleDbDataReader
        Dim statusofnetdes As Boolean
        Dim strint As String

        cmdnetdestmp = New OleDb.OleDbCommand("select statusof_netdes from tempnetdes", con)
        redtempfl = cmdnetdestmp.ExecuteReader
        If redtempfl.HasRows Then
            redtempfl.Read()
            statusofnetdes = CBool(redtempfl(0))
        End If
        redtempfl.Close()
        If statusofnetdes = True Then
            statusofnetdes = False
            cmdnetdestmp = New OleDb.OleDbCommand("update tempnetdes set statusof_netdes=No", con)
            cmdnetdestmp.ExecuteNonQuery()
        End If
    End Sub
End Class
