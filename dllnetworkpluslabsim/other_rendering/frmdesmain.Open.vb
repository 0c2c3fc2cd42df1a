Imports System.IO
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.PowerPacks
Partial Public Class frmdesmain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens a modal properties dialog chosen by the device type in ipassign_dev. Any type outside
    ''' the nine listed names goes to frmdevicestats. "AccessPoint", "Server", and "PC" or "Wireless
    ''' PC" each set blndevprop to True before opening their own dialog. The five switch models fall
    ''' through to the final Else and open frmSwdevicestats without touching blndevprop.
    ''' </summary>
    Private Sub showdevprop()
        If ipassign_dev <> "2950" And ipassign_dev <> "1912" And ipassign_dev <> "2960-24TT-L" And ipassign_dev <> "2960-8TC-L" And ipassign_dev <> "2970G-24T" And ipassign_dev <> "AccessPoint" And ipassign_dev <> "PC" And ipassign_dev <> "Wireless PC" And ipassign_dev <> "Server" Then
            Dim c As New frmdevicestats
            c.ShowDialog()
        ElseIf ipassign_dev = "AccessPoint" Then
            blndevprop = True
            Dim d As New frmaccesspoint
            d.ShowDialog()
        ElseIf ipassign_dev = "Server" Then
            blndevprop = True
            Dim c As New DhcpServerForm
            c.ShowDialog()
        ElseIf ipassign_dev = "Wireless PC" Or ipassign_dev = "PC" Then
            blndevprop = True
            Dim d As New frmipv4properties
            d.ShowDialog()
        Else
            Dim w As New frmSwdevicestats
            w.ShowDialog()
        End If
    End Sub
    ''' <summary>
    ''' The toolbar button and the menu item share procto_openconf, so both take the same load path.
    ''' </summary>
    Private Sub cmdopenconffile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdopenconffile.Click
        procto_openconf()
    End Sub

    Private Sub mnuopenconfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuopenconfig.Click
        procto_openconf()
    End Sub


    ''' <summary>
    ''' Export is reached the same way from button and menu through procto_exportconf.
    ''' </summary>
    Private Sub cmdexpconf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdexpconf.Click
        procto_exportconf()
    End Sub

    Private Sub mnuexportconfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuexportconfig.Click
        procto_exportconf()
    End Sub

    ''' <summary>
    ''' Loads a saved network (.dgm) in three passes over the same file, in this order. opennetmap
    ''' reads device and interface blocks up to the "&lt;sub_int_inforamtion&gt;" marker.
    ''' subint_infofromfile reloads sub_int_det from that section up to "&lt;deviceindex&gt;".
    ''' paintpic then rebuilds connectors, reads the "&lt;deviceindex&gt;" and "&lt;description&gt;"
    ''' sections, and reloads the labels.
    ''' </summary>
    Private Sub procto_openconf()
        Dim appopendlg As New OpenFileDialog
        Dim strfilename As String = ""
        Dim q As Integer
        appopendlg.Filter = "netmap(*.dgm)|*.dgm"
        appopendlg.InitialDirectory = gstrpath & "\user_conf\"
        appopendlg.Title = "Open Network File"
        If appopendlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            strfilename = appopendlg.FileName
        End If

        ' A cancelled dialog leaves strfilename empty, so the current diagram and its state stay
        ' untouched.
        If strfilename <> "" Then
            ' Drops every earlier device entry; procto_paintconnectors later grows the array to
            ' fit the rows of the new file.
            ReDim useddev(4, 0)
            init_txtclk = True
            init_txtclk1 = True
            picedit = True
            pgmexit()
            picnetwork.Image = Nothing
            ' Uses the old ln before paintpic resets it, so every connector of the previous
            ' diagram is taken off the shape container and hidden.
            For q = 0 To (ln - 1)
                ShapeCon.Shapes.Remove(Line1(q))
                Line1(q).Visible = False
                Line1(q).Name = ""
            Next
            opennetmap(strfilename)
            subint_infofromfile(strfilename)
            picnetwork.Image = Nothing
            paintpic(strfilename)
        End If
    End Sub
    ''' <summary>
    ''' When pic_refresh is False, the connector array is emptied so that procto_paintconnectors can
    ''' rebuild it from the file. Interfaces must load before sub-interfaces, because only
    ''' procto_loadinterfaces resets strint_text and the sub-interface pass appends to it.
    ''' </summary>
    Private Sub paintpic(Optional ByVal strfname As String = "")
        If pic_refresh = False Then
            ln = 0
            ReDim Line1(0)
        End If
        procto_paintconnectors(strfname)
        procto_loadinterfaces()
        procto_loadsubinterfaces()
    End Sub
    ''' <summary>
    ''' Builds strint_text entries of the form "shortname#x#y" for connected interfaces from the ip
    ''' table. The array always keeps an empty spare slot at its end: each entry fills the last
    ''' slot, and the array then grows by one.
    ''' </summary>
    Private Sub procto_loadinterfaces()


        ReDim strint_text(0)
        Dim cmd1 As New OleDbCommand("SELECT interfacetype,label_x,label_y from ip where connected = true", con)
        Dim I As OleDbDataReader = cmd1.ExecuteReader
        While I.Read
            ' Rows whose label_x is 0 get no label entry.
            If I(1) <> 0 Then

                Dim intlabel_x As Integer
                Dim intlabel_y As Integer
                Dim data As String
                Dim inttyp_index As String
                Dim strint As String
                data = I(0)
                intlabel_x = I(1)
                intlabel_y = I(2)
                inttyp_index = data
                ' Shortens the interface name. For example, "FastEthernet0/1" splits into
                ' "FastEthernet0" and "1", which gives the prefix "F0" and the part "1", so the
                ' result is "F0/1". "Ethernet1" has no slash and becomes "E1".
                Dim deva() As String = Split(data, "/")
                Dim devnostring As String = ""
                If UBound(deva) > 0 Then
                    devnostring = Strings.Left(deva(0), 1)
                    Dim strint_number As String = Strings.Right(deva(0), 1)
                    devnostring = devnostring & strint_number
                    inttyp_index = deva(1)

                End If


                If Len(inttyp_index) > 1 Then
                    Dim myint As String = Strings.Left(inttyp_index, 1)
                    Dim lastdigit As String = Strings.Right(inttyp_index, 1)
                    Dim strtest As String = Strings.Left(lastdigit, 1)

                    ' Asc codes 49 to 57 are the characters '1' to '9', so a last character of '0'
                    ' or a non-digit is replaced by the last character of the full name. When
                    ' there is no slash, this is the same character.
                    If Not (Asc(strtest) >= 49 And Asc(strtest) <= 57) Then
                        lastdigit = Strings.Right(data, 1)
                    End If

                    strint = myint & lastdigit
                Else
                    strint = inttyp_index
                End If

                If devnostring <> "" Then
                    inttyp_index = devnostring & "/" & strint
                Else
                    inttyp_index = strint
                End If
                strint_text(UBound(strint_text)) = inttyp_index & "#" & intlabel_x & "#" & intlabel_y
                ReDim Preserve strint_text(UBound(strint_text) + 1)
            End If

        End While
        I.Close()
        ' booldoinvoke is cleared before the repaint is forced with Invalidate and then Refresh.
        booldoinvoke = False
        picnetwork.Invalidate()
        picnetwork.Refresh()

    End Sub
    ''' <summary>
    ''' Works only when pic_refresh is False. It rebuilds the connector lines from the file, refills
    ''' useddev from the database, reads the "&lt;deviceindex&gt;" values, and loads the description
    ''' and label text boxes.
    ''' </summary>
    Private Sub procto_paintconnectors(ByVal fname As String)

        Dim colorparts() As String
        Dim cmd As OleDbCommand
        Dim drdr As OleDbDataReader
        If pic_refresh = False Then
            If (File.Exists(fname)) = True Then
                Dim fs As FileStream = New FileStream(fname, FileMode.Open, FileAccess.Read)
                Dim sr As StreamReader = New StreamReader(fs)
                Dim str As String
                ln = 0
                While sr.Peek <> -1
                    str = sr.ReadLine
                    str = Trim(str)
                    If str = "<connectors>" Then
                        ' After "<connectors>", each connector is five lines in the order X1, X2,
                        ' Y1, Y2, then a color line. The coordinate strings are converted
                        ' implicitly when they are assigned.
                        While sr.Peek <> -1
                            str = sr.ReadLine
                            str = Trim(str)
                            create_linecontrol()
                            Line1(ln).X1 = str
                            str = sr.ReadLine
                            str = Trim(str)
                            Line1(ln).X2 = str
                            str = sr.ReadLine
                            str = Trim(str)
                            Line1(ln).Y1 = str
                            str = sr.ReadLine
                            str = Trim(str)
                            Line1(ln).Y2 = str
                            str = sr.ReadLine
                            str = Trim(str)
                            ' For a color line such as "Color [Red]", the second space-separated
                            ' word "[Red]" loses its first and last characters, giving "Red". ln
                            ' advances only here, so a group whose fifth line lacks "Color" leaves
                            ' the next group writing to the same index.
                            If InStr(str, "Color") > 0 Then
                                Dim newstr As String = Trim(str)
                                colorparts = Split(newstr, " ")
                                newstr = colorparts(1)
                                newstr = Strings.Left(newstr, Strings.Len(newstr) - 1)
                                newstr = Strings.Right(newstr, Strings.Len(newstr) - 1)
                                procto_assignbordercolorto_line(newstr)
                                ln = ln + 1
                            End If
                        End While

                    End If
                End While
                sr.Close()
            End If
            ' The first pass only counts the joined device rows, so that useddev can be sized.
            ' With dv rows, the upper bound dv leaves one extra column.
            cmd = New OleDbCommand("SELECT [devicetemplate].[device], [devicenames].[hostname], [devicenames].[xpos], [devicenames].[ypos] " & _
                                   "FROM devicetemplate INNER JOIN devicenames ON [devicetemplate].[dev_index]=[devicenames].[ref]", con)
            drdr = cmd.ExecuteReader
            dv = 0
            While drdr.Read
                dv = dv + 1
            End While
            drdr.Close()
            ReDim Preserve useddev(4, dv)
            Dim snew As Integer = 0
            cmd = New OleDbCommand("SELECT [devicetemplate].[device], [devicenames].[hostname], [devicenames].[xpos], [devicenames].[ypos] " & _
                                   "FROM devicetemplate INNER JOIN devicenames ON [devicetemplate].[dev_index]=[devicenames].[ref]", con)
            drdr = cmd.ExecuteReader
            ' Each column of useddev holds x position, y position, device type and hostname, in
            ' rows 0 to 3.
            While drdr.Read
                useddev(0, snew) = drdr(2)
                useddev(1, snew) = drdr(3)
                useddev(2, snew) = drdr(0)
                useddev(3, snew) = drdr(1)
                snew = snew + 1
            End While
            drdr.Close()

            snew = 0
            cmd = New OleDbCommand("SELECT [devicetemplate].[device], [devicenames].[hostname], [devicenames].[xpos], [devicenames].[ypos] " & _
                                   "FROM devicetemplate INNER JOIN devicenames ON [devicetemplate].[dev_index]=[devicenames].[ref]", con)
            drdr = cmd.ExecuteReader
            While drdr.Read
                ' The third pass fills row 4 with an icon path chosen by device type. It pairs
                ' each path with a column by the position snew, so it depends on the query
                ' returning rows in the same order as the second pass. A type that matches no
                ' branch keeps whatever strico held before.
                If drdr(0) = "2501" Or drdr(0) = "2503" _
                Or drdr(0) = "2610" Or drdr(0) = "2620" _
                Or drdr(0) = "805" Or drdr(0) = "806" _
                Or drdr(0) = "1710" Or drdr(0) = "1720" _
                Or drdr(0) = "2621" Or drdr(0) = "3620" _
                Or drdr(0) = "3640" Then
                    strico = gstrpath & "\router.ico"
                ElseIf drdr(0) = "2950" Or drdr(0) = "1912" Or drdr(0) = "2960-24TT-L" Or drdr(0) = "2960-8TC-L" Or drdr(0) = "2970G-24T" Then
                    strico = gstrpath & "\switch.ico"
                ElseIf drdr(0) = "PC" Or drdr(0) = "Wireless PC" Then
                    strico = gstrpath & "\Pc04.ico"
                ElseIf drdr(0) = "Server" Then
                    strico = gstrpath & "\app-server.ico"
                ElseIf drdr(0) = "AccessPoint" Then
                    strico = gstrpath & "\access-point.ico"

                End If
                useddev(4, snew) = strico
                snew = snew + 1
            End While
            drdr.Close()


            If (File.Exists(fname)) = True Then
                Dim fs As FileStream = New FileStream(fname, FileMode.Open, FileAccess.Read)
                Dim sr As StreamReader = New StreamReader(fs)
                Dim str As String
                While sr.Peek <> -1
                    str = sr.ReadLine
                    str = Trim(str)
                    ' The three lines after "<deviceindex>" go into r, s and p in that order.
                    ' Reading stops there.
                    If str = "<deviceindex>" Then

                        str = sr.ReadLine
                        str = Trim(str)
                        r = str
                        str = sr.ReadLine
                        str = Trim(str)
                        s = str
                        str = sr.ReadLine
                        str = Trim(str)
                        p = str
                        Exit While
                    End If
                End While
                sr.Close()
            End If
            ' The description box is cleared before the "<description>" section is read into it.
            txtnetdes.Text = ""

            If (File.Exists(fname)) = True Then
                Dim fs As FileStream = New FileStream(fname, FileMode.Open, FileAccess.Read)
                Dim sr As StreamReader = New StreamReader(fs)
                Dim str As String
                While sr.Peek <> -1
                    str = sr.ReadLine
                    str = Trim(str)
                    If str = "<description>" Then
                        Exit While
                    End If
                End While
                ' The first line after "<description>" is never appended to the box directly. It
                ' only sets the description and label through checkfornetlable, and only if it
                ' contains '#'.
                str = sr.ReadLine
                str = Trim(str)
                If str <> "<connectors>" Then
                    checkfornetlable(str)

                End If

                ' Each following line up to "<connectors>" is appended after a CRLF, so the stored
                ' text begins on its own line after the part taken from the first line.
                While sr.Peek <> -1
                    str = sr.ReadLine
                    str = Trim(str)
                    If str = "<connectors>" Then Exit While
                    txtnetdes.Text = txtnetdes.Text & vbCrLf & str
                End While
                sr.Close()
                ' For example, a first line of the placeholder text followed by "#label", then one
                ' blank line, gives exactly the placeholder plus CRLF. In that case, and when the
                ' box is empty, init_txtclk is cleared.
                If txtnetdes.Text = "Please enter the Description of the Network here" & Chr(13) & Chr(10) Then init_txtclk = False
                If txtnetdes.Text = "" Then
                    txtnetdes.Text = "Please enter the Description of the Network here" & Chr(13) & Chr(10)
                    init_txtclk = False
                End If
            End If
        End If

        ' The repaint happens even when pic_refresh is True and nothing was reloaded.
        booldoinvoke = False
        picnetwork.Invalidate()
        picnetwork.Refresh()
    End Sub
    ''' <summary>
    ''' Splits at the first '#'. For example, "Office LAN#Net1" sets the description to "Office LAN"
    ''' and the label to "Net1". Without a '#', both boxes stay unchanged.
    ''' </summary>
    Private Sub checkfornetlable(ByVal strds As String)
        Dim i As Integer
        i = InStr(strds, "#")
        If i > 0 Then
            txtnetdes.Text = Mid(strds, 1, i - 1)
            txtnetlabel.Text = Mid(strds, i + 1)
        End If
    End Sub
    ''' <summary>
    ''' Applies the same name shortening as procto_loadinterfaces to every sub_int_det row joined to
    ''' its ip row, with no label_x filter. It appends to strint_text without resetting it.
    ''' </summary>
    Private Sub procto_loadsubinterfaces()
        Dim cmd As New OleDbCommand("SELECT [ip].[interfacetype],[sub_int_det].[label_x],[sub_int_det].[label_y] " & _
                                "FROM ip INNER JOIN sub_int_det ON [ip].[ip_index]=[sub_int_det].[ref]", con)
        Dim drdr As OleDbDataReader = cmd.ExecuteReader
        Dim intlabel_xnew As Integer
        Dim intlabel_ynew As Integer
        While drdr.Read
            Dim datanew As String
            Dim inttyp_indexnew As String
            Dim strintnew As String
            datanew = drdr(0)
            intlabel_xnew = drdr(1)
            intlabel_ynew = drdr(2)
            inttyp_indexnew = datanew
            Dim devanew() As String = Split(datanew, "/")
            Dim devnostringnew As String = ""
            If UBound(devanew) > 0 Then
                devnostringnew = Strings.Left(devanew(0), 1)
                Dim strint_numbernew As String = Strings.Right(devanew(0), 1)
                devnostringnew = devnostringnew & strint_numbernew
                inttyp_indexnew = devanew(1)

            End If


            If Len(inttyp_indexnew) > 1 Then
                Dim myintnew As String = Strings.Left(inttyp_indexnew, 1)
                Dim lastdigitnew As String = Strings.Right(inttyp_indexnew, 1)
                Dim strtestnew As String = Strings.Left(lastdigitnew, 1)

                If Not (Asc(strtestnew) >= 49 And Asc(strtestnew) <= 57) Then
                    lastdigitnew = Strings.Right(datanew, 1)
                End If

                strintnew = myintnew & lastdigitnew
            Else
                strintnew = inttyp_indexnew
            End If

            If devnostringnew <> "" Then
                inttyp_indexnew = devnostringnew & "/" & strintnew
            Else
                inttyp_indexnew = strintnew
            End If
            strint_text(UBound(strint_text)) = inttyp_indexnew & "#" & intlabel_xnew & "#" & intlabel_ynew
            ReDim Preserve strint_text(UBound(strint_text) + 1)

        End While
        drdr.Close()
        ' Clearing pic_refresh here means the next paintpic rebuilds the connectors from the file,
        ' unless the flag is set again first.
        pic_refresh = False
        booldoinvoke = False
        picnetwork.Invalidate()
        picnetwork.Refresh()

    End Sub
    ''' <summary>
    ''' Replaces the whole sub_int_det table with the records stored in the file between
    ''' "&lt;sub_int_inforamtion&gt;" and "&lt;deviceindex&gt;".
    ''' </summary>
    Private Sub subint_infofromfile(ByVal strfilename As String)
        Dim strstring As String = ""
        Dim strstringnew As String = ""
        Dim strfs As New FileStream(strfilename, FileMode.Open, FileAccess.Read)
        Dim strsr As New StreamReader(strfs)
        While strsr.Peek <> -1
            strstring = strsr.ReadLine
            strstring = Trim(strstring)


            If strstring = "<sub_int_inforamtion>" Then Exit While
        End While

        Dim scmd As New OleDbCommand("select * from sub_int_det", con)
        Dim drdr As OleDbDataReader = scmd.ExecuteReader
        Dim strfieldnames As String = ""
        ' Only the schema is read from this reader. Column names give the insert list, and .NET
        ' type names are passed to configstr to format each value.
        drdr.Read()
        Dim n As Integer = drdr.FieldCount - 1
        Dim fieldtyp() As String
        ReDim fieldtyp(n)
        Dim i As Integer
        Dim fieldname As String
        Dim id As Integer
        For i = 0 To n
            fieldname = drdr.GetName(i)
            strfieldnames = strfieldnames & fieldname & ","
            fieldtyp(i) = drdr.GetFieldType(i).ToString
        Next
        drdr.Close()

        ' Removes the trailing comma left by the loop, turning "a,b,c," into "a,b,c".
        strfieldnames = Strings.Left(strfieldnames, Strings.Len(strfieldnames) - 1)
        id = 0
        'delete all the infolmation from the data table sub_int_det before entering 
        'the data into it from config file
        scmd = New OleDbCommand("delete * from sub_int_det", con)
        scmd.ExecuteNonQuery()
        ' Each line is one value, in table column order, and a line beginning with "EOR" ends the
        ' record. For example, with columns a, b and c, the lines "5", "x", "7", "EOR" insert one
        ' row with configstr's rendering of each value. id restarts at 0 for every record, so the
        ' file must supply the values in column order.
        While strsr.Peek <> -1
            strstring = strsr.ReadLine
            strstring = Trim(strstring)

            If strstring = "<deviceindex>" Then Exit While

            Dim s As Integer = InStr(strstring, "EOR")
            If s = 1 Then
                strstringnew = Strings.Left(strstringnew, Strings.Len(strstringnew) - 1)
                scmd = New OleDbCommand("insert into sub_int_det(" & strfieldnames & ") values(" & strstringnew & ")", con)
                scmd.ExecuteNonQuery()
                strstringnew = ""
                id = 0
            Else
                Dim sqlvalue As String
                sqlvalue = configstr(strstring, fieldtyp(id))
                strstringnew = strstringnew & sqlvalue & ","
                id = id + 1
            End If
        End While
        strsr.Close()

    End Sub
    ''' <summary>
    ''' Reads the device section of the file into the database and stops at
    ''' "&lt;sub_int_inforamtion&gt;", leaving that section to subint_infofromfile.
    ''' </summary>
    Sub opennetmap(ByVal fname As String)
        Dim deviceid As Integer
        Dim counter As Integer
        Dim scmd As OleDbCommand
        Dim devname As String
        Dim strhostname As String = ""
        Dim drdr As OleDbDataReader
        Dim fs As New FileStream(fname, FileMode.Open, FileAccess.Read)
        Dim sr As New StreamReader(fs)
        Dim str As String
        While sr.Peek <> -1
            str = sr.ReadLine
            str = Trim(str)
            If str = "<sub_int_inforamtion>" Then

                sr.Close()
                Exit Sub
            End If

            counter = InStr(str, "<")
            Dim openingbracket As Integer = InStr(str, "[")
            ' A line starting with "<", such as "<2501>", is a device-type header. With its
            ' brackets stripped, it is matched against devicetemplate by a full scan, and the
            ' matching dev_index is kept in deviceid for the hosts that follow. If no row matches,
            ' the previous deviceid remains.
            If counter = 1 Then
                devname = Strings.Left(str, Strings.Len(str) - 1)
                devname = Strings.Right(devname, Strings.Len(devname) - 1)
                scmd = New OleDbCommand("select dev_index,device from devicetemplate", con)
                drdr = scmd.ExecuteReader
                While drdr.Read
                    If drdr(1) = devname Then
                        deviceid = drdr(0)
                        Exit While
                    End If
                End While
                drdr.Close()
            ElseIf openingbracket = 1 Then
                strhostname = Strings.Left(str, Strings.Len(str) - 1)
                strhostname = Strings.Right(strhostname, Strings.Len(strhostname) - 1)
                str = sr.ReadLine
                str = Trim(str)
                Dim xposition As Integer = str
                str = sr.ReadLine
                str = Trim(str)
                Dim ypositon As Integer = str
                insert_devicenames(strhostname, xposition, ypositon, deviceid)
            Else
                ' Any other line is taken as an interface name, with an empty line turned into
                ' "UA". The open reader is passed to insert_iptable together with the current
                ' host.
                Dim intint As String = str

                If intint = "" Then
                    intint = "UA"
                End If
                insert_iptable(sr, strhostname, intint)
            End If
            If str = "<sub_int_inforamtion>" Then
                sr.Close()
                Exit Sub
            End If
        End While
        sr.Close()
    End Sub
End Class
