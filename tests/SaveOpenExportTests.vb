' Save a design to .dgm and open it again, export it to .exp; lab title and description.
Partial Public Class SaveOpenExportTests

    Private ReadOnly Dgm As String = Path.Combine(Folder, "user_conf", "lab.dgm")
    Private ReadOnly Exp As String = Path.Combine(Folder, "user_conf", "lab.exp")

    <Fact>
    Public Sub SaveThenOpenGivesTheSameDesign()
        Database()
        Using frm As New frmdesmain
            frm.Show()
            Design(frm)
            Dim before = Snapshot(frm)
            SaveNewOpen(frm)
            Assert.Equal(before, Snapshot(frm))
            Dim useddev = CType(Field(frm, "useddev"), String(,))
            Assert.Equal({"100 80 2501 R1", "400 80 2501 R-2", "100 300 2950 SW1"},
                         Enumerable.Range(0, Field(frm, "DeviceCount")).Select(Function(i) String.Join(" ", useddev(0, i), useddev(1, i), useddev(2, i), useddev(3, i))))
            Assert.Equal({2, 1, 0}, {Field(frm, "_routerCount"), Field(frm, "_switchCount"), Field(frm, "_pcCount")})
            Assert.Equal("Lab one", frm.txtnetlabel.Text)
            Assert.Equal("Two routers and a switch", frm.txtnetdes.Text)
        End Using
    End Sub

    ' Two exports in one run (configdata is dropped and made again each time); the second file is
    ' compared with what the design holds. R-2 needs brackets as a column name of configdata.
    <Fact>
    Public Sub ExportWritesWhatTheDesignHolds()
        Database()
        Using frm As New frmdesmain
            frm.Show()
            Design(frm)
            Dim picture As String = Path.ChangeExtension(Exp, "jpeg")
            File.Delete(Exp)
            Using New Dialogs(Dialogs.FileName("lab")) : frm.cmdexpconf.PerformClick() : End Using
            File.Delete(Exp) : File.Delete(picture)
            Using New Dialogs(Dialogs.FileName("lab")) : frm.mnuexportconfig.PerformClick() : End Using
            Dim lines = File.ReadAllLines(Exp)
            Dim text = String.Join(vbLf, lines)
            Dim tags = {"<routing information>", "<ospf information>", "<eigrp information>", "<description>", "<bgp information>", "<switchmacaddress>", "<dev_coordinates>", "<dev_conntype>",
                        "<pcipv4prop>", "<pcipv4wirelessprop>", "<accpointautoconfdhcp>", "<accpointstaticip>", "<accpointwireless>", "<Dhcpserverparameter>", "<dhcpuserlogin>", "<accpointmacfilter>", "<subint information>"}
            Dim at = tags.Select(Function(t) Array.IndexOf(lines, t)).ToArray()
            Assert.Equal(at.OrderBy(Function(i) i), at)
            Assert.DoesNotContain(-1, at)
            Dim section = Function(n As Integer) String.Join(vbLf, lines.Skip(at(n)).Take(at(n + 1) - at(n))) & vbLf
            For Each r In Rows("select n.hostname, t.device, i.interfacetype, i.ipadd, i.maskadd from devicenames n join devicetemplate t on t.dev_index = n.ref join ip i on i.hostname = n.hostname")
                Dim host = Array.IndexOf(lines, "[" & r(0) & "]")
                Dim block = lines.Skip(host + 1).TakeWhile(Function(l) Not l.StartsWith("<"))
                Assert.Equal("<" & r(1) & ">", lines(host - 1))
                Assert.Contains("hostname:" & r(0), block)
                Assert.Contains(r(2) & "_ip_address:" & If(r(3) = "", "Unassigned", r(3)), block)
                Assert.Contains(r(2) & "_dec_mask:" & If(r(4) = "", "Unassigned", r(4)), block)
            Next
            Dim serial As String = "<R1>\nSerial0\n10\.0\.0\.1\n255\.0\.0\.0\nR-2\nSerial0\n1\n"
            Assert.Matches(serial & "\d+\n00A0\.c914\.[a-f]\d[a-f]\d\n", section(0))
            Assert.Matches(serial & "\d+\n", section(1))
            Assert.Matches(serial & "\d+\n", section(2))
            Assert.Matches(serial, section(4))
            Assert.Contains("<R1>" & vbLf & "Serial0.1" & vbLf, section(0))
            Assert.Equal("Two routers and a switch#Lab one", lines(at(3) + 1))
            For Each r In Rows("select * from switch_macaddr").Concat(Rows("select * from devicenames")).Concat(Rows("select hostname, interfacetype, conn_type from ip where conn_type <> 'UA'"))
                Assert.Contains(vbLf & String.Join(vbLf, r) & vbLf & "[EOR]" & vbLf, text)
            Next
            Assert.EndsWith("<subint information>" & vbLf & "<R1>" & vbLf & "Serial0" & vbLf & "1", text)
            Using image = Drawing.Image.FromFile(picture)
                Assert.Equal(frm.picnetwork.Size, image.Size)
            End Using
        End Using
    End Sub

    ' The .dgm keeps "description#title" on one line, so a title left empty writes the description
    ' alone, and an emptied description writes "#title". Both come back on open, and an emptied
    ' description is the placeholder again, which export asks for and writes as empty.
    <Fact>
    Public Sub DescriptionAloneOrTitleAloneComeBack()
        Database()
        Using frm As New frmdesmain
            frm.Show()
            Design(frm)
            frm.txtnetlabel.Text = ""
            SaveNewOpen(frm)
            Assert.Equal("Two routers and a switch", frm.txtnetdes.Text)
            frm.txtnetlabel.Text = "Lab one"
            frm.txtnetdes.Text = ""
            SaveNewOpen(frm)
            Assert.Equal("Lab one", frm.txtnetlabel.Text)
            File.Delete(Exp)
            Using New Dialogs(Dialogs.Press("No"), Dialogs.FileName("lab")) : frm.cmdexpconf.PerformClick() : End Using
            Assert.Equal(" #Lab one", File.ReadAllLines(Exp).SkipWhile(Function(l) l <> "<description>").ElementAt(1))
        End Using
    End Sub

    ' Placeholders count as empty: export asks for the title (Yes stops it and empties the box for
    ' typing), then for the description; No to both writes an empty description. The key filter
    ' keeps '#', the separator of the .dgm line, out of both boxes.
    <Fact>
    Public Sub TitleAndDescriptionAskedForAndFiltered()
        Database()
        Using frm As New frmdesmain
            frm.Show()
            Design(frm)
            frm.txtnetlabel.Text = "Enter the Lab Title here"
            frm.txtnetdes.Text = "Please enter the description of the lab here"
            File.Delete(Exp)
            Using New Dialogs(Dialogs.Press("Yes")) : frm.cmdexpconf.PerformClick() : End Using
            Assert.False(File.Exists(Exp))
            Assert.Equal("", frm.txtnetlabel.Text)
            Using New Dialogs(Dialogs.Press("No"), Dialogs.Press("No"), Dialogs.FileName("lab")) : frm.cmdexpconf.PerformClick() : End Using
            Assert.Equal(" ", File.ReadAllLines(Exp).SkipWhile(Function(l) l <> "<description>").ElementAt(1))
            For Each box In {frm.txtnetlabel, frm.txtnetdes}
                Dim keys = "a#Z 1.".Select(Function(c) New KeyPressEventArgs(c)).ToArray()
                For Each k In keys
                    GetType(Control).GetMethod("OnKeyPress", Hidden).Invoke(box, {k})
                Next
                Assert.Equal({False, True, False, False, False, False}, keys.Select(Function(k) k.Handled))
            Next
        End Using
    End Sub

    <Fact>
    Public Sub NothingDesignedIsNotSavedOrExported()
        Database()
        Using frm As New frmdesmain
            frm.Show()
            Using New Dialogs(Dialogs.Press("OK")) : frm.cmdsaveconf.PerformClick() : End Using
            Using New Dialogs(Dialogs.Press("OK")) : frm.mnuexportconfig.PerformClick() : End Using
        End Using
    End Sub

    Private Sub SaveNewOpen(ByVal frm As frmdesmain)
        File.Delete(Dgm)
        Using New Dialogs(Dialogs.FileName("lab")) : frm.cmdsaveconf.PerformClick() : End Using
        Using New Dialogs() : frm.mnunew.PerformClick() : End Using
        Assert.Empty(Rows("select * from devicenames"))
        Using New Dialogs(Dialogs.FileName("lab")) : frm.cmdopenconffile.PerformClick() : End Using
    End Sub

    ' Everything the design holds and a .dgm carries, as text: devices, interfaces, sub-interfaces,
    ' lines and the interface labels drawn. An empty address or peer reads back as "UA", and so
    ' does a switch uplink's peer "NA": the file writes no peer for an unconnected interface.
    Private Function Snapshot(ByVal frm As frmdesmain) As List(Of String)
        Dim text As New List(Of String)
        For Each sql In {"select hostname,xpos,ypos,ref from devicenames order by hostname",
                         "select interfacetype,ipadd,maskadd,hostname,connected,todevice,tointerface,lineno,int_category,label_x,label_y,ip_index from ip order by ip_index",
                         "select * from sub_int_det order by ref"}
            text.AddRange(Rows(sql).Select(Function(r) String.Join("|", r.Select(Function(v) If(v = "" Or v = "NA", "UA", v)))))
        Next
        For i As Integer = 0 To ln - 1
            text.Add(String.Join("|", frm.Line1(i).X1, frm.Line1(i).Y1, frm.Line1(i).X2, frm.Line1(i).Y2, frm.Line1(i).BorderColor.Name, frm.Line1(i).Visible))
        Next
        text.AddRange(CType(Field(frm, "strint_text"), String()))
        Return text
    End Function
End Class
