' Runs the main design window's lifecycle: it resets state at load, repaints the network picture
' on resize, and on close can write the lab to a .dgm text file and empty the OleDb working
' tables. When the window closes, its bounds are stored first. The next path depends on
' blncancelclk, picedit and mnusave_file: save (proctoquitwith_saving, then savenetmap, then
' pgmexit), discard (pgmexit), or cancel. savenetmap builds a line-per-value text format from
' joined database rows and form fields. All queries go through the shared connection con, which
' OleDb requires to be open.
#Region "Imports directives"
Imports System.IO
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.PowerPacks
Imports System.Threading
#End Region

Partial Public Class frmdesmain
    Inherits System.Windows.Forms.Form

#Region "Variable Declaration"
    'Shows that the node is added on treeview
    'Shows if the network is in the edit mode

    'Trapping if cancel button is clicked
    'Used for trapping File Save

    'This variable is used to trap the validation of the combobox used for assigning
    'addressrange to subinterfaces, if not correct loop dosen't start.

#End Region
    ''' <summary>
    ''' Repaints the network picture after the window is sized. Nothing is redrawn while no device
    ''' is placed (dv = 0).
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' WM_SIZE carries the resize kind in WParam. Maximize and restore redraw at once and clear
        ' booldoinvoke, so the check after the base call does not draw a second time. Minimizing
        ' redraws nothing.
        If m.Msg = WM_SIZE Then
            If m.WParam.ToInt64() = SIZE_MINIMIZED Then
            ElseIf m.WParam.ToInt64() = SIZE_MAXIMIZED Then
                If dv > 0 Then
                    booldoinvoke = False
                    Me.picnetwork.Invalidate()
                    Me.picnetwork.Refresh()
                End If
            ElseIf m.WParam.ToInt64() = SIZE_RESTORED Then
                If dv > 0 Then
                    booldoinvoke = False
                    Me.picnetwork.Invalidate()
                    Me.picnetwork.Refresh()
                End If
            End If
        End If
        ' Every message still reaches the base form; without this call the window would not size,
        ' paint or close.
        MyBase.WndProc(m)
        ' frmdesmain_Load sets booldoinvoke to True, so the first message handled once a device is
        ' placed (dv > 0) forces one redraw. Until something sets the flag again, only maximize
        ' and restore redraw.
        If dv > 0 And booldoinvoke Then
            booldoinvoke = False
            Me.picnetwork.Invalidate()
            Me.picnetwork.Refresh()
        End If
    End Sub
    Private Sub frmdesmain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Cursor = Cursors.WaitCursor
        Dim blncancelit As Boolean
        blncancelit = e.Cancel
        ' Bounds are stored before any branch, so they are kept even when the close is cancelled
        ' or was not started by the user.
        saveform_settings()
        ' When blncancelclk is set, the working tables are emptied without asking, and the flag is
        ' reset before the form is disposed.
        If blncancelclk Then
            pgmexit()
            checkfor_netdefileexists()
            blncancelclk = False
            ' Blocks the UI thread for five seconds with the wait cursor showing before the form
            ' is disposed.
            Thread.Sleep(5000)
            Me.Cursor = Cursors.Default
            Me.Dispose()
            blncancelit = False
        ElseIf e.CloseReason = CloseReason.UserClosing Then
            Dim strmsg As Integer
            ' The prompt appears only for an edited network (picedit) not yet saved from the menu
            ' (mnusave_file); frmdesmain_Load resets both to False.
            If picedit = True And mnusave_file = False Then
                strmsg = MsgBox("Do you want to save the network", MsgBoxStyle.Question + MsgBoxStyle.YesNoCancel, "Save the Network?")
                ' AndAlso opens the file dialog only after Yes. A True result means
                ' proctoquitwith_saving has already emptied the tables, so pgmexit is not called
                ' again here.
                If strmsg = MsgBoxResult.Yes AndAlso proctoquitwith_saving() Then
                    checkfor_netdefileexists()
                    Thread.Sleep(5000)
                    Me.Cursor = Cursors.Default
                    Me.Dispose()
                    e.Cancel = False
                ElseIf strmsg = MsgBoxResult.No Then
                    pgmexit()
                    checkfor_netdefileexists()
                    Thread.Sleep(5000)
                    Me.Cursor = Cursors.Default
                    Me.Dispose()
                    e.Cancel = False
                Else
                    ' Cancel, or a dismissed save dialog, keeps the close cancelled, which leaves
                    ' the form open and the working tables untouched.
                    e.Cancel = True
                    blncancelit = e.Cancel
                    Me.Cursor = Cursors.Default
                End If
            Else
                ' With no unsaved edits the form closes without emptying the working tables
                ' through pgmexit.
                checkfor_netdefileexists()
                Thread.Sleep(5000)
                Me.Cursor = Cursors.Default
                Me.Dispose()
            End If
        End If
    End Sub
    ''' <summary>
    ''' SaveSetting writes under the current user's VB and VBA Program Settings registry key.
    ''' Maximized stores only Max=2 and keeps the earlier Left/Top/Width/Height, so the normal-size
    ''' bounds survive. A minimized window writes nothing.
    ''' </summary>
    Private Sub saveform_settings()
        If Me.WindowState = Windows.Forms.FormWindowState.Maximized Then
            SaveSetting("Networkpluslabsim", "frmdesmain", "Max", 2)

        ElseIf Me.WindowState = Windows.Forms.FormWindowState.Normal Then
            SaveSetting("Networkpluslabsim", "frmdesmain", "Left", Me.Left)
            SaveSetting("Networkpluslabsim", "frmdesmain", "Top", Me.Top)
            SaveSetting("Networkpluslabsim", "frmdesmain", "Width", Me.Width)
            SaveSetting("Networkpluslabsim", "frmdesmain", "Height", Me.Height)
            SaveSetting("Networkpluslabsim", "frmdesmain", "Max", 0)
        End If
    End Sub

    ''' <summary>
    ''' Asks for a .dgm file name, starting in user_conf under gstrpath, and writes the network
    ''' there. It returns False only when the dialog is cancelled. Otherwise it calls pgmexit and
    ''' returns True, including when OpenFile gives no stream and nothing is written.
    ''' </summary>
    Private Function proctoquitwith_saving() As Boolean
        Dim SaveFileDialog As New SaveFileDialog()
        Dim strm As Stream
        Dim strmsg As String = ""
        SaveFileDialog.Filter = "netmap(*.dgm)|*.dgm"
        SaveFileDialog.FilterIndex = 1
        SaveFileDialog.InitialDirectory = gstrpath & "\user_conf\"
        SaveFileDialog.Title = "Save Network as"
        If SaveFileDialog.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            strm = SaveFileDialog.OpenFile()
            strmsg = SaveFileDialog.FileName
            If strm IsNot Nothing Then
                ' Disposing the writer at End Using flushes the buffered text and closes the
                ' stream, so the file is complete before pgmexit deletes the rows it was built
                ' from.
                Using writer As StreamWriter = New StreamWriter(strm)
                    savenetmap(writer)
                End Using
            End If
        Else
            ' Cancelling the dialog keeps the lab and its working tables.
            Return False
        End If
        ' Runs only after savenetmap has read the tables; running it earlier would leave the file
        ' with an empty network.
        pgmexit()
        Return True
    End Function

    ''' <summary>
    ''' Empties twelve working tables through con. The Jet-style "delete * from" removes every row
    ''' but keeps each table.
    ''' </summary>
    Private Sub pgmexit()
        Dim com As OleDbCommand
        com = New OleDbCommand("delete * from devicenames", con)
        com.ExecuteNonQuery()
        com = New OleDbCommand("delete * from ip", con)
        com.ExecuteNonQuery()
        com = New OleDbCommand("delete * from sub_int_det", con)
        com.ExecuteNonQuery()
        com = New OleDbCommand("delete * from pcipv4prop", con)
        com.ExecuteNonQuery()
        com = New OleDbCommand("delete * from pcwirelessconf", con)
        com.ExecuteNonQuery()
        com = New OleDbCommand("delete * from accpoint_setup_autoconfdhcp", con)
        com.ExecuteNonQuery()
        com = New OleDbCommand("delete * from accpoint_setup_staticip", con)
        com.ExecuteNonQuery()
        com = New OleDbCommand("delete * from accpoint_wireless", con)
        com.ExecuteNonQuery()
        com = New OleDbCommand("delete * from dhcpserver_tbl", con)
        com.ExecuteNonQuery()
        com = New OleDbCommand("delete * from dhcp_userlogin", con)
        com.ExecuteNonQuery()
        com = New OleDbCommand("delete * from accpoint_macfilter", con)
        com.ExecuteNonQuery()
        com = New OleDbCommand("delete * from switch_macaddr", con)
        com.ExecuteNonQuery()

    End Sub
    ''' <summary>
    ''' Writes one value per line with no field names, so the order here is the file format. It
    ''' writes the category and host blocks, then the &lt;sub_int_inforamtion&gt; records, then
    ''' &lt;deviceindex&gt; with r, s and p, then &lt;description&gt;, then &lt;connectors&gt;.
    ''' </summary>
    Private Sub savenetmap(ByVal sw As StreamWriter)
        'Write the devices belonging to each categories
        save_devcatdet(sw)
        add_subinterface_table_entries(sw)
        sw.WriteLine("<deviceindex>")
        sw.WriteLine(r)
        sw.WriteLine(s)
        sw.WriteLine(p)


        sw.WriteLine("<description>")
        ' A label is joined to the description with '#', e.g. description "Lab 1" and label "Net
        ' A" give the single line "Lab 1#Net A".
        If txtnetlabel.Text <> "" Then
            sw.WriteLine(txtnetdes.Text & "#" & txtnetlabel.Text)
        Else
            sw.WriteLine(txtnetdes.Text)
        End If

        sw.WriteLine("<connectors>")
        ' Each connector takes five lines: X1, X2, Y1, Y2 and BorderColor. With ln = 3 the section
        ' holds 15 lines, and only Line1(0) to Line1(ln - 1) are written.
        For i = 0 To ln - 1 Step 1
            sw.WriteLine(Line1(i).X1)
            sw.WriteLine(Line1(i).X2)
            sw.WriteLine(Line1(i).Y1)
            sw.WriteLine(Line1(i).Y2)
            sw.WriteLine(Line1(i).BorderColor)
        Next

    End Sub
    Private Sub add_subinterface_table_entries(ByVal sw As StreamWriter)
        sw.WriteLine("<sub_int_inforamtion>")
        ' Dumps every column of every sub_int_det row in table column order and ends each row with
        ' an "EOR" line, so a 6-column row yields 7 lines.
        Dim com As OleDbCommand = New OleDbCommand("SELECT * FROM sub_int_det ", con)
        Dim dr As OleDbDataReader, t As String = ""
        dr = com.ExecuteReader
        While dr.Read
            Dim len = dr.FieldCount
            For j = 0 To len - 1
                t = ""
                ' DBNull becomes an empty line, except that an empty interfacetype is written as
                ' "UA", so that column never gives a blank line.
                t = IIf(IsDBNull(dr(j)), "", dr(j))
                If dr.GetName(j) = "interfacetype" And t = "" Then t = "UA"
                sw.WriteLine(t)

            Next
            sw.WriteLine("EOR")
        End While
        dr.Close()

    End Sub
    Private Sub save_devcatdet(ByVal sw As StreamWriter)
        Dim com As OleDbCommand
        'First write the devicedetails which belong to a particular category
        com = New OleDbCommand("SELECT devicetemplate.device, devicenames.hostname, ip.interfacetype, ip.ipadd, ip.maskadd,ip.connected,ip.todevice,ip.tointerface,ip.lineno,ip.int_category,ip.label_x,ip.label_y,ip.ip_index,devicenames.xpos,devicenames.ypos FROM (devicetemplate INNER JOIN devicenames ON devicetemplate.dev_index = devicenames.ref) INNER JOIN ip ON devicenames.hostname = ip.hostname ORDER BY devicenames.dev_id, ip.ip_index", con)
        Dim dr As OleDbDataReader
        Dim a, b, g, h, s As String, i As Integer
        dr = com.ExecuteReader
        ' The first row is read ahead so the first category and host headers are written before
        ' the loop. With no joined rows there is nothing to write.
        If dr.Read() Then
            a = dr(0)
            b = "<" & a & ">"
            g = dr(1)
            h = "[" & g & "]"
            sw.WriteLine(b)
            sw.WriteLine(h)
            sw.WriteLine(dr(13))
            sw.WriteLine(dr(14))
        End If
        dr.Close()
        ' The same query runs again, so the loop restarts at the first row. That row matches the
        ' headers already written and adds only its interface lines.
        com = New OleDbCommand("SELECT devicetemplate.device, devicenames.hostname, ip.interfacetype, ip.ipadd, ip.maskadd,ip.connected,ip.todevice,ip.tointerface,ip.lineno,ip.int_category,ip.label_x,ip.label_y,ip.ip_index, devicenames.xpos,devicenames.ypos FROM (devicetemplate INNER JOIN devicenames ON devicetemplate.dev_index = devicenames.ref) INNER JOIN ip ON devicenames.hostname = ip.hostname ORDER BY devicenames.dev_id, ip.ip_index", con)
        dr = com.ExecuteReader
        While dr.Read
            ' Headers are compared only with the previous row. The rows come ordered by device, so
            ' all rows of one host come together under a single header.
            If a = dr(0) Then
                If g = dr(1) Then
                    ' Columns 6 and 7 (todevice, tointerface) are written only when connected
                    ' (column 5) is True. Otherwise two blank lines keep every interface record at
                    ' eleven lines.
                    For i = 2 To 12 Step 1
                        If i = 6 Or i = 7 Then
                            If dr(5) = True Then
                                s = IIf(IsDBNull(dr(i)), "", dr(i))
                                sw.WriteLine(s)
                            Else
                                s = ""
                                sw.WriteLine(s)
                            End If
                        Else
                            s = IIf(IsDBNull(dr(i)), "", dr(i))
                            sw.WriteLine(s)
                        End If

                    Next

                Else
                    ' Same category but a new host: only the host header and coordinates come
                    ' before the interface lines.
                    g = dr(1)

                    h = "[" & g & "]"
                    sw.WriteLine(h)
                    sw.WriteLine(dr(13))
                    sw.WriteLine(dr(14))
                    For i = 2 To 12 Step 1
                        If i = 6 Or i = 7 Then
                            If dr(5) = True Then
                                s = IIf(IsDBNull(dr(i)), "", dr(i))
                                sw.WriteLine(s)
                            Else
                                s = ""
                                sw.WriteLine(s)
                            End If
                        Else
                            s = IIf(IsDBNull(dr(i)), "", dr(i))
                            sw.WriteLine(s)
                        End If

                    Next
                End If

            Else
                ' A new category also starts a new host, so both headers and the coordinates are
                ' written.
                a = dr(0)

                b = "<" & a & ">"
                g = dr(1)
                h = "[" & g & "]"
                sw.WriteLine(b)
                sw.WriteLine(h)
                sw.WriteLine(dr(13))
                sw.WriteLine(dr(14))
                For i = 2 To 12 Step 1
                    If i = 6 Or i = 7 Then
                        If dr(5) = True Then
                            s = IIf(IsDBNull(dr(i)), "", dr(i))
                            sw.WriteLine(s)
                        Else
                            s = ""
                            sw.WriteLine(s)
                        End If
                    Else
                        s = IIf(IsDBNull(dr(i)), "", dr(i))
                        sw.WriteLine(s)
                    End If

                Next
            End If
        End While
        dr.Close()
    End Sub
    ''' <summary>
    ''' Resets counters and flags before the form shows, so a fresh window starts with no devices,
    ''' no connectors and no pending edit.
    ''' </summary>
    Private Sub frmdesmain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        booldoinvoke = True
        blncancelclk = False
        endcon = False
        picedit = False

        init_txtclk = False
        init_txtclk1 = False
        r = 0
        delete_tableentries()
        dv = 0
        s = 0
        p = 0
        ln = 0
        ' With dv = 0 this makes useddev a 5 by 1 array, with indices 0 to 4 by 0.
        ReDim useddev(4, dv)
        nodeclick = False

        'add imagelist to treeview
        adding_imageto_treeview()

        procto_restoreformsettings()

        'variable used for trapping File Save
        mnusave_file = False
        ' Line1 restarts with one slot at index 0. With ln = 0, savenetmap writes no connectors.
        ReDim Line1(0)
        ' Without AllowDrop the picture box raises no drag-and-drop events.
        Me.picnetwork.AllowDrop = True
        ReDim strint_text(0)
        seldevcat = ""

    End Sub

End Class
