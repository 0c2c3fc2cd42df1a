' Rebuilds the per-device configuration and routing tables in the OLE DB database reached through
' `con`, saves the designed network to a user-chosen file, and removes one interface connection
' from both the database and the drawing. The rebuild starts at procto_insertdata_toconfiptable:
' it reads the hostnames, lets delcol recreate configdata and empty the routing tables, then adds
' one MEMO column per device and numbers the devices. Next, procto_saveipmaskdet fills those
' columns and procto_loadipmaskdet_toiptable writes the interface rows. The order matters, because
' the columns and rout_dev rows must exist before the later steps look them up.
Imports System
Imports System.Data.OleDb
Imports System.IO
Imports System.Math
Imports Microsoft.VisualBasic
Imports System.Drawing.Pen
Imports Microsoft.VisualBasic.PowerPacks

Partial Public Class frmdesmain
    Inherits System.Windows.Forms.Form

	''' <summary>
	''' Copies each sub-interface link into the four routing *_ip tables without address or mask.
	''' Each row is keyed to the owning device's rout_dev number. For example, interface type
	''' "Serial0/0" with sub-interface number 1 becomes the name "Serial0/0.1".
	''' </summary>
	Private Sub save_subintdettotbl()
		Dim cmd As OleDbCommand = New OleDbCommand("SELECT [ip].[hostname],[ip].[interfacetype],[sub_int_det].[sun_int_num],[sub_int_det].[todevice],[sub_int_det].[tointerface],[sub_int_det].[to_sub_int_num] FROM ip INNER JOIN sub_int_det ON [ip].[ip_index]=[sub_int_det].[ref] ", con)
		Dim dtr1 As OleDbDataReader = cmd.ExecuteReader
		While dtr1.Read
			cmd = New OleDbCommand("select * from rout_dev where dev_name = ? ", con)
			cmd.Parameters.AddWithValue("@dev_name", dtr1.Item(0))
			Dim dtr2 As OleDbDataReader = cmd.ExecuteReader
			Dim dindex As Integer
			' If no rout_dev row matches, dindex is not reset here. A VB local declared inside a
			' loop keeps its last value, so the row gets the previous device's number, or 0 on the
			' first row.
			If dtr2.HasRows Then
				dtr2.Read()
				dindex = dtr2.Item(0)
			End If
			dtr2.Close()
			Dim intname As String
			intname = dtr1.Item(1) & "." & dtr1.Item(2)

			Dim nextdevname As String
			Dim nextintname As String
			nextintname = dtr1.Item(4) & "." & dtr1.Item(5)
			nextdevname = dtr1.Item(3)
			' OLE DB parameters are positional, so the three ? marks take the values in the order
			' they are added and the names are ignored. The device number is joined into the SQL
			' text as a literal.
			cmd = New OleDbCommand("INSERT into route_ip (int_name,next_hop_devname,next_hop_intname,ref)" & _
							" values(?,?,?," & dindex & ")", con)
			cmd.Parameters.AddWithValue("@int_name", intname)
			cmd.Parameters.AddWithValue("@next_hop_devname", nextdevname)
			cmd.Parameters.AddWithValue("@next_hop_intname", nextintname)
			cmd.ExecuteNonQuery()

			cmd = New OleDbCommand("INSERT into ospf_ip (int_name,next_hop_devname,next_hop_intname,ref)" & _
					" values(?,?,?," & dindex & ")", con)
			cmd.Parameters.AddWithValue("@int_name", intname)
			cmd.Parameters.AddWithValue("@next_hop_devname", nextdevname)
			cmd.Parameters.AddWithValue("@next_hop_intname", nextintname)
			cmd.ExecuteNonQuery()
			cmd = New OleDbCommand("INSERT into eigrp_ip (int_name,next_hop_devname,next_hop_intname,ref) values(" & _
						   "?,?,?," & dindex & ")", con)
			cmd.Parameters.AddWithValue("@int_name", intname)
			cmd.Parameters.AddWithValue("@next_hop_devname", nextdevname)
			cmd.Parameters.AddWithValue("@next_hop_intname", nextintname)
			cmd.ExecuteNonQuery()
			cmd = New OleDbCommand("insert into bgp_ip(int_name,next_hop_devname,next_hop_intname,ref) values(" & _
									"?,?,?," & dindex & ")", con)
			cmd.Parameters.AddWithValue("@int_name", intname)
			cmd.Parameters.AddWithValue("@next_hop_devname", nextdevname)
			cmd.Parameters.AddWithValue("@next_hop_intname", nextintname)
			cmd.ExecuteNonQuery()
		End While
		dtr1.Close()
	End Sub
    ''' <summary>
    ''' Returns False only when the title or description is empty or still holds its prompt text and
    ''' the user chooses Yes. In that case the field is cleared and focused so the caller can stop.
    ''' Answering No leaves the result True and moves on to the next check.
    ''' </summary>
    Private Function procto_savelabtitandlabdes() As Boolean
        procto_savelabtitandlabdes = True
        If txtnetlabel.Text = "Enter the Lab Title here" Or txtnetlabel.Text = "" Then
            Dim result As Integer = MessageBox.Show("Do you want to enter the lab title?", "Lab Title", MessageBoxButtons.YesNo)
            If (result = DialogResult.Yes) Then
                txtnetlabel.Text = ""
                txtnetlabel.Focus()
                procto_savelabtitandlabdes = False
                Exit Function
            End If
        End If
        If txtnetdes.Text = "Please enter the description of the lab here" Or txtnetdes.Text = "" Then
            Dim result As Integer = MessageBox.Show("Do you want to enter the lab description?", "Lab Description", MessageBoxButtons.YesNo)
            If (result = DialogResult.Yes) Then
                txtnetdes.Text = ""
                txtnetdes.Focus()
                procto_savelabtitandlabdes = False
                Exit Function
            End If
        End If
    End Function
    ''' <summary>
    ''' Order is required: delcol drops configdata, so the device columns must be added after it.
    ''' Both follow-up procedures depend on these columns and on the rout_dev rows inserted here.
    ''' </summary>
    Private Sub procto_insertdata_toconfiptable()
		Dim cmd As OleDbCommand
		Dim name As String() = fetch_totalnumof_devices()
		delcol()
		Dim i As Integer
		' With no devices the array is empty (UBound -1), so every loop is skipped.
		For i = 0 To UBound(name)
			cmd = New OleDbCommand("ALTER TABLE configdata ADD COLUMN " & quote_column(name(i)) & " MEMO ", con)
			cmd.ExecuteNonQuery()
		Next
		' Device numbers run 1..n in the order fetch_totalnumof_devices returned the hostnames.
		' The same number is used as dev_no in all four *_dev tables, and it is what later lookups
		' read back as `ref`.
		Dim a As Integer = 1
		For i = 0 To UBound(name)
			cmd = New OleDbCommand("INSERT into rout_dev  (dev_no,dev_name) values(" & a & ", ?)", con)
			cmd.Parameters.AddWithValue("@dev_name", name(i))
			cmd.ExecuteNonQuery()
			cmd = New OleDbCommand("INSERT into ospf_dev  (dev_no,dev_name) values(" & a & ", ?)", con)
			cmd.Parameters.AddWithValue("@dev_name", name(i))
			cmd.ExecuteNonQuery()
			cmd = New OleDbCommand("INSERT into eigrp_dev  (dev_no,dev_name) values(" & a & ", ?)", con)
			cmd.Parameters.AddWithValue("@dev_name", name(i))
			cmd.ExecuteNonQuery()
			cmd = New OleDbCommand("INSERT into bgp_dev  (dev_no,dev_name) values(" & a & ", ?)", con)
			cmd.Parameters.AddWithValue("@dev_name", name(i))
			cmd.ExecuteNonQuery()
			a = a + 1
		Next
		For i = 0 To UBound(name)
			' Seeds each device column with the template default of every row, so variables not
			' overwritten later keep their template text.
			cmd = New OleDbCommand("UPDATE configdata SET " & quote_column(name(i)) & " = default1 ", con)
			cmd.ExecuteNonQuery()
		Next
		procto_saveipmaskdet()
		procto_loadipmaskdet_toiptable()
	End Sub
    ''' <summary>
    ''' Builds one row per interface whose todevice is not 'NA' in each of the four routing *_ip
    ''' tables, plus an ARP row for addressed interfaces. iptabindex counts the interfaces read,
    ''' starting at 1. It is stored as rip_index, osip_index and eiip_index, while bgp_ip gets no
    ''' index.
    ''' </summary>
    Private Sub procto_loadipmaskdet_toiptable()
		Dim dtr1 As OleDbDataReader
		Dim cmd As OleDbCommand = New OleDbCommand("select * from ip where todevice <> 'NA' ", con)
		Dim intname As String
		Dim ipadd As String
		Dim ipmask As String
		Dim nextdevname As String
		Dim nextintname As String
		Dim dindex As String
		Dim iptabindex As Integer = 0
		dtr1 = cmd.ExecuteReader
		While dtr1.Read
			iptabindex = iptabindex + 1
			Dim devname As String
			devname = dtr1.Item(3)
			cmd = New OleDbCommand("select * from rout_dev where dev_name = ? ", con)
			cmd.Parameters.AddWithValue("@dev_name", devname)
			Dim dtr2 As OleDbDataReader = cmd.ExecuteReader
			dtr2.Read()
			dindex = dtr2.Item(0)
			dtr2.Close()
			intname = dtr1.Item(0)
			ipadd = IIf(IsDBNull(dtr1.Item(1)) = True, "", dtr1.Item(1))
			ipmask = IIf(IsDBNull(dtr1.Item(2)) = True, "", dtr1.Item(2))
			' Judging by use, column 4 is the connected flag and columns 5 and 6 are the peer
			' device and interface. A next hop is recorded only when the interface is connected
			' and names a peer; otherwise both parts become "UA".
			If (dtr1.Item(4) = True) Then
				If (dtr1.Item(5) = "") Then
					nextdevname = "UA"
					nextintname = "UA"
				Else
					nextdevname = dtr1.Item(5)
					nextintname = dtr1.Item(6)
				End If
			Else
				nextdevname = "UA"
				nextintname = "UA"
			End If
			' Empty address or mask (including database nulls, turned into "" above) are stored as
			' "UA".
			If ipadd = "" Then
				ipadd = "UA"
			End If
			If ipmask = "" Then
				ipmask = "UA"
			End If
			' The MAC is the fixed prefix followed by whatever CreateMacAddr returns. It is
			' generated for every row but used only for interfaces that have an address.
			Dim macaddr As String = "00A0.c914."
			macaddr = macaddr + CreateMacAddr()
			cmd = New OleDbCommand("INSERT into route_ip (int_name,ip,mask,next_hop_devname,next_hop_intname,ref,rip_index)" & _
			   " values(?, ?,?,?," & _
			   "?," & dindex & "," & iptabindex & ")  ", con)
			cmd.Parameters.AddWithValue("@int_name", intname)
			cmd.Parameters.AddWithValue("@ip", ipadd)
			cmd.Parameters.AddWithValue("@mask", ipmask)
			cmd.Parameters.AddWithValue("@next_hop_devname", nextdevname)
			cmd.Parameters.AddWithValue("@next_hop_intname", nextintname)
			cmd.ExecuteNonQuery()
			' The update matches on ip alone, so it sets the MAC on every route_ip row holding
			' that address, not only on the row just inserted.
			If ipadd <> "UA" And ipadd <> "NA" Then
				cmd = New OleDbCommand("update route_ip set mac_addr=? where ip =?", con)
				cmd.Parameters.AddWithValue("@mac_addr", macaddr)
				cmd.Parameters.AddWithValue("@ip", ipadd)
				cmd.ExecuteNonQuery()
				cmd = New OleDbCommand("insert into ARP (int_name,ip_addr,mac_addr,ref) values(" & _
				"?,?,?," & dindex & ")", con)
				cmd.Parameters.AddWithValue("@int_name", intname)
				cmd.Parameters.AddWithValue("@ip_addr", ipadd)
				cmd.Parameters.AddWithValue("@mac_addr", macaddr)
				cmd.ExecuteNonQuery()
			End If
			cmd = New OleDbCommand("INSERT into ospf_ip (int_name,ip,mask,next_hop_devname,next_hop_intname,ref,osip_index)" & _
			 " values(?, ?,?,?," & _
			 "?," & dindex & "," & iptabindex & ")", con)
			cmd.Parameters.AddWithValue("@int_name", intname)
			cmd.Parameters.AddWithValue("@ip", ipadd)
			cmd.Parameters.AddWithValue("@mask", ipmask)
			cmd.Parameters.AddWithValue("@next_hop_devname", nextdevname)
			cmd.Parameters.AddWithValue("@next_hop_intname", nextintname)
			cmd.ExecuteNonQuery()
			cmd = New OleDbCommand("INSERT into eigrp_ip (int_name,ip,mask,next_hop_devname,next_hop_intname,ref,eiip_index)" & _
			" values(?, ?,?,?," & _
			"?," & dindex & "," & iptabindex & ")  ", con)
			cmd.Parameters.AddWithValue("@int_name", intname)
			cmd.Parameters.AddWithValue("@ip", ipadd)
			cmd.Parameters.AddWithValue("@mask", ipmask)
			cmd.Parameters.AddWithValue("@next_hop_devname", nextdevname)
			cmd.Parameters.AddWithValue("@next_hop_intname", nextintname)
			cmd.ExecuteNonQuery()
			' bgp_ip names its address and mask columns ip_add and mask_add, unlike the other
			' three tables.
			cmd = New OleDbCommand("insert into bgp_ip(int_name,ip_add,mask_add,next_hop_devname,next_hop_intname,ref)" & _
			 " values(?, ?,?,?," & _
			 "?," & dindex & ")", con)
			cmd.Parameters.AddWithValue("@int_name", intname)
			cmd.Parameters.AddWithValue("@ip_add", ipadd)
			cmd.Parameters.AddWithValue("@mask_add", ipmask)
			cmd.Parameters.AddWithValue("@next_hop_devname", nextdevname)
			cmd.Parameters.AddWithValue("@next_hop_intname", nextintname)
			cmd.ExecuteNonQuery()
		End While
		dtr1.Close()
	End Sub
    ''' <summary>
    ''' Writes each interface's address and mask into its device's column of configdata. The
    ''' matching template rows are named after the interface. For example, interface
    ''' "FastEthernet0/0" fills the rows "FastEthernet0/0_ip_address" and
    ''' "FastEthernet0/0_dec_mask".
    ''' </summary>
    Private Sub procto_saveipmaskdet()
        Dim cmd As OleDbCommand = New OleDbCommand("select * from ip ", con)
        Dim dtr1 As OleDbDataReader = cmd.ExecuteReader
        While dtr1.Read
            Dim intname As String
            intname = dtr1.Item(0)
            Dim ipmask As String
            Dim ipadd1 As String = intname & "_ip_address"
            Dim ipadd As String
            Dim ipmask1 As String = intname & "_dec_mask"
            ipadd = IIf(IsDBNull(dtr1.Item(1)) = True, "", dtr1.Item(1))
            ipmask = IIf(IsDBNull(dtr1.Item(2)) = True, "", dtr1.Item(2))
            Dim hostname As String
            hostname = dtr1.Item(3)
            ' When an address exists, the mask is written as read, even if it is empty. When there
            ' is no address, both rows become 'Unassigned' whatever the mask holds.
            If ipadd <> "" Then
                cmd = New OleDbCommand("UPDATE configdata SET " & quote_column(hostname) & " = ? where Config_Variable = ? ", con)
                cmd.Parameters.AddWithValue("@value", ipadd)
                cmd.Parameters.AddWithValue("@Config_Variable", ipadd1)
                cmd.ExecuteNonQuery()
                cmd = New OleDbCommand("UPDATE configdata SET " & quote_column(hostname) & " = ? where Config_Variable = ? ", con)
                cmd.Parameters.AddWithValue("@value", ipmask)
                cmd.Parameters.AddWithValue("@Config_Variable", ipmask1)
                cmd.ExecuteNonQuery()
            Else
                cmd = New OleDbCommand("UPDATE configdata SET " & quote_column(hostname) & " = 'Unassigned' where Config_Variable = ? ", con)
                cmd.Parameters.AddWithValue("@Config_Variable", ipadd1)
                cmd.ExecuteNonQuery()
                cmd = New OleDbCommand("UPDATE configdata SET " & quote_column(hostname) & " = 'Unassigned' where Config_Variable = ? ", con)
                cmd.Parameters.AddWithValue("@Config_Variable", ipmask1)
                cmd.ExecuteNonQuery()
            End If
            ' Runs once per interface row, so a device with several interfaces has its hostname
            ' row rewritten with the same value each time.
            cmd = New OleDbCommand("UPDATE configdata SET " & quote_column(hostname) & " = ? where Config_Variable = 'hostname' ", con)
            cmd.Parameters.AddWithValue("@value", hostname)
            cmd.ExecuteNonQuery()
        End While
        dtr1.Close()
    End Sub
    ''' <summary>
    ''' Wraps a hostname in brackets so it can be used as a column name in the dynamic SQL, for
    ''' example "R1" becomes "[R1]". Nothing, or a name containing a bracket, throws an exception,
    ''' because the bracket would end the identifier early.
    ''' </summary>
    Private Shared Function quote_column(ByVal colname As String) As String
        If colname Is Nothing OrElse colname.IndexOfAny(New Char() {"["c, "]"c}) >= 0 Then
            Throw New ArgumentException("Invalid column name: " & colname)
        End If
        Return "[" & colname & "]"
    End Function
    ''' <summary>
    ''' Resets all generated data. configdata is dropped and recreated with only the template
    ''' columns, then the device, routing and ARP tables are emptied. If configdata does not exist,
    ''' DROP TABLE throws and none of the later steps run.
    ''' </summary>
    Sub delcol()
        Dim cmd As OleDbCommand
        cmd = New OleDbCommand("DROP TABLE configdata", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("CREATE TABLE configdata (Config_Variable TEXT, default1 MEMO)", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("SELECT * FROM config_template", con)
        Dim dtr1 As OleDbDataReader = cmd.ExecuteReader
        Dim configvar As String
        Dim confd1 As String
        While dtr1.Read
            configvar = dtr1.Item(0)
            confd1 = dtr1.Item(1)
            cmd = New OleDbCommand("INSERT INTO configdata  (Config_Variable,default1) VALUES (?,?)", con)
            cmd.Parameters.AddWithValue("@Config_Variable", configvar)
            ' The value is typed explicitly as long text to match the MEMO column rather than
            ' relying on the type AddWithValue would infer.
            cmd.Parameters.Add("@default1", OleDbType.LongVarWChar).Value = confd1
            cmd.ExecuteNonQuery()
        End While
        dtr1.Close()
        cmd = New OleDbCommand("DELETE * from rout_dev", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("DELETE * from route_ip", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("delete * from ARP", con)
        cmd.ExecuteNonQuery()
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
    ''' Reads the hostnames in two passes over the same query: the first counts the rows to size the
    ''' array, the second fills it. For example, three hostnames give ReDim name(2), filled at
    ''' indexes 0 to 2. No hostnames give an empty array.
    ''' </summary>
    Private Function fetch_totalnumof_devices() As String()
		Dim cmd As OleDbCommand = New OleDbCommand("select hostname from devicenames ", con)
		Dim dtr As OleDbDataReader = cmd.ExecuteReader
		Dim totalrows As Integer = 0
		Dim name() As String
		While dtr.Read
			totalrows = totalrows + 1
		End While
		dtr.Close()
		ReDim name(totalrows - 1)
		totalrows = 0
		cmd = New OleDbCommand("select hostname from devicenames ", con)
		dtr = cmd.ExecuteReader
		While dtr.Read
			name(totalrows) = dtr.Item(0)
			totalrows = totalrows + 1
		End While
		dtr.Close()
		Return name
	End Function


    Private Sub cmdsaveconf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsaveconf.Click
        procto_saveconftofile()

        Exit Sub
    End Sub
    Private Sub mnusaveconfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnusaveconfig.Click
        procto_saveconftofile()
    End Sub
    ''' <summary>
    ''' Works only when picedit shows a network is being edited. The dialog opens in the user_conf
    ''' folder under gstrpath and offers only .dgm files. The Using block disposes the writer, which
    ''' also closes the stream returned by OpenFile.
    ''' </summary>
    Private Sub procto_saveconftofile()
        Dim fileName As String = ""
        Dim myStream As Stream

        If picedit = False Then
            MsgBox("No Network has been designed to save", MsgBoxStyle.Critical)
            Exit Sub
        End If
        Dim saveFileDialog1 As New SaveFileDialog()

        saveFileDialog1.Title = "Save Network As"
        saveFileDialog1.Filter = "netmap(*.dgm)|*.dgm"
        saveFileDialog1.FilterIndex = 1
        saveFileDialog1.InitialDirectory = gstrpath & "\user_conf\"
        saveFileDialog1.Title = "Save Network as"

        If saveFileDialog1.ShowDialog() = DialogResult.OK Then
            fileName = saveFileDialog1.FileName
            myStream = saveFileDialog1.OpenFile()
            fileName = saveFileDialog1.FileName
            ' saving start here

            If (myStream IsNot Nothing) Then

                Using writer As New StreamWriter(myStream)
                    savenetmap(writer)
                End Using


            End If
            ' Set after any OK in the dialog, even if no stream was returned.
            mnusave_file = True
        End If     'positive response ends here
        Exit Sub

    End Sub
    Private Sub remove_interfaceconnection()
        If selinterface <> "" Then
            Dim cmd As OleDbCommand
            Dim dtr1 As OleDbDataReader
            cmd = New OleDbCommand("select * from ip where hostname = ? and interfacetype = ?", con)
            cmd.Parameters.AddWithValue("@hostname", If(devicenet, ""))
            cmd.Parameters.AddWithValue("@interfacetype", selinterface)
            dtr1 = cmd.ExecuteReader
            dtr1.Read()
            Dim todevice As String
            Dim tointerface As String
            todevice = dtr1("todevice")
            tointerface = dtr1("tointerface")
            Dim connline As Integer
            connline = dtr1("lineno")

            ' move_drawint is given the line number and device before the row is reset, while the
            ' old connection still exists.
            move_drawint(connline, devicenet)
            cmd = New OleDbCommand("UPDATE ip SET  connected  = False, todevice = 'UA',tointerface = 'UA',lineno = 0, label_x= 0,label_y = 0 where hostname = ? and interfacetype = ?", con)
            cmd.Parameters.AddWithValue("@hostname", If(devicenet, ""))
            cmd.Parameters.AddWithValue("@interfacetype", selinterface)
            cmd.ExecuteNonQuery()
            dtr1.Close()
            cmd = New OleDbCommand("UPDATE ip SET  connected  = False, todevice = 'UA',tointerface = 'UA',lineno = 0, label_x= 0,label_y = 0 where hostname = ? and interfacetype = ? ", con)
            cmd.Parameters.AddWithValue("@hostname", todevice)
            cmd.Parameters.AddWithValue("@interfacetype", tointerface)
            cmd.ExecuteNonQuery()
            Dim line, newlineno, linenew, i As Integer
            ' Line number 0 (an interface connected through its sub-interfaces) has no line of its
            ' own, so no line is removed and none renumbered.
            If connline > 0 Then
                ' lineno is 1-based while Line1 is 0-based, so lineno k is drawn by Line1(k-1).
                ' Each pass copies the next shape's end points and colour one slot down, which
                ' closes the gap left by the removed line. For example, with ln = 4 and connline =
                ' 2, Line1(1) takes Line1(2) and Line1(2) takes Line1(3).
                For i = connline To ln - 1
                    line = i - 1
                    newlineno = connline + 1
                    linenew = connline
                    cmd = New OleDbCommand("UPDATE ip SET lineno = " & linenew & " where lineno = " & newlineno, con)
                    cmd.ExecuteNonQuery()
                    ' A slot is copied only when the next shape exists, is named and is visible.
                    If Line1(line + 1) IsNot Nothing Then
                        If Line1(line + 1).Name <> "" And Line1(line + 1).Visible = True Then
                            Line1(line).X1 = Line1(line + 1).X1
                            Line1(line).X2 = Line1(line + 1).X2
                            Line1(line).Y1 = Line1(line + 1).Y1
                            Line1(line).Y2 = Line1(line + 1).Y2
                            Line1(line).BorderColor = Line1(line + 1).BorderColor
                        End If
                    End If
                Next
                booldoinvoke = False
                picnetwork.Invalidate()
                picnetwork.Refresh()
                ' After the shift, the last shape is a duplicate. It is detached from the shape
                ' container, hidden and unnamed, the count ln drops by one and the array shrinks
                ' by one slot.
                ShapeCon.Shapes.Remove(Line1(ln - 1))
                Line1(ln - 1).Visible = False
                Line1(ln - 1).Name = ""
                ln = ln - 1
                ReDim Preserve Line1(UBound(Line1) - 1)

                ' Renumbers the stored line numbers above the removed line so they keep matching
                ' the shrunken Line1 array. Rows with lineno 0 have no drawn line and are
                ' untouched.
                cmd = New OleDbCommand("UPDATE ip SET lineno = lineno - 1 where lineno > 0 and lineno > " & connline, con)
                cmd.ExecuteNonQuery()
            End If
            MsgBox("The Connection has been removed successfully", MsgBoxStyle.OkOnly, "Connection Removal Success")
        End If
    End Sub
End Class
