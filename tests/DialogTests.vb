' Access point, wireless and DHCP server dialogs
Public Class DialogTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance of this class for each Fact, so every test gets a fresh database
    ''' and its own designer.
    ''' </summary>
    Private ReadOnly designer As frmdesmain

    Public Sub New()
        Database()
        designer = New frmdesmain
        designer.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Disposing the designer here matches the Show in the constructor.
        designer.Dispose()
    End Sub

    ' Both ends stored as connected, as frminterfaces stores a link
    Private Sub Connect(ByVal host1 As String, ByVal if1 As String, ByVal host2 As String, ByVal if2 As String)
        ' Both rows are updated so that each end names the other as its todevice and tointerface.
        Execute("update ip set connected=true, todevice=?, tointerface=? where hostname=? and interfacetype=?", host2, if2, host1, if1)
        Execute("update ip set connected=true, todevice=?, tointerface=? where hostname=? and interfacetype=?", host1, if1, host2, if2)
    End Sub

    Private Sub Octets(ByVal frm As Form, ByVal box As String, ByVal address As String)
        Dim parts() As String = address.Split("."c)
        For i As Integer = 0 To 3
            frm.Controls.Find(box & (i + 1), True)(0).Text = parts(i)
        Next
    End Sub

    Private Sub ConfigureServer(ByVal host As String)
        ' devicenet is set before the dialog is built, so it opens for this host.
        devicenet = host
        Using dlg As New DhcpServerForm
            dlg.Show()
            Octets(dlg, "txtservipadd", "10.0.0.1")
            Octets(dlg, "txtservsubmask", "255.255.255.0")
            ' Start .10 and end .11 give a scope of two addresses. The three-PC test relies on
            ' this to run out on its third PC.
            Octets(dlg, "txtstartipadd", "10.0.0.10")
            Octets(dlg, "txtendipadd", "10.0.0.11")
            Octets(dlg, "txtsubmask", "255.255.255.0")
            Octets(dlg, "txtdefgate", "10.0.0.1")
            Octets(dlg, "txtdns1add", "10.0.0.2")
            dlg.butok.PerformClick()
        End Using
    End Sub

    ''' <summary>
    ''' maxusers limits the access point's pool. With "1", only one wireless PC gets an address.
    ''' </summary>
    Private Sub ConfigureAccessPoint(ByVal host As String, ByVal maxusers As String)
        devicenet = host
        Using dlg As New frmaccesspoint
            dlg.Show()
            dlg.txtlocalip.Text = "192.168.1.1"
            dlg.txtstartip.Text = "192.168.1.100"
            dlg.txtmaxusers.Text = maxusers
            dlg.txtdns1.Text = "192.168.1.2"
            dlg.txtssid.Text = "lab"
            dlg.txtkey.Text = "secret"
            dlg.butok.PerformClick()
        End Using
    End Sub

    Private Sub JoinWireless(ByVal host As String, ByVal ssid As String)
        devicenet = host
        Using dlg As New frmwireless
            dlg.Show()
            dlg.txtssid.Text = ssid
            dlg.txtkey.Text = "secret"
            dlg.butok.PerformClick()
        End Using
    End Sub

    ' "Obtain an IP address automatically" and OK in frmipv4properties; the address it got
    Private Function ObtainAddress(ByVal model As String, ByVal host As String, ByVal iface As String) As String
        devicenet = host
        ' ipassign_dev is set before the dialog is built, alongside devicenet.
        ipassign_dev = model
        Using dlg As New frmipv4properties
            dlg.Show()
            dlg.optipaddautomatically.Checked = True
            dlg.optdnsserveraddauto.Checked = True
            dlg.butok.PerformClick()
        End Using
        ' Reads the first column of the first matching row. This throws if the host has no row for
        ' that interface.
        Return Rows("select ipadd from ip where hostname=? and interfacetype=?", host, iface)(0)(0)
    End Function

    <Fact>
    Public Sub ConfigureDhcpServerStoresAndShowsItAgain()
        Place(designer, "Server", "SR1")
        ConfigureServer("SR1")
        ' The third stored column is checked to be "UA", since no value was entered for it.
        Assert.Equal({"10.0.0.1", "255.255.255.0", "UA", "10.0.0.10", "10.0.0.11"}, Rows("select * from dhcpserver_tbl where hostname=?", "SR1")(0).Take(5))
        ' Saving the server also writes the server address onto its own Ethernet0 row.
        Assert.Equal("10.0.0.1", Rows("select ipadd from ip where hostname=? and interfacetype='Ethernet0'", "SR1")(0)(0))
        Using dlg As New DhcpServerForm
            dlg.Show()
            ' On reopening, each octet box is refilled from the stored row, while the server
            ' default gateway box stays blank because none was entered.
            Assert.Equal("10", dlg.txtstartipadd4.Text)
            Assert.Equal("", dlg.txtserdefgate1.Text)
        End Using
    End Sub

    <Fact>
    Public Sub AddDhcpUserLogin()
        Place(designer, "Server", "SR1")
        Using dlg As New DhcpServerForm
            dlg.Show()
            ' Only a username and password are filled in, yet OK still stores the login row for
            ' the current host.
            dlg.txtusername.Text = "student"
            dlg.txtpassword.Text = "pw"
            dlg.butok.PerformClick()
        End Using
        Assert.Equal({"SR1", "student", "pw"}, Rows("select hostname,username,password from dhcp_userlogin")(0))
    End Sub

    <Fact>
    Public Sub ConfigureAccessPointStoresAndShowsItAgain()
        Place(designer, "AccessPoint", "AP1")
        ConfigureAccessPoint("AP1", "5")
        Using dlg As New frmaccesspoint
            dlg.Show()
            Assert.Equal("192.168.1.1", dlg.txtlocalip.Text)
            Assert.Equal("5", dlg.txtmaxusers.Text)
            Assert.Equal("lab", dlg.txtssid.Text)
            Assert.Equal("", dlg.txtstaticip.Text)
            dlg.optdeny.Checked = True
            ' wmacpdeny is cleared first so the later check for "d" proves this click set it.
            wmacpdeny = ""
            ' The callback handed to Dialogs types a MAC into the first TextBox of form f and
            ' presses butsave on it. It wraps the butmacfilter click below.
            Using New Dialogs(Sub(f)
                                  Dialogs.Find(Of TextBox)(f).First().Text = "00A0.c914.a1b2"
                                  Dialogs.Press("butsave")(f)
                              End Sub)
                dlg.butmacfilter.PerformClick()
            End Using
        End Using
        Assert.Equal("d", wmacpdeny)
        ' With deny chosen, the entry is stored with permit False and deny True.
        Assert.Equal({"AP1", "00A0.c914.a1b2", "False", "True"}, Rows("select devname,clientmacaddr,permit,deny from accpoint_macfilter")(0))
        Using list As New frmmacaddfilterlist
            list.Show()
            ' Reopening the list shows the saved MAC in its first box.
            Assert.Equal("00A0.c914.a1b2", list.Panel1.Controls.Find("txtmac1", True)(0).Text)
            list.butsave.PerformClick()
        End Using
        ' After the second save, AP1 has 10 filter rows.
        Assert.Equal(10, Rows("select * from accpoint_macfilter where devname='AP1'").Count)
        ' The static IP box was left blank, and the stored value is "UA".
        Assert.Equal("UA", Rows("select ipadd from accpoint_setup_staticip where hostname='AP1'")(0)(0))
    End Sub

    <Fact>
    Public Sub WirelessSettingsComeBack()
        Place(designer, "Wireless PC", "WP1")
        JoinWireless("WP1", "lab")
        ' The SSID and key typed into frmwireless are stored per host and shown again when the
        ' dialog reopens.
        Assert.Equal({"lab", "secret"}, Rows("select ssid,wirelesskey from pcwirelessconf where hostname='WP1'")(0))
        Using dlg As New frmwireless
            dlg.Show()
            Assert.Equal("lab", dlg.txtssid.Text)
        End Using
    End Sub

    <Fact>
    Public Sub PcBehindServerObtainsAddressFromItsScopeUntilUsedUp()
        Place(designer, "Server", "SR1")
        ' The server and PCs reach each other only through switch SW1.
        Place(designer, "2950", "SW1")
        Place(designer, "PC", "PC1")
        Place(designer, "PC", "PC2")
        Place(designer, "PC", "PC3")
        ConfigureServer("SR1")
        Connect("SR1", "Ethernet0", "SW1", "FastEthernet0/1")
        Connect("PC1", "Ethernet0", "SW1", "FastEthernet0/2")
        Connect("PC2", "Ethernet0", "SW1", "FastEthernet0/3")
        Connect("PC3", "Ethernet0", "SW1", "FastEthernet0/4")
        ' PC1 and PC2 take .10 and .11 in order. PC3 then finds the two-address scope used up and
        ' gets "UA".
        Assert.Equal("10.0.0.10", ObtainAddress("PC", "PC1", "Ethernet0"))
        ' The mask, gateway and DNS also come from the server's scope settings.
        Assert.Equal({"10.0.0.10", "255.255.255.0", "10.0.0.1", "10.0.0.2"}, Rows("select ipadd,maskadd,defgateway,pref_dns from pcipv4prop where hostname='PC1'")(0))
        Assert.Equal("10.0.0.11", ObtainAddress("PC", "PC2", "Ethernet0"))
        Assert.Equal("UA", ObtainAddress("PC", "PC3", "Ethernet0"))
    End Sub

    <Fact>
    Public Sub WirelessPcJoinedToAccessPointObtainsAddressFromItsPool()
        Place(designer, "AccessPoint", "AP1")
        Place(designer, "Wireless PC", "WP1")
        Place(designer, "Wireless PC", "WP2")
        ConfigureAccessPoint("AP1", "1")
        Connect("WP1", "Wireless0", "AP1", "Wireless0")
        Connect("WP2", "Wireless0", "AP1", "Wireless1")
        JoinWireless("WP1", "lab")
        JoinWireless("WP2", "lab")
        Assert.Equal("192.168.1.100", ObtainAddress("Wireless PC", "WP1", "Wireless0"))
        ' Gateway and DNS come from the access point's local IP and DNS fields.
        Assert.Equal({"192.168.1.1", "192.168.1.2"}, Rows("select defgateway,pref_dns from pcipv4prop where hostname='WP1'")(0))
        Assert.Equal("UA", ObtainAddress("Wireless PC", "WP2", "Wireless0"))
    End Sub

    <Fact>
    Public Sub WirelessPcWithOtherSsidOrDeniedMacGetsNoAddress()
        Place(designer, "AccessPoint", "AP1")
        Place(designer, "Wireless PC", "WP1")
        Place(designer, "Wireless PC", "WP2")
        ConfigureAccessPoint("AP1", "5")
        Connect("WP1", "Wireless0", "AP1", "Wireless0")
        Connect("WP2", "Wireless0", "AP1", "Wireless1")
        ' WP1 joins with an SSID the access point does not use, so it cannot get an address.
        JoinWireless("WP1", "other")
        JoinWireless("WP2", "lab")
        ' WP2's MAC is read from switch_macaddr and inserted as a deny entry for AP1.
        Dim mac As String = Rows("select mac_addr from switch_macaddr where dev_name='WP2'")(0)(0)
        Execute("insert into accpoint_macfilter(devname,clientmacaddr,permit,deny) values('AP1',?,false,true)", mac)
        ' Both refusals leave an empty address, unlike an exhausted pool, which gives "UA".
        Assert.Equal("", ObtainAddress("Wireless PC", "WP1", "Wireless0"))
        Assert.Equal("", ObtainAddress("Wireless PC", "WP2", "Wireless0"))
    End Sub
End Class
