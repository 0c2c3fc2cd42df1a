Imports System.Data.OleDb
Imports System.IO
Imports Microsoft.VisualBasic.PowerPacks
Partial Public Class frmdesmain
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Opens the properties dialog that matches the device model held in ipassign_dev. Router-class
    ''' models are every value not in the explicit list, and they get frmdevicestats. Access points,
    ''' servers and PCs get their own forms. The listed switch models fall through to
    ''' frmSwdevicestats.
    ''' </summary>
    Private Sub showdevprop()
        ' Only the router branch repaints afterwards. It sets pic_refresh so that paintpic keeps
        ' the existing connector lines and only rebuilds the interface label list.
        If ipassign_dev <> "2950" And ipassign_dev <> "1912" And ipassign_dev <> "2960-24TT-L" And ipassign_dev <> "2960-8TC-L" And ipassign_dev <> "2970G-24T" And ipassign_dev <> "AccessPoint" And ipassign_dev <> "PC" And ipassign_dev <> "Wireless PC" And ipassign_dev <> "Server" Then
            Dim frm = New frmdevicestats
            frm.ShowDialog()
            frm.Dispose()
            ' A sub-interface link may have been removed from the dialog, so the labels are read again.
            pic_refresh = True
            paintpic("")
        ElseIf ipassign_dev = "AccessPoint" Then
            ' blndevprop is raised before the access point, server and PC dialogs, but never for
            ' the router or switch dialogs.
            blndevprop = True
            Dim frm = New frmaccesspoint
            frm.ShowDialog()
            frm.Dispose()
        ElseIf ipassign_dev = "Server" Then
            blndevprop = True
            Dim frm = New DhcpServerForm
            frm.ShowDialog()
            frm.Dispose()
        ElseIf ipassign_dev = "Wireless PC" Or ipassign_dev = "PC" Then
            blndevprop = True
            Dim frm = New frmipv4properties
            frm.ShowDialog()
            frm.Dispose()
        Else
            ' Reached only for the five switch models named in the first condition.
            Dim frm = New frmSwdevicestats
            frm.ShowDialog()
            frm.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' The button and the menu item both go through procto_openconf, so any change to opening a
    ''' file belongs there.
    ''' </summary>
    Private Sub cmdopenconffile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdopenconffile.Click
        procto_openconf()
    End Sub
    Private Sub mnuopenconfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuopenconfig.Click
        procto_openconf()
    End Sub
    Private Sub cmdexpconf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdexpconf.Click
        procto_exportconf()
    End Sub
    Private Sub mnuexportconfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuexportconfig.Click
        procto_exportconf()
    End Sub
    ''' <summary>
    ''' Lets the user pick a .dgm network file, clears the current diagram, loads the file into the
    ''' database tables and then repaints from those tables.
    ''' </summary>
    Private Sub procto_openconf()
        Dim opencfile As New OpenFileDialog
        Dim strfname As String = ""
        opencfile.Filter = "netmap(*.dgm)|*.dgm"
        opencfile.InitialDirectory = gstrpath & "\user_conf\"
        opencfile.Title = "Open Network File"
        Dim result = opencfile.ShowDialog()
        If result = DialogResult.OK Then
            strfname = opencfile.FileName
        End If
        ' strfname stays empty when the dialog is cancelled, so nothing is cleared or loaded.
        If strfname <> "" Then
            ' Shrinks the device array to a single empty column; procto_paintconnectors later
            ' grows it to the device count of the new file.
            ReDim useddev(4, 0)
            init_txtclk = True
            init_txtclk1 = True
            picedit = True
            Me.pgmexit()
            Me.picnetwork.Image = Nothing
            Dim i As Integer
            ' Every line drawn for the previous diagram, indices 0 to ln-1, is detached from the
            ' shape container and blanked before ln is reset in paintpic.
            For i = 0 To ln - 1
                ShapeCon.Shapes.Remove(Line1(i))
                Line1(i).Visible = False
                Line1(i).Name = ""
            Next
            ' The order is required: opennetmap fills devicenames and ip, and subint_infofromfile
            ' refills sub_int_det. paintpic then queries those tables, so it must come last.
            Me.opennetmap(strfname)
            Me.subint_infofromfile(strfname)
            Me.picnetwork.Image = Nothing
            Me.paintpic(strfname)
            Exit Sub
        End If

    End Sub
    ''' <summary>
    ''' With pic_refresh False this is a full repaint that rebuilds connector lines from strfname.
    ''' With pic_refresh True only the interface labels are reloaded.
    ''' </summary>
    Private Sub paintpic(Optional ByVal strfname As String = "")
        If pic_refresh = False Then
            ln = 0
            ReDim Line1(0)
        End If
        ' procto_loadinterfaces resets strint_text and procto_loadsubinterfaces appends to it, so
        ' these two calls must stay in this order.
        procto_paintconnectors(strfname)
        procto_loadinterfaces()
        procto_loadsubinterfaces()

    End Sub
    ''' <summary>
    ''' Rebuilds strint_text with one abbreviated label per connected interface. Each entry has the
    ''' form name#x#y, and the array always ends with one empty spare slot.
    ''' </summary>
    Private Sub procto_loadinterfaces()

        ' Starts from a single empty slot; each entry fills the last slot and then grows the array
        ' by one.
        ReDim strint_text(0)
        Dim cmdint As OleDbCommand = New OleDbCommand("SELECT interfacetype,label_x,label_y from ip where connected = true", con)
        Dim rd As OleDbDataReader = cmdint.ExecuteReader
        Do While rd.Read()
            ' Interfaces whose label_x is 0 get no entry.
            If rd(1) <> 0 Then
                Dim strint As String = CStr(rd(0))
                Dim intlx As Integer = CInt(rd(1))
                Dim intly As Integer = CInt(rd(2))
                Dim struse As String = strint
                Dim strar() As String
                Dim stroutput As String = ""
                Dim stroutputfn As String = ""
                Dim StrinLf As String
                Dim StrinRt As String
                Dim strasc As String
                ' Abbreviates the interface name. For FastEthernet0/1 the first part gives F plus
                ' its last character 0, and the part after the slash is 1, giving F0/1.
                strar = Split(strint, "/")
                If UBound(strar) > 0 Then
                    stroutput = Microsoft.VisualBasic.Left(strar(0), 1)
                    Dim strgi As String = Microsoft.VisualBasic.Right(strar(0), 1)
                    stroutput = stroutput & strgi
                    struse = strar(1)
                End If
                ' A part after the slash with two or more characters keeps only its first and last
                ' characters. Ethernet0/10 gives 1 and 0, so the label is E0/10.
                If Len(struse) > 1 Then
                    StrinLf = Microsoft.VisualBasic.Left(struse, 1)
                    StrinRt = Microsoft.VisualBasic.Right(struse, 1)
                    strasc = Microsoft.VisualBasic.Left(StrinRt, 1)
                    ' When that last character is not a digit 1 to 9, the last character of the
                    ' whole name is used instead; these differ only when the name holds more than
                    ' one slash.
                    If Asc(strasc) >= 49 And Asc(strasc) <= 57 Then
                        '''' no operation required
                    Else
                        StrinRt = Microsoft.VisualBasic.Right(strint, 1)
                    End If
                    stroutputfn = StrinLf & StrinRt
                Else
                    stroutputfn = struse
                End If
                If stroutput <> "" Then
                    StrinLf = stroutput & "/" & stroutputfn
                Else
                    StrinLf = stroutputfn
                End If
                ' The label and its stored x and y position are packed into one string with #
                ' separators.
                strint_text(UBound(strint_text)) = StrinLf & "#" & intlx & "#" & intly
                ReDim Preserve strint_text(UBound(strint_text) + 1)
            End If

        Loop
        rd.Close()
        ' Refresh forces an immediate repaint of picnetwork after the invalidate.
        booldoinvoke = False
        picnetwork.Invalidate()
        picnetwork.Refresh()
    End Sub

    ''' <summary>
    ''' On a full repaint this rebuilds the connector lines and the useddev device table, and reads
    ''' the device counters and the description from the file. With pic_refresh True it only
    ''' repaints.
    ''' </summary>
    Private Sub procto_paintconnectors(ByVal fname As String)
        Dim strcolor As String = ""
        Dim sr As String
        Dim dbcon As OleDbCommand
        Dim rd As OleDbDataReader
        Dim cnt As Integer
        Dim rr As StreamReader
        If pic_refresh = False Then
            If File.Exists(fname) Then
                Dim fs As New FileStream(fname, FileMode.Open, FileAccess.Read)
                rr = New StreamReader(fs)
                ln = 0
                Do While rr.Peek <> -1
                    sr = rr.ReadLine()
                    sr = Trim(sr)
                    ' After the connectors marker the rest of the file is read in groups of five
                    ' lines: X1, X2, Y1, Y2 and a colour line. The outer loop therefore ends too.
                    If sr = "<connectors>" Then
                        Do While rr.Peek <> -1
                            sr = rr.ReadLine()
                            sr = Trim(sr)
                            ' The trimmed text lines are assigned straight to the line coordinates
                            ' and are converted implicitly.
                            create_linecontrol()
                            Line1(ln).X1 = sr
                            sr = rr.ReadLine()
                            sr = Trim(sr)
                            Line1(ln).X2 = sr
                            sr = rr.ReadLine()
                            sr = Trim(sr)
                            Line1(ln).Y1 = sr
                            sr = rr.ReadLine()
                            sr = Trim(sr)
                            Line1(ln).Y2 = sr
                            sr = rr.ReadLine()
                            sr = Trim(sr)
                            ' ln advances only when the fifth line contains Color. Otherwise the
                            ' next group writes to the same Line1 index again.
                            If InStr(sr, "Color") > 0 Then
                                strcolor = Trim(sr)
                                Dim colorparts() As String
                                ' A line such as Color [Red] is split on the space, and the first
                                ' and last characters of the second part are removed, leaving Red.
                                colorparts = Split(strcolor, " ")
                                strcolor = colorparts(1)
                                strcolor = Microsoft.VisualBasic.Left(strcolor, Len(strcolor) - 1)
                                strcolor = Microsoft.VisualBasic.Right(strcolor, Len(strcolor) - 1)
                                procto_assignbordercolorto_line(strcolor)
                                ln = ln + 1
                            End If
                        Loop
                    End If
                Loop
                rr.Close()
            End If
            ' The first pass only counts the joined device rows so that useddev can be sized. Rows
            ' 0 to 3 hold xpos, ypos, model and hostname, and row 4 holds the icon path.
            dbcon = New OleDbCommand("SELECT [devicetemplate].[device], [devicenames].[hostname], [devicenames].[xpos], [devicenames].[ypos] FROM devicetemplate INNER JOIN devicenames ON [devicetemplate].[dev_index]=[devicenames].[ref]", con)
            rd = dbcon.ExecuteReader
            DeviceCount = 0
            Do While rd.Read()
                DeviceCount = DeviceCount + 1
            Loop
            rd.Close()
            ' Only the last dimension changes, so Preserve is allowed. The array gets
            ' DeviceCount+1 columns, the last one unused.
            ReDim Preserve useddev(4, DeviceCount)
            cnt = 0
            dbcon = New OleDbCommand("SELECT [devicetemplate].[device], [devicenames].[hostname], [devicenames].[xpos], [devicenames].[ypos] FROM devicetemplate INNER JOIN devicenames ON [devicetemplate].[dev_index]=[devicenames].[ref]", con)
            rd = dbcon.ExecuteReader
            Do While rd.Read()
                useddev(0, cnt) = rd(2)
                useddev(1, cnt) = rd(3)
                useddev(2, cnt) = rd(0)
                useddev(3, cnt) = rd(1)
                cnt = cnt + 1
            Loop
            rd.Close()
            cnt = 0
            ' This third pass matches rows to useddev columns purely by position cnt, so it relies
            ' on the query returning rows in the same order as the second pass.
            dbcon = New OleDbCommand("SELECT [devicetemplate].[device], [devicenames].[hostname], [devicenames].[xpos], [devicenames].[ypos] FROM devicetemplate INNER JOIN devicenames ON [devicetemplate].[dev_index]=[devicenames].[ref]", con)
            rd = dbcon.ExecuteReader
            Do While rd.Read()
                ' A model not in any list leaves strico holding the icon chosen for the previous
                ' row.
                If rd(0) = "2501" Or rd(0) = "2503" Or rd(0) = "2610" Or rd(0) = "2620" Or rd(0) = "805" Or rd(0) = "806" Or rd(0) = "1710" Or rd(0) = "1720" Or rd(0) = "2621" Or rd(0) = "3620" Or rd(0) = "3640" Then
                    strico = gstrpath & "\router.ico"
                ElseIf rd(0) = "2950" Or rd(0) = "1912" Or rd(0) = "2960-24TT-L" Or rd(0) = "2960-8TC-L" Or rd(0) = "2970G-24T" Then
                    strico = gstrpath & "\switch.ico"
                ElseIf rd(0) = "PC" Or rd(0) = "Wireless PC" Then
                    strico = gstrpath & "\Pc04.ico"
                ElseIf rd(0) = "Server" Then
                    strico = gstrpath & "\app-server.ico"
                ElseIf rd(0) = "AccessPoint" Then
                    strico = gstrpath & "\access-point.ico"
                End If
                useddev(4, cnt) = strico
                cnt = cnt + 1
            Loop
            rd.Close()
            If File.Exists(fname) Then
                Dim fs As New FileStream(fname, FileMode.Open, FileAccess.Read)
                rr = New StreamReader(fs)
                Do While rr.Peek <> -1
                    sr = rr.ReadLine()
                    sr = Trim(sr)
                    ' The three lines after the deviceindex marker are the router, switch and PC
                    ' counters, in that order. CInt throws if any of them is not numeric.
                    If sr = "<deviceindex>" Then
                        sr = rr.ReadLine()
                        sr = Trim(sr)
                        _routerCount = CInt(sr)
                        sr = rr.ReadLine()
                        sr = Trim(sr)
                        _switchCount = CInt(sr)
                        sr = rr.ReadLine()
                        sr = Trim(sr)
                        _pcCount = CInt(sr)
                        Exit Do
                    End If
                Loop
                rr.Close()
            End If
            ' The box is cleared first because the description lines below are appended to its
            ' current text.
            Me.txtnetdes.Text = ""
            If File.Exists(fname) Then
                Dim fs As New FileStream(fname, FileMode.Open, FileAccess.Read)
                rr = New StreamReader(fs)
                Do While rr.Peek <> -1
                    sr = rr.ReadLine()
                    sr = Trim(sr)
                    If sr = "<description>" Then
                        Exit Do
                    End If
                Loop
                sr = rr.ReadLine()
                sr = Trim(sr)
                ' The first description line may carry a network label after a #; see
                ' checkfornetlable.
                If sr <> "<connectors>" Then
                    Me.checkfornetlable(sr)
                End If
                ' Each later line up to the connectors marker is appended with a leading line
                ' break.
                Do While rr.Peek <> -1
                    sr = rr.ReadLine()
                    sr = Trim(sr)
                    If sr = "<connectors>" Then
                        Exit Do
                    End If
                    Me.txtnetdes.Text = Me.txtnetdes.Text & vbCrLf & sr
                Loop
                rr.Close()
                ' The placeholder text, whether read back from the file or set because nothing was
                ' read, clears init_txtclk.
                If Me.txtnetdes.Text = "Please enter the description of the lab here" Then
                    init_txtclk = False
                End If
                If Me.txtnetdes.Text = "" Then
                    Me.txtnetdes.Text = "Please enter the description of the lab here"
                    init_txtclk = False
                End If
            End If
        End If
        booldoinvoke = False
        picnetwork.Invalidate()
        picnetwork.Refresh()
    End Sub
    ''' <summary>
    ''' Splits at the first #, so Lab one#Core gives the description Lab one and the label Core.
    ''' Without a # the label box keeps its current text.
    ''' </summary>
    Private Sub checkfornetlable(ByVal strds As String)
        Dim ln1 As Integer
        ln1 = InStr(strds, "#")
        If ln1 > 0 Then
            Me.txtnetdes.Text = Mid(strds, 1, ln1 - 1)
            Me.txtnetlabel.Text = Mid(strds, ln1 + 1)
        Else
            Me.txtnetdes.Text = strds
        End If
    End Sub


    ''' <summary>
    ''' Adds labels for sub-interfaces by joining each sub_int_det row to its parent ip row, using
    ''' the same abbreviation as procto_loadinterfaces. Unlike that method it does not skip rows
    ''' whose label_x is 0.
    ''' </summary>
    Private Sub procto_loadsubinterfaces()
        Dim cmdint As OleDbCommand = New OleDbCommand("SELECT [ip].[interfacetype],[sub_int_det].[label_x],[sub_int_det].[label_y] FROM ip INNER JOIN sub_int_det ON [ip].[ip_index]=[sub_int_det].[ref]", con)
        Dim rd As OleDbDataReader = cmdint.ExecuteReader
        Do While rd.Read()
            Dim strint As String = CStr(rd(0))
            Dim intlx As Integer = CInt(rd(1))
            Dim intly As Integer = CInt(rd(2))
            Dim struse As String = strint
            Dim strar() As String
            Dim stroutput As String = ""
            Dim stroutputfn As String = ""
            Dim StrinLf As String
            Dim StrinRt As String
            Dim strasc As String
            strar = Split(strint, "/")
            If UBound(strar) > 0 Then
                stroutput = Microsoft.VisualBasic.Left(strar(0), 1)
                Dim strgi As String = Microsoft.VisualBasic.Right(strar(0), 1)
                stroutput = stroutput & strgi
                struse = strar(1)
            End If
            If Len(struse) > 1 Then
                StrinLf = Microsoft.VisualBasic.Left(struse, 1)
                StrinRt = Microsoft.VisualBasic.Right(struse, 1)
                strasc = Microsoft.VisualBasic.Left(StrinRt, 1)
                If Asc(strasc) >= 49 And Asc(strasc) <= 57 Then
                Else
                    StrinRt = Microsoft.VisualBasic.Right(strint, 1)
                End If
                stroutputfn = StrinLf & StrinRt
            Else
                stroutputfn = struse
            End If
            If stroutput <> "" Then
                StrinLf = stroutput & "/" & stroutputfn
            Else
                StrinLf = stroutputfn
            End If
            ' Appends after the entries that procto_loadinterfaces wrote, so that method must run
            ' first to reset the array.
            strint_text(UBound(strint_text)) = StrinLf & "#" & intlx & "#" & intly
            ReDim Preserve strint_text(UBound(strint_text) + 1)
        Loop
        rd.Close()
        ' Ends the label-only refresh begun in showdevprop, so the next paintpic is a full repaint
        ' again.
        pic_refresh = False
        booldoinvoke = False
        picnetwork.Invalidate()
        picnetwork.Refresh()
    End Sub
    ''' <summary>
    ''' Replaces every sub_int_det row with the records stored in the file section between the
    ''' sub_int_inforamtion and deviceindex markers.
    ''' </summary>
    Private Sub subint_infofromfile(ByVal strfilename As String)
        Dim fs As FileStream
        Dim sinput1 As String
        Dim strfields() As String
        Dim fieldtype() As String
        Dim lastcol As Integer
        Dim cnt As Integer
        Dim sr As StreamReader
        Dim tempstr As String
        Dim fieldname As String
        Dim fieldpair As String
        fieldpair = ""
        fieldname = ""
        ' If the start marker is missing, the reader reaches the end of the file here. The table
        ' below is still emptied, and nothing is inserted.
        fs = New FileStream(strfilename, FileMode.Open, FileAccess.Read)
        sr = New StreamReader(fs)
        Do While sr.Peek <> -1
            sinput1 = sr.ReadLine()
            sinput1 = Trim(sinput1)
            If sinput1 = "<sub_int_inforamtion>" Then
                Exit Do
            End If
        Loop
        Dim sqlinst As OleDbCommand
        Dim rdinst As OleDbDataReader
        ' Reads the column names and types of sub_int_det, so the file values must be listed in
        ' the table's own column order.
        sqlinst = New OleDbCommand("select * from sub_int_det", con)
        rdinst = sqlinst.ExecuteReader
        rdinst.Read()
        lastcol = rdinst.FieldCount - 1
        ReDim fieldtype(lastcol)
        For cnt = 0 To lastcol
            tempstr = rdinst.GetName(cnt)
            fieldname = fieldname & tempstr & ","
            fieldtype(cnt) = rdinst.GetFieldType(cnt).ToString
        Next
        rdinst.Close()
        fieldname = Microsoft.VisualBasic.Left(fieldname, Len(fieldname) - 1)
        Dim indexofrecord As Integer
        indexofrecord = 0
        ' All existing rows are deleted before any insert, so a failure partway through leaves the
        ' table partly filled.
        sqlinst = New OleDbCommand("delete * from sub_int_det", con)
        sqlinst.ExecuteNonQuery()
        Dim lno As Integer
        Dim lastval As String
        Do While sr.Peek <> -1
            sinput1 = sr.ReadLine()
            sinput1 = Trim(sinput1)
            If sinput1 = "<deviceindex>" Then
                Exit Do
            End If
            ' A line beginning with EOR closes a record: the values collected so far, minus the
            ' trailing comma, are inserted and the column index restarts at 0.
            lno = InStr(sinput1, "EOR")
            If lno = 1 Then
                fieldpair = Microsoft.VisualBasic.Left(fieldpair, Len(fieldpair) - 1)
                sqlinst = New OleDbCommand("insert into sub_int_det(" & fieldname & ") values(" & fieldpair & ")", con)
                sqlinst.ExecuteNonQuery()
                fieldpair = ""
                indexofrecord = 0
            Else
                ' Every other line is one column value, formatted by configstr according to the
                ' type of the column at indexofrecord.
                lastval = configstr(sinput1, fieldtype(indexofrecord))
                fieldpair = fieldpair & lastval & ","
                indexofrecord = indexofrecord + 1
            End If
        Loop
        sr.Close()
    End Sub

    ''' <summary>
    ''' Reads the device section of a network file into the database until the sub-interface marker.
    ''' It relies on the line order: a model header, then hostnames with their positions, then IP
    ''' lines.
    ''' </summary>
    Public Sub opennetmap(ByVal fname As String)
        Dim lnpos As Integer
        Dim cmddev As OleDbCommand
        Dim strdev As String
        Dim devindex As Integer
        Dim strhost As String = ""
        Dim rddev As OleDbDataReader
        Dim fs As New FileStream(fname, FileMode.Open, FileAccess.Read)
        Dim strip As String
        Dim sr As String
        Using rr As New StreamReader(fs)
            Do While rr.Peek <> -1
                sr = rr.ReadLine()
                sr = Trim(sr)
                ' This check must come before the < test below; otherwise the marker would be
                ' looked up as a device model.
                If sr = "<sub_int_inforamtion>" Then
                    rr.Close()
                    Exit Sub
                End If
                lnpos = InStr(sr, "<")
                Dim brpos As Integer = InStr(sr, "[")
                ' A line such as <2950> names a model. Its dev_index is kept in devindex for every
                ' host that follows, and it stays unchanged if no template row matches.
                If lnpos = 1 Then
                    strdev = Microsoft.VisualBasic.Left(sr, Len(sr) - 1)
                    strdev = Microsoft.VisualBasic.Right(strdev, Len(strdev) - 1)
                    cmddev = New OleDbCommand("select dev_index,device from devicetemplate", con)
                    rddev = cmddev.ExecuteReader
                    Do While rddev.Read()
                        ' The lookup scans devicetemplate row by row and stops at the first exact
                        ' match on the device name.
                        If rddev(1) = strdev Then
                            devindex = CInt(rddev(0))
                            Exit Do
                        End If
                    Loop
                    rddev.Close()
                ElseIf brpos = 1 Then
                    strhost = Microsoft.VisualBasic.Left(sr, Len(sr) - 1)
                    strhost = Microsoft.VisualBasic.Right(strhost, Len(strhost) - 1)
                    sr = rr.ReadLine()
                    sr = Trim(sr)
                    Dim xpos As Integer = CInt(sr)
                    sr = rr.ReadLine()
                    sr = Trim(sr)
                    Dim ypos As Integer = CInt(sr)
                    insert_devicenames(strhost, xpos, ypos, devindex)
                Else
                    ' Any other line is an IP entry for the most recent hostname, and an empty one
                    ' becomes UA. insert_iptable receives the reader itself, so it can consume
                    ' further lines.
                    strip = sr
                    If strip = "" Then
                        strip = "UA"
                    End If
                    insert_iptable(rr, strhost, strip)
                End If
                If sr = "<sub_int_inforamtion>" Then
                    rr.Close()
                    Exit Sub
                End If
            Loop
            rr.Close()
        End Using
    End Sub


End Class
