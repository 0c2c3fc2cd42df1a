' Saves a designed network lab from an OLE DB database through the form's shared connection `con`.
' procto_insertdata_toconfiptable rebuilds the configdata table through delcol and adds one column
' per device hostname. It then registers each device in the four *_dev tables, copies the template
' defaults into every device column, and calls procto_saveipmaskdet and
' procto_loadipmaskdet_toiptable. Those two write interface addresses into configdata and fill the
' per-protocol interface tables and ARP. savedevinfo_tofile writes configdata out as text blocks,
' procto_saveconftofile writes the design to a chosen .dgm file, and remove_interfaceconnection
' undoes a drawn link both in the ip table and in the Line1 array.
Imports System.IO
Imports System.Drawing.Drawing2D
Imports System.IO.File
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.PowerPacks
Partial Public Class frmdesmain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes one block per device column of configdata: a "&lt;device&gt;" line from the template
    ''' join, a "[hostname]" line, then one "variable:value" line for every configdata row. Device
    ''' columns start at index 2 because delcol recreates the table with Config_Variable and
    ''' default1 first; with columns Config_Variable, default1, R1, fieldcount is 3 and only c = 2
    ''' runs.
    ''' </summary>
    Private Sub savedevinfo_tofile(ByVal sw As StreamWriter)

        ' Declared outside the loop, so a hostname with no template match writes the previous
        ' device's tag again, or an empty line for the first device.
        Dim des As String = ""
        Dim cmd As OleDbCommand
        cmd = New OleDbCommand("select * from configdata ", con)
        Dim dr As OleDbDataReader
        Dim dr1 As OleDbDataReader
        Dim dr2 As OleDbDataReader
        Dim fieldcount As Integer
        Dim hostname As String
        ' This first reader is used only to learn the column count and is closed before the loop.
        dr = cmd.ExecuteReader
        dr.Read()
        fieldcount = dr.FieldCount
        dr.Close()
        Dim c As Integer = 2
        For c = 2 To fieldcount - 1
            cmd = New OleDbCommand("select * from configdata ", con)
            dr = cmd.ExecuteReader
            dr.Read()
            ' The column name is the hostname, because procto_insertdata_toconfiptable adds one
            ' configdata column named after each device.
            hostname = dr.GetName(c)
            cmd = New OleDbCommand("SELECT [devicetemplate].[device], [devicenames].[hostname] FROM devicetemplate  INNER JOIN devicenames ON [devicetemplate].[dev_index]=[devicenames].[ref] where [devicenames].[hostname] = ? ", con)
            ' OleDb parameters are positional, so the name given here is ignored and only the
            ' order of the ? placeholders matters.
            cmd.Parameters.AddWithValue("@hostname", hostname)
            dr1 = cmd.ExecuteReader
            If dr1.HasRows = True Then
                dr1.Read()
                des = "<" & dr1(0) & ">"
            End If
            dr1.Close()

            Dim outstring = des
            sw.WriteLine(outstring)

            outstring = "[" & dr.GetName(c) & "]"
            sw.WriteLine(outstring)
            dr.Close()
            ' The reader is forward-only, so the query is run again to start from the first row
            ' for the value lines.
            cmd = New OleDbCommand("select * from configdata ", con)
            dr = cmd.ExecuteReader

            While dr.Read = True
                ' Column 0 is Config_Variable and column c is this device's value, giving lines
                ' such as "hostname:R1".
                outstring = dr(0) & ":" & dr(c)
                sw.WriteLine(outstring)

            End While
            dr.Close()
        Next
        dr.Close()
    End Sub
    ''' <summary>
    ''' For every sub-interface joined to its parent ip row, builds dotted names for both ends and
    ''' inserts one row into each of route_ip, ospf_ip, eigrp_ip and bgp_ip. Reader columns by
    ''' position: 0 hostname, 1 interfacetype, 2 sub-interface number, 3 far device, 4 far
    ''' interface, 5 far sub-interface number.
    ''' </summary>
    Private Sub save_subintdettotbl()
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        Dim dr1 As OleDbDataReader
        Dim intname As String
        Dim nextintname As String
        Dim nextdevname As String
        Dim ref As Integer
        cmd = New OleDbCommand("SELECT [ip].[hostname],[ip].[interfacetype],[sub_int_det].[sun_int_num],[sub_int_det].[todevice],[sub_int_det].[tointerface],[sub_int_det].[to_sub_int_num] FROM ip INNER JOIN sub_int_det ON [ip].[ip_index]=[sub_int_det].[ref] ", con)
        dr = cmd.ExecuteReader
        While dr.Read = True

            cmd = New OleDbCommand("select * from rout_dev where dev_name = ? ", con)
            cmd.Parameters.AddWithValue("@dev_name", dr(0).ToString())
            dr1 = cmd.ExecuteReader
            If dr1.HasRows = True Then
                dr1.Read()
                ' The device reference is the first column of the matching rout_dev row; if no row
                ' matches, ref keeps the value from the previous sub-interface, or 0 on the first.
                ref = dr1(0)
            End If
            dr1.Close()
            ' For example, interfacetype "Fa0/0" with sub-interface number 1 gives "Fa0/0.1"; the
            ' far end is built the same way from columns 4 and 5.
            intname = dr(1) & "." & dr(2)
            nextintname = dr(4) & "." & dr(5)
            nextdevname = dr(3)
            ' ref is an Integer and is concatenated into the SQL, while the three names go through
            ' positional parameters in the order of the column list.
            cmd = New OleDbCommand("INSERT into route_ip (int_name,next_hop_devname,next_hop_intname,ref) values(?,?,?," & ref & ")", con)
            cmd.Parameters.AddWithValue("@int_name", intname)
            cmd.Parameters.AddWithValue("@next_hop_devname", nextdevname)
            cmd.Parameters.AddWithValue("@next_hop_intname", nextintname)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand("INSERT into ospf_ip (int_name,next_hop_devname,next_hop_intname,ref) values(?,?,?," & ref & ")", con)
            cmd.Parameters.AddWithValue("@int_name", intname)
            cmd.Parameters.AddWithValue("@next_hop_devname", nextdevname)
            cmd.Parameters.AddWithValue("@next_hop_intname", nextintname)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand("INSERT into eigrp_ip (int_name,next_hop_devname,next_hop_intname,ref) values(?,?,?," & ref & ")", con)
            cmd.Parameters.AddWithValue("@int_name", intname)
            cmd.Parameters.AddWithValue("@next_hop_devname", nextdevname)
            cmd.Parameters.AddWithValue("@next_hop_intname", nextintname)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand("insert into bgp_ip(int_name,next_hop_devname,next_hop_intname,ref) values(?,?,?," & ref & ")", con)
            cmd.Parameters.AddWithValue("@int_name", intname)
            cmd.Parameters.AddWithValue("@next_hop_devname", nextdevname)
            cmd.Parameters.AddWithValue("@next_hop_intname", nextintname)
            cmd.ExecuteNonQuery()

        End While
        dr.Close()


    End Sub

    ''' <summary>
    ''' Returns False only when the user chooses to go back and fill in the title or the
    ''' description, and puts the focus on that box. The placeholder text and an empty box both
    ''' count as missing. A Yes for the title leaves at once, so the description is not checked.
    ''' Answering No to every prompt returns True.
    ''' </summary>
    Private Function procto_savelabtitandlabdes() As Boolean
        Dim msg As Integer
        Dim msg1 As Integer
        procto_savelabtitandlabdes = True
        If txtnetlabel.Text = "Enter the Lab Title here" Or txtnetlabel.Text = "" Then

            msg = MessageBox.Show("Do you want to enter the lab title?", "Lab Title", MessageBoxButtons.YesNo)
            ' MessageBox.Show returns a DialogResult, and DialogResult.Yes has the same numeric
            ' value as vbYes, so the comparison holds.
            If msg = vbYes Then
                txtnetlabel.Text = ""
                txtnetlabel.Focus()
                procto_savelabtitandlabdes = False
                Exit Function
            End If
        End If

        ' Reached when the title is present or the user declined to enter it.
        If txtnetdes.Text = "Please enter the description of the lab here" Or txtnetdes.Text = "" Then
            msg1 = MessageBox.Show("Do you want to enter the lab description?", "Lab Description", MessageBoxButtons.YesNo)
            If msg1 = vbYes Then
                txtnetdes.Text = ""
                txtnetdes.Focus()
                procto_savelabtitandlabdes = False
            End If
        End If


    End Function

    ''' <summary>
    ''' The order of calls matters. delcol must run before the columns are added, because it drops
    ''' and recreates configdata. The device rows must exist before procto_loadipmaskdet_toiptable
    ''' looks up rout_dev. The defaults must be copied before procto_saveipmaskdet overwrites the
    ''' interface and hostname rows.
    ''' </summary>
    Private Sub procto_insertdata_toconfiptable()
        Dim cmd As OleDbCommand
        Dim devname() As String
        ' An empty devicenames table yields an empty array whose UBound is -1, so every loop below
        ' is skipped.
        devname = fetch_totalnumof_devices()
        delcol()  'DELETE ALL THE COLUMNS WHICH ARE DYNAMICALLY CREATED
        Dim i As Integer
        For i = 0 To UBound(devname)
            ' Hostnames are spliced into the SQL as column names, so each one must be usable as an
            ' Access column identifier.
            cmd = New OleDbCommand("ALTER TABLE configdata ADD COLUMN " & devname(i) & " MEMO ", con)
            cmd.ExecuteNonQuery()
        Next
        ' Devices are numbered from 1 in list order, and the same number goes into all four *_dev
        ' tables for a given name.
        Dim c As Integer = 1
        For i = 0 To UBound(devname)
            cmd = New OleDbCommand("INSERT into rout_dev  (dev_no,dev_name) values(" & c & ", ?)", con)
            cmd.Parameters.AddWithValue("@dev_name", devname(i))
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand("INSERT into ospf_dev  (dev_no,dev_name) values(" & c & ", ?)", con)
            cmd.Parameters.AddWithValue("@dev_name", devname(i))
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand("INSERT into eigrp_dev  (dev_no,dev_name) values(" & c & ", ?)", con)
            cmd.Parameters.AddWithValue("@dev_name", devname(i))
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand("INSERT into bgp_dev  (dev_no,dev_name) values(" & c & ", ?)", con)
            cmd.Parameters.AddWithValue("@dev_name", devname(i))
            cmd.ExecuteNonQuery()
            c = c + 1
        Next
        For i = 0 To UBound(devname)
            ' Seeds every device column with the template default of each row; later steps
            ' overwrite only the rows they know about.
            cmd = New OleDbCommand("UPDATE configdata SET " & devname(i) & " = default1 ", con)
            cmd.ExecuteNonQuery()
        Next
        procto_saveipmaskdet()
        procto_loadipmaskdet_toiptable()
    End Sub

    ''' <summary>
    ''' For each ip row whose todevice is not 'NA', inserts one row into route_ip, ospf_ip, eigrp_ip
    ''' and bgp_ip. Columns are read by position: 0 interface name, 1 address, 2 mask, 3 device, 4
    ''' connected flag, 5 and 6 the far device and interface. The counter c is the shared index
    ''' written as rip_index, osip_index and eiip_index.
    ''' </summary>
    Private Sub procto_loadipmaskdet_toiptable()
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        Dim dr1 As OleDbDataReader
        cmd = New OleDbCommand("select * from ip where todevice <> 'NA' ", con)
        dr = cmd.ExecuteReader()
        Dim int_name As String
        Dim ip_add As String
        Dim mask_add As String
        Dim ref As String
        Dim next_host As String
        Dim next_intname As String
        Dim c As Integer = 0
        Dim nob As Boolean
        Dim strmac As String
        While dr.Read = True

            c = c + 1
            Dim dev As String = dr(3)
            cmd = New OleDbCommand("select * from rout_dev where dev_name = ? ", con)
            cmd.Parameters.AddWithValue("@dev_name", dev)
            dr1 = cmd.ExecuteReader
            ' No HasRows check is made, so this relies on rout_dev having a row for the device,
            ' which procto_insertdata_toconfiptable inserts just before this call.
            dr1.Read()
            ref = dr1(0)
            dr1.Close()
            int_name = dr(0)
            ip_add = IIf(IsDBNull(dr(1)), "", dr(1))
            mask_add = IIf(IsDBNull(dr(2)), "", dr(2))
            ' A next hop is recorded only for a connected interface with a non-empty far device;
            ' otherwise both next-hop fields become "UA".
            If dr(4) = True Then
                If dr(5) = "" Then
                    next_host = "UA"
                    next_intname = "UA"
                Else
                    next_host = dr(5)
                    next_intname = dr(6)
                End If

            Else
                next_host = "UA"
                next_intname = "UA"
            End If

            ' Missing addresses are stored as the marker "UA", which also keeps them out of the
            ' MAC and ARP step below.
            If ip_add = "" Then ip_add = "UA"
            If mask_add = "" Then mask_add = "UA"
            ' The MAC is a fixed prefix string followed by the suffix from CreateMacAddr, and it
            ' is built for every row even when it goes unused.
            strmac = "00A0.c914."
            strmac = strmac & CreateMacAddr()
            cmd = New OleDbCommand("INSERT into route_ip (int_name,ip,mask,next_hop_devname,next_hop_intname,ref,rip_index) values(?, ?,?,?,?," & ref & "," & c & ")  ", con)
            cmd.Parameters.AddWithValue("@int_name", int_name)
            cmd.Parameters.AddWithValue("@ip", ip_add)
            cmd.Parameters.AddWithValue("@mask", mask_add)
            cmd.Parameters.AddWithValue("@next_hop_devname", next_host)
            cmd.Parameters.AddWithValue("@next_hop_intname", next_intname)
            cmd.ExecuteNonQuery()
            If ip_add <> "UA" And ip_add <> "NA" Then
                ' The update matches by address, so every route_ip row carrying this IP gets the
                ' new MAC, including earlier rows with the same address.
                cmd = New OleDbCommand("update route_ip set mac_addr=? where ip =?", con)
                cmd.Parameters.AddWithValue("@mac_addr", strmac)
                cmd.Parameters.AddWithValue("@ip", ip_add)
                cmd.ExecuteNonQuery()

                'INSERT THIS MAC ADDRESS INTO THE ARP TABLE
                cmd = New OleDbCommand("insert into ARP (int_name,ip_addr,mac_addr,ref) values(?,?,?," & ref & ")", con)
                cmd.Parameters.AddWithValue("@int_name", int_name)
                cmd.Parameters.AddWithValue("@ip_addr", ip_add)
                cmd.Parameters.AddWithValue("@mac_addr", strmac)
                cmd.ExecuteNonQuery()
            End If
            cmd = New OleDbCommand("INSERT into ospf_ip (int_name,ip,mask,next_hop_devname,next_hop_intname,ref,osip_index) values(?, ?,?,?,?," & ref & "," & c & ")", con)
            cmd.Parameters.AddWithValue("@int_name", int_name)
            cmd.Parameters.AddWithValue("@ip", ip_add)
            cmd.Parameters.AddWithValue("@mask", mask_add)
            cmd.Parameters.AddWithValue("@next_hop_devname", next_host)
            cmd.Parameters.AddWithValue("@next_hop_intname", next_intname)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand("INSERT into eigrp_ip (int_name,ip,mask,next_hop_devname,next_hop_intname,ref,eiip_index) values(?, ?,?,?,?," & ref & "," & c & ")  ", con)
            cmd.Parameters.AddWithValue("@int_name", int_name)
            cmd.Parameters.AddWithValue("@ip", ip_add)
            cmd.Parameters.AddWithValue("@mask", mask_add)
            cmd.Parameters.AddWithValue("@next_hop_devname", next_host)
            cmd.Parameters.AddWithValue("@next_hop_intname", next_intname)
            cmd.ExecuteNonQuery()
            ' bgp_ip names its address columns ip_add and mask_add and has no running index
            ' column, unlike the other three tables.
            cmd = New OleDbCommand("insert into bgp_ip(int_name,ip_add,mask_add,next_hop_devname,next_hop_intname,ref) values(?, ?,?,?,?," & ref & ")", con)
            cmd.Parameters.AddWithValue("@int_name", int_name)
            cmd.Parameters.AddWithValue("@ip_add", ip_add)
            cmd.Parameters.AddWithValue("@mask_add", mask_add)
            cmd.Parameters.AddWithValue("@next_hop_devname", next_host)
            cmd.Parameters.AddWithValue("@next_hop_intname", next_intname)
            cmd.ExecuteNonQuery()

        End While
        dr.Close()
    End Sub
    Private Sub procto_saveipmaskdet()
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        cmd = New OleDbCommand("select * from ip ", con)
        dr = cmd.ExecuteReader()
        Dim intname As String
        Dim ipaddrtext As String
        Dim maskaddrtext As String
        Dim ipadress As String
        Dim maskadress As String
        Dim dev As String
        While dr.Read = True
            intname = dr(0)
            ipaddrtext = intname & "_ip_address"
            maskaddrtext = intname & "_dec_mask"
            ipadress = IIf(IsDBNull(dr(1)), "", dr(1))
            maskadress = IIf(IsDBNull(dr(2)), "", dr(2))
            dev = dr(3)

            ' With an address present, the mask is written as read, so a null mask becomes an
            ' empty string. Without an address, both rows are marked 'Unassigned'.
            If ipadress <> "" Then
                cmd = New OleDbCommand("UPDATE configdata SET " & dev & " = ? where Config_Variable = ? ", con)
                cmd.Parameters.AddWithValue("@value", ipadress)
                cmd.Parameters.AddWithValue("@Config_Variable", ipaddrtext)
                cmd.ExecuteNonQuery()
                cmd = New OleDbCommand("UPDATE configdata SET " & dev & " = ? where Config_Variable = ? ", con)
                cmd.Parameters.AddWithValue("@value", maskadress)
                cmd.Parameters.AddWithValue("@Config_Variable", maskaddrtext)
                cmd.ExecuteNonQuery()
            Else
                cmd = New OleDbCommand("UPDATE configdata SET " & dev & " = 'Unassigned' where Config_Variable = ? ", con)
                cmd.Parameters.AddWithValue("@Config_Variable", ipaddrtext)
                cmd.ExecuteNonQuery()
                cmd = New OleDbCommand("UPDATE configdata SET " & dev & " = 'Unassigned' where Config_Variable = ? ", con)
                cmd.Parameters.AddWithValue("@Config_Variable", maskaddrtext)
                cmd.ExecuteNonQuery()
            End If

            ' Runs once per interface, so the hostname row of a device is rewritten with the same
            ' value for each of its interfaces.
            cmd = New OleDbCommand("UPDATE configdata SET " & dev & " = ? where Config_Variable = 'hostname' ", con)
            cmd.Parameters.AddWithValue("@value", dev)
            cmd.ExecuteNonQuery()

        End While
        dr.Close()
    End Sub

    ''' <summary>
    ''' Resets the saved design. Dropping and recreating configdata removes every per-device column.
    ''' The first two columns of each config_template row are then copied back, and the device,
    ''' interface, ARP and routing-protocol tables are emptied. DROP TABLE raises an error if
    ''' configdata does not exist.
    ''' </summary>
    Public Sub delcol()
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        Dim config_variable As String
        Dim default_config As String

        cmd = New OleDbCommand("DROP TABLE configdata", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("CREATE TABLE configdata (Config_Variable TEXT, default1 MEMO)", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("SELECT * FROM config_template", con)
        dr = cmd.ExecuteReader()
        While dr.Read = True
            config_variable = dr(0)
            default_config = dr(1)
            cmd = New OleDbCommand("INSERT INTO configdata  (Config_Variable,default1) VALUES (?,?)", con)
            cmd.Parameters.AddWithValue("@Config_Variable", config_variable)
            cmd.Parameters.AddWithValue("@default1", default_config)
            cmd.ExecuteNonQuery()
        End While
        dr.Close()
        cmd = New OleDbCommand("DELETE * from rout_dev", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("DELETE * from route_ip", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("delete * from ARP", con)
        cmd.ExecuteNonQuery()

        'CLEAR THE REST OF THE ROUTING PORTION
        cmd = New OleDbCommand("DELETE * from ospf_dev", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("DELETE * from ospf_ip", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("DELETE * from eigrp_dev", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("DELETE * from eigrp_ip", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("delete * from bgp_dev", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("delete * from bgp_ip", con)
        cmd.ExecuteNonQuery()
    End Sub
    ''' <summary>
    ''' Uses two passes over devicenames, the first to count the rows and size the array and the
    ''' second to fill it. With 3 hostnames, the array is sized 0 to 2; with none, ReDim to -1 gives
    ''' an empty array.
    ''' </summary>
    Private Function fetch_totalnumof_devices() As String()
        Dim cmd As OleDbCommand
        Dim c As Integer = 0
        Dim dr As OleDbDataReader
        cmd = New OleDbCommand("select hostname from devicenames ", con)
        dr = cmd.ExecuteReader
        While dr.Read = True
            c = c + 1
        End While
        dr.Close()
        ReDim fetch_totalnumof_devices(c - 1)
        c = 0
        cmd = New OleDbCommand("select hostname from devicenames ", con)
        dr = cmd.ExecuteReader
        While dr.Read = True
            fetch_totalnumof_devices(c) = dr(0)
            c = c + 1
        End While
        dr.Close()

    End Function
    'PROCEDURE TO SAVE ALL THE DESIGNED INFORMATION INTO FILE 02/01/2013
    Private Sub cmdsaveconf_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdsaveconf.Click
        ' The button and the menu item share one save routine.
        procto_saveconftofile()
    End Sub
    Private Sub mnusaveconfig_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnusaveconfig.Click
        procto_saveconftofile()
    End Sub
    ''' <summary>
    ''' Refuses to save while picedit is False. Otherwise it asks for a .dgm file under the
    ''' user_conf folder of gstrpath and passes a writer on the chosen file to savenetmap.
    ''' </summary>
    Private Sub procto_saveconftofile()
        Dim confimgstream As Stream
        Dim filename As String = ""
        Dim dgmbw As StreamWriter
        If picedit = False Then
            MsgBox("No Network has been designed to save", vbCritical)
            Exit Sub
        End If
        Dim Save As SaveFileDialog = New SaveFileDialog
        Save.Title = "Save Network As"
        Save.Filter = "netmap(*.dgm)|*.dgm"
        Save.FilterIndex = 1

        Save.InitialDirectory = gstrpath & "\user_conf\"

        Save.Title = "Save Network as"
        If Save.ShowDialog() = DialogResult.OK Then

            filename = Save.FileName
            ' save the file to disk
            confimgstream = Save.OpenFile

            filename = Save.FileName
            If Not (confimgstream Is Nothing) Then
                ' Disposing the writer at the end of the Using block also closes the stream from
                ' OpenFile.
                dgmbw = New StreamWriter(confimgstream)
                Using dgmbw
                    savenetmap(dgmbw)
                End Using
            End If
            ' The flag is set only when the dialog was confirmed.
            mnusave_file = True
        End If

    End Sub
    ''' <summary>
    ''' Disconnects the selected interface of devicenet and its far end. Both ip rows are reset to
    ''' 'UA' with line number 0. If the link had its own drawn line, the lines after it are moved
    ''' down one slot and the last slot is removed. Does nothing when no interface is selected.
    ''' </summary>
    Private Sub remove_interfaceconnection()

        If selinterface <> "" Then
            Dim cmd As OleDbCommand
            cmd = New OleDbCommand("select * from ip where hostname = ? and interfacetype = ?", con)
            cmd.Parameters.AddWithValue("@hostname", devicenet)
            cmd.Parameters.AddWithValue("@interfacetype", selinterface)
            Dim dr As OleDbDataReader
            Dim todevice As String
            Dim tointerface As String
            Dim lineno As Integer
            dr = cmd.ExecuteReader
            Dim c As Integer
            ' Assumes the selected interface has a matching ip row; the far end and the line
            ' number are read before the rows are reset.
            dr.Read()
            todevice = dr("todevice")
            tointerface = dr("tointerface")
            lineno = dr("lineno")
            ' Called while the row still holds its old line number, before the database reset
            ' below.
            move_drawint(lineno, devicenet)
            cmd = New OleDbCommand("UPDATE ip SET  connected  = False, todevice = 'UA',tointerface = 'UA',lineno = 0, label_x= 0,label_y = 0 where hostname = ? and interfacetype = ?", con)
            cmd.Parameters.AddWithValue("@hostname", devicenet)
            cmd.Parameters.AddWithValue("@interfacetype", selinterface)
            cmd.ExecuteNonQuery()
            dr.Close()
            ' The far end is found through the todevice and tointerface values read above, so both
            ' sides of the link end up cleared.
            cmd = New OleDbCommand("UPDATE ip SET  connected  = False, todevice = 'UA',tointerface = 'UA',lineno = 0, label_x= 0,label_y = 0 where hostname = ? and interfacetype = ? ", con)
            cmd.Parameters.AddWithValue("@hostname", todevice)
            cmd.Parameters.AddWithValue("@interfacetype", tointerface)
            cmd.ExecuteNonQuery()
            Dim i As Integer
            Dim pos As Integer
            Dim neg As Integer
            Dim j As Integer
            ' Line number 0 (an interface that is not connected, or is connected through its
            ' sub-interfaces) has no line of its own, so no line is removed and none renumbered.
            If lineno > 0 Then
                ' Line number n lives in Line1(n - 1). With ln = 4 and lineno = 2, pos runs 1 and
                ' 2, so Line1(1) takes Line1(2)'s geometry and Line1(2) takes Line1(3)'s, and the
                ' surplus last slot is removed below.
                For i = lineno To ln - 1
                    pos = i - 1
                    neg = lineno + 1
                    j = lineno
                    cmd = New OleDbCommand("UPDATE ip SET lineno = " & j & " where lineno = " & neg, con)
                    cmd.ExecuteNonQuery()

                    ' Only a live, visible line is copied down; an empty or hidden slot leaves the
                    ' lower slot as it was.
                    If Not (Line1(pos + 1) Is Nothing) Then

                        If Not Line1(pos + 1).Name = "" And Line1(pos + 1).Visible = True Then
                            Line1(pos).X1 = Line1(pos + 1).X1
                            Line1(pos).X2 = Line1(pos + 1).X2
                            Line1(pos).Y1 = Line1(pos + 1).Y1
                            Line1(pos).Y2 = Line1(pos + 1).Y2
                            Line1(pos).BorderColor = Line1(pos + 1).BorderColor
                        End If

                    End If

                Next
                booldoinvoke = False
                picnetwork.Invalidate()
                picnetwork.Refresh()
                ' The last slot is now a duplicate, so it is taken off the shape container, hidden
                ' and unnamed before the array shrinks.
                ShapeCon.Shapes.Remove(Line1(ln - 1))
                Line1(ln - 1).Visible = False
                Line1(ln - 1).Name = ""
                ln = ln - 1
                ' ReDim Preserve keeps the remaining lines and drops only the final element,
                ' matching the decremented ln.
                ReDim Preserve Line1(UBound(Line1) - 1)
                ' Line numbers above the removed one are shifted down in the database to match the
                ' compacted Line1 array.
                cmd = New OleDbCommand("UPDATE ip SET lineno = lineno - 1 where lineno > 0 and lineno > " & lineno, con)
                cmd.ExecuteNonQuery()
            End If

            ' Shown for any selected interface, including one that had no line of its own.
            MsgBox("The Connection has been removed successfully", vbOKOnly, "Connection Removal Success")
        End If
    End Sub

End Class
