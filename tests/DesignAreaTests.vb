' The design area: place, connect, address, inspect, remove and move devices; New and Exit.
' Each test works the open designer through its own handlers, as the mouse, the tree and the menus
' reach them; Dialogs answers the dialogs they open.
Public Class DesignAreaTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit makes a fresh instance of the class for each Fact, so every test gets its own designer
    ''' form, and Dispose closes that form after the test.
    ''' </summary>
    Private ReadOnly frm As New frmdesmain

    Public Sub New()
        ' The database is prepared before the form is shown, so each test starts from the same
        ' data.
        Database()
        frm.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Reflection calls a dialog's private Click handler on a list. Setting SelectedItem raises
    ''' only the list's selection events, not Click, so a handler bound to Click would otherwise
    ''' never run.
    ''' </summary>
    Private Shared Sub Click(ByVal dialog As Form, ByVal handler As String, ByVal list As ListBox, ByVal item As String)
        list.SelectedItem = item
        dialog.GetType().GetMethod(handler, Hidden).Invoke(dialog, {list, EventArgs.Empty})
    End Sub

    ' A tree item dropped at (x, y) of the design area: what treDevices_MouseDown sets, then the drop
    Private Sub Drop(ByVal item As String, ByVal x As Integer, ByVal y As Integer)
        ' Any item not matched below is a cable (Serial, Ethernet, Console, Fast Ethernet, Frame
        ' Relay), and it is given the serial icon.
        Dim icon As String = "serial.ico"
        Select Case item
            Case "2501", "3620" : icon = "router.ico"
            Case "2950", "2970G-24T" : icon = "switch.ico"
            Case "PC", "Wireless PC" : icon = "Pc04.ico"
            Case "Server" : icon = "app-server.ico"
            Case "AccessPoint" : icon = "access-point.ico"
        End Select
        ' seldev and strico are private Dim fields of frmdesmain, so they can only be set through
        ' reflection.
        SetField(frm, "seldev", item)
        SetField(frm, "strico", gstrpath & "\" & icon)
        seldevcat = item
        ' DragEventArgs carries screen coordinates, as WinForms gives them. The cursor is moved to
        ' the same screen point, so e.X/e.Y and Cursor.Position agree for the handler. For
        ' example, (40, 40) is the point 40, 40 inside picnetwork, wherever the form sits.
        Cursor.Position = frm.picnetwork.PointToScreen(New Point(x, y))
        ' The drag carries no data; only the drop position and the Copy effect are passed in.
        Run(frm, "picnetwork_DragDrop", frm.picnetwork, New DragEventArgs(Nothing, 0, Cursor.Position.X, Cursor.Position.Y, DragDropEffects.Copy, DragDropEffects.Copy))
    End Sub

    Private Sub Mouse(ByVal handler As String, ByVal button As MouseButtons, ByVal x As Integer, ByVal y As Integer)
        ' Unlike Drop, mouse events take picnetwork client coordinates directly: one click, no
        ' wheel delta.
        Run(frm, handler, frm.picnetwork, New MouseEventArgs(button, 1, x, y, 0))
    End Sub

    ' Right-click on a device, then an item of its menu
    Private Sub Menu(ByVal x As Integer, ByVal y As Integer, ByVal item As ToolStripMenuItem)
        ' The right-button MouseDown selects the device under the point. PerformClick then raises
        ' the menu item's Click without the popup ever being shown.
        Mouse("picnetwork_MouseDown", MouseButtons.Right, x, y)
        item.PerformClick()
    End Sub

    ' Devices (item, x, y, ...) dropped with their default hostname, their settings dialog closed
    Private Sub Place(ByVal ParamArray drops() As Object)
        ' The arguments are read in triples (item, x, y). Place("2501", 40, 40, "2501", 240, 40)
        ' runs for i = 0 and i = 3.
        For i As Integer = 0 To drops.Length - 1 Step 3
            ' Each drop gets its own answers: OK accepts the offered hostname, and the settings
            ' dialog that follows is closed.
            Using New Dialogs(Dialogs.Press("OK"), Sub(f) f.Close())
                Drop(drops(i), drops(i + 1), drops(i + 2))
            End Using
        Next
    End Sub

    ' Picks an interface in frminterfaces
    Private Shared Function Pick(ByVal name As String, Optional ByVal dce As Boolean = False) As Action(Of Form)
        Return Sub(f As Form)
                   ' This is an implicit narrowing from Form, so it fails at once if the next
                   ' dialog is not frminterfaces.
                   Dim d As frminterfaces = f
                   d.lstFreeInterfaces.SelectedItem = name
                   ' The DCE option is set before cmdselect is pressed, so the choice is taken
                   ' with the interface. ConnectTwoDevices uses dce:=True to make the dropped-on
                   ' end DCE and the far end DTE.
                   d.optdce.Checked = dce
                   d.cmdselect.PerformClick()
               End Sub
    End Function

    ' Remove Connection on the device at (x, y): the interface picked, Remove confirmed
    Private Sub RemoveConnection(ByVal x As Integer, ByVal y As Integer, ByVal name As String)
        ' There are three answers in order: frmremcon picks the interface and presses Remove, Yes
        ' confirms, and OK dismisses the closing message.
        Using New Dialogs(Sub(f)
                              Dim r As frmremcon = f
                              r.lstRemInt.SelectedItem = name
                              r.cmdremove.PerformClick()
                          End Sub, Dialogs.Press("Yes"), Dialogs.Press("OK"))
            Menu(x, y, frm.mnuremcon)
        End Using
    End Sub

    ' A cable dropped on the device at (x1, y1), then a click on the one at (x2, y2)
    Private Sub Connect(ByVal cable As String, ByVal x1 As Integer, ByVal y1 As Integer, ByVal if1 As String, ByVal x2 As Integer, ByVal y2 As Integer, ByVal if2 As String)
        Using New Dialogs(Pick(if1), Pick(if2))
            Drop(cable, x1 + 10, y1 + 10)
            Mouse("picnetwork_MouseDown", MouseButtons.Left, x2 + 10, y2 + 10)
        End Using
    End Sub

    Private Function Line(ByVal i As Integer) As String
        Dim l As LineShape = frm.Line1(i)
        ' The format is "X1,Y1,X2,Y2,Visible", for example "50,50,250,50,True". A hidden line
        ' keeps its coordinates.
        Return String.Join(",", l.X1, l.Y1, l.X2, l.Y2, l.Visible)
    End Function

    Private Function Labels() As String()
        ' Empty slots are skipped, so the labels of removed links are not counted. Only the text
        ' before the first '#' is kept, for example "S0".
        Return CType(Field(frm, "strint_text"), String()).Where(Function(t) t <> "").Select(Function(t) t.Split("#"c)(0)).ToArray()
    End Function

    ' R1, R2, R3 (2501): line 1 R1 Serial0-R2 Serial0, line 2 R2 Serial1-R3 Serial0, line 3 R1-R3 Ethernet0
    Private Sub ThreeRouters()
        Place("2501", 40, 40, "2501", 240, 40, "2501", 140, 240)
        Connect("Serial", 40, 40, "Serial0", 240, 40, "Serial0")
        Connect("Serial", 240, 40, "Serial1", 140, 240, "Serial0")
        Connect("Ethernet", 40, 40, "Ethernet0", 140, 240, "Ethernet0")
    End Sub

    ' Three 2501s from a .dgm, opened as procto_openconf does: R1's Serial0 carries two Frame Relay
    ' sub-interface links, Serial0.1 to R2 (line 1) and Serial0.2 to R3 (line 2); R1 Ethernet0 has an address
    Private Sub OpenFrameRelayLab()
        Dim lab As New List(Of String)
        Dim index As Integer = 0
        For Each router As String In {"R1 100 100", "R2 400 100", "R3 250 300"}
            Dim p() As String = router.Split(" "c)
            ' Each device block is the model tag, the bracketed hostname, then x and y.
            lab.AddRange({"<2501>", "[" & p(0) & "]", p(1), p(2)})
            For Each intf As String In {"Ethernet0", "Serial0", "Serial1", "Console0"}
                index += 1
                Dim address As String = If(index = 1, "10.0.0.1", "")
                ' There are eleven fields per interface. (intf = "Serial0").ToString() writes
                ' "True" or "False", and TrimEnd gives the category, for example "Serial0" gives
                ' "Serial" and "Console0" gives "Console".
                lab.AddRange({intf, address, If(index = 1, "255.0.0.0", ""), (intf = "Serial0").ToString(), "", "", "0", intf.TrimEnd("0"c, "1"c), "0", "0", index.ToString()})
            Next
        Next
        lab.Add("<sub_int_inforamtion>")
        ' Splitting on spaces yields four sub-interface records, each ended by "EOR": two for the
        ' R1 to R2 link and two for R1 to R3, one per end.
        lab.AddRange("1 R2 Serial0 1 150 95 2 UA 1 EOR 1 R1 Serial0 1 380 95 6 UA 1 EOR 2 R3 Serial0 2 140 140 2 UA 1 EOR 1 R1 Serial0 2 265 270 10 UA 2 EOR".Split(" "c))
        lab.AddRange({"<deviceindex>", "3", "0", "0", "<description>", "lab#title", "<connectors>"})
        lab.AddRange({"130", "430", "115", "115", "Color [LightGreen]", "130", "280", "115", "315", "Color [LightGreen]"})
        ' The file goes under the user_conf subfolder, and WriteAllLines puts one value per line.
        Dim dgm As String = Path.Combine(Folder, "user_conf", "fr.dgm")
        File.WriteAllLines(dgm, lab)
        ' pgmexit runs first. RemoveADeviceWithSubInterfaceLinks opens this lab twice and expects
        ' the second open to give the lab's own state again.
        Run(frm, "pgmexit")
        ' The three calls take the same .dgm path.
        frm.opennetmap(dgm)
        Run(frm, "subint_infofromfile", dgm)
        Run(frm, "paintpic", dgm)
    End Sub

    ' After Serial0.1 (R1 to R2, line 1) went from that lab: both ends' rows, R2's link, the line and its labels
    Private Sub FirstLinkRemoved()
        Assert.Equal({"2:R3:Serial0:1", "1:R1:Serial0:1"}, Rows("select sun_int_num,todevice,tointerface,lineno from sub_int_det").Select(Function(r) String.Join(":", r)))
        ' R1 stays connected on Serial0 because Serial0.2 still joins it to R3. R2 has no link
        ' left.
        Assert.Equal({"R1:True", "R2:False", "R3:True"}, Rows("select hostname,connected from ip where interfacetype='Serial0' order by hostname").Select(Function(r) String.Join(":", r)))
        Assert.Equal(1, ln)
        ' The surviving line's coordinates move down into slot 0. Slot 1 keeps the same
        ' coordinates but is hidden.
        Assert.Equal({"130,115,280,315,True", "130,115,280,315,False"}, {Line(0), Line(1)})
        ' Two labels remain, one for each end of the surviving link.
        Assert.Equal(2, Labels().Length)
    End Sub

    <Fact>
    Public Sub PlaceEachDevice()
        ' The allowed effect is Copy and the effect starts as None, so the assertion shows that
        ' DragEnter itself sets Copy.
        Dim dragged As New DragEventArgs(New DataObject(New Bitmap(1, 1)), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.None)
        Run(frm, "picnetwork_DragEnter", frm.picnetwork, dragged)
        Assert.Equal(DragDropEffects.Copy, dragged.Effect)

        Dim items() As String = {"2501", "3620", "2950", "2970G-24T", "PC", "Server", "AccessPoint", "Wireless PC"}
        Dim offered As New List(Of String)
        Dim settings As New List(Of String)
        For i As Integer = 0 To items.Length - 1
            Dim answers As New List(Of Action(Of Form))
            ' The hostname prompt comes first; its first TextBox holds the offered default, which
            ' is recorded before OK.
            answers.Add(Sub(f)
                            offered.Add(Dialogs.Find(Of TextBox)(f).First().Text)
                            Dialogs.Press("OK")(f)
                        End Sub)
            ' Only the 3620 opens one more dialog, the module choice, between the hostname prompt
            ' and the settings dialog.
            If items(i) = "3620" Then answers.Add(Dialogs.Press("OK"))
            ' Each model's settings dialog is recognised by its type name and closed.
            answers.Add(Sub(f)
                            settings.Add(f.GetType().Name)
                            f.Close()
                        End Sub)
            Using New Dialogs(answers.ToArray())
                ' The x positions step by 60: for i = 7, 40 + 60 * 7 = 460, which matches
                ' "WP1:460:100".
                Drop(items(i), 40 + 60 * i, 100)
            End Using
        Next
        ' Defaults are numbered per prefix, so the two router models give R1 and R2 and the two
        ' switch models give SW1 and SW2.
        Assert.Equal({"R1", "R2", "SW1", "SW2", "PC1", "SR1", "AP1", "WP1"}, offered)
        Assert.Equal({"frmIPassign", "frmIPassign", "frmIPassign", "frmIPassign", "frmipv4properties", "DhcpServerForm", "frmaccesspoint", "frmipv4properties"}, settings)
        Assert.Equal({"R1:40:100", "R2:100:100", "SW1:160:100", "SW2:220:100", "PC1:280:100", "SR1:340:100", "AP1:400:100", "WP1:460:100"},
                     Rows("select hostname,xpos,ypos from devicenames order by dev_id").Select(Function(r) String.Join(":", r)))
        ' The number of ip rows each device was given depends on its model, for example 13 for the
        ' 2950 and 27 for the 2970G-24T.
        Assert.Equal({"AP1:5", "PC1:2", "R1:4", "R2:2", "SR1:1", "SW1:13", "SW2:27", "WP1:1"},
                     Rows("select hostname,count(*) from ip group by hostname order by hostname").Select(Function(r) String.Join(":", r)))
        ' What Paint draws: each icon with its name at its place
        Dim useddev(,) As String = Field(frm, "useddev")
        ' The second index is the device (7 is the eighth placed); the first index runs over x, y,
        ' model, hostname and icon path.
        Assert.Equal({"460", "100", "Wireless PC", "WP1", gstrpath & "\Pc04.ico"}, Enumerable.Range(0, 5).Select(Function(k) useddev(k, 7)))
        ' A device dropped on a placed one is not placed: no hostname is asked
        Drop("PC", 45, 105)
        ' The count stays at 8 after the drop on top of PC1.
        Assert.Equal(8, Rows("select * from devicenames").Count)
    End Sub

    <Fact>
    Public Sub EmptyOrUsedHostnameIsRefused()
        Place("2970G-24T", 40, 40)
        ' Neither drop places a device: the later query expects only SW1 and the switch dropped at
        ' 340.
        Using d As New Dialogs(Dialogs.Type("SW1"), Dialogs.Press("OK"), Dialogs.Press("Cancel"))
            Drop("2970G-24T", 140, 40)
            Drop("2970G-24T", 240, 40)
            ' Seen(1) is the second dialog shown, the message that follows the typed "SW1".
            Assert.Equal("MessageBoxForm: This hostname is already used,Please choose another name", d.Seen(1))
        End Using
        Dim offered As String = ""
        ' The first answer records the offered default and types a name with spaces. The second
        ' closes the settings dialog.
        Using New Dialogs(Sub(f)
                              offered = Dialogs.Find(Of TextBox)(f).First().Text
                              Dialogs.Type("lab core switch")(f)
                          End Sub, Sub(f) f.Close())
            Drop("2970G-24T", 340, 40)
        End Using
        ' The refused drops did not use up a number, so SW2 is still offered.
        Assert.Equal("SW2", offered)
        ' The typed "lab core switch" is stored without its spaces.
        Assert.Equal({"SW1", "labcoreswitch"}, Rows("select hostname from devicenames order by dev_id").Select(Function(r) r(0)))
    End Sub

    <Fact>
    Public Sub ChooseRouterModules()
        Using New Dialogs(Dialogs.Press("OK"), Sub(f)
                                                   ' The first visible, enabled combo box is the module
                                                   ' choice that takes effect; "4 Serial" yields Slot
                                                   ' 0/Serial0 to Serial3.
                                                   Dialogs.Find(Of ComboBox)(f).First(Function(c) c.Visible AndAlso c.Enabled).Text = "4 Serial"
                                                   Dialogs.Press("OK")(f)
                                               End Sub, Sub(f) f.Close())
            Drop("3620", 40, 40)
        End Using
        Assert.Equal({"Ethernet0:Ethernet", "Console0:Console", "Slot 0/Serial0:Serial", "Slot 0/Serial1:Serial", "Slot 0/Serial2:Serial", "Slot 0/Serial3:Serial"},
                     Rows("select interfacetype,int_category from ip where hostname='R1'").Select(Function(r) String.Join(":", r)))
        ' A model with five WAN slots: the module chosen in the fifth is created too
        For Each slot As String In {"Slot 2", "Slot 3", "Slot 4"}
            ' The slot is passed as a positional "?" parameter.
            Execute("insert into slot_info(ref, slot_number) values(2, ?)", slot)
            ' last_insert_rowid() ties each interface row to the slot row just inserted.
            Execute("insert into interface_info(ref, interface_type, interface_num) values(last_insert_rowid(), 'Serial', '2')")
        Next
        Using New Dialogs(Dialogs.Press("OK"), Sub(f)
                                                   ' The last visible combo box is the fifth WAN slot,
                                                   ' Slot 4. Its "2 Serial" must yield Slot 4/Serial0
                                                   ' and Serial1.
                                                   Dialogs.Find(Of ComboBox)(f).Last(Function(c) c.Visible).Text = "2 Serial"
                                                   Dialogs.Press("OK")(f)
                                               End Sub, Sub(f) f.Close())
            Drop("3620", 140, 40)
        End Using
        Assert.Equal({"Slot 4/Serial0", "Slot 4/Serial1"}, Rows("select interfacetype from ip where hostname='R2' and interfacetype like 'Slot%'").Select(Function(r) r(0)))
    End Sub

    <Fact>
    Public Sub ConnectTwoDevices()
        Place("2501", 40, 40, "2501", 240, 40)
        Using New Dialogs(Pick("Serial0", dce:=True), Pick("Serial0"))
            Drop("Serial", 50, 50)
            ' A move with no button pressed, during a connection, draws the loose end of the line.
            ' The asserted end, 140,130, is near the pointer at 150,120 but not on it.
            Mouse("picnetwork_MouseMove", MouseButtons.None, 150, 120)
            Assert.Equal("50,50,140,130,True", Line(0))
            ' The click on R2 (icon at 240,40) ends the line exactly at the click point, 250,50.
            Mouse("picnetwork_MouseDown", MouseButtons.Left, 250, 50)
        End Using
        ' dce:=True on the first Pick makes R1's end DCE, so R2's end is DTE. Each row names the
        ' other end's device and interface and shares line number 1.
        Assert.Equal({"Serial0:R1:True:R2:Serial0:1:DCE (Data Circuit - Terminating Equipment)", "Serial0:R2:True:R1:Serial0:1:DTE (Data Terminal Equipment)"},
                     Rows("select interfacetype,hostname,connected,todevice,tointerface,lineno,conn_type from ip where connected=true order by hostname").Select(Function(r) String.Join(":", r)))
        Assert.Equal("50,50,250,50,True", Line(0))
        Assert.Equal({"S0", "S0"}, Labels())
        ' The line is drawn over the design area in the cable's colour
        Using picture As New Bitmap(frm.picnetwork.Width, frm.picnetwork.Height)
            ' DrawToBitmap raises picnetwork's Paint handlers, so the lines drawn on Paint are in
            ' the picture.
            frm.picnetwork.DrawToBitmap(picture, New Rectangle(Point.Empty, picture.Size))
            ' (150, 50) lies on the line from 50,50 to 250,50, and red is the colour expected for
            ' a Serial cable.
            Assert.Equal(Color.Red.ToArgb(), picture.GetPixel(150, 50).ToArgb())
        End Using
        ' A repaint the system asks for (the window uncovered) draws the devices and their names too
        booldoinvoke = True
        Using picture As New Bitmap(frm.picnetwork.Width, frm.picnetwork.Height)
            frm.picnetwork.DrawToBitmap(picture, New Rectangle(Point.Empty, picture.Size))
            ' The area searched spans x 40 to 69 and y 70 to 84, just below R1's icon at 40,40.
            Assert.Contains(Color.Black.ToArgb(), From x In Enumerable.Range(40, 30) From y In Enumerable.Range(70, 15) Select picture.GetPixel(x, y).ToArgb())
        End Using
    End Sub

    <Fact>
    Public Sub OnlyFreeInterfacesOfTheCableAreOffered()
        Place("2950", 40, 40, "PC", 240, 40)
        ' The PC takes FastEthernet0/1 on the switch, so that interface is no longer free.
        Connect("Ethernet", 240, 40, "Ethernet0", 40, 40, "FastEthernet0/1")
        Dim offered As New List(Of String)
        Using d As New Dialogs(Sub(f)
                                   offered.AddRange(CType(f, frminterfaces).lstFreeInterfaces.Items.Cast(Of String)())
                                   Dialogs.Press("cmdclose")(f)
                               End Sub, Dialogs.Press("OK"))
            ' The Fast Ethernet drop lists the switch's free interfaces and is closed unconnected.
            ' The Serial drop finds none on the 2950 and only gets a message.
            Drop("Fast Ethernet", 50, 50)
            Drop("Serial", 50, 50)
            Assert.Equal("MessageBoxForm: There are no free interfaces for this device", d.Seen(1))
        End Using
        ' Enumerable.Range(2, 11) gives 2 to 12, so FastEthernet0/2 to 0/12 are offered and 0/1 is
        ' not.
        Assert.Equal(Enumerable.Range(2, 11).Select(Function(n) "FastEthernet0/" & n), offered)
        ' Neither refused drop added a line, so the one Ethernet line is all that remains.
        Assert.Equal(1, ln)
        offered.Clear()
        Using New Dialogs(Sub(f)
                              offered.AddRange(CType(f, frminterfaces).lstFreeInterfaces.Items.Cast(Of String)())
                              Dialogs.Press("cmdclose")(f)
                          End Sub)
            ' The Console cable dropped on the PC (icon at 240,40) offers only its Console0.
            Drop("Console", 250, 50)
        End Using
        Assert.Equal({"Console0"}, offered)
    End Sub

    <Fact>
    Public Sub AbandonAConnection()
        Place("2501", 40, 40)
        ' The first drop is closed without a pick. The second picks Serial0, and Cancel answers
        ' what the click on empty space brings up.
        Using New Dialogs(Dialogs.Press("cmdclose"), Pick("Serial0"), Dialogs.Press("Cancel"))
            Drop("Serial", 50, 50)
            ' Closing the interface dialog leaves no line behind.
            Assert.Equal(0, ln)
            Drop("Serial", 50, 50)
            Assert.Equal(1, ln)
            ' (300, 200) is on no device, so this click abandons the half-drawn connection.
            Mouse("picnetwork_MouseDown", MouseButtons.Left, 300, 200)
        End Using
        Assert.Equal(0, ln)
        Assert.False(Field(frm, "conmove"))
        ' Abandoning the connection removes the ShapeContainer from picnetwork as well as the line
        ' count.
        Assert.Empty(frm.picnetwork.Controls.OfType(Of ShapeContainer)())
        Assert.Empty(Rows("select * from ip where connected=true or lineno<>0"))
    End Sub

    <Fact>
    Public Sub AssignAddresses()
        Place("2501", 40, 40, "2950", 240, 40, "2970G-24T", 440, 40)
        Dim listed As String = ""
        Using d As New Dialogs(Sub(f)
                                   Dim a As frmIPassign = f
                                   ' Click is needed here: the form acts on lstintname's Click
                                   ' handler, not on a SelectedItem set alone.
                                   Click(a, "lstintname_Click", a.lstintname, "Serial0")
                                   a.txtipaddress.Text = "10..0.1"
                                   a.txtmaskaddress.Text = "255.0.0.0"
                                   a.cmdipassign.PerformClick()
                                   a.txtipaddress.Text = "10.0.0.1"
                                   a.cmdipassign.PerformClick()
                                   ' Index 1 of the address list holds the address just assigned
                                   ' to Serial0.
                                   listed = a.lstipaddress.Items(1)
                                   ' The arrow keys move the selection without a click
                                   a.lstintname.SelectedItem = "Serial1"
                                   a.txtipaddress.Text = "10.0.0.5"
                                   a.txtmaskaddress.Text = "255.0.0.0"
                                   a.cmdipassign.PerformClick()
                                   a.cmdclose.PerformClick()
                               End Sub, Dialogs.Press("OK"), Dialogs.Press("OK"))
            Menu(45, 45, frm.mnuconfigdev)
            ' Seen lists every dialog in the order shown: the assign form itself, then the two
            ' messages answered by the two OKs.
            Assert.Equal({"frmIPassign: IP Address assign", "MessageBoxForm: Invalid IP address", "MessageBoxForm: Invalid IPaddress"}, d.Seen)
        End Using
        Assert.Equal("10.0.0.1", listed)
        ' A closed dialog that showed messages is finalized without taking the program down
        GC.Collect()
        GC.WaitForPendingFinalizers()
        For Each sw As String In {"245 192.168.1.2", "445 192.168.1.3"}
            Using New Dialogs(Sub(f)
                                  Dim a As frmIPassign = f
                                  a.txtipaddress.Text = sw.Split(" "c)(1)
                                  a.txtmaskaddress.Text = "255.255.255.0"
                                  a.cmdipassign.PerformClick()
                                  a.cmdclose.PerformClick()
                              End Sub)
                ' The switches sit at 240 and 440, and the menu is opened 5 pixels inside each
                ' icon.
                Menu(CInt(sw.Split(" "c)(0)), 45, frm.mnuconfigdev)
            End Using
        Next
        ' Both switch addresses land on FastEthernet1, so the dialog is expected to be on that
        ' interface before any click.
        Assert.Equal({"R1:Serial0:10.0.0.1:255.0.0.0", "R1:Serial1:10.0.0.5:255.0.0.0", "SW1:FastEthernet1:192.168.1.2:255.255.255.0", "SW2:FastEthernet1:192.168.1.3:255.255.255.0"},
                     Rows("select hostname,interfacetype,ipadd,maskadd from ip where ipadd like '1%' order by hostname").Select(Function(r) String.Join(":", r)))
    End Sub

    <Fact>
    Public Sub AddressCheck()
        ' The row inserted for R1 Serial0 holds the address that check_iprepeat compares against.
        devicenet = "R1"
        Execute("insert into ip(interfacetype,ipadd,hostname) values('Serial0','10.0.0.1','R1')")
        Dim check As MethodInfo = GetType(frmIPassign).GetMethod("condto_checkipandmask", Hidden)
        Dim repeat As MethodInfo = GetType(frmIPassign).GetMethod("check_iprepeat", Hidden)
        ' The three OKs answer the three messages that the refused addresses raise; the valid
        ' fourth raises none.
        Using assign As New frmIPassign, d As New Dialogs(Dialogs.Press("OK"), Dialogs.Press("OK"), Dialogs.Press("OK"))
            Assert.Equal({False, False, False, True}, {"10..0.1", "256.0.0.1", "10.0.0", "10.0.0.2"}.Select(Function(a) CBool(check.Invoke(assign, {a, "IP"}))))
            Assert.Equal({"MessageBoxForm: Invalid IP address", "MessageBoxForm: Invalid IP address", "MessageBoxForm: wrong IP address format"}, d.Seen)
            Assert.Equal({True, False}, {"Serial1", "Serial0"}.Select(Function(i) CBool(repeat.Invoke(assign, {"10.0.0.1", i}))))
        End Using
    End Sub

    <Fact>
    Public Sub ViewProperties()
        OpenFrameRelayLab()
        ' The 2950 at (100,250) has the switch properties opened on it at the end.
        Place("2950", 100, 250)
        Dim shown As New List(Of String)
        Using New Dialogs(Sub(f)
                              Dim s As frmdevicestats = f
                              shown.Add(s.lblDeviceName.Text)
                              shown.Add(s.lstInterfaces.Items(0) & " " & s.lstIpAddress.Items(0) & " " & s.lstMaskAddress.Items(0))
                              shown.Add(s.lstConnections.Items(1))
                              ' Serial0 has sub-interfaces, so clicking it opens frmSubintProp
                              ' once this dialog is closed.
                              Click(s, "lstInterfaces_Click", s.lstInterfaces, "Serial0")
                              f.Close()
                          End Sub, Sub(f)
                                       Dim p As frmSubintProp = f
                                       For Each list As ListBox In {p.lstintname, p.lstcondevname, p.lstintsubif}
                                           shown.Add(String.Join(" ", list.Items.Cast(Of Object)()))
                                       Next
                                       ' Remove, shown here too, takes the link to R2 away
                                       p.lstintname.SelectedItem = "Serial0.1"
                                       ' Removing Serial0.1 here has the same effect as removing
                                       ' it through Remove Connection, as FirstLinkRemoved checks.
                                       p.cmdremove.PerformClick()
                                       p.cmdclose.PerformClick()
                                   End Sub, Dialogs.Press("OK"), Sub(f)
                                                Dim s As frmSwdevicestats = f
                                                shown.Add(s.lblDeviceName.Text & s.lstports.Items.Count & " " & s.lstConStat.Items(0))
                                                f.Close()
                                            End Sub)
            ' The left MouseDown at R1's corner (100,100) selects R1, and the double-click that
            ' follows opens its interface details.
            Mouse("picnetwork_MouseDown", MouseButtons.Left, 100, 100)
            Run(frm, "picnetwork_DoubleClick", frm.picnetwork, EventArgs.Empty)
            ' The switch's properties are frmSwdevicestats, a different form from frmdevicestats
            ' used for the router.
            Menu(105, 255, frm.mnudevprop)
        End Using
        Assert.Equal({"R1(2501) Interface Configuration Details ", "Ethernet0 10.0.0.1 255.0.0.0", "Please Click on the interface to view Subinterface details,", "Serial0.1 Serial0.2", "R2 R3", "Serial0.1 Serial0.1", "SW1(2950) Properties 12 Not Connected"}, shown)
        FirstLinkRemoved()
    End Sub

    <Fact>
    Public Sub RemoveAConnection()
        Place("2501", 40, 40, "2501", 240, 40)
        Connect("Serial", 40, 40, "Serial0", 240, 40, "Serial0")
        RemoveConnection(45, 45, "Serial0")
        ' Removing the link resets both ends: connected False, todevice back to "UA" and lineno 0.
        Assert.Equal({"R1:False:UA:0", "R2:False:UA:0"}, Rows("select hostname,connected,todevice,lineno from ip where interfacetype='Serial0' order by hostname").Select(Function(r) String.Join(":", r)))
        Assert.Equal(0, ln)
        ' The line shape is kept in Line1 but hidden.
        Assert.False(frm.Line1(0).Visible)
        Assert.Empty(Labels())
    End Sub

    <Fact>
    Public Sub RemoveASubInterfaceLink()
        OpenFrameRelayLab()
        Dim far As String = ""
        Using New Dialogs(Sub(f)
                              Dim r As frmremcon = f
                              ' Clicking an interface with sub-interfaces opens frmSubintProp
                              ' after frmremcon closes, instead of removing the interface at once.
                              Click(r, "lstRemInt_Click", r.lstRemInt, "Serial0")
                              r.cmdclose.PerformClick()
                          End Sub, Sub(f)
                                       Dim p As frmSubintProp = f
                                       far = String.Join(" ", p.lstcondevname.Items.Cast(Of Object)())
                                       p.lstintname.SelectedItem = "Serial0.1"
                                       p.cmdremove.PerformClick()
                                       p.cmdclose.PerformClick()
                                   End Sub, Dialogs.Press("OK"))
            ' (105, 105) falls inside R1's icon at 100,100.
            Menu(105, 105, frm.mnuremcon)
        End Using
        Assert.Equal("R2 R3", far)
        FirstLinkRemoved()
        ' Serial0 itself, still joined to R3 through Serial0.2, is removed: the line to R3 stays
        RemoveConnection(105, 105, "Serial0")
        Assert.Equal(1, ln)
        Assert.Equal("130,115,280,315,True", Line(0))
    End Sub

    <Fact>
    Public Sub AddAFrameRelayLinkToAnInterfaceWithSubInterfaces()
        OpenFrameRelayLab()
        Dim offered As String = ""
        ' The Frame Relay cable lands on R2 (400,100), which gives Serial1. The click on R1 then
        ' lists R1's choices before picking Serial0.
        Using New Dialogs(Pick("Serial1"), Sub(f)
                                               offered = String.Join(" ", CType(f, frminterfaces).lstFreeInterfaces.Items.Cast(Of Object)())
                                               Pick("Serial0")(f)
                                           End Sub)
            Drop("Frame Relay", 410, 110)
            Mouse("picnetwork_MouseDown", MouseButtons.Left, 110, 110)
        End Using
        ' Serial0 is offered on R1 although it is in use, because it already carries sub-interface
        ' links.
        Assert.Equal("Serial0 Serial1", offered)
        ' The new link becomes sub-interface 3 of Serial0, after the lab's 1 and 2.
        Assert.Equal({"1:R2:Serial0", "2:R3:Serial0", "3:R2:Serial1"}, Rows("select sun_int_num,todevice,tointerface from sub_int_det where ref = 2 order by sun_int_num").Select(Function(r) String.Join(":", r)))
    End Sub

    <Fact>
    Public Sub RemovingALinkRenumbersTheLaterOnes()
        ThreeRouters()
        Dim third As String = Line(2)
        RemoveConnection(245, 45, "Serial1")
        Assert.Equal({"R1:Serial0:1", "R1:Ethernet0:2", "R2:Serial0:1", "R3:Ethernet0:2"},
                     Rows("select hostname,interfacetype,lineno from ip where lineno<>0 order by hostname,lineno").Select(Function(r) String.Join(":", r)))
        Assert.Equal(2, ln)
        ' The former third line's coordinates move into slot 1, and slot 2 is hidden.
        Assert.Equal(third, Line(1))
        Assert.False(frm.Line1(2).Visible)
        Assert.Equal({"E0", "E0", "S0", "S0"}, Labels().OrderBy(Function(t) t))
    End Sub

    <Fact>
    Public Sub RemoveADevice()
        ThreeRouters()
        Dim third As String = Line(2)
        Using New Dialogs(Dialogs.Press("Yes"), Dialogs.Press("OK"))
            Menu(245, 45, frm.mnuremdev)
        End Using
        Assert.Equal({"R1", "R3"}, Rows("select hostname from devicenames order by hostname").Select(Function(r) r(0)))
        Assert.Empty(Rows("select * from ip where hostname='R2' or todevice='R2'"))
        Assert.Equal({"R1:Ethernet0:1", "R3:Ethernet0:1"}, Rows("select hostname,interfacetype,lineno from ip where lineno<>0 order by hostname").Select(Function(r) String.Join(":", r)))
        Assert.Equal(1, ln)
        Assert.Equal(third, Line(0))
        ' DeviceCount is read as a private field and expected to drop from 3 to 2.
        Assert.Equal(2, Field(frm, "DeviceCount"))
        Assert.Equal({"E0", "E0"}, Labels())
    End Sub

    ' R3 (line 2) from the Frame Relay lab, then, from the lab again, R1 with both its links
    <Fact>
    Public Sub RemoveADeviceWithSubInterfaceLinks()
        OpenFrameRelayLab()
        Using New Dialogs(Dialogs.Press("Yes"), Dialogs.Press("OK"))
            Menu(255, 305, frm.mnuremdev)
        End Using
        Assert.Equal(1, ln)
        Assert.Equal("130,115,430,115,True", Line(0))
        ' The two rows left are the two ends of the R1 to R2 link.
        Assert.Equal(2, Rows("select * from sub_int_det").Count)
        OpenFrameRelayLab()
        Using New Dialogs(Dialogs.Press("Yes"), Dialogs.Press("OK"))
            ' R1 carries both links, so removing it leaves no lines, no sub-interface rows and no
            ' connected interface.
            Menu(105, 105, frm.mnuremdev)
        End Using
        Assert.Equal(0, ln)
        Assert.Empty(Rows("select * from sub_int_det"))
        Assert.Empty(Rows("select * from ip where connected=true"))
    End Sub

    <Fact>
    Public Sub MoveADevice()
        Place("2501", 40, 40, "2501", 240, 40)
        Connect("Serial", 40, 40, "Serial0", 240, 40, "Serial0")
        ' R1 taken by its middle: the end of the line on R1 keeps its place on the icon
        Mouse("picnetwork_MouseDown", MouseButtons.Left, 55, 55)
        ' The move goes from (55, 55), 15 pixels inside R1's icon at 40,40, to the release at
        ' (300, 200).
        Mouse("picnetwork_MouseMove", MouseButtons.Left, 300, 200)
        Mouse("picnetwork_MouseUp", MouseButtons.Left, 300, 200)
        ' R1 is stored at the release point, 300,200. Its line end keeps the 10,10 offset it had
        ' from R1's corner at 40,40, so 50,50 becomes 310,210.
        Assert.Equal("310,210,250,50,True", Line(0))
        Assert.Equal({"300", "200"}, Rows("select xpos,ypos from devicenames where hostname='R1'")(0))
        Dim label() As String = Rows("select label_x,label_y from ip where hostname='R1' and interfacetype='Serial0'")(0)
        ' The label is only required to fall within 50 pixels of R1's new position.
        Assert.InRange(CInt(label(0)), 250, 350)
        Assert.InRange(CInt(label(1)), 150, 250)
        ' R3, placed just above R2's end of the line, is dragged away
        Place("2501", 240, 20)
        ' (245, 25) is inside R3's icon (240,20) and just above R2's line end at 250,50; the drag
        ' must move R3.
        Mouse("picnetwork_MouseDown", MouseButtons.Left, 245, 25)
        Mouse("picnetwork_MouseMove", MouseButtons.Left, 100, 300)
        Mouse("picnetwork_MouseUp", MouseButtons.Left, 100, 300)
        Assert.Equal({"100", "300"}, Rows("select xpos,ypos from devicenames where hostname='R3'")(0))
    End Sub

    <Fact>
    Public Sub NewDesignAndExit()
        Place("2501", 40, 40, "2501", 240, 40)
        Connect("Serial", 40, 40, "Serial0", 240, 40, "Serial0")
        ' Cancel on the first question leaves the design as it is.
        Using New Dialogs(Dialogs.Press("Cancel"))
            frm.mnunew.PerformClick()
        End Using
        Assert.Equal(2, Rows("select * from devicenames").Count)
        Assert.Equal(1, ln)
        ' Yes followed by Cancel also keeps both devices and the line.
        Using New Dialogs(Dialogs.Press("Yes"), Dialogs.Press("Cancel"))
            frm.mnunew.PerformClick()
        End Using
        Assert.Equal(2, Rows("select * from devicenames").Count)
        Assert.Equal(1, ln)
        ' No clears the design without saving: devices, lines and the lab title are reset.
        Using New Dialogs(Dialogs.Press("No"))
            frm.mnunew.PerformClick()
        End Using
        Assert.Empty(Rows("select * from devicenames"))
        Assert.Equal(0, ln)
        Assert.Equal("Enter the Lab Title here", frm.txtnetlabel.Text)
        Place("2501", 40, 40)
        ' After New, hostname numbering starts again at R1.
        Assert.Equal("R1", Rows("select hostname from devicenames")(0)(0))

        ' The first exit is cancelled at the save question. The second answers Yes, then Cancel,
        ' and the form still stays open.
        Using d As New Dialogs(Dialogs.Press("Cancel"), Dialogs.Press("Yes"), Dialogs.Press("Cancel"))
            frm.cmdexit.PerformClick()
            Assert.Equal("MessageBoxForm: Do you want to save the network", d.Seen.Single())
            frm.cmdexit.PerformClick()
        End Using
        Assert.False(frm.IsDisposed)
        Assert.Equal(1, Rows("select * from devicenames").Count)
        Try
            ' These bounds are set before the form closes, so the new form must come up with them.
            frm.Bounds = New Rectangle(30, 40, 900, 600)
            ' cmdcancel disposes the form and empties devicenames.
            frm.cmdcancel.PerformClick()
            Assert.True(frm.IsDisposed)
            Assert.Empty(Rows("select * from devicenames"))
            Using again As New frmdesmain
                again.Show()
                Assert.Equal(New Rectangle(30, 40, 900, 600), again.Bounds)
            End Using
        Finally
            ' DeleteSetting removes the application's stored settings even when an assertion
            ' fails, so the saved bounds do not carry into later tests or runs.
            DeleteSetting("Networkpluslabsim")
        End Try
    End Sub
End Class
