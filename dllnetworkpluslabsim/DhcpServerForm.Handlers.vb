' Lets a user view and edit one simulated device's DHCP server settings, stored in database tables
' keyed by the host name in devicenet. On load, the stored row is read and each dotted address is
' split into four octet boxes. On OK, the boxes are joined back into dotted strings, the
' dhcpserver_tbl row is updated or inserted, the server address and mask are copied onto the
' device's Ethernet0 row in the ip table, and the login typed on the user tab is replaced. All
' methods share the connection con, which must already be open because every command executes on
' it directly. OK clears the shared flag blnexist, and tab clicks move focus only while that flag
' is False.
Partial Public Class DhcpServerForm
    Inherits System.Windows.Forms.Form

    Private Sub butok_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butok.Click
        Dim cmd As OleDb.OleDbCommand
        Dim sql As String
        Dim ldr As OleDb.OleDbDataReader
        ' The fixed prefix plus the CreateMacAddr result is written to macaddr only when a new row
        ' is inserted, so an existing host keeps the MAC it was first given.
        Dim mac As String = "00A0.c914."
        mac = mac & CreateMacAddr()

        ' Each address needs all four of its boxes filled; if any box is empty, the whole address
        ' becomes the marker "UA". For example, 192, 168, 1 and an empty fourth box store "UA",
        ' not "192.168.1.". The box text itself is not checked for digits or range.
        Dim strserver, strsubnetmask, strdefgateway, strstartadd, strendadd, strsubnetmask1, strdefgateway1, strdns1add, strdns2add As String
        If txtservipadd1.Text <> "" And txtservipadd2.Text <> "" And txtservipadd3.Text <> "" And txtservipadd4.Text <> "" Then
            strserver = txtservipadd1.Text & "." & txtservipadd2.Text & "." & txtservipadd3.Text & "." & txtservipadd4.Text
        Else
            strserver = "UA"
        End If
        If txtservsubmask1.Text <> "" And txtservsubmask2.Text <> "" And txtservsubmask3.Text <> "" And txtservsubmask4.Text <> "" Then
            strsubnetmask = txtservsubmask1.Text & "." & txtservsubmask2.Text & "." & txtservsubmask3.Text & "." & txtservsubmask4.Text
        Else
            strsubnetmask = "UA"
        End If
        If txtserdefgate1.Text <> "" And txtserdefgate2.Text <> "" And txtserdefgate3.Text <> "" And txtserdefgate4.Text <> "" Then
            strdefgateway = txtserdefgate1.Text & "." & txtserdefgate2.Text & "." & txtserdefgate3.Text & "." & txtserdefgate4.Text
        Else
            strdefgateway = "UA"
        End If
        If txtstartipadd1.Text <> "" And txtstartipadd2.Text <> "" And txtstartipadd3.Text <> "" And txtstartipadd4.Text <> "" Then
            strstartadd = txtstartipadd1.Text & "." & txtstartipadd2.Text & "." & txtstartipadd3.Text & "." & txtstartipadd4.Text
        Else
            strstartadd = "UA"
        End If
        If txtendipadd1.Text <> "" And txtendipadd2.Text <> "" And txtendipadd3.Text <> "" And txtendipadd4.Text <> "" Then
            strendadd = txtendipadd1.Text & "." & txtendipadd2.Text & "." & txtendipadd3.Text & "." & txtendipadd4.Text
        Else
            strendadd = "UA"
        End If
        If txtsubmask1.Text <> "" And txtsubmask2.Text <> "" And txtsubmask3.Text <> "" And txtsubmask4.Text <> "" Then
            strsubnetmask1 = txtsubmask1.Text & "." & txtsubmask2.Text & "." & txtsubmask3.Text & "." & txtsubmask4.Text
        Else
            strsubnetmask1 = "UA"
        End If
        If txtdefgate1.Text <> "" And txtdefgate2.Text <> "" And txtdefgate3.Text <> "" And txtdefgate4.Text <> "" Then
            strdefgateway1 = txtdefgate1.Text & "." & txtdefgate2.Text & "." & txtdefgate3.Text & "." & txtdefgate4.Text
        Else
            strdefgateway1 = "UA"
        End If
        If txtdns1add1.Text <> "" And txtdns1add2.Text <> "" And txtdns1add3.Text <> "" And txtdns1add4.Text <> "" Then
            strdns1add = txtdns1add1.Text & "." & txtdns1add2.Text & "." & txtdns1add3.Text & "." & txtdns1add4.Text
        Else
            strdns1add = "UA"
        End If
        If txtdns2add1.Text <> "" And txtdns2add2.Text <> "" And txtdns2add3.Text <> "" And txtdns2add4.Text <> "" Then
            strdns2add = txtdns2add1.Text & "." & txtdns2add2.Text & "." & txtdns2add3.Text & "." & txtdns2add4.Text
        Else
            strdns2add = "UA"
        End If

        'checks if the host exists...if it exists updates information or else inserts information
        sql = "select * from dhcpserver_tbl where hostname=?"
        cmd = New OleDb.OleDbCommand(sql, con)
        cmd.Parameters.AddWithValue("@hostname", devicenet)
        ' The reader is used only to test whether a row for this host already exists, and is closed
        ' before the update or insert runs on the same connection.
        ldr = cmd.ExecuteReader
        ' HasRows only decides between update and insert, so the reader is closed before the next
        ' command runs on con.
        Dim blnhostrow As Boolean = ldr.HasRows
        ldr.Close()
        If blnhostrow Then
            sql = "update dhcpserver_tbl set servipadd=?,servsubnetmask=?,serverdefgateway=?,dhcpstartadd=?,dhcpendadd=?,dhcpsubnetmask=?,dhcpdefgateway=?,dhcpdns1add=?,dhcpdns2add=? where hostname=?"
            cmd = New OleDb.OleDbCommand(sql, con)
            ' OleDb binds parameters by position, not by name, so these calls must follow the
            ' order of the ? marks in the SQL, with hostname last to match the WHERE clause.
            cmd.Parameters.AddWithValue("@servipadd", strserver)
            cmd.Parameters.AddWithValue("@servsubnetmask", strsubnetmask)
            cmd.Parameters.AddWithValue("@serverdefgateway", strdefgateway)
            cmd.Parameters.AddWithValue("@dhcpstartadd", strstartadd)
            cmd.Parameters.AddWithValue("@dhcpendadd", strendadd)
            cmd.Parameters.AddWithValue("@dhcpsubnetmask", strsubnetmask1)
            cmd.Parameters.AddWithValue("@dhcpdefgateway", strdefgateway1)
            cmd.Parameters.AddWithValue("@dhcpdns1add", strdns1add)
            cmd.Parameters.AddWithValue("@dhcpdns2add", strdns2add)
            cmd.Parameters.AddWithValue("@hostname", devicenet)
            cmd.ExecuteNonQuery()
        Else
            ' Unlike the update, the insert also writes macaddr, which is why it takes eleven
            ' values.
            sql = "insert into dhcpserver_tbl(servipadd,servsubnetmask,serverdefgateway,dhcpstartadd,dhcpendadd,dhcpsubnetmask,dhcpdefgateway,dhcpdns1add,dhcpdns2add,hostname,macaddr) values(?,?,?,?,?,?,?,?,?,?,?)"
            cmd = New OleDb.OleDbCommand(sql, con)
            cmd.Parameters.AddWithValue("@servipadd", strserver)
            cmd.Parameters.AddWithValue("@servsubnetmask", strsubnetmask)
            cmd.Parameters.AddWithValue("@serverdefgateway", strdefgateway)
            cmd.Parameters.AddWithValue("@dhcpstartadd", strstartadd)
            cmd.Parameters.AddWithValue("@dhcpendadd", strendadd)
            cmd.Parameters.AddWithValue("@dhcpsubnetmask", strsubnetmask1)
            cmd.Parameters.AddWithValue("@dhcpdefgateway", strdefgateway1)
            cmd.Parameters.AddWithValue("@dhcpdns1add", strdns1add)
            cmd.Parameters.AddWithValue("@dhcpdns2add", strdns2add)
            cmd.Parameters.AddWithValue("@hostname", devicenet)
            cmd.Parameters.AddWithValue("@macaddr", mac)
            cmd.ExecuteNonQuery()
        End If
        'Calling the procedures which will update Router Table and user which logins
        proctoupdate_routiptable(strserver, strsubnetmask, mac)
        proctoupdate_userlogin()

        ' The flag is cleared before closing, so later tab clicks on a DHCP form will move focus
        ' again.
        blnexist = False
        Me.Close()
    End Sub
    'To change value of routing table
    Private Sub proctoupdate_routiptable(ByVal servipadd As String, ByVal servsubnet As String, ByVal strmacadd As String)
        'to update routing table
        Dim cmd As OleDb.OleDbCommand
        ' Only the row for this host whose interfacetype is exactly "Ethernet0" is changed; if no
        ' such row exists, the update affects zero rows and no error is raised.
        Dim strintno As String = "Ethernet0"
        cmd = New OleDb.OleDbCommand("UPDATE ip SET " & _
         " ipadd  = ?, maskadd = ? where hostname =? and interfacetype = ?", con)
        cmd.Parameters.AddWithValue("@ipadd", servipadd)
        cmd.Parameters.AddWithValue("@maskadd", servsubnet)
        cmd.Parameters.AddWithValue("@hostname", devicenet)
        cmd.Parameters.AddWithValue("@interfacetype", strintno)
        cmd.ExecuteNonQuery()

    End Sub
    'Shows what is stored for this server
    Private Sub DhcpServerForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The prefixes are in the same order as the first nine columns returned by select *, so
        ' column n fills boxes(n) & 1 through 4.
        Dim boxes() As String = {"txtservipadd", "txtservsubmask", "txtserdefgate", "txtstartipadd", "txtendipadd", "txtsubmask", "txtdefgate", "txtdns1add", "txtdns2add"}
        Dim cmd As New OleDb.OleDbCommand("select * from dhcpserver_tbl where hostname=?", con)
        cmd.Parameters.AddWithValue("@hostname", devicenet)
        Dim ldr As OleDb.OleDbDataReader = cmd.ExecuteReader
        If ldr.Read() Then
            ' Only the first row is read, and columns 0 to 8 are assumed to be the nine address
            ' columns in the order of the update statement.
            For col As Integer = 0 To 8
                Dim octets() As String = Split(ldr(col), ".")
                If UBound(octets) = 3 Then
                    For i As Integer = 0 To 3
                        ' The search includes nested controls, so boxes inside tab pages are
                        ' found; for example, "txtstartipadd" & 1 gives "txtstartipadd1". If no
                        ' control has that name, indexing (0) throws.
                        Controls.Find(boxes(col) & (i + 1), True)(0).Text = octets(i)
                    Next
                End If
            Next
        End If
        ldr.Close()
    End Sub
    'Stores the login typed on the Add Users tab for this server
    Private Sub proctoupdate_userlogin()
        Dim cmd As OleDb.OleDbCommand
        ' An empty user name leaves dhcp_userlogin untouched, so saving settings alone does not
        ' clear any stored login.
        If txtusername.Text = "" Then Exit Sub
        ' Deleting before inserting keeps one row per host and user name, so saving an existing
        ' name replaces its password instead of adding a duplicate.
        cmd = New OleDb.OleDbCommand("delete * from dhcp_userlogin where hostname=? and username=?", con)
        cmd.Parameters.AddWithValue("@hostname", devicenet)
        cmd.Parameters.AddWithValue("@username", txtusername.Text)
        cmd.ExecuteNonQuery()
        cmd = New OleDb.OleDbCommand("insert into dhcp_userlogin(hostname,username,password) values(?,?,?)", con)
        cmd.Parameters.AddWithValue("@hostname", devicenet)
        cmd.Parameters.AddWithValue("@username", txtusername.Text)
        cmd.Parameters.AddWithValue("@password", txtpassword.Text)
        cmd.ExecuteNonQuery()
    End Sub
    Private Sub butcancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butcancel.Click
        Me.Close()
    End Sub
    'If TAB is clicked then it focusses the information
    Private Sub TabControl1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.Click
        ' Every tab click clears blnadduser, whether or not focus is moved below.
        blnadduser = False
        If blnexist = False Then
            ' Tab 0 holds the server address boxes, tab 1 the DHCP range, and tab 2 the user
            ' login; other indices move no focus.
            Select Case TabControl1.SelectedIndex
                Case 0
                    txtservipadd1.Focus()
                Case 1
                    txtstartipadd1.Focus()
                Case 2
                    txtusername.Focus()
            End Select
        End If
    End Sub

End Class
