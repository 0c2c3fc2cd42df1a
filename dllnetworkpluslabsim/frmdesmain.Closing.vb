Imports System.Data.OleDb
Imports System.IO
Imports System.Threading

Partial Public Class frmdesmain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Besides handling resizes, this treats booldoinvoke as a one-shot repaint request: after
    ''' default processing of any message, a set flag causes one repaint of picnetwork and is
    ''' cleared first. Invalidate followed by Refresh paints at once rather than waiting for a later
    ''' paint message.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)

        ' Maximized and restored both redraw the diagram; minimized draws nothing.
        If m.Msg = WM_SIZE Then
            ' WParam carries the kind of resize, converted to a number so it can be compared with
            ' the SIZE_ constants.
            Select Case m.WParam.ToInt64
                Case SIZE_MINIMIZED

                Case SIZE_MAXIMIZED
                    If DeviceCount > 0 Then
                        ' Clearing the flag here keeps the block after MyBase.WndProc from
                        ' painting a second time for the same WM_SIZE message.
                        booldoinvoke = False
                        picnetwork.Invalidate()
                        picnetwork.Refresh()
                    End If

                Case SIZE_RESTORED
                    If DeviceCount > 0 Then
                        booldoinvoke = False
                        picnetwork.Invalidate()
                        picnetwork.Refresh()
                    End If

            End Select
        End If

        ' Default processing runs for every message, WM_SIZE included, after any repaint done
        ' above.
        MyBase.WndProc(m)
        If DeviceCount > 0 And booldoinvoke Then
            booldoinvoke = False
            picnetwork.Invalidate()
            picnetwork.Refresh()

        End If

    End Sub
    ''' <summary>
    ''' When blncancelclk is set, the tables are cleared with no prompt. Otherwise only
    ''' CloseReason.UserClosing is handled, and other close reasons get only the saved window
    ''' settings from this handler.
    ''' </summary>
    Private Sub frmdesmain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Dim res As Integer
        Me.Cursor = Cursors.WaitCursor
        ' Settings are written on every path, even when the close is later cancelled.
        saveform_settings()


        If blncancelclk Then
            pgmexit()
            checkfor_netdefileexists()

            blncancelclk = False
            ' The wait cursor stays for five seconds before the form is disposed.
            Thread.Sleep(5000)
            Me.Cursor = Cursors.Default
            Me.Dispose()
        Else
            Select Case e.CloseReason
                Case System.Windows.Forms.CloseReason.UserClosing
                    ' The save prompt appears only when picedit is True and mnusave_file is False.
                    If picedit And mnusave_file = False Then
                        res = MsgBox("Do you want to save the network", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question, "Save the Network?")
                        ' With AndAlso, the save dialog opens only after Yes. If it returns False,
                        ' control falls to the Else branch and the close is cancelled. pgmexit is
                        ' not called here because proctoquitwith_saving already ran it.
                        If res = vbYes AndAlso proctoquitwith_saving() Then
                            checkfor_netdefileexists()
                            Thread.Sleep(5000)
                            Me.Cursor = Cursors.Default
                            Me.Dispose()
                            e.Cancel = False
                        ElseIf res = vbNo Then
                            pgmexit()
                            checkfor_netdefileexists()

                            Thread.Sleep(5000)
                            Me.Cursor = Cursors.Default
                            Me.Dispose()
                            e.Cancel = False
                        Else
                            ' Cancel, or a dismissed save dialog, keeps the form open. Exit Sub
                            ' skips Dispose, and the tables are left as they are.
                            e.Cancel = True
                            Me.Cursor = Cursors.Default

                            Exit Sub
                        End If
                    Else
                        ' With nothing to ask about, this branch closes without calling pgmexit,
                        ' so the working tables keep their rows.
                        checkfor_netdefileexists()

                        Thread.Sleep(5000)
                        Me.Cursor = Cursors.Default
                        Me.Dispose()
                    End If
            End Select
        End If


    End Sub
    ''' <summary>
    ''' A maximized window stores only Max=2 and keeps the last normal bounds, so those bounds are
    ''' still there for a restore. A normal window stores its bounds and Max=0. A minimized window
    ''' stores nothing.
    ''' </summary>
    Private Sub saveform_settings()
        If Me.WindowState = FormWindowState.Maximized Then
            SaveSetting(appname:="Networkpluslabsim", section:="frmdesmain", key:="Max", setting:=2)
        ElseIf Me.WindowState = FormWindowState.Normal Then
            SaveSetting(appname:="Networkpluslabsim", section:="frmdesmain", key:="Left", setting:=Me.Left)
            SaveSetting(appname:="Networkpluslabsim", section:="frmdesmain", key:="Top", setting:=Me.Top)
            SaveSetting(appname:="Networkpluslabsim", section:="frmdesmain", key:="Width", setting:=Me.Width)
            SaveSetting(appname:="Networkpluslabsim", section:="frmdesmain", key:="Height", setting:=Me.Height)
            SaveSetting(appname:="Networkpluslabsim", section:="frmdesmain", key:="Max", setting:=0)
        End If

    End Sub
    ''' <summary>
    ''' Returns True only after the map is written and the tables are cleared. Returns False, with
    ''' nothing changed, when the dialog is cancelled.
    ''' </summary>
    Private Function proctoquitwith_saving() As Boolean
        Dim mystream As Stream
        Dim savedialog1 As New SaveFileDialog()
        Dim filen As String = ""
        savedialog1.Filter = "netmap(*.dgm)|*.dgm"
        savedialog1.FilterIndex = 1
        savedialog1.InitialDirectory = gstrpath & "\user_conf\"
        savedialog1.Title = "Save Network as"
        If savedialog1.ShowDialog() = DialogResult.OK Then

            ' OpenFile creates or overwrites the chosen file. Disposing the StreamWriter at End
            ' Using also closes this stream.
            mystream = savedialog1.OpenFile
            filen = savedialog1.FileName
            If Not (mystream Is Nothing) Then
                Using sw As New StreamWriter(mystream)
                    savenetmap(sw)

                End Using
            End If
        Else
            ' Cancelling the dialog keeps the lab and its working tables.
            Return False
        End If
        ' The tables are cleared only after savenetmap has read them. Clearing first would produce
        ' a map with no devices.
        pgmexit()
        Return True

    End Function
    ''' <summary>
    ''' Removes all rows, but not the tables themselves, from twelve tables over con, which must
    ''' already be open. The statements run one at a time with no transaction, so a failure part way
    ''' leaves the earlier tables already emptied.
    ''' </summary>
    Private Sub pgmexit()
        Dim cmdcleardevnames As New OleDbCommand("delete * from devicenames", con)
        cmdcleardevnames.ExecuteNonQuery()
        cmdcleardevnames = New OleDbCommand("delete * from ip", con)
        cmdcleardevnames.ExecuteNonQuery()
        cmdcleardevnames = New OleDbCommand("delete * from sub_int_det", con)
        cmdcleardevnames.ExecuteNonQuery()
        cmdcleardevnames = New OleDbCommand("delete * from pcipv4prop", con)
        cmdcleardevnames.ExecuteNonQuery()
        cmdcleardevnames = New OleDbCommand("delete * from pcwirelessconf", con)
        cmdcleardevnames.ExecuteNonQuery()
        cmdcleardevnames = New OleDbCommand("delete * from accpoint_setup_autoconfdhcp", con)
        cmdcleardevnames.ExecuteNonQuery()
        cmdcleardevnames = New OleDbCommand("delete * from accpoint_setup_staticip", con)
        cmdcleardevnames.ExecuteNonQuery()
        cmdcleardevnames = New OleDbCommand("delete * from accpoint_wireless", con)
        cmdcleardevnames.ExecuteNonQuery()
        cmdcleardevnames = New OleDbCommand("delete * from dhcpserver_tbl", con)
        cmdcleardevnames.ExecuteNonQuery()
        cmdcleardevnames = New OleDbCommand("delete * from dhcp_userlogin", con)
        cmdcleardevnames.ExecuteNonQuery()
        cmdcleardevnames = New OleDbCommand("delete * from accpoint_macfilter", con)
        cmdcleardevnames.ExecuteNonQuery()
        cmdcleardevnames = New OleDbCommand("delete * from switch_macaddr", con)
        cmdcleardevnames.ExecuteNonQuery()

    End Sub
    ''' <summary>
    ''' The file layout is device sections, then "&lt;sub_int_inforamtion&gt;" records, then
    ''' "&lt;deviceindex&gt;" with three counts, then "&lt;description&gt;", then
    ''' "&lt;connectors&gt;". Anything that reads the file must take the sections in this order.
    ''' </summary>
    Private Sub savenetmap(ByVal sw As StreamWriter)
        save_devcatdet(sw)
        add_subinterface_table_entries(sw)
        sw.WriteLine("<deviceindex>")
        sw.WriteLine(_routerCount)
        sw.WriteLine(_switchCount)
        sw.WriteLine(_pcCount)
        sw.WriteLine("<description>")
        ' The label is appended after '#' only when it is not empty. For example, description "Lab
        ' A" with label "L1" writes "Lab A#L1", and an empty label writes "Lab A" alone.
        If txtnetlabel.Text <> "" Then
            sw.WriteLine(txtnetdes.Text & "#" & txtnetlabel.Text)
        Else
            sw.WriteLine(txtnetdes.Text)
        End If
        sw.WriteLine("<connectors>")
        ' ln connectors from Line1 each take five lines, in the order X1, X2, Y1, Y2, then
        ' BorderColor, rather than point by point.
        For i As Integer = 0 To ln - 1
            sw.WriteLine(Line1(i).X1)
            sw.WriteLine(Line1(i).X2)
            sw.WriteLine(Line1(i).Y1)
            sw.WriteLine(Line1(i).Y2)
            sw.WriteLine(Line1(i).BorderColor)
        Next

    End Sub
    ''' <summary>
    ''' Each row becomes one line per column, in the column order SELECT * returns, followed by an
    ''' "EOR" line. Because the count comes from FieldCount, the record length follows the table's
    ''' schema.
    ''' </summary>
    Private Sub add_subinterface_table_entries(ByVal sw As StreamWriter)
        Dim myvar As String, colcount As Integer
        sw.WriteLine("<sub_int_inforamtion>")
        Dim cmd As New OleDbCommand("SELECT * FROM sub_int_det ", con)
        Dim rd As OleDbDataReader = cmd.ExecuteReader
        Do While rd.Read
            colcount = rd.FieldCount - 1
            For i As Integer = 0 To colcount
                myvar = ""
                ' A null field becomes an empty line, so every record keeps the same number of
                ' lines.
                myvar = IIf(IsDBNull(rd(i)), "", rd(i))
                ' An empty interfacetype is written as "UA" rather than as a blank line.
                If rd.GetName(i) = "interfacetype" And myvar = "" Then
                    myvar = "UA"
                End If
                sw.WriteLine(myvar)
            Next

            sw.WriteLine("EOR")
        Loop
        rd.Close()
    End Sub
    ''' <summary>
    ''' A "&lt;device&gt;" tag is written when the model changes, and "[hostname]" plus xpos and
    ''' ypos when the host changes. Then each ip row adds eleven lines. For example, one host H1
    ''' with two ip rows writes the tag, "[H1]", two coordinates, then 22 field lines.
    ''' </summary>
    Private Sub save_devcatdet(ByVal sw As StreamWriter)
        Dim devmodel As String
        Dim scat As String
        Dim hname As String
        Dim sname As String
        Dim myvar As String
        ' Column positions are used below: 0 is device, 1 is hostname, 2 to 12 are the ip fields
        ' from interfacetype to ip_index, 13 is xpos and 14 is ypos.
        Dim mycmd As New OleDbCommand("SELECT devicetemplate.device, devicenames.hostname, ip.interfacetype, ip.ipadd, ip.maskadd,ip.connected,ip.todevice,ip.tointerface,ip.lineno,ip.int_category,ip.label_x,ip.label_y,ip.ip_index,devicenames.xpos,devicenames.ypos FROM (devicetemplate INNER JOIN devicenames ON devicetemplate.dev_index = devicenames.ref) INNER JOIN ip ON devicenames.hostname = ip.hostname ORDER BY devicenames.dev_id, ip.ip_index", con)
        Dim myrd As OleDbDataReader
        myrd = mycmd.ExecuteReader
        ' Only the first row is read here to write the opening device and host headers. The second
        ' query starts again at that row, which matches both headers and so gets no repeated
        ' header. With no rows there is nothing to write.
        If myrd.Read() Then
            devmodel = myrd(0)
            scat = "<" & devmodel & ">"
            hname = myrd(1)
            sname = "[" & hname & "]"
            sw.WriteLine(scat)
            sw.WriteLine(sname)
            sw.WriteLine(myrd(13))
            sw.WriteLine(myrd(14))
        End If
        myrd.Close()

        mycmd = New OleDbCommand("SELECT devicetemplate.device, devicenames.hostname, ip.interfacetype, ip.ipadd, ip.maskadd,ip.connected,ip.todevice,ip.tointerface,ip.lineno,ip.int_category,ip.label_x,ip.label_y,ip.ip_index, devicenames.xpos,devicenames.ypos FROM (devicetemplate INNER JOIN devicenames ON devicetemplate.dev_index = devicenames.ref) INNER JOIN ip ON devicenames.hostname = ip.hostname ORDER BY devicenames.dev_id, ip.ip_index", con)
        myrd = mycmd.ExecuteReader
        Do While myrd.Read
            ' A header is written whenever device or host differs from the previous row. The rows
            ' come ordered by device, so all rows of one host come together under a single header.
            If devmodel = myrd(0) Then 'if the subsequent record have the same device model as the previous record
                If hname = myrd(1) Then 'if the subsequent record have the same hostname as the previous record
                    ' Columns 2 to 12 give eleven lines. todevice (6) and tointerface (7) are
                    ' written only when connected (5) is True, and are blank otherwise, so the
                    ' line count per interface stays at eleven.
                    For i As Integer = 2 To 12
                        If i = 6 Or i = 7 Then
                            If myrd(5) = True Then
                                myvar = IIf(IsDBNull(myrd(i)), "", myrd(i))
                                sw.WriteLine(myvar)
                            Else
                                myvar = ""
                                sw.WriteLine(myvar)
                            End If

                        Else
                            myvar = IIf(IsDBNull(myrd(i)), "", myrd(i))
                            sw.WriteLine(myvar)
                        End If
                    Next
                Else 'if the subsequent record has a different hostname than the previous record
                    ' A new host under the same model gets only its own header and coordinates,
                    ' with no repeated device tag.
                    hname = myrd(1)
                    sname = "[" & hname & "]"
                    sw.WriteLine(sname)
                    sw.WriteLine(myrd(13))
                    sw.WriteLine(myrd(14))
                    For i As Integer = 2 To 12
                        If i = 6 Or i = 7 Then
                            If myrd(5) = True Then
                                myvar = IIf(IsDBNull(myrd(i)), "", myrd(i))
                                sw.WriteLine(myvar)
                            Else
                                myvar = ""
                                sw.WriteLine(myvar)
                            End If

                        Else
                            myvar = IIf(IsDBNull(myrd(i)), "", myrd(i))
                            sw.WriteLine(myvar)
                        End If
                    Next
                End If

            Else 'if the subsequent record has a different device model than the previous record
                ' A new model starts a new tag and also resets the host, so the first host of each
                ' model always gets a header.
                devmodel = myrd(0)
                scat = "<" & devmodel & ">"
                hname = myrd(1)
                sname = "[" & hname & "]"
                sw.WriteLine(scat)
                sw.WriteLine(sname)
                sw.WriteLine(myrd(13))
                sw.WriteLine(myrd(14))
                For i As Integer = 2 To 12
                    If i = 6 Or i = 7 Then
                        If myrd(5) = True Then
                            myvar = IIf(IsDBNull(myrd(i)), "", myrd(i))
                            sw.WriteLine(myvar)
                        Else
                            myvar = ""
                            sw.WriteLine(myvar)
                        End If

                    Else
                        myvar = IIf(IsDBNull(myrd(i)), "", myrd(i))
                        sw.WriteLine(myvar)
                    End If

                Next
            End If
        Loop
        myrd.Close()
    End Sub

End Class
