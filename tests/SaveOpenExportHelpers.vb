' Helper of the save/open/export tests: a small design built through the designer's own placing
' routines.
Partial Public Class SaveOpenExportTests

    ' R1 and R-2 (2501) and SW1 (2950) placed by the placing routines; R1 Serial0 - R-2 Serial0
    ' (serial, red line) and R1 Ethernet0 - SW1 FastEthernet0/1 (Ethernet, black line) joined as
    ' create_linecontrol and frminterfaces join them; a sub-interface on the serial link; title
    ' and description.
    Private Shared Sub Design(ByVal frm As frmdesmain)
        Place(frm, "2501", "R1", 100, 80)
        Place(frm, "2501", "R-2", 400, 80)
        Place(frm, "2950", "SW1", 100, 300)
        SetField(frm, "_routerCount", 2)
        SetField(frm, "_switchCount", 1)
        Execute("update ip set ipadd = ?, maskadd = ? where hostname = ? and interfacetype = ?", "10.0.0.1", "255.0.0.0", "R1", "Serial0")
        Execute("update ip set ipadd = ?, maskadd = ? where hostname = ? and interfacetype = ?", "10.0.0.2", "255.0.0.0", "R-2", "Serial0")
        Execute("update ip set ipadd = ?, maskadd = ? where hostname = ? and interfacetype = ?", "192.168.1.1", "255.255.255.0", "R1", "Ethernet0")
        Link(frm, "Serial", "R1", "Serial0", "R-2", "Serial0", 130, 95, 430, 95)
        Link(frm, "Ethernet", "R1", "Ethernet0", "SW1", "FastEthernet0/1", 130, 95, 130, 315)
        Execute("insert into sub_int_det values(1, 'R-2', 'Serial0', 1, 200, 110, (select ip_index from ip where hostname = 'R1' and interfacetype = 'Serial0'), 'Serial0', 1)")
        frm.txtnetlabel.Text = "Lab one"
        frm.txtnetdes.Text = "Two routers and a switch"
        SetField(frm, "pic_refresh", True)
        Run(frm, "paintpic", "")
    End Sub

    Private Shared Sub Place(ByVal frm As frmdesmain, ByVal model As String, ByVal host As String, ByVal x As Integer, ByVal y As Integer)
        Fresh.Place(frm, model, host)
        Execute("update devicenames set xpos = ?, ypos = ? where hostname = ?", x, y, host)
        SetField(frm, "picedit", True)
    End Sub

    Private Shared Sub Link(ByVal frm As frmdesmain, ByVal cable As String, ByVal host1 As String, ByVal int1 As String, ByVal host2 As String, ByVal int2 As String,
                     ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer)
        SetField(frm, "seldev", cable)
        Run(frm, "create_linecontrol")
        frm.Line1(ln).X1 = x1 : frm.Line1(ln).Y1 = y1 : frm.Line1(ln).X2 = x2 : frm.Line1(ln).Y2 = y2
        ln += 1
        Dim sql As String = "update ip set todevice = ?, tointerface = ?, lineno = ?, connected = true, conn_type = 'DTE', label_x = ?, label_y = ? where hostname = ? and interfacetype = ?"
        Execute(sql, host2, int2, ln, x1 + 20, y1 + 10, host1, int1)
        Execute(sql, host1, int1, ln, x2 - 20, y2 - 10, host2, int2)
    End Sub
End Class
