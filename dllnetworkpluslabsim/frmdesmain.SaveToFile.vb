' Exports the designed network lab as a text file with a tagged section per table, plus a JPEG
' snapshot of the drawing, and inserts one interface record read from a text stream into the ip
' table. procto_exportconf checks that a design exists and the lab title and description are
' saved, then calls two table-preparing routines before passing a single StreamWriter through a
' fixed sequence of writers. Each writer emits a tag line and then rows queried over the shared
' OleDb connection con. Most writers put one field per line and end each row with "[EOR]", while
' the sub-interface and routing-protocol writers mark each row with bracketed key lines instead.
' The call order in procto_exportconf fixes the order of sections in the file.
Imports System.Data.OleDb
Imports System.IO
Imports System.Math
Imports Microsoft.VisualBasic.PowerPacks

Partial Public Class frmdesmain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Consumes exactly ten lines from objread, trimming each, in the order address, mask,
    ''' connected flag, target device, target interface, line number, category, label x, label y and
    ''' ip index, then inserts them as one ip row for devname and itype. The text fields turn an
    ''' empty line into "UA". The flag and the four numeric fields use implicit conversion from
    ''' String, so an empty or non-numeric line there throws InvalidCastException and leaves the
    ''' reader part-way through the record.
    ''' </summary>
    Private Sub insert_iptable(ByRef objread As StreamReader, ByVal devname As String, ByVal itype As String)
        Dim cmdIp As OleDbCommand
        Dim intadd, msksbnt, todevice, tointerface As String
        Dim intcategory As String
        Dim intconnected As Boolean
        Dim ipindex, linenum, lx, ly As Integer
        intcategory = ""
        Dim rdline As String = objread.ReadLine
        rdline = Trim(rdline)
        intadd = rdline
        If intadd = "" Then intadd = "UA"
        rdline = objread.ReadLine
        rdline = Trim(rdline)
        msksbnt = rdline
        If msksbnt = "" Then msksbnt = "UA"

        rdline = objread.ReadLine
        rdline = Trim(rdline)
        ' Implicit String to Boolean conversion accepts "True"/"False" or numeric text, where any
        ' non-zero number gives True.
        intconnected = rdline
        rdline = objread.ReadLine
        rdline = Trim(rdline)


        todevice = rdline
        If todevice = "" Then todevice = "UA"
        rdline = objread.ReadLine
        rdline = Trim(rdline)


        tointerface = rdline
        If tointerface = "" Then tointerface = "UA"
        rdline = objread.ReadLine
        rdline = Trim(rdline)


        ' Implicit conversion to Integer; for example, "3" gives 3, while an empty line throws.
        linenum = rdline

        rdline = objread.ReadLine
        rdline = Trim(rdline)

        intcategory = rdline
        If intcategory = "" Then intcategory = "UA"

        rdline = objread.ReadLine
        rdline = Trim(rdline)
        lx = rdline

        rdline = objread.ReadLine
        rdline = Trim(rdline)
        ly = rdline

        rdline = objread.ReadLine
        rdline = Trim(rdline)
        ipindex = rdline
        ' insert the values
        cmdIp = New OleDbCommand("INSERT into ip(interfacetype,ipadd,maskadd,hostname,connected,todevice,tointerface,lineno,int_category,label_x,label_y,[ip_index])" & _
                                 "values(?,?,?,?,?,?,?,?,?,?,?,?)", con)
        ' If(...) turns a Nothing device type or host name into an empty string, so every
        ' placeholder gets a value.
        cmdIp.Parameters.AddWithValue("@interfacetype", If(itype, ""))
        cmdIp.Parameters.AddWithValue("@ipadd", intadd)
        cmdIp.Parameters.AddWithValue("@maskadd", msksbnt)
        cmdIp.Parameters.AddWithValue("@hostname", If(devname, ""))
        cmdIp.Parameters.AddWithValue("@connected", intconnected)
        cmdIp.Parameters.AddWithValue("@todevice", todevice)
        cmdIp.Parameters.AddWithValue("@tointerface", tointerface)
        cmdIp.Parameters.AddWithValue("@lineno", linenum)
        cmdIp.Parameters.AddWithValue("@int_category", intcategory)
        cmdIp.Parameters.AddWithValue("@label_x", lx)
        cmdIp.Parameters.AddWithValue("@label_y", ly)
        cmdIp.Parameters.AddWithValue("@ip_index", ipindex)
        cmdIp.ExecuteNonQuery()


    End Sub
    ''' <summary>
    ''' Colours the entry of Line1 at index ln by colour name and sets its width to 2. Only "Black",
    ''' "LightPink", "LightGreen" and "Red" are matched, case-sensitively. Any other string leaves
    ''' both colour and width unchanged.
    ''' </summary>
    Private Sub procto_assignbordercolorto_line(ByVal strlinebordercolor As String)

        If strlinebordercolor = "Black" Then
            Line1(ln).BorderColor = Color.Black
            Line1(ln).BorderWidth = 2
        ElseIf strlinebordercolor = "LightPink" Then
            Line1(ln).BorderColor = Color.LightPink
            Line1(ln).BorderWidth = 2
        ElseIf strlinebordercolor = "LightGreen" Then
            Line1(ln).BorderColor = Color.LightGreen
            Line1(ln).BorderWidth = 2
        ElseIf strlinebordercolor = "Red" Then
            Line1(ln).BorderColor = Color.Red
            Line1(ln).BorderWidth = 2
        End If
    End Sub
    ''' <summary>
    ''' Runs the whole export. It aborts with a message when picedit is False, and it stops silently
    ''' when procto_savelabtitandlabdes returns False. Cancelling the dialog writes nothing.
    ''' </summary>
    Private Sub procto_exportconf()
        Dim dlg As New SaveFileDialog
        Dim objstream As Stream
        Dim flname As String
        If picedit = False Then
            MsgBox("No Network has been designed to export", MsgBoxStyle.Critical)
            Exit Sub
        Else


            If procto_savelabtitandlabdes() = False Then Exit Sub
        End If
        dlg.Title = "Export As"
        dlg.Filter = "export (*.exp)|*.exp"
        dlg.FilterIndex = 1
        ' The dialog opens in the user_conf folder under gstrpath.
        dlg.InitialDirectory = gstrpath & "\user_conf\"
        If (dlg.ShowDialog = Windows.Forms.DialogResult.OK) Then
            ' OpenFile creates the chosen file, or truncates it if it exists, and returns a
            ' writable stream.
            objstream = dlg.OpenFile
            flname = dlg.FileName
            ' These two routines run before any section is written, so their work is done before
            ' the writers query the tables.
            procto_insertdata_toconfiptable()
            save_subintdettotbl()
            If objstream IsNot Nothing Then


                ' Disposing the writer at End Using flushes it and closes the underlying file
                ' stream before the image is saved.
                Using objwrite As StreamWriter = New StreamWriter(objstream)
                    ' Section order written: device configs, RIP, OSPF, EIGRP, description, BGP,
                    ' switch MACs, coordinates, connection types, PC IPv4, PC wireless,
                    ' access-point DHCP/static/wireless, DHCP server, DHCP logins, MAC filter,
                    ' sub-interfaces.
                    savedevinfo_tofile(objwrite)
                    saveripinfo_tofile(objwrite)
                    saveospfinfo_tofile(objwrite)
                    saveeigrpinfo_tofile(objwrite)
                    save_netdestofile(objwrite)
                    savebgptbl_tofile(objwrite)
                    saveswitchmacadd_tofile(objwrite)
                    savedevcoord_tofile(objwrite)
                    savedevconntype_tofile(objwrite)
                    savepcipv4prop_tofile(objwrite)
                    savepcipv4wirelessprop_tofile(objwrite)
                    saveaccpointautodhcp_tofile(objwrite)
                    saveaccpointstaticip_tofile(objwrite)
                    saveaccpointwireless_tofile(objwrite)
                    savedhcpserverparameter_tofile(objwrite)
                    savedhcpuserlogin_tofile(objwrite)
                    saveaccpointmacfilter_tofile(objwrite)
                    savesubintinfo_tofile(objwrite)


                End Using

                ' The snapshot path is derived from the export file name, so the image lands
                ' beside it.
                Call savethenetdgm(flname)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Saves a JPEG of picnetwork next to flname by replacing only the last extension with "jpeg".
    ''' Example: "C:\labs\net.v2.exp" gives slashpos 8, folder "C:\labs\" and name "net.v2.exp". The
    ''' split yields ["net","v2","exp"], the loop re-adds ".v2", and the result is
    ''' "C:\labs\net.v2.jpeg". A name with no dot, such as "net", becomes "net.jpeg".
    ''' </summary>
    Private Sub savethenetdgm(ByVal flname As String)
        Dim flnametmp(), nw, nwimg As String
        Dim slashpos As Integer
        Dim ptmp, pexttemp As String

        slashpos = InStrRev(flname, "\")
        ptmp = Strings.Left(flname, slashpos)
        pexttemp = Strings.Right(flname, Len(flname) - slashpos)
        flnametmp = Split(pexttemp, ".")
        nw = flnametmp(0)

        ' Rejoins every piece except the last, so dots inside the base name are kept.
        For i As Integer = 1 To UBound(flnametmp) - 1
            nw = nw & "." & flnametmp(i)
        Next
        nw = nw & "."
        nwimg = ptmp + nw & "jpeg"

        booldoinvoke = False
        picnetwork.Invalidate()
        ' The border is removed before capture so it does not appear in the bitmap.
        picnetwork.BorderStyle = BorderStyle.None
        Dim tmpb As New Bitmap(picnetwork.Width, picnetwork.Height)
        ' DrawToBitmap renders the control at its current size, including any child controls
        ' placed on it.
        picnetwork.DrawToBitmap(tmpb, picnetwork.ClientRectangle)
        ' The captured bitmap replaces the box's Image, and that Image is what gets written to
        ' disk.
        picnetwork.Image = tmpb
        ' On Windows, Path.DirectorySeparatorChar is the backslash itself, so the replacement
        ' leaves the path unchanged there.
        picnetwork.Image.Save(nwimg.Replace("\"c, Path.DirectorySeparatorChar), Imaging.ImageFormat.Jpeg)
        picnetwork.Refresh()
    End Sub
    ''' <summary>
    ''' Writes one block per sub-interface found by joining ip to sub_int_det on ip_index = ref.
    ''' Each block is the host name in angle brackets, followed by the interface type and the
    ''' sub-interface number on their own lines. There is no "[EOR]" terminator, so each block is
    ''' exactly three lines.
    ''' </summary>
    Private Sub savesubintinfo_tofile(ByVal sw As StreamWriter)
        Dim cmd As OleDbCommand
        Dim cnt, i As Integer
        sw.WriteLine("<subint information>")
        cmd = New OleDbCommand("SELECT [ip].[hostname],[ip].[interfacetype],[sub_int_det].[sun_int_num] FROM ip INNER JOIN sub_int_det ON [ip].[ip_index]=[sub_int_det].[ref] ", con)
        Dim objrd As OleDbDataReader = cmd.ExecuteReader
        Dim str As String
        Do While objrd.Read
            cnt = objrd.FieldCount
            i = 0
            str = objrd.Item(0)
            str = "<" & str & ">"
            sw.WriteLine(str)
            For i = 1 To cnt - 1
                str = ""
                ' A value whose text is empty is written as an empty line, so every block keeps
                ' its fixed line count.
                If CStr(objrd.Item(i)) <> "" Then str = objrd.Item(i)
                sw.WriteLine(str)
            Next

        Loop
        objrd.Close()

    End Sub
    ''' <summary>
    ''' Writes host name, interface type and connection type for every ip row whose conn_type is not
    ''' 'UA', one value per line, then "[EOR]". Under SQL rules, rows whose conn_type is NULL also
    ''' fail the &lt;&gt; test and are left out.
    ''' </summary>
    Private Sub savedevconntype_tofile(ByVal sw As StreamWriter)

        Dim cmd As OleDbCommand
        Dim cnt, i As Integer
        Dim strrd As String
        sw.WriteLine("<dev_conntype>")
        ' This first query only obtains the column count, which is 3 here. The reader is closed,
        ' and the same query is run again to read the rows.
        cmd = New OleDbCommand("select hostname,interfacetype,conn_type from ip where conn_type<>'UA'", con)
        Dim objrd As OleDbDataReader = cmd.ExecuteReader
        cnt = objrd.FieldCount
        objrd.Close()
        i = 0
        cmd = New OleDbCommand("select hostname,interfacetype,conn_type from ip where conn_type<>'UA'", con)
        objrd = cmd.ExecuteReader
        Do While objrd.Read
            For i = 0 To cnt - 1

                strrd = objrd.Item(i)

                sw.WriteLine(strrd)

            Next
            sw.WriteLine("[EOR]")
        Loop
        objrd.Close()
    End Sub
    ''' <summary>
    ''' Dumps every row of accpoint_wireless in the table's own column order, one value per line
    ''' with "[EOR]" after each row. The SELECT * means adding or reordering columns changes the
    ''' file layout. An empty table writes only the tag line.
    ''' </summary>
    Private Sub saveaccpointwireless_tofile(ByVal sw As StreamWriter)
        Dim cmd As OleDbCommand
        Dim cnt, i As Integer
        Dim strrd As String

        sw.WriteLine("<accpointwireless>")
        cmd = New OleDbCommand("select * from accpoint_wireless", con)
        Dim objrd As OleDbDataReader = cmd.ExecuteReader
        cnt = objrd.FieldCount
        objrd.Close()
        i = 0
        cmd = New OleDbCommand("select * from accpoint_wireless", con)
        objrd = cmd.ExecuteReader
        Do While objrd.Read
            For i = 0 To cnt - 1
                strrd = objrd.Item(i)
                sw.WriteLine(strrd)

            Next
            sw.WriteLine("[EOR]")
        Loop
        objrd.Close()
    End Sub
    ''' <summary>
    ''' Same one-value-per-line, "[EOR]"-terminated dump for dhcpserver_tbl.
    ''' </summary>
    Private Sub savedhcpserverparameter_tofile(ByVal sw As StreamWriter)
        Dim cmd As OleDbCommand
        Dim cnt, i As Integer
        Dim strrd As String

        sw.WriteLine("<Dhcpserverparameter>")
        cmd = New OleDbCommand("select * from dhcpserver_tbl", con)
        Dim objrd As OleDbDataReader = cmd.ExecuteReader
        cnt = objrd.FieldCount
        objrd.Close()
        i = 0
        cmd = New OleDbCommand("select * from dhcpserver_tbl", con)
        objrd = cmd.ExecuteReader
        Do While objrd.Read
            For i = 0 To cnt - 1
                strrd = objrd.Item(i)
                sw.WriteLine(strrd)

            Next
            sw.WriteLine("[EOR]")
        Loop
        objrd.Close()
    End Sub
    ''' <summary>
    ''' Same row dump for accpoint_setup_staticip.
    ''' </summary>
    Private Sub saveaccpointstaticip_tofile(ByVal sw As StreamWriter)
        Dim cmd As OleDbCommand
        Dim cnt, i As Integer
        Dim strrd As String
        sw.WriteLine("<accpointstaticip>")
        cmd = New OleDbCommand("select * from accpoint_setup_staticip", con)
        Dim objrd As OleDbDataReader = cmd.ExecuteReader
        cnt = objrd.FieldCount
        objrd.Close()
        i = 0
        cmd = New OleDbCommand("select * from accpoint_setup_staticip", con)
        objrd = cmd.ExecuteReader
        Do While objrd.Read
            For i = 0 To cnt - 1
                strrd = objrd.Item(i)
                sw.WriteLine(strrd)

            Next
            sw.WriteLine("[EOR]")
        Loop
        objrd.Close()
    End Sub
    ''' <summary>
    ''' Same row dump for accpoint_setup_autoconfdhcp.
    ''' </summary>
    Private Sub saveaccpointautodhcp_tofile(ByVal sw As StreamWriter)
        Dim cmd As OleDbCommand
        Dim cnt, i As Integer
        Dim strrd As String

        sw.WriteLine("<accpointautoconfdhcp>")
        cmd = New OleDbCommand("select * from accpoint_setup_autoconfdhcp", con)
        Dim objrd As OleDbDataReader = cmd.ExecuteReader
        cnt = objrd.FieldCount
        objrd.Close()
        i = 0
        cmd = New OleDbCommand("select * from accpoint_setup_autoconfdhcp", con)
        objrd = cmd.ExecuteReader
        Do While objrd.Read
            For i = 0 To cnt - 1
                strrd = objrd.Item(i)
                sw.WriteLine(strrd)

            Next
            sw.WriteLine("[EOR]")
        Loop
        objrd.Close()
    End Sub
    ''' <summary>
    ''' Same row dump for dhcp_userlogin.
    ''' </summary>
    Private Sub savedhcpuserlogin_tofile(ByVal sw As StreamWriter)
        Dim cmd As OleDbCommand
        Dim cnt, i As Integer
        Dim strrd As String

        sw.WriteLine("<dhcpuserlogin>")
        cmd = New OleDbCommand("select * from dhcp_userlogin", con)
        Dim objrd As OleDbDataReader = cmd.ExecuteReader
        cnt = objrd.FieldCount
        objrd.Close()
        i = 0
        cmd = New OleDbCommand("select * from dhcp_userlogin", con)
        objrd = cmd.ExecuteReader
        Do While objrd.Read
            For i = 0 To cnt - 1
                strrd = objrd.Item(i)
                sw.WriteLine(strrd)

            Next
            sw.WriteLine("[EOR]")
        Loop
        objrd.Close()
    End Sub
    ''' <summary>
    ''' Same row dump for pcwirelessconf.
    ''' </summary>
    Private Sub savepcipv4wirelessprop_tofile(ByVal sw As StreamWriter)
        Dim cmd As OleDbCommand
        Dim cnt, i As Integer
        Dim strrd As String
        sw.WriteLine("<pcipv4wirelessprop>")
        cmd = New OleDbCommand("select * from pcwirelessconf", con)
        Dim objrd As OleDbDataReader = cmd.ExecuteReader
        cnt = objrd.FieldCount
        objrd.Close()
        i = 0
        cmd = New OleDbCommand("select * from pcwirelessconf", con)
        objrd = cmd.ExecuteReader
        Do While objrd.Read
            For i = 0 To cnt - 1
                strrd = objrd.Item(i)
                sw.WriteLine(strrd)

            Next
            sw.WriteLine("[EOR]")
        Loop
        objrd.Close()
    End Sub
    ''' <summary>
    ''' Same row dump for pcipv4prop.
    ''' </summary>
    Private Sub savepcipv4prop_tofile(ByVal sw As StreamWriter)
        Dim cmd As OleDbCommand
        Dim cnt, i As Integer
        Dim strrd As String
        sw.WriteLine("<pcipv4prop>")
        cmd = New OleDbCommand("select * from pcipv4prop", con)
        Dim objrd As OleDbDataReader = cmd.ExecuteReader
        cnt = objrd.FieldCount
        objrd.Close()
        i = 0
        cmd = New OleDbCommand("select * from pcipv4prop", con)
        objrd = cmd.ExecuteReader
        Do While objrd.Read
            For i = 0 To cnt - 1
                strrd = objrd.Item(i)
                sw.WriteLine(strrd)

            Next
            sw.WriteLine("[EOR]")
        Loop
        objrd.Close()
    End Sub

    ''' <summary>
    ''' Same row dump for devicenames. The extra Read before FieldCount does not affect the count,
    ''' which comes from the schema even when there are no rows.
    ''' </summary>
    Private Sub savedevcoord_tofile(ByVal sw As StreamWriter)
        Dim cmd As OleDbCommand
        Dim cnt, i As Integer
        Dim strrd As String
        sw.WriteLine("<dev_coordinates>")
        cmd = New OleDbCommand("select * from devicenames", con)
        Dim objrd As OleDbDataReader = cmd.ExecuteReader
        objrd.Read()
        cnt = objrd.FieldCount
        objrd.Close()
        i = 0
        cmd = New OleDbCommand("select * from devicenames", con)
        objrd = cmd.ExecuteReader
        Do While objrd.Read
            For i = 0 To cnt - 1
                strrd = objrd.Item(i)
                sw.WriteLine(strrd)

            Next
            sw.WriteLine("[EOR]")
        Loop
        objrd.Close()
    End Sub
    ''' <summary>
    ''' Dumps switch_macaddr like the other row writers. If the table is empty, it first generates
    ''' and inserts one MAC address for each used device whose type is "PC" or "Wireless PC", so
    ''' those rows appear in the export.
    ''' </summary>
    Private Sub saveswitchmacadd_tofile(ByVal sw As StreamWriter)

        Dim strrd As String
        Dim cmd As OleDbCommand
        Dim objrd As OleDbDataReader
        Dim cnt, i As Integer
        strrd = ""
        sw.WriteLine("<switchmacaddress>")
        cmd = New OleDbCommand("SELECT * from switch_macaddr", con)
        objrd = cmd.ExecuteReader
        objrd.Read()
        cnt = objrd.FieldCount
        If objrd.HasRows = False Then
            ' useddev row 2 holds the device type compared here, and row 3 supplies the name
            ' stored with the MAC address; devices are checked from index 0 to DeviceCount - 1.
            For tmpdevindex As Integer = 0 To DeviceCount - 1


                If useddev(2, tmpdevindex) = "PC" Or useddev(2, tmpdevindex) = "Wireless PC" Then
                    genandsavemacadd1(useddev(3, tmpdevindex))
                End If
            Next
        End If
        objrd.Close()

        i = 0
        ' The table is queried again so that rows inserted above are included in the output.
        cmd = New OleDbCommand("SELECT * from switch_macaddr", con)
        objrd = cmd.ExecuteReader

        Do While objrd.Read
            For i = 0 To cnt - 1
                strrd = objrd.Item(i)
                sw.WriteLine(strrd)

            Next
            sw.WriteLine("[EOR]")
        Loop
        objrd.Close()
    End Sub
    ''' <summary>
    ''' Builds a MAC string from the fixed prefix "00A0.c914." plus the text returned by
    ''' CreateMacAddr, then inserts it into switch_macaddr with tmpdevname. A Nothing device name is
    ''' stored as an empty string.
    ''' </summary>
    Private Sub genandsavemacadd1(ByVal tmpdevname As String)
        Dim cmdmacadd As New OleDbCommand
        Dim tmpmacadd As String = "00A0.c914."

        tmpmacadd = tmpmacadd & CreateMacAddr()

        cmdmacadd = New OleDbCommand("insert into switch_macaddr(mac_addr,dev_name) values(?,?)", con)
        cmdmacadd.Parameters.AddWithValue("@mac_addr", If(tmpmacadd, ""))
        cmdmacadd.Parameters.AddWithValue("@dev_name", If(tmpdevname, ""))
        cmdmacadd.ExecuteNonQuery()


    End Sub
    ''' <summary>
    ''' Writes the bgp_dev rows joined to their bgp_ip rows, ordered by ref so entries of one device
    ''' are adjacent. Each joined row starts with its first two result columns in angle brackets,
    ''' followed by every remaining column on its own line. Because of SELECT *, those lines include
    ''' both bgp_dev and bgp_ip columns.
    ''' </summary>
    Private Sub savebgptbl_tofile(ByVal sw As StreamWriter)
        Dim cmd As OleDbCommand
        Dim cnt, i As Integer
        sw.WriteLine("<bgp information>")
        cmd = New OleDbCommand("SELECT * FROM bgp_dev INNER JOIN bgp_ip ON bgp_dev.dev_no = bgp_ip.ref order by bgp_ip.ref ", con)
        Dim objrd As OleDbDataReader = cmd.ExecuteReader
        Dim str As String

        Do While objrd.Read
            cnt = objrd.FieldCount
            i = 0
            str = objrd.Item(0)
            str = "<" & str & ">"
            sw.WriteLine(str)
            str = objrd.Item(1)
            str = "<" & str & ">"
            sw.WriteLine(str)
            For i = 2 To cnt - 1
                str = ""
                If CStr(objrd.Item(i)) <> "" Then str = objrd.Item(i)
                sw.WriteLine(str)
            Next
        Loop
        objrd.Close()

    End Sub
    Private Sub saveaccpointmacfilter_tofile(ByVal sw As StreamWriter)
        Dim cmd As OleDbCommand
        Dim cnt, i As Integer
        Dim strrd As String
        sw.WriteLine("<accpointmacfilter>")
        cmd = New OleDbCommand("select * from accpoint_macfilter", con)
        Dim objrd As OleDbDataReader = cmd.ExecuteReader
        cnt = objrd.FieldCount
        objrd.Close()
        i = 0
        cmd = New OleDbCommand("select * from accpoint_macfilter", con)
        objrd = cmd.ExecuteReader
        Do While objrd.Read
            For i = 0 To cnt - 1
                strrd = objrd.Item(i)
                sw.WriteLine(strrd)

            Next
            sw.WriteLine("[EOR]")
        Loop
        objrd.Close()
    End Sub
    ''' <summary>
    ''' Writes the lab description and title as a single line joined by "#", treating the
    ''' placeholder prompts the same as empty text. Example outcomes: placeholder description with
    ''' title "Lab1" gives " #Lab1"; neither set gives " "; description "D" with no title gives "D".
    ''' A description containing line breaks is written as is and spans several lines.
    ''' </summary>
    Private Sub save_netdestofile(ByVal sw As StreamWriter)
        sw.WriteLine("<description>")
        If txtnetdes.Text = "Please enter the description of the lab here" Or txtnetdes.Text = "" Then

            If txtnetlabel.Text <> "" And txtnetlabel.Text <> "Enter the Lab Title here" Then
                sw.WriteLine(" " & "#" & txtnetlabel.Text)
            Else
                sw.WriteLine("" & " ")
            End If

        ElseIf txtnetdes.Text <> "Please enter the description of the lab here" And txtnetdes.Text <> "" Then

            If txtnetlabel.Text <> "" And txtnetlabel.Text <> "Enter the Lab Title here" Then
                sw.WriteLine(txtnetdes.Text & "#" & txtnetlabel.Text)
            Else
                sw.WriteLine(txtnetdes.Text)
            End If


        End If

    End Sub
    ''' <summary>
    ''' EIGRP counterpart of the RIP writer: the first two result columns are bracketed, then the
    ''' rest of the eigrp_dev/eigrp_ip joined row follows one value per line.
    ''' </summary>
    Private Sub saveeigrpinfo_tofile(ByVal sw As StreamWriter)
        Dim cmd As OleDbCommand
        Dim cnt, i As Integer
        sw.WriteLine("<eigrp information>")
        cmd = New OleDbCommand("SELECT * FROM eigrp_dev INNER JOIN eigrp_ip ON [eigrp_dev].[dev_no]=[eigrp_ip].[ref] ", con)
        Dim objrd As OleDbDataReader = cmd.ExecuteReader
        Dim str As String
        Do While objrd.Read
            cnt = objrd.FieldCount
            i = 0
            str = objrd.Item(0)
            str = "<" & str & ">"
            sw.WriteLine(str)
            str = objrd.Item(1)
            str = "<" & str & ">"
            sw.WriteLine(str)
            For i = 2 To cnt - 1
                str = ""
                If CStr(objrd.Item(i)) <> "" Then str = objrd.Item(i)
                sw.WriteLine(str)
            Next
        Loop
        objrd.Close()
    
    End Sub
    ''' <summary>
    ''' OSPF writer. The explicit dev_no and dev_name columns fill the two bracketed lines, and the
    ''' ospf_ip columns follow one per line.
    ''' </summary>
    Private Sub saveospfinfo_tofile(ByVal sw As StreamWriter)
        Dim cmd As OleDbCommand
        Dim cnt, i As Integer
        sw.WriteLine("<ospf information>")
        cmd = New OleDbCommand("SELECT [ospf_dev].[dev_no],[ospf_dev].[dev_name],ospf_ip.* FROM ospf_dev INNER JOIN ospf_ip ON [ospf_dev].[dev_no]=[ospf_ip].[ref] ", con)
        Dim objrd As OleDbDataReader = cmd.ExecuteReader
        Dim str As String
        Do While objrd.Read
            cnt = objrd.FieldCount
            i = 0
            str = objrd.Item(0)
            str = "<" & str & ">"
            sw.WriteLine(str)
            str = objrd.Item(1)
            str = "<" & str & ">"
            sw.WriteLine(str)
            For i = 2 To cnt - 1
                str = ""
                If CStr(objrd.Item(i)) <> "" Then str = objrd.Item(i)
                sw.WriteLine(str)
            Next
        Loop
        objrd.Close()
    
    End Sub
    ''' <summary>
    ''' Writes each rout_dev row joined to its route_ip rows. The first two result columns go in
    ''' angle brackets, then the remaining columns go one per line, with an empty line for empty
    ''' text.
    ''' </summary>
    Private Sub saveripinfo_tofile(ByVal sw As StreamWriter)
        Dim cmd As OleDbCommand
        Dim cnt, i As Integer
        sw.WriteLine("<routing information>")
        cmd = New OleDbCommand("SELECT * FROM rout_dev INNER JOIN route_ip ON [rout_dev].[dev_no]=[route_ip].[ref] ", con)
        Dim objrd As OleDbDataReader = cmd.ExecuteReader
        Dim str As String
        Do While objrd.Read
            cnt = objrd.FieldCount
            i = 0
            str = objrd.Item(0)
            str = "<" & str & ">"
            sw.WriteLine(str)
            str = objrd.Item(1)
            str = "<" & str & ">"
            sw.WriteLine(str)
            For i = 2 To cnt - 1
                str = ""
                If CStr(objrd.Item(i)) <> "" Then str = objrd.Item(i)
                sw.WriteLine(str)
            Next
        Loop
        objrd.Close()
    End Sub
    ''' <summary>
    ''' Treats every configdata column from index 2 onward as a device host name and writes one
    ''' block per column. A block is the device kind looked up through devicetemplate and
    ''' devicenames, written as "&lt;kind&gt;", then "[hostname]", then one "key:value" line per
    ''' configdata row pairing column 0 with that column. Example: for columns key, cmd, R1, R2, the
    ''' output is a block for R1 followed by a block for R2. The first two columns (here key and
    ''' cmd) get no blocks of their own.
    ''' </summary>
    Private Sub savedevinfo_tofile(ByVal sw As StreamWriter)
        Dim cmd As OleDbCommand
        Dim cnt, i As Integer
        Dim coldata, strvalue1, strvalue2 As String
        strvalue2 = ""
        cmd = New OleDbCommand("select * from configdata ", con)
        Dim objrd As OleDbDataReader = cmd.ExecuteReader
        Dim ver As OleDbDataReader
        objrd.Read()
        cnt = objrd.FieldCount
        objrd.Close()


        For i = 2 To cnt - 1


            ' The reader is reopened for each column to read the column name, closed after the
            ' header lines, and opened again to walk all rows for that column.
            cmd = New OleDbCommand("select * from configdata ", con)
            objrd = cmd.ExecuteReader
            objrd.Read()
            coldata = objrd.GetName(i)
            cmd = New OleDbCommand("SELECT [devicetemplate].[device], [devicenames].[hostname] FROM devicetemplate " & _
                                    " INNER JOIN devicenames ON [devicetemplate].[dev_index]=[devicenames].[ref] where [devicenames].[hostname] = ? ", con)
            cmd.Parameters.AddWithValue("@hostname", If(coldata, ""))
            ver = cmd.ExecuteReader
            If ver.HasRows Then
                ver.Read()
                strvalue2 = "<" & ver(0) & ">"
            End If
            ver.Close()

            strvalue1 = strvalue2
            sw.WriteLine(strvalue1)
            strvalue1 = "[" & objrd.GetName(i) & "]"
            sw.WriteLine(strvalue1)
            objrd.Close()
            cmd = New OleDbCommand("select * from configdata ", con)
            objrd = cmd.ExecuteReader

            Do While objrd.Read
                ' Column 0 acts as the row key for every block, so each block has one line per
                ' configdata row.
                strvalue1 = objrd(0) & ":" & objrd(i)
                sw.WriteLine(strvalue1)
            Loop
            objrd.Close()
        Next

        objrd.Close()
    End Sub
  

End Class
