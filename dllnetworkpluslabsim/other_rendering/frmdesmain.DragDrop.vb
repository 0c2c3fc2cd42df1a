' Draws the network design canvas picnetwork and handles drops onto it. Dropping a device model
' creates a named device record, its interfaces and a canvas entry. Dropping a cable type onto a
' device lets the user pick a free interface and starts a connecting line. Device state lives in
' the form-level array useddev: its second index is the device slot, and its rows hold x, y,
' selected type, hostname and icon path. dv counts the filled slots, and Paint redraws from the
' array. Database work goes through ModNwdes.con with positional ? parameters, and redraws are
' forced by clearing ModNwdes.booldoinvoke, invalidating and refreshing.
Imports System.Data.OleDb
Imports System.Text
Imports Microsoft.VisualBasic.PowerPacks


Partial Public Class frmdesmain
    Inherits Form


    Private Sub picnetwork_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picnetwork.Paint
        Dim devx As Integer
        Dim devy As Integer
        Dim lblx As Integer
        Dim lbly As Integer


        ' Paint draws on every repaint, so an uncovered or resized window shows the design too.
        ' Every caller that wants the canvas redrawn clears booldoinvoke first, and Paint sets it
        ' True at the end.
        Dim lblfont As Font = New Font("Arial", 10, FontStyle.Regular)
        ' Device icons are drawn only when strico is non-empty. The loop runs to dv inclusive, but
        ' the empty-coordinate check skips the spare slot that the drop handler keeps at index dv.
        Dim lblbrush As SolidBrush = New SolidBrush(Color.Black)
        If strico <> "" Then
            For i As Integer = 0 To dv
                If useddev(0, i) <> "" And useddev(1, i) <> "" Then
                    ' The icon is loaded from the file path in row 4 on every repaint and disposed
                    ' right after drawing, so no file handle outlives the paint.
                    Dim bmpdev As Bitmap = New Bitmap(useddev(4, i))
                    devx = useddev(0, i)
                    devy = useddev(1, i)
                    e.Graphics.DrawImage(bmpdev, devx, devy)
                    ' The hostname label sits 30 pixels below the icon's top-left corner. A device
                    ' at (100, 50) gets its label at (100, 80).
                    e.Graphics.DrawString(useddev(3, i), lblfont, lblbrush, devx, devy + 30)
                    bmpdev.Dispose()
                End If
            Next
        End If

        ' Each entry is "text#x#y". The loop stops one short of the upper bound, so with UBound 3
        ' only entries 0 to 2 are drawn, and an array with a single element draws nothing.
        If UBound(strint_text) > 0 Then
            For intint As Integer = 0 To UBound(strint_text) - 1
                Dim device_int() As String = Split(strint_text(intint), "#")
                lblx = device_int(1)
                lbly = device_int(2)
                e.Graphics.DrawString(device_int(0), lblfont, lblbrush, lblx, lbly)
            Next
        End If
        lblfont.Dispose()
        lblbrush.Dispose()
        ModNwdes.booldoinvoke = True
    End Sub
    Private Sub picnetwork_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles picnetwork.DragDrop
        ' DragEventArgs X and Y are in screen coordinates. The drop check and the interface and
        ' device handlers use this client-relative point instead.
        localmouseposition = picnetwork.PointToClient(Cursor.Position)
        If condfor_picdragdrop(localmouseposition.X, localmouseposition.Y) = True Then
        ElseIf picdrag = True Then
            ' Unlike the other branches, this call receives the event's screen-relative X and Y
            ' rather than the converted client point.
            condfor_picdragtrue(e.X, e.Y)
        ElseIf seldev = "Serial" Or seldev = "Ethernet" Or seldev = "IsdnBri" Or seldev = "Frame Relay" Or seldev = "Fast Ethernet" Or seldev = "Gigabit Ethernet" Or seldev = "Console" Or seldev = "Wireless" Or seldev = "Cross Ethernet" Then
            condfor_selected_device_interface()
        Else
            condfor_selected_device_routerswitchpc()
        End If
    End Sub
    ''' <summary>
    ''' Hit test for dropping a device onto an existing one, using a 40-pixel box with strict
    ''' bounds. The loop variable r is local here and hides the router counter field of the same
    ''' name. The result is True only for a hit with a non-cable selection. Every other case falls
    ''' out of the loop and returns the Boolean default, False.
    ''' </summary>
    Private Function condfor_picdragdrop(ByVal xcord As Integer, ByVal ycord As Integer) As Boolean
        For r As Integer = 0 To dv
            If useddev(0, r) <> "" And useddev(1, r) <> "" Then
                If seldev <> "" Then
                    If xcord > useddev(0, r) And xcord < useddev(0, r) + 40 And ycord > useddev(1, r) And ycord < useddev(1, r) + 40 Then
                        If seldev <> "Serial" And seldev <> "Ethernet" And seldev <> "IsdnBri" And seldev <> "Frame Relay" And seldev <> "Fast Ethernet" And seldev <> "Gigabit Ethernet" And seldev <> "Console" And seldev <> "Wireless" And seldev <> "Cross Ethernet" Then
                            picnetwork.Cursor = Cursors.Default
                            Return True
                        End If
                    End If
                End If
            End If
        Next r
    End Function
    Private Sub condfor_selected_device_interface()
        Dim strint As String = ""
        Dim indexint As Integer
        Dim direct As String
        Dim devx As Integer
        Dim devy As Integer
        Dim cmd As OleDbCommand
        Dim myreader As OleDbDataReader
        Dim myreader1 As OleDbDataReader
        Dim myreader2 As OleDbDataReader

        Dim lastref As Integer

        Dim blnser As Boolean
        Dim intforser As Integer
        Dim intset As Integer

        ' The dialog is filled with candidate interfaces before it is shown. Its outcome comes
        ' back through ModNwdes.concancel.
        Dim freeinterfaces As frminterfaces = New frminterfaces

        devx = localmouseposition.X
        devy = localmouseposition.Y

        ' Only the filled slots 0 to dv-1 are tested. Here the hit box is 30 pixels with inclusive
        ' bounds, so a device at (100, 50) is hit for x from 100 to 130 and y from 50 to 80.
        For indexint = 0 To dv - 1
            If devx >= useddev(0, indexint) And devx <= useddev(0, indexint) + 30 Then
                If devy >= useddev(1, indexint) And devy <= useddev(1, indexint) + 30 Then
                    ' cabletype keeps the dragged kind, while int_cat is narrowed to the interface
                    ' category stored in the database. Frame Relay maps to Serial, and Fast, Cross
                    ' and Gigabit Ethernet all map to Ethernet.
                    ModNwdes.int_cat = seldev
                    ModNwdes.cabletype = seldev
                    If ModNwdes.int_cat = "Frame Relay" Then
                        ModNwdes.int_cat = "Serial"
                    ElseIf ModNwdes.int_cat = "Fast Ethernet" Or ModNwdes.int_cat = "Cross Ethernet" Then
                        ModNwdes.int_cat = "Ethernet"
                    ElseIf ModNwdes.int_cat = "Gigabit Ethernet" Then
                        ModNwdes.int_cat = "Ethernet"
                    ElseIf ModNwdes.int_cat = "Console" Then
                        ModNwdes.int_cat = "Console"
                    ElseIf ModNwdes.int_cat = "Wireless" Then
                        ModNwdes.int_cat = "Wireless"
                    End If
                    pre_dev_num = indexint
                    ' The line's end point is the right edge, halfway down the 30-pixel icon. For
                    ' the device at (100, 50), that point is (130, 65).
                    devx = useddev(0, indexint) + 30
                    devy = useddev(1, indexint) + 15
                    ' condev and fromdevice both hold the hostname of the device that was hit, for
                    ' use by the connection code.
                    ModNwdes.condev = useddev(3, indexint)
                    ModNwdes.fromdevice = useddev(3, indexint)
                    ' OleDb binds ? placeholders by position, so the hostname must be added before
                    ' the category.
                    cmd = New OleDbCommand("select * from ip where hostname = ? and connected = false and int_category = ? and (todevice <> 'NA' or todevice is null) ", ModNwdes.con)
                    ' A Nothing hostname is passed as an empty string rather than as a null
                    ' parameter.
                    cmd.Parameters.AddWithValue("?", If(useddev(3, indexint), ""))
                    cmd.Parameters.AddWithValue("?", ModNwdes.int_cat)
                    myreader2 = cmd.ExecuteReader
                    intset = 0
                    ' intset counts the free interfaces found. Zero means the device has nothing
                    ' to connect with this cable kind.
                    While myreader2.Read = True
                        intset += 1
                        strint = myreader2(0)
                        freeinterfaces.lstFreeInterfaces.Items.Add(myreader2(0))
                    End While
                    myreader2.Close()

                    blnser = False
                    ' For Frame Relay, interfaces that own sub-interfaces in sub_int_det are also
                    ' offered, even when they are not free. Finding any such row sets blnser.
                    If seldev = "Frame Relay" Then
                        lastref = 0
                        ' Rows come ordered by ref so that duplicates sit together.
                        ' lastref holds the last ref seen, so each parent interface is
                        ' listed once: refs 3, 3, 5 add the types of 3 and 5.
                        cmd = New OleDbCommand("SELECT [sub_int_det].ref FROM  ip INNER JOIN sub_int_det ON [ip].[ip_index]=[sub_int_det].[ref] where [ip].[hostname] = ?  order by ref ", ModNwdes.con)
                        cmd.Parameters.AddWithValue("?", If(useddev(3, indexint), ""))
                        myreader1 = cmd.ExecuteReader

                        While myreader1.Read = True
                            blnser = True
                            If (lastref <> myreader1(0)) Then
                                intforser = myreader1(0)
                                cmd = New OleDbCommand("SELECT interfacetype FROM ip where ip_index = " & intforser & " ", ModNwdes.con)
                                myreader = cmd.ExecuteReader
                                If myreader.Read = True Then
                                    freeinterfaces.lstFreeInterfaces.Items.Add(myreader(0))
                                End If
                                myreader.Close()
                                lastref = intforser
                            End If

                        End While
                        myreader1.Close()

                    End If
                    If intset = 0 And blnser = False And seldev = "Cloud" Then
                        direct = ModNwdes.gstrpath & "\imgCloud.ico"

                        Exit Sub
                    ElseIf (intset = 0 And blnser = False) Then
                        MsgBox("There are no free interfaces for this device", MsgBoxStyle.Critical)
                        ModNwdes.booldoinvoke = False
                        picnetwork.Invalidate()
                        picnetwork.Refresh()
                        Exit Sub
                    Else
                        ModNwdes.booldoinvoke = False
                        picnetwork.Invalidate()
                        picnetwork.Refresh()
                        ' The canvas is redrawn before the modal dialog so that any drag artefacts
                        ' are cleared while it is open.
                        freeinterfaces.ShowDialog()

                        If ModNwdes.concancel = True Then
                            ModNwdes.booldoinvoke = False
                            picnetwork.Invalidate()
                            picnetwork.Refresh()

                            ModNwdes.concancel = False
                            Exit Sub
                        Else

                            ModNwdes.booldoinvoke = False
                            picnetwork.Invalidate()
                            picnetwork.Refresh()

                            ' The line runs from the drop point to the device anchor. It is stored
                            ' at index ModNwdes.ln, and ln is then advanced to the next free line
                            ' slot.
                            linex = localmouseposition.X
                            liney = localmouseposition.Y

                            create_linecontrol()

                            Line1(ModNwdes.ln).X1 = linex
                            Line1(ModNwdes.ln).Y1 = liney
                            Line1(ModNwdes.ln).X2 = devx
                            Line1(ModNwdes.ln).Y2 = devy

                            ModNwdes.ln += 1

                            ' conmove is set to mark a connection in progress. The loop then
                            ' exits, so only the first device hit is used.
                            conmove = True

                            Exit For
                        End If

                    End If
                End If

            End If
        Next
        ' This redraw runs whenever the loop finishes without exiting the method: after a
        ' completed connection, or when the drop hit no device.
        ModNwdes.booldoinvoke = False
        picnetwork.Invalidate()
        picnetwork.Refresh()
    End Sub
    Private Sub condfor_selected_device_routerswitchpc()


        Dim xval As Integer
        Dim yval As Integer
        Dim cmd As OleDbCommand
        Dim hostnameexists As Boolean
        Dim frm As frmIPassign = New frmIPassign
        Dim ff As frmipv4properties = New frmipv4properties
        Dim frs As DhcpServerForm = New DhcpServerForm
        Dim fap As frmaccesspoint = New frmaccesspoint
        Dim sqlupdatedev As String

        ' The order matters here. condfor_hostname sets devicenet and dragdevice, the duplicate
        ' check reads devicenet, and insert_devicenamestable sets ipassign_dev, which the switch
        ' test below depends on.
        condfor_hostname()
        hostnameexists = checkfor_hostnameexists()
        If ModNwdes.devicenet <> "" And hostnameexists = False Then    ' inserting in to app main table
            insert_devicenamestable()
            ' The switch models get their ports through portsadd_ip. Every other model may first
            ' get the slot dialog and then has its interfaces inserted.
            If ModNwdes.ipassign_dev = "2950" Or ModNwdes.ipassign_dev = "1912" Or ModNwdes.ipassign_dev = "2960-24TT-L" Or ModNwdes.ipassign_dev = "2960-8TC-L" Or ModNwdes.ipassign_dev = "2970G-24T" Then
                portsadd_ip(ModNwdes.devicenet)
            Else
                checkfor_device_configures()
                insert_selected_interfaceto_table()
            End If

            If dv > 0 Then
                ModNwdes.booldoinvoke = False
                picnetwork.Invalidate()
                picnetwork.Refresh()
            End If
            ' PCs and wireless PCs also get a generated MAC address before their IPv4 dialog.
            ' Servers, access points and all other devices each get their own property dialog.
            If seldev = "PC" Or seldev = "Wireless PC" Then
                genandsavemacadd()
                ff.ShowDialog()
                ff.Dispose()
            ElseIf seldev = "Server" Then
                frs.ShowDialog()
                frs.Dispose()
            ElseIf seldev = "AccessPoint" Then
                fap.ShowDialog()
                fap.Dispose()
            Else
                frm.ShowDialog()
                frm.Dispose()
            End If

            ModNwdes.booldoinvoke = False
            picnetwork.Invalidate()
            xval = localmouseposition.X
            yval = localmouseposition.Y


            ' The stored position is the drop point, which Paint uses as the icon's top-left
            ' corner.
            sqlupdatedev = "UPDATE devicenames SET xpos = " & xval & ", ypos = " & yval & " WHERE hostname = ?"
            cmd = New OleDbCommand(sqlupdatedev, ModNwdes.con)
            cmd.Parameters.AddWithValue("?", ModNwdes.devicenet)
            cmd.ExecuteNonQuery()
            ' The new device fills the spare slot dv, and the array then grows by one column.
            ' ReDim Preserve can only resize the last dimension, which is why the device index is
            ' the second one.
            useddev(0, dv) = xval
            useddev(1, dv) = yval
            useddev(2, dv) = seldev
            useddev(3, dv) = ModNwdes.devicenet
            useddev(4, dv) = strico
            dv += 1
            ReDim Preserve useddev(4, dv)

        Else
            ' these are the condition where device to be dropped is already created, so using increment counter to delete the increment
            If seldev = "2501" Or seldev = "2503" Or seldev = "2610" Or seldev = "2620" Or seldev = "805" Or seldev = "806" Or seldev = "1710" Or seldev = "1720" Or seldev = "2621" Or seldev = "3620" Or seldev = "3640" Then
                ' The matching per-type counter is rolled back so the next default name reuses the
                ' number. If r was 2, condfor_hostname proposed R3, and this returns r to 2.
                r -= 1
            ElseIf seldev = "2950" Or seldev = "1912" Or seldev = "2960-24TT-L" Or seldev = "2960-8TC-L" Or seldev = "2970G-24T" Then
                s -= 1
            ElseIf seldev = "PC" Then
                p -= 1
            ElseIf seldev = "Server" Then
                sr -= 1
            ElseIf seldev = "AccessPoint" Then
                ap -= 1
            ElseIf seldev = "Wireless PC" Then
                wp -= 1
            End If
        End If
        If dv > 0 Then
            ModNwdes.booldoinvoke = False
            picnetwork.Invalidate()
            picnetwork.Refresh()
        End If
        ' The dialogs that were not shown are disposed too; the shown one is already.
        frm.Dispose()
        ff.Dispose()
        frs.Dispose()
        fap.Dispose()

    End Sub
    ''' <summary>
    ''' Builds the MAC address from a fixed prefix followed by the text from ModNwdes.CreateMacAddr.
    ''' It stores the address against the current devicenet in switch_macaddr.
    ''' </summary>
    Private Sub genandsavemacadd()
        Dim str As New StringBuilder
        Dim cmd As New OleDbCommand
        str.Append("00A0.c914.")
        str.Append(ModNwdes.CreateMacAddr())

        cmd = New OleDbCommand("insert into switch_macaddr(mac_addr,dev_name) values(?,?)", ModNwdes.con)
        cmd.Parameters.AddWithValue("?", str.ToString)
        cmd.Parameters.AddWithValue("?", ModNwdes.devicenet)
        cmd.ExecuteNonQuery()
    End Sub
    ''' <summary>
    ''' Scans every devicenames row and compares the second column with devicenet. The scan does not
    ''' stop at a match, so each matching row shows the message again.
    ''' </summary>
    Private Function checkfor_hostnameexists() As Boolean
        Dim cmd As OleDbCommand
        Dim myreader As OleDbDataReader
        Dim hostnameexists As Boolean

        cmd = New OleDbCommand("select * from devicenames", ModNwdes.con)
        myreader = cmd.ExecuteReader
        hostnameexists = False
        While myreader.Read = True
            If myreader(1) = ModNwdes.devicenet Then
                MsgBox("This hostname is already used,Please choose another name", MsgBoxStyle.Critical)
                hostnameexists = True
            End If
        End While
        myreader.Close()
        Return hostnameexists
    End Function
    Private Sub condfor_hostname()
        Dim sti As String
        Dim index As Integer
        Dim hsn() As String

        ' drag_device_cat is cleared on every drop and set again only when
        ' checkfor_device_configures opens the slot dialog.
        ModNwdes.drag_device_cat = ""
        If seldev = "2501" Or seldev = "2503" Or seldev = "2610" Or seldev = "2620" Or seldev = "805" Or seldev = "806" Or seldev = "1710" Or seldev = "1720" Or seldev = "2621" Or seldev = "3620" Or seldev = "3640" Then

            ' Each device family keeps its own counter and name prefix. The third router dropped,
            ' for example, is offered the name R3.
            r += 1
            ModNwdes.devicenet = "R" & r
            sti = ModNwdes.gstrpath & "\router.ico"

        ElseIf seldev = "2950" Or seldev = "1912" Or seldev = "2960-24TT-L" Or seldev = "2960-8TC-L" Or seldev = "2970G-24T" Then

            s += 1
            ModNwdes.devicenet = "SW" & s
            sti = ModNwdes.gstrpath & "\switch.ico"

        ElseIf seldev = "PC" Then

            p += 1
            ModNwdes.devicenet = "PC" & p
            sti = ModNwdes.gstrpath & "\Pc04.ico"

        ElseIf seldev = "Server" Then

            sr += 1
            ModNwdes.devicenet = "SR" & sr
            sti = ModNwdes.gstrpath & "\app-server.ico"

        ElseIf seldev = "AccessPoint" Then

            ap += 1
            ModNwdes.devicenet = "AP" & ap
            sti = ModNwdes.gstrpath & "\access-point.ico"

        ElseIf seldev = "Wireless PC" Then

            wp += 1
            ModNwdes.devicenet = "WP" & wp
            sti = ModNwdes.gstrpath & "\Pc04.ico"
        End If

        ' dragdevice keeps the selected model for the device_models lookup in
        ' checkfor_device_configures.
        dragdevice = seldev
        If dv > 0 Then
            ModNwdes.booldoinvoke = False
            picnetwork.Invalidate()
            picnetwork.Refresh()
        End If

        ' The default name is only a suggestion the user may edit. InputBox returns an empty
        ' string on Cancel, which makes the caller skip creation and roll back the counter.
        ModNwdes.devicenet = InputBox("Enter The Hostname:", "Host Name", ModNwdes.devicenet)
        If ModNwdes.devicenet <> "" Then picedit = True
        ' Splitting on spaces and joining with no separator removes every single space, not just
        ' the first. "core sw 1" becomes "coresw1".
        index = InStr(ModNwdes.devicenet, " ")
        If index > 0 Then
            hsn = Split(ModNwdes.devicenet, " ")
            hsn(0) = Trim(hsn(0))
            hsn(1) = Trim(hsn(1))
            ModNwdes.devicenet = Join(hsn, "")
        End If
    End Sub
    Private Sub insert_devicenamestable()
        Dim devindex As Integer
        Dim cmd As OleDbCommand
        Dim myreadrr As OleDbDataReader

        ' Finds the first model row whose device_model equals seldev. It records that model in
        ' ipassign_dev and its dev_index as the ref for the new device.
        cmd = New OleDbCommand("select dev_index,device_name,device_model from device_models", ModNwdes.con)
        myreadrr = cmd.ExecuteReader

        While myreadrr.Read = True
            If myreadrr(2) = seldev Then
                ModNwdes.ipassign_dev = myreadrr(2)
                devindex = myreadrr(0)
                Exit While
            End If
        End While
        myreadrr.Close()

        ' If no model row matched, devindex keeps its default of 0, and that is the ref inserted.
        cmd = New OleDbCommand("INSERT into devicenames (hostname,ref) values(?, " & devindex & ")", ModNwdes.con)
        cmd.Parameters.AddWithValue("?", ModNwdes.devicenet)
        cmd.ExecuteNonQuery()
        cmd.Dispose()
    End Sub
    ''' <summary>
    ''' Only the first row for the model is read. When its fourth column is True, the model is
    ''' treated as slot-configurable and the slot selection dialog is shown modally.
    ''' </summary>
    Private Sub checkfor_device_configures()
        Dim cmd As OleDbCommand
        Dim myread4 As OleDbDataReader
        Dim cs As frmSlotSel = New frmSlotSel

        cmd = New OleDbCommand("select * from device_models where device_model = ? ", ModNwdes.con)
        cmd.Parameters.AddWithValue("?", If(dragdevice, ""))
        myread4 = cmd.ExecuteReader
        If myread4.HasRows = True Then
            myread4.Read()
            If myread4(3) = True Then
                ModNwdes.drag_device_cat = dragdevice
                cs.ShowDialog()
            End If
        End If
        myread4.Close()
        cmd.Dispose()
    End Sub
    ''' <summary>
    ''' Ends any drag in progress by restoring the cursor, redrawing the canvas when devices exist,
    ''' and clearing line_draw.
    ''' </summary>
    Private Sub picnetwork_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picnetwork.MouseUp
        picnetwork.Cursor = System.Windows.Forms.Cursors.Default
        If dv > 0 Then
            ModNwdes.booldoinvoke = False
            picnetwork.Invalidate()
            picnetwork.Refresh()
        End If
        line_draw = False
    End Sub
End Class
