' Exports a designed network to disk and loads interface records back into the database. It writes
' many database tables to a sectioned text file and saves a JPEG snapshot of the drawing next to
' it. procto_exportconf first checks that a design exists and that the titles were saved. It then
' refreshes the ip and sub-interface tables and calls the writer methods in a fixed order on one
' StreamWriter, so that order defines the file layout. Every writer starts its section with a
' header line in angle brackets and runs commands on the form's shared connection con, closing
' each reader before the next query. insert_iptable goes the other way, turning ten lines of a
' text stream into one ip row.
Imports System.Data.OleDb

Imports Microsoft.VisualBasic.PowerPacks

Partial Public Class frmdesmain
    Inherits System.Windows.Forms.Form

#Region "Open and export"
    ''' <summary>
    ''' Consumes exactly ten lines from objread, in this order: address, mask, connected flag,
    ''' target device, target interface, line number, category, label x, label y and index. It then
    ''' inserts one ip row tagged with devname and itype. The stream is left positioned just after
    ''' these ten lines, so the caller must have the reader on the first of them.
    ''' </summary>
    Private Sub insert_iptable(ByRef objread As IO.StreamReader, ByVal devname As String, _
                               ByVal itype As String)

        Dim tmpcmd As OleDbCommand

        Dim tmpipadd As String
        Dim tmpmaskadd As String
        Dim tmpconnected As Boolean
        Dim tmptodevice As String
        Dim tmptointerface As String
        Dim tmplineno As Integer
        Dim tmpint_category As String = ""
        Dim tmplabel_x As Integer
        Dim tmplabel_y As Integer
        Dim tmpip_index As Integer

        ' Trim turns a Nothing from ReadLine at end of stream into an empty string, so the text
        ' fields below fall back to "UA" instead of failing.
        Dim senstr As String = objread.ReadLine()
        senstr = Trim(senstr)
        tmpipadd = senstr
        ' "UA" marks an unassigned value; other queries, such as the conn_type filter in
        ' savedevconntype_tofile, rely on this marker rather than on empty text.
        If tmpipadd = "" Then tmpipadd = "UA"
        senstr = objread.ReadLine()
        senstr = Trim(senstr)
        tmpmaskadd = senstr
        If tmpmaskadd = "" Then tmpmaskadd = "UA"

        senstr = objread.ReadLine()
        senstr = Trim(senstr)
        ' CBool accepts "True"/"False" or a number. An empty or other line throws, and so do the
        ' CInt conversions below, which aborts the insert before any row is written.
        tmpconnected = CBool(senstr)

        senstr = objread.ReadLine()
        senstr = Trim(senstr)
        tmptodevice = senstr
        If tmptodevice = "" Then tmptodevice = "UA"

        senstr = objread.ReadLine()
        senstr = Trim(senstr)
        tmptointerface = senstr
        If tmptointerface = "" Then tmptointerface = "UA"

        senstr = objread.ReadLine()
        senstr = Trim(senstr)
        tmplineno = CInt(senstr)
        senstr = objread.ReadLine()
        senstr = Trim(senstr)
        tmpint_category = senstr
        If tmpint_category = "" Then tmpint_category = "UA"

        senstr = objread.ReadLine()
        senstr = Trim(senstr)
        tmplabel_x = CInt(senstr)
        senstr = objread.ReadLine()
        senstr = Trim(senstr)
        tmplabel_y = CInt(senstr)
        senstr = objread.ReadLine()
        senstr = Trim(senstr)
        tmpip_index = CInt(senstr)

        ' OleDb binds "?" placeholders by position, not by name, so the AddWithValue calls must
        ' stay in exactly the column order listed here.
        tmpcmd = New OleDbCommand("INSERT into ip(interfacetype,ipadd,maskadd,hostname,connected,todevice,tointerface,lineno,int_category,label_x,label_y,[ip_index])values(?,?,?,?,?,?,?,?,?,?,?,?)", con)
        ' If(x, "") replaces a Nothing argument with an empty string so that the parameter still
        ' carries a value.
        tmpcmd.Parameters.AddWithValue("?", If(itype, ""))
        tmpcmd.Parameters.AddWithValue("?", tmpipadd)
        tmpcmd.Parameters.AddWithValue("?", tmpmaskadd)
        tmpcmd.Parameters.AddWithValue("?", If(devname, ""))
        tmpcmd.Parameters.AddWithValue("?", tmpconnected)
        tmpcmd.Parameters.AddWithValue("?", tmptodevice)
        tmpcmd.Parameters.AddWithValue("?", tmptointerface)
        tmpcmd.Parameters.AddWithValue("?", tmplineno)
        tmpcmd.Parameters.AddWithValue("?", tmpint_category)
        tmpcmd.Parameters.AddWithValue("?", tmplabel_x)
        tmpcmd.Parameters.AddWithValue("?", tmplabel_y)
        tmpcmd.Parameters.AddWithValue("?", tmpip_index)
        tmpcmd.ExecuteNonQuery()

    End Sub

    ''' <summary>
    ''' Colours the current line, Line1(ln), and sets its width to 2 for the four recognised colour
    ''' names. Any other string leaves both colour and width unchanged.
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

    Private Sub procto_exportconf()
        ' Without a design there is nothing to export, so the method warns and returns before any
        ' dialog or file is created.
        If picedit = False Then
            MsgBox("No Network has been designed to export", MsgBoxStyle.Critical)
            Exit Sub
        End If
        ' A False result from saving the lab title and description cancels the whole export.
        If procto_savelabtitandlabdes() = False Then Exit Sub
        Dim odlg As New SaveFileDialog
        With odlg
            .Title = "Export As"
            .Filter = "export (*.exp)|*.exp"
            .FilterIndex = 1
            .InitialDirectory = gstrpath & "\user_conf\"
        End With

        If odlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim mystream As IO.Stream
            ' OpenFile creates or truncates the chosen file immediately, before the tables are
            ' refreshed and written.
            mystream = odlg.OpenFile()
            Dim flnamepath As String = odlg.FileName
            ' The ip and sub-interface tables are rebuilt first so that the sections written below
            ' reflect the current drawing.
            procto_insertdata_toconfiptable()
            save_subintdettotbl()
            If mystream IsNot Nothing Then
                ' Code to write the stream goes here.
                Using sw As New IO.StreamWriter(mystream)

                    ' The file's section order is fixed by this call sequence, so anything that
                    ' reads the file back must expect the same order.
                    savedevinfo_tofile(sw)
                    saveripinfo_tofile(sw)
                    saveospfinfo_tofile(sw)
                    saveeigrpinfo_tofile(sw)
                    save_netdestofile(sw)
                    savebgptbl_tofile(sw)
                    saveswitchmacadd_tofile(sw)
                    savedevcoord_tofile(sw)
                    savedevconntype_tofile(sw)
                    savepcipv4prop_tofile(sw)
                    savepcipv4wirelessprop_tofile(sw)
                    saveaccpointautodhcp_tofile(sw)
                    saveaccpointstaticip_tofile(sw)
                    saveaccpointwireless_tofile(sw)
                    savedhcpserverparameter_tofile(sw)
                    savedhcpuserlogin_tofile(sw)
                    saveaccpointmacfilter_tofile(sw)
                    savesubintinfo_tofile(sw)
                End Using
                ' The snapshot path is derived from the export path, so the JPEG lands beside the
                ' .exp file.
                savethenetdgm(flnamepath)

            End If
        End If

    End Sub

    ''' <summary>
    ''' Builds the image path by replacing only the last extension and keeping earlier dots. For
    ''' example, "C:\labs\net.v2.exp" gives folder "C:\labs\", parts net, v2 and exp, and the result
    ''' "C:\labs\net.v2.jpeg". A name with no dot keeps its whole name, so "lab" becomes "lab.jpeg".
    ''' </summary>
    Private Sub savethenetdgm(ByVal flname As String)
        ' InStrRev returns 0 when there is no backslash, so the folder part is empty and the whole
        ' string is treated as the file name.
        Dim tmpind As Integer = InStrRev(flname, "\")
        Dim newflname As String = Microsoft.VisualBasic.Left(flname, tmpind)
        Dim justfilename As String = Microsoft.VisualBasic.Right(flname, Len(flname) - tmpind)
        Dim strarrdot() As String = Split(justfilename, ".")

        Dim justname As String = strarrdot(0)

        For i As Integer = 1 To UBound(strarrdot) - 1
            justname = justname & "." & strarrdot(i)
        Next i
        justname = justname & "."
        Dim tmpnewjpeg As String = newflname & justname & "jpeg"
        booldoinvoke = False
        picnetwork.Invalidate()

        ' The border is removed before capture and is not restored in this method.
        picnetwork.BorderStyle = BorderStyle.None
        Dim bmpx As Bitmap
        bmpx = New Bitmap(picnetwork.Width, picnetwork.Height)
        picnetwork.DrawToBitmap(bmpx, picnetwork.ClientRectangle)

        ' The captured bitmap becomes the control's Image before it is saved, so the picture box
        ' keeps showing this snapshot afterwards.
        picnetwork.Image = bmpx
        picnetwork.Image.Save(tmpnewjpeg, Imaging.ImageFormat.Jpeg)

        picnetwork.Refresh()
    End Sub
#End Region

#Region "Export writers"
    ''' <summary>
    ''' Writes one block per joined row: the hostname wrapped in angle brackets, then interfacetype
    ''' and the sub-interface number on plain lines. There is no [EOR] marker, so each bracketed
    ''' hostname line is what separates one row from the next.
    ''' </summary>
    Private Sub savesubintinfo_tofile(ByVal sw As IO.StreamWriter)
        sw.WriteLine("<subint information>")
        Dim cmd4 As OleDb.OleDbCommand
        cmd4 = New OleDbCommand("SELECT [ip].[hostname],[ip].[interfacetype],[sub_int_det].[sun_int_num] FROM ip INNER JOIN sub_int_det ON [ip].[ip_index]=[sub_int_det].[ref] ", con)

        Dim rd4 As OleDbDataReader

        rd4 = cmd4.ExecuteReader
        While rd4.Read
            Dim fldcount As Integer
            fldcount = rd4.FieldCount
            Dim kk1 As Integer = 0
            Dim tstr As String = rd4(0)
            tstr = "<" + tstr + ">"
            sw.WriteLine(tstr)
            For kk1 = 1 To (fldcount - 1) 'ignore the first field
                tstr = ""
                ' Only non-empty field text is copied; otherwise an empty line is written so the
                ' line count per row stays fixed.
                If CStr(rd4(kk1)) <> "" Then
                    tstr = rd4(kk1)
                End If
                sw.WriteLine(tstr)
            Next
        End While
        rd4.Close()
    End Sub
    ''' <summary>
    ''' Writes hostname, interface type and connection type for interfaces whose conn_type is not
    ''' the "UA" placeholder. Each row is written one field per line and followed by "[EOR]".
    ''' </summary>
    Private Sub savedevconntype_tofile(ByVal sw As IO.StreamWriter)
        sw.WriteLine("<dev_conntype>")
        Dim cmd As OleDb.OleDbCommand
        cmd = New OleDbCommand("select hostname,interfacetype,conn_type from ip where conn_type<>'UA'", con)

        Dim rd As OleDbDataReader

        ' This first reader is opened only to learn the column count. It is closed, and the same
        ' query is run again to stream the rows.
        rd = cmd.ExecuteReader
        Dim fieldcount As Integer
        fieldcount = rd.FieldCount
        rd.Close()

        Dim i As Integer = 0
        cmd = New OleDbCommand("select hostname,interfacetype,conn_type from ip where conn_type<>'UA'", con)

        rd = cmd.ExecuteReader
        While rd.Read
            For i = 0 To (fieldcount - 1)
                ' Each field is converted implicitly to String, so every column is written as its
                ' text form.
                Dim tstr As String = rd(i)
                sw.WriteLine(tstr)

            Next
            sw.WriteLine("[EOR]")
        End While
        rd.Close()
    End Sub
    ''' <summary>
    ''' Dumps every column of accpoint_wireless, one field per line with "[EOR]" after each row,
    ''' using the same count-then-requery pattern.
    ''' </summary>
    Private Sub saveaccpointwireless_tofile(ByVal sw As IO.StreamWriter)
        sw.WriteLine("<accpointwireless>")
        Dim cmd As OleDb.OleDbCommand
        cmd = New OleDbCommand("select * from accpoint_wireless", con)

        Dim rd As OleDbDataReader

        rd = cmd.ExecuteReader
        Dim fieldcount As Integer
        fieldcount = rd.FieldCount
        rd.Close()

        Dim i As Integer = 0
        cmd = New OleDbCommand("select * from accpoint_wireless", con)

        rd = cmd.ExecuteReader
        While rd.Read
            For i = 0 To (fieldcount - 1)
                Dim tstr As String = rd(i)
                sw.WriteLine(tstr)

            Next
            sw.WriteLine("[EOR]")
        End While
        rd.Close()
    End Sub
    ''' <summary>
    ''' Dumps dhcpserver_tbl in the same field-per-line, "[EOR]"-terminated layout.
    ''' </summary>
    Private Sub savedhcpserverparameter_tofile(ByVal sw As IO.StreamWriter)
        sw.WriteLine("<Dhcpserverparameter>")
        Dim cmd As OleDb.OleDbCommand
        cmd = New OleDbCommand("select * from dhcpserver_tbl", con)

        Dim rd As OleDbDataReader

        rd = cmd.ExecuteReader
        Dim fieldcount As Integer
        fieldcount = rd.FieldCount
        rd.Close()

        Dim i As Integer = 0
        cmd = New OleDbCommand("select * from dhcpserver_tbl", con)

        rd = cmd.ExecuteReader
        While rd.Read
            For i = 0 To (fieldcount - 1)
                Dim tstr As String = rd(i)
                sw.WriteLine(tstr)

            Next
            sw.WriteLine("[EOR]")
        End While
        rd.Close()
    End Sub
    ''' <summary>
    ''' Dumps accpoint_setup_staticip in the same field-per-line, "[EOR]"-terminated layout.
    ''' </summary>
    Private Sub saveaccpointstaticip_tofile(ByVal sw As IO.StreamWriter)
        sw.WriteLine("<accpointstaticip>")
        Dim cmd As OleDb.OleDbCommand
        cmd = New OleDbCommand("select * from accpoint_setup_staticip", con)

        Dim rd As OleDbDataReader

        rd = cmd.ExecuteReader
        Dim fieldcount As Integer
        fieldcount = rd.FieldCount
        rd.Close()

        Dim i As Integer = 0
        cmd = New OleDbCommand("select * from accpoint_setup_staticip", con)

        rd = cmd.ExecuteReader
        While rd.Read
            For i = 0 To (fieldcount - 1)
                Dim tstr As String = rd(i)
                sw.WriteLine(tstr)

            Next
            sw.WriteLine("[EOR]")
        End While
        rd.Close()
    End Sub
    ''' <summary>
    ''' Dumps accpoint_setup_autoconfdhcp in the same field-per-line, "[EOR]"-terminated layout.
    ''' </summary>
    Private Sub saveaccpointautodhcp_tofile(ByVal sw As IO.StreamWriter)
        sw.WriteLine("<accpointautoconfdhcp>")
        Dim cmd As OleDb.OleDbCommand
        cmd = New OleDbCommand("select * from accpoint_setup_autoconfdhcp", con)

        Dim rd As OleDbDataReader

        rd = cmd.ExecuteReader
        Dim fieldcount As Integer
        fieldcount = rd.FieldCount
        rd.Close()

        Dim i As Integer = 0
        cmd = New OleDbCommand("select * from accpoint_setup_autoconfdhcp", con)

        rd = cmd.ExecuteReader
        While rd.Read
            For i = 0 To (fieldcount - 1)
                Dim tstr As String = rd(i)
                sw.WriteLine(tstr)

            Next
            sw.WriteLine("[EOR]")
        End While
        rd.Close()
    End Sub
    ''' <summary>
    ''' Dumps dhcp_userlogin in the same field-per-line, "[EOR]"-terminated layout.
    ''' </summary>
    Private Sub savedhcpuserlogin_tofile(ByVal sw As IO.StreamWriter)
        sw.WriteLine("<dhcpuserlogin>")
        Dim cmd As OleDb.OleDbCommand
        cmd = New OleDbCommand("select * from dhcp_userlogin", con)

        Dim rd As OleDbDataReader

        rd = cmd.ExecuteReader
        Dim fieldcount As Integer
        fieldcount = rd.FieldCount
        rd.Close()

        Dim i As Integer = 0
        cmd = New OleDbCommand("select * from dhcp_userlogin", con)

        rd = cmd.ExecuteReader
        While rd.Read
            For i = 0 To (fieldcount - 1)
                Dim tstr As String = rd(i)
                sw.WriteLine(tstr)

            Next
            sw.WriteLine("[EOR]")
        End While
        rd.Close()
    End Sub
    ''' <summary>
    ''' Dumps pcwirelessconf in the same field-per-line, "[EOR]"-terminated layout.
    ''' </summary>
    Private Sub savepcipv4wirelessprop_tofile(ByVal sw As IO.StreamWriter)
        sw.WriteLine("<pcipv4wirelessprop>")
        Dim cmd As OleDb.OleDbCommand
        cmd = New OleDbCommand("select * from pcwirelessconf", con)

        Dim rd As OleDbDataReader

        rd = cmd.ExecuteReader
        Dim fieldcount As Integer
        fieldcount = rd.FieldCount
        rd.Close()

        Dim i As Integer = 0
        cmd = New OleDbCommand("select * from pcwirelessconf", con)

        rd = cmd.ExecuteReader
        While rd.Read
            For i = 0 To (fieldcount - 1)
                Dim tstr As String = rd(i)
                sw.WriteLine(tstr)

            Next
            sw.WriteLine("[EOR]")
        End While
        rd.Close()
    End Sub
    ''' <summary>
    ''' Dumps pcipv4prop in the same field-per-line, "[EOR]"-terminated layout.
    ''' </summary>
    Private Sub savepcipv4prop_tofile(ByVal sw As IO.StreamWriter)
        sw.WriteLine("<pcipv4prop>")
        Dim cmd As OleDb.OleDbCommand
        cmd = New OleDbCommand("select * from pcipv4prop", con)

        Dim rd As OleDbDataReader

        rd = cmd.ExecuteReader
        Dim fieldcount As Integer
        fieldcount = rd.FieldCount
        rd.Close()

        Dim i As Integer = 0
        cmd = New OleDbCommand("select * from pcipv4prop", con)

        rd = cmd.ExecuteReader
        While rd.Read
            For i = 0 To (fieldcount - 1)
                Dim tstr As String = rd(i)
                sw.WriteLine(tstr)

            Next
            sw.WriteLine("[EOR]")
        End While
        rd.Close()
    End Sub
    ''' <summary>
    ''' Dumps devicenames in the same field-per-line, "[EOR]"-terminated layout. Here the first
    ''' query also reads one row, which does not change FieldCount.
    ''' </summary>
    Private Sub savedevcoord_tofile(ByVal sw As IO.StreamWriter)
        sw.WriteLine("<dev_coordinates>")
        Dim cmd1 As OleDb.OleDbCommand
        cmd1 = New OleDbCommand("select * from devicenames", con)

        Dim rd1 As OleDbDataReader

        rd1 = cmd1.ExecuteReader
        rd1.Read()
        Dim fieldcount As Integer
        fieldcount = rd1.FieldCount
        rd1.Close()

        Dim i As Integer = 0
        cmd1 = New OleDbCommand("select * from devicenames", con)
        rd1 = cmd1.ExecuteReader
        While rd1.Read
            For i = 0 To (fieldcount - 1)
                Dim tstr As String = rd1(i)
                sw.WriteLine(tstr)
            Next
            sw.WriteLine("[EOR]")
        End While
        rd1.Close()
    End Sub
    ''' <summary>
    ''' Dumps switch_macaddr rows terminated by "[EOR]". If the table is empty, it first creates one
    ''' MAC entry for every used device of type "PC" or "Wireless PC" so that those entries are
    ''' exported too.
    ''' </summary>
    Private Sub saveswitchmacadd_tofile(ByVal sw As IO.StreamWriter)
        Dim cmd As OleDb.OleDbCommand
        Dim rd As OleDbDataReader
        Dim fieldcount, i As Integer
        Dim senstr As String = ""
        sw.WriteLine("<switchmacaddress>")
        cmd = New OleDbCommand("SELECT * from switch_macaddr", con)
        rd = cmd.ExecuteReader
        rd.Read()
        ' The column count comes from this first query and is reused for the second reader below.
        fieldcount = rd.FieldCount
        If rd.HasRows = False Then
            ' useddev is read as a table with one column per device: index 2 holds the device type
            ' and index 3 the device name, over dv devices.
            For jj As Integer = 0 To (dv - 1)
                If useddev(2, jj) = "PC" Or useddev(2, jj) = "Wireless PC" Then
                    genandsavemacadd1(useddev(3, jj))
                End If
            Next
        End If
        ' The reader must be reopened after the inserts, because the first one was opened on the
        ' empty table.
        rd.Close()
        i = 0
        cmd = New OleDbCommand("SELECT * from switch_macaddr", con)
        rd = cmd.ExecuteReader
        While rd.Read
            For i = 0 To (fieldcount - 1)
                senstr = rd(i)
                sw.WriteLine(senstr)
            Next
            sw.WriteLine("[EOR]")
        End While
        rd.Close()
    End Sub
    ''' <summary>
    ''' Inserts one switch_macaddr row for tmpdevname. The address is a fixed prefix followed by the
    ''' text returned by CreateMacAddr.
    ''' </summary>
    Private Sub genandsavemacadd1(ByVal tmpdevname As String)
        Dim tmpcmd As New OleDb.OleDbCommand
        Dim tstr2 As String = "00A0.c914."
        tstr2 = tstr2 & CreateMacAddr()
        tmpcmd = New OleDbCommand("insert into switch_macaddr(mac_addr,dev_name) values(?,?)", con)
        tmpcmd.Parameters.AddWithValue("?", tstr2)
        tmpcmd.Parameters.AddWithValue("?", If(tmpdevname, ""))
        tmpcmd.ExecuteNonQuery()

    End Sub
    ''' <summary>
    ''' Writes one block per row of the bgp_dev/bgp_ip join, ordered by bgp_ip.ref. The first two
    ''' columns are written wrapped in angle brackets, and all remaining columns, including every
    ''' bgp_ip column, follow on plain lines. There is no [EOR], so the bracketed pair marks where
    ''' each row starts.
    ''' </summary>
    Private Sub savebgptbl_tofile(ByVal sw As IO.StreamWriter)
        sw.WriteLine("<bgp information>")
        Dim cmd4 As OleDb.OleDbCommand
        cmd4 = New OleDbCommand("SELECT * FROM bgp_dev INNER JOIN bgp_ip ON bgp_dev.dev_no = bgp_ip.ref order by bgp_ip.ref ", con)

        Dim rd4 As OleDbDataReader

        rd4 = cmd4.ExecuteReader
        While rd4.Read
            Dim fmcount As Integer
            fmcount = rd4.FieldCount
            Dim kk5 As Integer = 0
            Dim tstr1 As String = rd4(0)
            tstr1 = "<" + tstr1 + ">"
            sw.WriteLine(tstr1)
            tstr1 = rd4(1)
            tstr1 = "<" + tstr1 + ">"
            sw.WriteLine(tstr1)
            ' Starting at index 2 skips the two header columns already written; empty field text
            ' becomes an empty line to keep positions fixed.
            For kk5 = 2 To (fmcount - 1)
                tstr1 = ""
                If CStr(rd4(kk5)) <> "" Then
                    tstr1 = rd4(kk5)
                End If
                sw.WriteLine(tstr1)
            Next
        End While
        rd4.Close()

    End Sub
    ''' <summary>
    ''' Dumps accpoint_macfilter in the same field-per-line, "[EOR]"-terminated layout.
    ''' </summary>
    Private Sub saveaccpointmacfilter_tofile(ByVal sw As IO.StreamWriter)
        sw.WriteLine("<accpointmacfilter>")
        Dim cmd As OleDb.OleDbCommand
        cmd = New OleDbCommand("select * from accpoint_macfilter", con)

        Dim rd As OleDbDataReader

        rd = cmd.ExecuteReader
        Dim fieldcount As Integer
        fieldcount = rd.FieldCount
        rd.Close()

        Dim i As Integer = 0
        cmd = New OleDbCommand("select * from accpoint_macfilter", con)

        rd = cmd.ExecuteReader
        While rd.Read
            For i = 0 To (fieldcount - 1)
                Dim tstr As String = rd(i)
                sw.WriteLine(tstr)

            Next
            sw.WriteLine("[EOR]")
        End While
        rd.Close()
    End Sub
    ''' <summary>
    ''' Writes one line holding the description and the lab title joined by "#", treating each
    ''' field's prompt text as empty. With no description and title "Lab1" the line is " #Lab1";
    ''' with neither set it is a single space; with only a description it is the description alone.
    ''' </summary>
    Private Sub save_netdestofile(ByVal sw As IO.StreamWriter)
        sw.WriteLine("<description>")
        If txtnetdes.Text = "Please enter the description of the lab here" Or _
            txtnetdes.Text = "" Then
            If txtnetlabel.Text <> "" And txtnetlabel.Text <> "Enter the Lab Title here" Then

                sw.WriteLine(" " & "#" & txtnetlabel.Text)
            Else
                sw.WriteLine(" ")
            End If
        ElseIf txtnetdes.Text <> "Please enter the description of the lab here" And _
                txtnetdes.Text <> "" Then
            If txtnetlabel.Text <> "" And txtnetlabel.Text <> "Enter the Lab Title here" Then
                sw.WriteLine(txtnetdes.Text & "#" & txtnetlabel.Text)
            Else
                sw.WriteLine(txtnetdes.Text)
            End If

        End If

    End Sub
    ''' <summary>
    ''' Writes the eigrp_dev/eigrp_ip join in the same bracketed-header layout as the BGP section,
    ''' without ordering and without row terminators.
    ''' </summary>
    Private Sub saveeigrpinfo_tofile(ByVal sw As IO.StreamWriter)
        sw.WriteLine("<eigrp information>")
        Dim cmd3 As OleDb.OleDbCommand
        cmd3 = New OleDbCommand("SELECT * FROM eigrp_dev INNER JOIN eigrp_ip ON [eigrp_dev].[dev_no]=[eigrp_ip].[ref] ", con)

        Dim rd3 As OleDbDataReader


        rd3 = cmd3.ExecuteReader
        While rd3.Read
            Dim fgcount As Integer
            fgcount = rd3.FieldCount
            Dim kk3 As Integer = 0
            Dim tstr2 As String = rd3(0)
            tstr2 = "<" + tstr2 + ">"
            sw.WriteLine(tstr2)
            tstr2 = rd3(1)
            tstr2 = "<" + tstr2 + ">"
            sw.WriteLine(tstr2)
            For kk3 = 2 To (fgcount - 1)
                tstr2 = ""
                If CStr(rd3(kk3)) <> "" Then
                    tstr2 = rd3(kk3)
                End If
                sw.WriteLine(tstr2)
            Next
        End While
        rd3.Close()
    End Sub
    ''' <summary>
    ''' Selects dev_no and dev_name explicitly as the two bracketed header lines. All ospf_ip
    ''' columns follow on plain lines, including ref, which repeats dev_no.
    ''' </summary>
    Private Sub saveospfinfo_tofile(ByVal sw As IO.StreamWriter)
        sw.WriteLine("<ospf information>")
        Dim cmd1 As OleDb.OleDbCommand
        cmd1 = New OleDbCommand("SELECT [ospf_dev].[dev_no],[ospf_dev].[dev_name],ospf_ip.* FROM ospf_dev INNER JOIN ospf_ip ON [ospf_dev].[dev_no]=[ospf_ip].[ref] ", con)

        Dim rd1 As OleDbDataReader


        rd1 = cmd1.ExecuteReader
        While rd1.Read
            Dim fcount As Integer
            fcount = rd1.FieldCount
            Dim kk2 As Integer = 0
            Dim tstr1 As String = rd1(0)
            tstr1 = "<" + tstr1 + ">"
            sw.WriteLine(tstr1)
            tstr1 = rd1(1)
            tstr1 = "<" + tstr1 + ">"
            sw.WriteLine(tstr1)
            For kk2 = 2 To (fcount - 1)
                tstr1 = ""
                If CStr(rd1(kk2)) <> "" Then
                    tstr1 = rd1(kk2)
                End If
                sw.WriteLine(tstr1)
            Next
        End While
        rd1.Close()
    End Sub
    ''' <summary>
    ''' Writes the rout_dev/route_ip join in the bracketed-header layout: the first two columns in
    ''' angle brackets, then every remaining column on its own line.
    ''' </summary>
    Private Sub saveripinfo_tofile(ByVal sw As IO.StreamWriter)
        sw.WriteLine("<routing information>")
        Dim cmd As OleDb.OleDbCommand
        cmd = New OleDbCommand("SELECT * FROM rout_dev INNER JOIN route_ip ON [rout_dev].[dev_no]=[route_ip].[ref] ", con)

        Dim rd As OleDbDataReader

        rd = cmd.ExecuteReader
        While rd.Read
            Dim fcount As Integer
            fcount = rd.FieldCount
            Dim kk As Integer = 0
            Dim tstr As String = rd(0)
            tstr = "<" + tstr + ">"
            sw.WriteLine(tstr)
            tstr = rd(1)
            tstr = "<" + tstr + ">"
            sw.WriteLine(tstr)
            For kk = 2 To (fcount - 1)
                tstr = ""
                If CStr(rd(kk)) <> "" Then
                    tstr = rd(kk)
                End If
                sw.WriteLine(tstr)
            Next
        End While
        rd.Close()
    End Sub
#End Region
End Class
