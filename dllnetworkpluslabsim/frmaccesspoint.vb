Imports System.Data.OleDb
'---------------------------------------------
'Settings of an access point: its local address and internet
'address, the DHCP pool and DNS it hands to wireless PCs, its
'SSID and key, and its MAC filter. An empty value is stored as UA.
'---------------------------------------------
Public Class frmaccesspoint

    ''' <summary>
    ''' Fills the form from the rows stored for the device in devicenet, reading only the first row
    ''' of each table, and leaves a field unchanged when the table has no row for that host.
    ''' </summary>
    Private Sub frmaccesspoint_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim rd As OleDbDataReader
        rd = fetchrow("accpoint_setup_autoconfdhcp")
        If rd.Read() Then
            txtlocalip.Text = dispvalue(rd("localip_add"))
            txtstartip.Text = dispvalue(rd("startip"))
            txtmaxusers.Text = dispvalue(rd("maxusers"))
            txtdns1.Text = dispvalue(rd("dns1"))
            txtdns2.Text = dispvalue(rd("dns2"))
            txtdns3.Text = dispvalue(rd("dns3"))
        End If
        rd.Close()
        rd = fetchrow("accpoint_setup_staticip")
        If rd.Read() Then
            txtstaticip.Text = dispvalue(rd("ipadd"))
            txtstaticmask.Text = dispvalue(rd("maskadd"))
            txtstaticgateway.Text = dispvalue(rd("defgateway"))
        End If
        rd.Close()
        rd = fetchrow("accpoint_wireless")
        If rd.Read() Then
            txtssid.Text = dispvalue(rd("ssid"))
            txtkey.Text = dispvalue(rd("wirelesskey"))
        End If
        rd.Close()
        ' The deny option is checked when at least one MAC filter row of the device has deny set;
        ' with no such row it is left unchecked.
        Dim cmd As New OleDbCommand("select * from accpoint_macfilter where devname=? and deny=yes", con)
        cmd.Parameters.AddWithValue("@devname", devicenet)
        rd = cmd.ExecuteReader()
        optdeny.Checked = rd.HasRows
        rd.Close()
    End Sub

    ''' <summary>
    ''' The table name is joined into the SQL text, and every call here passes a fixed name. The
    ''' reader stays open on the shared connection, so each caller closes it before running the next
    ''' command.
    ''' </summary>
    Private Function fetchrow(ByVal table As String) As OleDbDataReader
        Dim cmd As New OleDbCommand("select * from " & table & " where hostname=?", con)
        cmd.Parameters.AddWithValue("@hostname", devicenet)
        Return cmd.ExecuteReader()
    End Function

    ''' <summary>
    ''' Reverses storevalue, so the placeholder "UA" shows as an empty box.
    ''' </summary>
    Private Function dispvalue(ByVal value As String) As String
        Return IIf(value = "UA", "", value)
    End Function

    ''' <summary>
    ''' An empty box is stored as "UA", and dispvalue turns it back into an empty box on the next
    ''' load.
    ''' </summary>
    Private Function storevalue(ByVal txt As TextBox) As String
        Return IIf(txt.Text = "", "UA", txt.Text)
    End Function

    Private Sub butmacfilter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butmacfilter.Click
        ' The current filter mode is put in the shared wmacpdeny before the MAC list dialog opens.
        wmacpdeny = IIf(optdeny.Checked, "d", "p")
        Dim frm As New frmmacaddfilterlist
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Deleting by hostname and then inserting leaves each of the three tables with exactly one row
    ''' for this device, built from the boxes as they stand.
    ''' </summary>
    Private Sub butok_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butok.Click
        Dim cmd As OleDbCommand
        For Each table As String In New String() {"accpoint_setup_autoconfdhcp", "accpoint_setup_staticip", "accpoint_wireless"}
            cmd = New OleDbCommand("delete * from " & table & " where hostname=?", con)
            cmd.Parameters.AddWithValue("@hostname", devicenet)
            cmd.ExecuteNonQuery()
        Next
        cmd = New OleDbCommand("insert into accpoint_setup_autoconfdhcp(hostname,localip_add,startip,maxusers,dns1,dns2,dns3) values(?,?,?,?,?,?,?)", con)
        cmd.Parameters.AddWithValue("@hostname", devicenet)
        cmd.Parameters.AddWithValue("@localip_add", storevalue(txtlocalip))
        cmd.Parameters.AddWithValue("@startip", storevalue(txtstartip))
        ' Max users is stored as a number, not as "UA", so Val turns "" into 0 and "12abc" into
        ' 12, and the next load shows that number.
        cmd.Parameters.AddWithValue("@maxusers", CInt(Val(txtmaxusers.Text)))
        cmd.Parameters.AddWithValue("@dns1", storevalue(txtdns1))
        cmd.Parameters.AddWithValue("@dns2", storevalue(txtdns2))
        cmd.Parameters.AddWithValue("@dns3", storevalue(txtdns3))
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("insert into accpoint_setup_staticip(hostname,ipadd,maskadd,defgateway) values(?,?,?,?)", con)
        cmd.Parameters.AddWithValue("@hostname", devicenet)
        cmd.Parameters.AddWithValue("@ipadd", storevalue(txtstaticip))
        cmd.Parameters.AddWithValue("@maskadd", storevalue(txtstaticmask))
        cmd.Parameters.AddWithValue("@defgateway", storevalue(txtstaticgateway))
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("insert into accpoint_wireless(hostname,ssid,wirelesskey) values(?,?,?)", con)
        cmd.Parameters.AddWithValue("@hostname", devicenet)
        cmd.Parameters.AddWithValue("@ssid", storevalue(txtssid))
        cmd.Parameters.AddWithValue("@wirelesskey", storevalue(txtkey))
        cmd.ExecuteNonQuery()
        ' The filter mode is not written here.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closes without writing anything, so the stored settings stay as they were.
    ''' </summary>
    Private Sub butcancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butcancel.Click
        Me.Close()
    End Sub
End Class
