' Backs a dialog that shows and edits the IPv4 settings of one simulated PC or wireless PC
' interface, stored through the OleDb connection con in the pcipv4prop and ip tables. On load,
' fetchipv4prop reads the saved row into four-box octet editors. Their key and text handlers
' accept only digits, check each octet against 0 to 255 and move focus along address, mask,
' gateway, preferred DNS, alternate DNS, then OK. On OK, a manual choice is written as dotted
' strings. An automatic choice first clears the interface's address, then searches the ip link
' table for a reachable Server or access point and leases the first free address from its pool.
' The field blncon carries each search result back to its caller, and the IP part runs before the
' DNS part because the automatic IP path deletes the row that also holds the DNS columns.
Imports System.Data.OleDb
''' <summary>
''' Relies on module-level names it does not declare: con as the connection for every command,
''' devicenet as the host name in every query, ipassign_dev for the device kind shown, and the flags
''' booldoinvoke, blndevprop and blnconfdev, which it only clears.
''' </summary>
Public Class frmipv4properties

    ''' <summary>
    ''' OleDb binds "?" placeholders by position, not by name, so each command must call AddParam in
    ''' exactly the order its question marks appear in the SQL text. A Nothing value is sent as an
    ''' empty string; this covers, for example, an interface type left unset when the device
    ''' platform is neither "PC" nor "Wireless PC".
    ''' </summary>
    Private Shared Sub AddParam(ByVal cmd As OleDbCommand, ByVal value As Object)
        If value Is Nothing Then
            value = ""
        End If
        cmd.Parameters.AddWithValue("?", value)
    End Sub

    ''' <summary>
    ''' Loads the stored settings for the current host and interface, fills the octet boxes, then
    ''' picks the radio options and enables or clears the controls to match. Setting a box's Text
    ''' here also fires its TextChanged handler, so a loaded three-digit octet such as "192" moves
    ''' focus to the next box during loading.
    ''' </summary>
    Private Sub fetchipv4prop()
        Dim stringdevinterface As String = ""
        Dim startipadd As String = ""
        Dim blnautoipadd As Boolean
        Dim blnautodnspref As Boolean
        Dim strsubnetmask As String = "'"
        Dim strdefaultgateway As String = ""
        Dim strprefdnsadd As String = ""
        Dim straltdnsadd As String = ""
        ' The interface name is chosen from the device kind in ipassign_dev. Any other kind leaves
        ' it empty, so the query below looks for rows whose interfacetype is empty.
        If ipassign_dev = "Wireless PC" Then
            stringdevinterface = "Wireless0"
        ElseIf ipassign_dev = "PC" Then
            stringdevinterface = "Ethernet0"
        End If
        ' At most one row is used: only the first row read is taken, even if several rows match.
        Dim cmdfetchipv4prop As New OleDbCommand("select * from pcipv4prop where hostname=? and interfacetype=?", con)
        AddParam(cmdfetchipv4prop, devicenet)
        AddParam(cmdfetchipv4prop, stringdevinterface)
        Dim rdfetchipv4propfrmpcipv4proptbl As OleDbDataReader = cmdfetchipv4prop.ExecuteReader()
        ' Columns are read by position, 2 through 8, as address, mask, gateway, preferred DNS,
        ' alternate DNS, the automatic-address flag and the automatic-DNS flag. With no row, both
        ' flags stay False and every string stays empty, which the steps below treat as "nothing
        ' configured".
        If rdfetchipv4propfrmpcipv4proptbl.HasRows Then
            rdfetchipv4propfrmpcipv4proptbl.Read()
            startipadd = rdfetchipv4propfrmpcipv4proptbl(2)
            strsubnetmask = rdfetchipv4propfrmpcipv4proptbl(3)
            strdefaultgateway = rdfetchipv4propfrmpcipv4proptbl(4)
            strprefdnsadd = rdfetchipv4propfrmpcipv4proptbl(5)
            straltdnsadd = rdfetchipv4propfrmpcipv4proptbl(6)
            blnautoipadd = rdfetchipv4propfrmpcipv4proptbl(7)
            blnautodnspref = rdfetchipv4propfrmpcipv4proptbl(8)
        End If
        rdfetchipv4propfrmpcipv4proptbl.Close()
        ' Stored values are shown only for the parts marked manual. An empty string or the marker
        ' "UA" splits into a single element, so the display helpers leave the boxes untouched.
        If blnautoipadd = False Then
            dispipadd(startipadd)
            dispipmask(strsubnetmask)
            dispipdefgate(strdefaultgateway)
        End If
        If blnautodnspref = False Then
            dispprefdns(strprefdnsadd)
            dispaltdns(straltdnsadd)
        End If
        If blnautoipadd = False Then
            If startipadd = "" Then
                optipaddautomatically.Checked = True
                optdnsserveraddauto.Checked = True
                enabledisipaddctls()
            Else
                optusefolloipadd.Checked = True
                optusefollodnsserveradd.Checked = True
                endisctlsfor_usefollowingipadd()
            End If
        ElseIf blnautoipadd = True Then
            optipaddautomatically.Checked = True
            optdnsserveraddauto.Checked = True
            optusefolloipadd.Checked = False
            optusefollodnsserveradd.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' Prepares the form for a stored manual address. It enables the address, mask and gateway
    ''' boxes and their labels, and disables the automatic-DNS option so that a manual address is
    ''' paired with manual DNS. The DNS boxes keep whatever Enabled state they already had.
    ''' </summary>
    Private Sub endisctlsfor_usefollowingipadd()
        optdnsserveraddauto.Enabled = False
        txtstartipadd1.Enabled = True
        txtstartipadd2.Enabled = True
        txtstartipadd3.Enabled = True
        txtstartipadd4.Enabled = True
        txtsubnetmask1.Enabled = True
        txtsubnetmask2.Enabled = True
        txtsubnetmask3.Enabled = True
        txtsubnetmask4.Enabled = True
        txtdefgate1.Enabled = True
        txtdefgate2.Enabled = True
        txtdefgate3.Enabled = True
        txtdefgate4.Enabled = True
        lblstartipaddress.Enabled = True
        lblsubnetmask.Enabled = True
        lbldefgateway.Enabled = True
    End Sub
    Private Sub dispipadd(ByVal pcipadd As String)
        Dim startip() As String
        startip = Split(pcipadd, ".")
        ' The guard only requires at least one dot, so the text must hold four parts for indexes 2
        ' and 3 to exist. Empty text or "UA" has no dot and skips the whole block.
        If UBound(startip) > 0 Then
            txtstartipadd1.Text = startip(0)
            txtstartipadd2.Text = startip(1)
            txtstartipadd3.Text = startip(2)
            txtstartipadd4.Text = startip(3)
        End If
    End Sub
    ''' <summary>
    ''' Same split-and-fill rule as dispipadd, applied to the four subnet mask boxes; a value with
    ''' no dot leaves them as they are.
    ''' </summary>
    Private Sub dispipmask(ByVal pcmaskadd As String)
        Dim strmask() As String
        strmask = Split(pcmaskadd, ".")
        If UBound(strmask) > 0 Then
            txtsubnetmask1.Text = strmask(0)
            txtsubnetmask2.Text = strmask(1)
            txtsubnetmask3.Text = strmask(2)
            txtsubnetmask4.Text = strmask(3)
        End If
    End Sub
    ''' <summary>
    ''' Fills the gateway boxes. A gateway saved as "UA" because a box was left empty has no dot, so
    ''' it is not shown and the boxes stay blank.
    ''' </summary>
    Private Sub dispipdefgate(ByVal defgate As String)
        Dim strdefgate() As String
        strdefgate = Split(defgate, ".")
        If UBound(strdefgate) > 0 Then
            txtdefgate1.Text = strdefgate(0)
            txtdefgate2.Text = strdefgate(1)
            txtdefgate3.Text = strdefgate(2)
            txtdefgate4.Text = strdefgate(3)
        End If
    End Sub
    ''' <summary>
    ''' Fills the preferred DNS boxes using the same dotted-split rule; "UA" or an empty value
    ''' leaves them unchanged.
    ''' </summary>
    Private Sub dispprefdns(ByVal prdns As String)
        Dim strprefdns() As String
        strprefdns = Split(prdns, ".")
        If UBound(strprefdns) > 0 Then
            txtprefdns1.Text = strprefdns(0)
            txtprefdns2.Text = strprefdns(1)
            txtprefdns3.Text = strprefdns(2)
            txtprefdns4.Text = strprefdns(3)
        End If
    End Sub
    ''' <summary>
    ''' Fills the alternate DNS boxes using the same dotted-split rule; "UA" or an empty value
    ''' leaves them unchanged.
    ''' </summary>
    Private Sub dispaltdns(ByVal aldns As String)
        Dim straltdns() As String
        straltdns = Split(aldns, ".")
        If UBound(straltdns) > 0 Then
            txtaltdns1.Text = straltdns(0)
            txtaltdns2.Text = straltdns(1)
            txtaltdns3.Text = straltdns(2)
            txtaltdns4.Text = straltdns(3)
        End If
    End Sub
    ''' <summary>
    ''' The first box of a group only handles the Right arrow, because there is no box to its left.
    ''' </summary>
    Private Sub txtaltdns1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtaltdns1.KeyDown

        If e.KeyCode = Keys.Right Then
            txtaltdns2.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Drops any key that is neither a digit nor a control character such as Backspace; setting
    ''' Handled stops the character from reaching the box. The same handler also serves txtaltdns2.
    ''' </summary>
    Private Sub txtaltdns1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtaltdns1.KeyPress, txtaltdns2.KeyPress
        If Not [Char].IsDigit(e.KeyChar) And Not [Char].IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Validates an octet once it has three characters: a value from 0 to 255 moves focus to the
    ''' next box. Example: "256" shows the message, clears the box and keeps focus there. Clearing
    ''' raises TextChanged again with length 0, which does nothing. Shorter values such as "25"
    ''' never move focus on their own; the arrow keys or the mouse must be used.
    ''' </summary>
    Private Sub txtaltdns1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtaltdns1.TextChanged
        If Len(txtaltdns1.Text) >= 3 Then
            If (Val(txtaltdns1.Text) >= 0 And (Val(txtaltdns1.Text) <= 255)) Then
                txtaltdns2.Focus()
                Exit Sub
            Else
                MsgBox("Invalid ip address,please enter the value between 0-255")
                txtaltdns1.Text = ""
                txtaltdns1.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Middle boxes handle both arrows and step focus one box each way inside the alternate DNS
    ''' group.
    ''' </summary>
    Private Sub txtaltdns2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtaltdns2.KeyDown
        If e.KeyCode = Keys.Right Then
            txtaltdns3.Focus()
        ElseIf e.KeyCode = Keys.Left Then
            txtaltdns1.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Same three-character rule; a valid second alternate DNS octet passes focus to the third box.
    ''' </summary>
    Private Sub txtaltdns2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtaltdns2.TextChanged
        If Len(txtaltdns2.Text) >= 3 Then
            If (Val(txtaltdns2.Text) >= 0 And (Val(txtaltdns2.Text) <= 255)) Then
                txtaltdns3.Focus()
                Exit Sub
            Else
                MsgBox("Invalid ip address,please enter the value between 0-255")
                txtaltdns2.Text = ""
                txtaltdns2.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Arrow navigation for the third alternate DNS box, between the second and fourth boxes.
    ''' </summary>
    Private Sub txtaltdns3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtaltdns3.KeyDown
        If e.KeyCode = Keys.Right Then
            txtaltdns4.Focus()
        ElseIf e.KeyCode = Keys.Left Then
            txtaltdns2.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Digit-only filter for the third alternate DNS box, using the same rule as the other KeyPress
    ''' handlers.
    ''' </summary>
    Private Sub txtaltdns3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtaltdns3.KeyPress
        If Not [Char].IsDigit(e.KeyChar) And Not [Char].IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' A valid third octet moves focus on to the last alternate DNS box.
    ''' </summary>
    Private Sub txtaltdns3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtaltdns3.TextChanged
        If Len(txtaltdns3.Text) >= 3 Then
            If (Val(txtaltdns3.Text) >= 0 And (Val(txtaltdns3.Text) <= 255)) Then
                txtaltdns4.Focus()
                Exit Sub
            Else
                MsgBox("Invalid ip address,please enter the value between 0-255")
                txtaltdns3.Text = ""
                txtaltdns3.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' The last box of a group only handles Left, because there is no further box to its right.
    ''' </summary>
    Private Sub txtaltdns4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtaltdns4.KeyDown
        If e.KeyCode = Keys.Left Then
            txtaltdns3.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Digit-only filter for the last alternate DNS box.
    ''' </summary>
    Private Sub txtaltdns4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtaltdns4.KeyPress
        If Not [Char].IsDigit(e.KeyChar) And Not [Char].IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' The last box in the whole focus chain: a valid three-digit octet sends focus to the OK
    ''' button.
    ''' </summary>
    Private Sub txtaltdns4_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtaltdns4.TextChanged
        If Len(txtaltdns4.Text) >= 3 Then
            If (Val(txtaltdns4.Text) >= 0 And (Val(txtaltdns4.Text) <= 255)) Then
                butok.Focus()
                Exit Sub
            Else
                MsgBox("Invalid ip address,please enter the value between 0-255")
                txtaltdns4.Text = ""
                txtaltdns4.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Start of the preferred DNS group, reached from the last gateway box; only Right is handled.
    ''' </summary>
    Private Sub txtprefdns1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtprefdns1.KeyDown

        If e.KeyCode = Keys.Right Then
            txtprefdns2.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Digit-only filter for the first preferred DNS box.
    ''' </summary>
    Private Sub txtprefdns1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtprefdns1.KeyPress
        If Not [Char].IsDigit(e.KeyChar) And Not [Char].IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' A valid three-digit first octet moves focus to the second preferred DNS box; an out-of-range
    ''' value is cleared.
    ''' </summary>
    Private Sub txtprefdns1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtprefdns1.TextChanged
        If Len(txtprefdns1.Text) >= 3 Then
            If (Val(txtprefdns1.Text) >= 0 And (Val(txtprefdns1.Text) <= 255)) Then
                txtprefdns2.Focus()
                Exit Sub
            Else
                MsgBox("Invalid ip address,please enter the value between 0-255")
                txtprefdns1.Text = ""
                txtprefdns1.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Arrow navigation between the first and third preferred DNS boxes.
    ''' </summary>
    Private Sub txtprefdns2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtprefdns2.KeyDown
        If e.KeyCode = Keys.Right Then
            txtprefdns3.Focus()
        ElseIf e.KeyCode = Keys.Left Then
            txtprefdns1.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Digit-only filter for the second preferred DNS box.
    ''' </summary>
    Private Sub txtprefdns2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtprefdns2.KeyPress
        If Not [Char].IsDigit(e.KeyChar) And Not [Char].IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Same 0 to 255 check; on success, focus moves to the third preferred DNS box.
    ''' </summary>
    Private Sub txtprefdns2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtprefdns2.TextChanged
        If Len(txtprefdns2.Text) >= 3 Then
            If (Val(txtprefdns2.Text) >= 0 And (Val(txtprefdns2.Text) <= 255)) Then
                txtprefdns3.Focus()
                Exit Sub
            Else
                MsgBox("Invalid ip address,please enter the value between 0-255")
                txtprefdns2.Text = ""
                txtprefdns2.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Arrow navigation between the second and fourth preferred DNS boxes.
    ''' </summary>
    Private Sub txtprefdns3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtprefdns3.KeyDown
        If e.KeyCode = Keys.Right Then
            txtprefdns4.Focus()
        ElseIf e.KeyCode = Keys.Left Then
            txtprefdns2.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Digit-only filter for the third preferred DNS box.
    ''' </summary>
    Private Sub txtprefdns3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtprefdns3.KeyPress
        If Not [Char].IsDigit(e.KeyChar) And Not [Char].IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Same 0 to 255 check; on success, focus moves to the fourth preferred DNS box.
    ''' </summary>
    Private Sub txtprefdns3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtprefdns3.TextChanged
        If Len(txtprefdns3.Text) >= 3 Then
            If (Val(txtprefdns3.Text) >= 0 And (Val(txtprefdns3.Text) <= 255)) Then
                txtprefdns4.Focus()
                Exit Sub
            Else
                MsgBox("Invalid ip address,please enter the value between 0-255")
                txtprefdns3.Text = ""
                txtprefdns3.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' First box of the address group and the start of the focus chain; only Right is handled.
    ''' </summary>
    Private Sub txtstartipadd1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtstartipadd1.KeyDown

        If e.KeyCode = Keys.Right Then
            txtstartipadd2.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Digit-only filter for the first address box. Because the box holds only digits, the Leave
    ''' handler below can split its text and use the first part as the whole number.
    ''' </summary>
    Private Sub txtstartipadd1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtstartipadd1.KeyPress
        If Not [Char].IsDigit(e.KeyChar) And Not [Char].IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' A valid three-digit first octet moves focus to the second address box.
    ''' </summary>
    Private Sub txtstartipadd1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtstartipadd1.TextChanged
        If Len(txtstartipadd1.Text) >= 3 Then
            If (Val(txtstartipadd1.Text) >= 0 And (Val(txtstartipadd1.Text) <= 255)) Then
                txtstartipadd2.Focus()
                Exit Sub
            Else
                MsgBox("Invalid ip address,please enter the value between 0-255")
                txtstartipadd1.Text = ""
                txtstartipadd1.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Arrow navigation between the first and third address boxes.
    ''' </summary>
    Private Sub txtstartipadd2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtstartipadd2.KeyDown
        If e.KeyCode = Keys.Right Then
            txtstartipadd3.Focus()
        ElseIf e.KeyCode = Keys.Left Then
            txtstartipadd1.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Digit-only filter for the second address box.
    ''' </summary>
    Private Sub txtstartipadd2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtstartipadd2.KeyPress
        If Not [Char].IsDigit(e.KeyChar) And Not [Char].IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Same 0 to 255 check; on success, focus moves to the third address box.
    ''' </summary>
    Private Sub txtstartipadd2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtstartipadd2.TextChanged
        If Len(txtstartipadd2.Text) >= 3 Then
            If (Val(txtstartipadd2.Text) >= 0 And (Val(txtstartipadd2.Text) <= 255)) Then
                txtstartipadd3.Focus()
                Exit Sub
            Else
                MsgBox("Invalid ip address,please enter the value between 0-255")
                txtstartipadd2.Text = ""
                txtstartipadd2.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Arrow navigation between the second and fourth address boxes.
    ''' </summary>
    Private Sub txtstartipadd3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtstartipadd3.KeyDown
        If e.KeyCode = Keys.Right Then
            txtstartipadd4.Focus()
        ElseIf e.KeyCode = Keys.Left Then
            txtstartipadd2.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Digit-only filter for the third address box.
    ''' </summary>
    Private Sub txtstartipadd3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtstartipadd3.KeyPress
        If Not [Char].IsDigit(e.KeyChar) And Not [Char].IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Same 0 to 255 check; on success, focus moves to the fourth address box.
    ''' </summary>
    Private Sub txtstartipadd3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtstartipadd3.TextChanged
        If Len(txtstartipadd3.Text) >= 3 Then
            If (Val(txtstartipadd3.Text) >= 0 And (Val(txtstartipadd3.Text) <= 255)) Then
                txtstartipadd4.Focus()
                Exit Sub
            Else
                MsgBox("Invalid ip address,please enter the value between 0-255")
                txtstartipadd3.Text = ""
                txtstartipadd3.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Only Left is handled; moving on from the fourth address box happens through its TextChanged
    ''' handler or the mouse.
    ''' </summary>
    Private Sub txtstartipadd4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtstartipadd4.KeyDown
        If e.KeyCode = Keys.Left Then
            txtstartipadd3.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Digit-only filter for the fourth address box.
    ''' </summary>
    Private Sub txtstartipadd4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtstartipadd4.KeyPress
        If Not [Char].IsDigit(e.KeyChar) And Not [Char].IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' When leaving the last address box with blnexist False, it either reports an incomplete
    ''' address and pulls focus back, or fills in a default mask from the first octet. The emptiness
    ''' check must come first, because the comparisons below convert the text to a number.
    ''' </summary>
    Private Sub txtstartipadd4_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtstartipadd4.Leave
        If Not blnexist Then
            If txtstartipadd1.Text = "" Or txtstartipadd2.Text = "" Or txtstartipadd3.Text = "" Or txtstartipadd4.Text = "" Then
                MsgBox("invalid ip address,please check")
                txtstartipadd4.Focus()
            ElseIf txtstartipadd4.Text <> "" Then
                Dim punch As String = txtstartipadd1.Text
                Dim spunch() As String
                spunch = Split(punch, ".")
                ' Comparing the octet text with a number converts it numerically. Example: "172"
                ' falls in 128 to 191, giving 255.255.0.0. Values 224 to 255 match no range and
                ' leave the mask boxes as they were. Writing 255 into a mask box fires that box's
                ' TextChanged handler, which moves focus to the next mask box.
                If spunch(0) >= 0 And spunch(0) <= 127 Then
                    txtsubnetmask1.Text = 255
                    txtsubnetmask2.Text = 0
                    txtsubnetmask3.Text = 0
                    txtsubnetmask4.Text = 0
                ElseIf spunch(0) >= 128 And spunch(0) <= 191 Then
                    txtsubnetmask1.Text = 255
                    txtsubnetmask2.Text = 255
                    txtsubnetmask3.Text = 0
                    txtsubnetmask4.Text = 0
                ElseIf spunch(0) >= 192 And spunch(0) <= 223 Then
                    txtsubnetmask1.Text = 255
                    txtsubnetmask2.Text = 255
                    txtsubnetmask3.Text = 255
                    txtsubnetmask4.Text = 0
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' A valid three-digit fourth octet moves focus across groups to the first subnet mask box.
    ''' </summary>
    Private Sub txtstartipadd4_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtstartipadd4.TextChanged

        If Len(txtstartipadd4.Text) >= 3 Then
            If (Val(txtstartipadd4.Text) >= 0 And (Val(txtstartipadd4.Text) <= 255)) Then
                txtsubnetmask1.Focus()
                Exit Sub
            Else
                MsgBox("Invalid ip address,please enter the value between 0-255")
                txtstartipadd4.Text = ""
                txtstartipadd4.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' First mask box; only Right is handled.
    ''' </summary>
    Private Sub txtsubnetmask1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtsubnetmask1.KeyDown
        If e.KeyCode = Keys.Right Then
            txtsubnetmask2.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Digit-only filter for the first mask box.
    ''' </summary>
    Private Sub txtsubnetmask1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtsubnetmask1.KeyPress
        If Not [Char].IsDigit(e.KeyChar) And Not [Char].IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Same 0 to 255 check; on success, focus moves to the second mask box.
    ''' </summary>
    Private Sub txtsubnetmask1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtsubnetmask1.TextChanged
        If Len(txtsubnetmask1.Text) >= 3 Then
            If (Val(txtsubnetmask1.Text) >= 0 And (Val(txtsubnetmask1.Text) <= 255)) Then
                txtsubnetmask2.Focus()
                Exit Sub
            Else
                MsgBox("Invalid ip address,please enter the value between 0-255")
                txtsubnetmask1.Text = ""
                txtsubnetmask1.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Arrow navigation between the first and third mask boxes.
    ''' </summary>
    Private Sub txtsubnetmask2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtsubnetmask2.KeyDown
        If e.KeyCode = Keys.Right Then
            txtsubnetmask3.Focus()
        ElseIf e.KeyCode = Keys.Left Then
            txtsubnetmask1.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Digit-only filter for the second mask box.
    ''' </summary>
    Private Sub txtsubnetmask2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtsubnetmask2.KeyPress
        If Not [Char].IsDigit(e.KeyChar) And Not [Char].IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Same 0 to 255 check; on success, focus moves to the third mask box.
    ''' </summary>
    Private Sub txtsubnetmask2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtsubnetmask2.TextChanged
        If Len(txtsubnetmask2.Text) >= 3 Then
            If (Val(txtsubnetmask2.Text) >= 0 And (Val(txtsubnetmask2.Text) <= 255)) Then
                txtsubnetmask3.Focus()
                Exit Sub
            Else
                MsgBox("Invalid ip address,please enter the value between 0-255")
                txtsubnetmask2.Text = ""
                txtsubnetmask2.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Arrow navigation between the second and fourth mask boxes.
    ''' </summary>
    Private Sub txtsubnetmask3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtsubnetmask3.KeyDown
        If e.KeyCode = Keys.Right Then
            txtsubnetmask4.Focus()
        ElseIf e.KeyCode = Keys.Left Then
            txtsubnetmask2.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Digit-only filter for the third mask box.
    ''' </summary>
    Private Sub txtsubnetmask3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtsubnetmask3.KeyPress
        If Not [Char].IsDigit(e.KeyChar) And Not [Char].IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Same 0 to 255 check; on success, focus moves to the fourth mask box.
    ''' </summary>
    Private Sub txtsubnetmask3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtsubnetmask3.TextChanged
        If Len(txtsubnetmask3.Text) >= 3 Then
            If (Val(txtsubnetmask3.Text) >= 0 And (Val(txtsubnetmask3.Text) <= 255)) Then
                txtsubnetmask4.Focus()
                Exit Sub
            Else
                MsgBox("Invalid ip address,please enter the value between 0-255")
                txtsubnetmask3.Text = ""
                txtsubnetmask3.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Only Left is handled for the last mask box. No KeyPress handler is attached to this box in
    ''' this class.
    ''' </summary>
    Private Sub txtsubnetmask4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtsubnetmask4.KeyDown
        If e.KeyCode = Keys.Left Then
            txtsubnetmask3.Focus()
        End If
    End Sub
    ''' <summary>
    ''' A valid three-digit last mask octet moves focus on to the first gateway box.
    ''' </summary>
    Private Sub txtsubnetmask4_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtsubnetmask4.TextChanged
        If Len(txtsubnetmask4.Text) >= 3 Then
            If (Val(txtsubnetmask4.Text) >= 0 And (Val(txtsubnetmask4.Text) <= 255)) Then
                txtdefgate1.Focus()
                Exit Sub
            Else
                MsgBox("Invalid ip address,please enter the value between 0-255")
                txtsubnetmask4.Text = ""
                txtsubnetmask4.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' First gateway box; only Right is handled.
    ''' </summary>
    Private Sub txtdefgate1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtdefgate1.KeyDown

        If e.KeyCode = Keys.Right Then
            txtdefgate2.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Digit-only filter for the first gateway box.
    ''' </summary>
    Private Sub txtdefgate1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtdefgate1.KeyPress
        If Not [Char].IsDigit(e.KeyChar) And Not [Char].IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Same 0 to 255 check; on success, focus moves to the second gateway box.
    ''' </summary>
    Private Sub txtdefgate1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtdefgate1.TextChanged
        If Len(txtdefgate1.Text) >= 3 Then
            If (Val(txtdefgate1.Text) >= 0 And (Val(txtdefgate1.Text) <= 255)) Then
                txtdefgate2.Focus()
                Exit Sub
            Else
                MsgBox("Invalid ip address,please enter the value between 0-255")
                txtdefgate1.Text = ""
                txtdefgate1.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Arrow navigation between the first and third gateway boxes.
    ''' </summary>
    Private Sub txtdefgate2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtdefgate2.KeyDown
        If e.KeyCode = Keys.Right Then
            txtdefgate3.Focus()
        ElseIf e.KeyCode = Keys.Left Then
            txtdefgate1.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Digit-only filter for the second gateway box.
    ''' </summary>
    Private Sub txtdefgate2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtdefgate2.KeyPress
        If Not [Char].IsDigit(e.KeyChar) And Not [Char].IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Same 0 to 255 check; on success, focus moves to the third gateway box.
    ''' </summary>
    Private Sub txtdefgate2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtdefgate2.TextChanged
        If Len(txtdefgate2.Text) >= 3 Then
            If (Val(txtdefgate2.Text) >= 0 And (Val(txtdefgate2.Text) <= 255)) Then
                txtdefgate3.Focus()
                Exit Sub
            Else
                MsgBox("Invalid ip address,please enter the value between 0-255")
                txtdefgate2.Text = ""
                txtdefgate2.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Arrow navigation between the second and fourth gateway boxes.
    ''' </summary>
    Private Sub txtdefgate3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtdefgate3.KeyDown
        If e.KeyCode = Keys.Right Then
            txtdefgate4.Focus()
        ElseIf e.KeyCode = Keys.Left Then
            txtdefgate2.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Digit-only filter for the third gateway box.
    ''' </summary>
    Private Sub txtdefgate3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtdefgate3.KeyPress
        If Not [Char].IsDigit(e.KeyChar) And Not [Char].IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Same 0 to 255 check; on success, focus moves to the fourth gateway box.
    ''' </summary>
    Private Sub txtdefgate3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtdefgate3.TextChanged
        If Len(txtdefgate3.Text) >= 3 Then
            If (Val(txtdefgate3.Text) >= 0 And (Val(txtdefgate3.Text) <= 255)) Then
                txtdefgate4.Focus()
                Exit Sub
            Else
                MsgBox("Invalid ip address,please enter the value between 0-255")
                txtdefgate3.Text = ""
                txtdefgate3.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Only Left is handled for the last gateway box.
    ''' </summary>
    Private Sub txtdefgate4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtdefgate4.KeyDown
        If e.KeyCode = Keys.Left Then
            txtdefgate3.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Digit-only filter for the last gateway box.
    ''' </summary>
    Private Sub txtdefgate4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtdefgate4.KeyPress
        If Not [Char].IsDigit(e.KeyChar) And Not [Char].IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' A valid three-digit last gateway octet moves focus on to the preferred DNS group.
    ''' </summary>
    Private Sub txtdefgate4_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtdefgate4.TextChanged
        If Len(txtdefgate4.Text) >= 3 Then
            If (Val(txtdefgate4.Text) >= 0 And (Val(txtdefgate4.Text) <= 255)) Then
                txtprefdns1.Focus()
                Exit Sub
            Else
                MsgBox("Invalid ip address,please enter the value between 0-255")
                txtdefgate4.Text = ""
                txtdefgate4.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Only Left is handled for the last preferred DNS box.
    ''' </summary>
    Private Sub txtprefdns4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtprefdns4.KeyDown
        If e.KeyCode = Keys.Left Then
            txtprefdns3.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Digit-only filter for the last preferred DNS box.
    ''' </summary>
    Private Sub txtprefdns4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtprefdns4.KeyPress
        If Not [Char].IsDigit(e.KeyChar) And Not [Char].IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' A valid three-digit octet moves focus from the preferred DNS group to the first alternate
    ''' DNS box.
    ''' </summary>
    Private Sub txtprefdns4_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtprefdns4.TextChanged
        If Len(txtprefdns4.Text) >= 3 Then
            If (Val(txtprefdns4.Text) >= 0 And (Val(txtprefdns4.Text) <= 255)) Then
                txtaltdns1.Focus()
                Exit Sub
            Else
                MsgBox("Invalid ip address,please enter the value between 0-255")
                txtprefdns4.Text = ""
                txtprefdns4.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Opens the wireless settings dialog modally and disposes it once it closes. The button is
    ''' made visible only for a wireless PC in the Load handler.
    ''' </summary>
    Private Sub butwireless_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butwireless.Click
        Dim wp As New frmwireless
        wp.ShowDialog()
        wp.Dispose()
    End Sub
    ''' <summary>
    ''' Commits the dialog: first the address part, then the DNS part, then it closes. A manual
    ''' address that fails validation exits before anything is written, and the form stays open.
    ''' </summary>
    Private Sub butok_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butok.Click
        If optusefolloipadd.Checked = True Then
            If validateipmaskdefgateway() = False Then
                Exit Sub
            End If
            saveipaddmaskanddefgateway()
        ElseIf optipaddautomatically.Checked = True Then
            fetchipaddfromdhcpserver()
        End If
        ' DNS is written after the address because fetchipaddfromdhcpserver deletes the
        ' interface's pcipv4prop row. Writing DNS first would lose it. Automatic address with
        ' manual DNS is reachable, because the manual DNS option can still be clicked after
        ' choosing an automatic address.
        If optdnsserveraddauto.Checked = True Then
            fetchdnsserveraddress()
        ElseIf optusefollodnsserveradd.Checked = True Then
            savednsserveraddress()
        End If
        booldoinvoke = False
        Me.Close()
    End Sub
    ''' <summary>
    ''' Only checks that all four address boxes are filled, showing a message and returning False
    ''' otherwise. Mask and gateway boxes are not checked here.
    ''' </summary>
    Private Function validateipmaskdefgateway() As Boolean
        Dim blnvalidate As Boolean = True
        Dim startip As String
        If txtstartipadd1.Text = "" Or txtstartipadd2.Text = "" Or txtstartipadd3.Text = "" Or txtstartipadd4.Text = "" Then
            MsgBox("Please enter the valid ip address")
            blnvalidate = False
        Else
            startip = txtstartipadd1.Text & "." & txtstartipadd2.Text & "." & txtstartipadd3.Text & "." & txtstartipadd4.Text
        End If
        Return blnvalidate
    End Function
    ''' <summary>
    ''' Saves a manual address. It updates the ip table's address and mask for this host and
    ''' interface, then updates or inserts the host's pcipv4prop row with ipautomatic set to False
    ''' and the MAC read from the switch_macaddr table.
    ''' </summary>
    Private Sub saveipaddmaskanddefgateway()
        Dim updcommand As OleDbCommand
        Dim interfacetype As String = ""
        Dim autouseipadd As Boolean = False
        Dim startip As String
        Dim maskadd As String
        Dim defgateway As String
        Dim macaddrcol As String = fetchmacaddr()
        ' Here the interface comes from the device platform in the database, not from ipassign_dev
        ' as in fetchipv4prop.
        Dim devicetype As String = fetchdevplatform(devicenet)
        If devicetype = "Wireless PC" Then
            interfacetype = "Wireless0"
        ElseIf devicetype = "PC" Then
            interfacetype = "Ethernet0"
        End If
        startip = txtstartipadd1.Text & "." & txtstartipadd2.Text & "." & txtstartipadd3.Text & "." & txtstartipadd4.Text
        maskadd = txtsubnetmask1.Text & "." & txtsubnetmask2.Text & "." & txtsubnetmask3.Text & "." & txtsubnetmask4.Text
        ' A gateway with any empty box is stored as the marker "UA", which the display helpers
        ' skip on the next load because it has no dot.
        If txtdefgate1.Text = "" Or txtdefgate2.Text = "" Or txtdefgate3.Text = "" Or txtdefgate4.Text = "" Then
            defgateway = "UA"
        Else
            defgateway = txtdefgate1.Text & "." & txtdefgate2.Text & "." & txtdefgate3.Text & "." & txtdefgate4.Text
        End If
        updcommand = New OleDbCommand("UPDATE ip SET  ipadd  = ?, maskadd = ? where hostname=? and interfacetype = ?", con)
        AddParam(updcommand, startip)
        AddParam(updcommand, maskadd)
        AddParam(updcommand, devicenet)
        AddParam(updcommand, interfacetype)
        updcommand.ExecuteNonQuery()
        Dim cmdfetchipv4prop As New OleDbCommand("select * from pcipv4prop where hostname=?", con)
        AddParam(cmdfetchipv4prop, devicenet)

        Dim rdfetchipv4propfrmpcipv4proptbl As OleDbDataReader = cmdfetchipv4prop.ExecuteReader()
        ' The pcipv4prop row is looked up by host name only. With a row present, the update
        ' rewrites that host's row, including its interfacetype. Otherwise a new row is inserted
        ' with the columns in a different order, so the AddParam calls are reordered to match.
        If rdfetchipv4propfrmpcipv4proptbl.HasRows Then
            updcommand = New OleDbCommand("update pcipv4prop set interfacetype=?,ipadd=?,maskadd=?,defgateway=?,macaddr=?,ipautomatic=? where hostname=?", con)
            AddParam(updcommand, interfacetype)
            AddParam(updcommand, startip)
            AddParam(updcommand, maskadd)
            AddParam(updcommand, defgateway)
            AddParam(updcommand, macaddrcol)
            AddParam(updcommand, autouseipadd)
            AddParam(updcommand, devicenet)
            updcommand.ExecuteNonQuery()
        Else
            updcommand = New OleDbCommand("insert into pcipv4prop(interfacetype,ipadd,maskadd,defgateway,hostname,macaddr,ipautomatic) values(?,?,?,?,?,?,?)", con)
            AddParam(updcommand, interfacetype)
            AddParam(updcommand, startip)
            AddParam(updcommand, maskadd)
            AddParam(updcommand, defgateway)
            AddParam(updcommand, devicenet)
            AddParam(updcommand, macaddrcol)
            AddParam(updcommand, autouseipadd)
            updcommand.ExecuteNonQuery()
        End If
        rdfetchipv4propfrmpcipv4proptbl.Close()
    End Sub

    ''' <summary>
    ''' DNS addresses from the last DHCP lookup; fetchdhcpparameters and
    ''' fetchdhcpparametersfrom_accpointtable assign them.
    ''' </summary>
    Dim strdns1 As String = ""
    Dim strdns2 As String = ""
    ''' <summary>
    ''' When True, the Leave handler of the last address box neither checks the address nor fills in
    ''' a default mask.
    ''' </summary>
    Dim blnexist As Boolean
    ''' <summary>
    ''' Result flag shared by the reachability searches. The caller clears it, the search helpers
    ''' set it True when a suitable device and conditions are found, and the caller reads it
    ''' afterwards. It is also cleared on load and on close.
    ''' </summary>
    Dim blncon As Boolean
    ''' <summary>
    ''' Handles "obtain an address automatically". It runs the reachability check for the device
    ''' kind, clears the interface's address and mask in ip, and deletes its pcipv4prop row. Only
    ''' when the check set blncon does it lease a new address.
    ''' </summary>
    Sub fetchipaddfromdhcpserver()
        blncon = False
        Dim int_type As String
        Dim updcmd As OleDbCommand
        Dim dev As String
        If ipassign_dev = "Wireless PC" Then
            int_type = "Wireless0"
            dev = condtoassignipaddtoclient_usingaccpoint()
            ' The clearing happens whether or not a server was found, so an unreachable server
            ' leaves the interface with a null address and no pcipv4prop row. Clearing first also
            ' means the host's old address no longer counts as taken when the pool is scanned.
            updcmd = New OleDbCommand("update ip  set ipadd=null , maskadd=null where hostname=? and interfacetype=?", con)
            AddParam(updcmd, devicenet)
            AddParam(updcmd, int_type)
            updcmd.ExecuteNonQuery()
            updcmd = New OleDbCommand("delete * from pcipv4prop where hostname=? and interfacetype=?", con)
            AddParam(updcmd, devicenet)
            AddParam(updcmd, int_type)
            updcmd.ExecuteNonQuery()
            ' The access point name returned by the check selects whose DHCP settings are used.
            If blncon = True Then
                fetchdhcpparametersfrom_accpointtable(dev)
            End If
        ElseIf ipassign_dev = "PC" Then
            int_type = "Ethernet0"
            condtoassignipaddtoclient_usingdhcpserver()
            updcmd = New OleDbCommand("update ip set ipadd=null , maskadd= null where hostname=? and interfacetype=?", con)
            AddParam(updcmd, devicenet)
            AddParam(updcmd, int_type)
            updcmd.ExecuteNonQuery()
            updcmd = New OleDbCommand("delete * from pcipv4prop where hostname=? and interfacetype=?", con)
            AddParam(updcmd, devicenet)
            AddParam(updcmd, int_type)
            updcmd.ExecuteNonQuery()
            ' A wired PC leases from the dhcpserver_tbl settings, passing the interface name on
            ' for the row it writes.
            If blncon = True Then
                fetchdhcpparameters(int_type)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Decides whether a device of platform "Server" is reachable from this host through the ip
    ''' link table. Each direct neighbour is tested, then findthenextdevices searches further from
    ''' it. It stops at the first success.
    ''' </summary>
    Private Sub condtoassignipaddtoclient_usingdhcpserver()
        Dim cmdfetchdhcpnode As New OleDbCommand("select todevice from ip where hostname=?", con)
        AddParam(cmdfetchdhcpnode, devicenet)
        Dim curdev As String
        Dim rdfetchdhcpnode As OleDbDataReader = cmdfetchdhcpnode.ExecuteReader()
        While rdfetchdhcpnode.Read()
            'find out the different nodes
            Dim nxtdev As String = rdfetchdhcpnode(0)
            Dim devtype As String = fetchdevplatform(nxtdev)
            If devtype = "Server" Then
                blncon = True
                Exit While
            End If
            curdev = devicenet
            ' The search always goes one step out from this host, so devicenet is passed as the
            ' device to exclude when listing the neighbour's own links.
            findthenextdevices(nxtdev, curdev)
            If blncon = True Then
                Exit While
            End If
        End While
        rdfetchdhcpnode.Close()
    End Sub
    ''' <summary>
    ''' Continues the reachability search two more hops from nxtdev. It first collects nxtdev's
    ''' neighbours other than curdev and tests each for "Server". For any that is not a server, it
    ''' tests that device's neighbours too. Together with the caller, devices up to three links from
    ''' the host are checked.
    ''' </summary>
    Private Sub findthenextdevices(ByVal nxtdev As String, ByVal curdev As String)
        Dim cmdfetchservernode As OleDbCommand
        Dim rdfetchservernode As OleDbDataReader
        Dim cn As Integer
        Dim str As String
        Dim strdev(0) As String
        Dim devtype As String
        cmdfetchservernode = New OleDbCommand("select todevice from ip where hostname=? and todevice<>?", con)
        AddParam(cmdfetchservernode, nxtdev)
        AddParam(cmdfetchservernode, curdev)
        rdfetchservernode = cmdfetchservernode.ExecuteReader()
        While rdfetchservernode.Read()
            str = rdfetchservernode(0)
            If str <> "" Then
                ' The array always keeps one empty slot at the end. Example: neighbours A and B
                ' give {A, B, ""} with UBound 2, which is why the loop below stops at UBound - 1.
                strdev(UBound(strdev)) = str
                ReDim Preserve strdev(UBound(strdev) + 1)
            End If
        End While
        rdfetchservernode.Close()
        ' From here on, curdev names nxtdev, so the third-hop query excludes the link back to it.
        curdev = nxtdev
        For cn = 0 To UBound(strdev) - 1
            devtype = fetchdevplatform(strdev(cn))
            If devtype = "Server" Then
                blncon = True
                Exit For
            Else
                ' Third hop. Exit While ends only this inner scan. The For loop keeps going, but
                ' blncon stays True once set.
                cmdfetchservernode = New OleDbCommand("select todevice from ip where hostname=? and todevice <>? and todevice is not null", con)
                AddParam(cmdfetchservernode, strdev(cn))
                AddParam(cmdfetchservernode, curdev)
                rdfetchservernode = cmdfetchservernode.ExecuteReader()
                While rdfetchservernode.Read()
                    nxtdev = rdfetchservernode(0)
                    devtype = fetchdevplatform(nxtdev)
                    If devtype = "Server" Then
                        blncon = True
                        Exit While
                    End If
                End While
                rdfetchservernode.Close()
            End If
        Next
    End Sub
    ''' <summary>
    ''' Looks up the platform name of a host by joining devicenames to devicetemplate through
    ''' dev_index and ref, and takes the first row. With no row the function returns Nothing, which
    ''' equals "" under VB string comparison, so it matches none of the platform names tested by the
    ''' callers.
    ''' </summary>
    Private Function fetchdevplatform(ByVal devname As String) As String
        Dim cmdfetchdevicetype As New OleDbCommand("select device from devicetemplate inner join devicenames on  devicetemplate.dev_index=devicenames.ref where devicenames.hostname=?", con)
        AddParam(cmdfetchdevicetype, devname)
        Dim rdfetchdevtype As OleDbDataReader = cmdfetchdevicetype.ExecuteReader()
        Dim str As String
        If rdfetchdevtype.HasRows Then
            rdfetchdevtype.Read()
            str = rdfetchdevtype(0)
        End If
        rdfetchdevtype.Close()
        Return str
    End Function
    ''' <summary>
    ''' Leases an address from the first dhcpserver_tbl row whose hostname is not "UA". Columns by
    ''' position: 0 server address, 1 server mask, 3 and 4 pool start and end, 5 pool mask, 6
    ''' gateway, 7 and 8 DNS. It writes the lease only when all four addressing fields are set and
    ''' the server sits in the pool's subnet.
    ''' </summary>
    Private Sub fetchdhcpparameters(ByVal int_type As String)
        Dim strdhcpdefgate As String
        Dim strservip, strservmask, strstartadd, strendadd, strdhcpmask As String
        Dim assignedipadd As String
        Dim cmdfetchdhcpparam As New OleDbCommand("select * from dhcpserver_tbl where hostname<>'UA'", con)
        Dim rdfetchdhcpparam As OleDbDataReader = cmdfetchdhcpparam.ExecuteReader()
        If rdfetchdhcpparam.HasRows Then
            rdfetchdhcpparam.Read()
            strservip = rdfetchdhcpparam(0)
            strservmask = rdfetchdhcpparam(1)
            strstartadd = rdfetchdhcpparam(3)
            strendadd = rdfetchdhcpparam(4)
            strdhcpmask = rdfetchdhcpparam(5)
            strdhcpdefgate = rdfetchdhcpparam(6)
            strdns1 = rdfetchdhcpparam(7)
            strdns2 = rdfetchdhcpparam(8)
            ' If any of these fields still holds "UA", nothing is written. The interface was
            ' already cleared by the caller, so it is left without an address.
            If strservip <> "UA" And strservmask <> "UA" And strstartadd <> "UA" And strendadd <> "UA" Then
                If samesubnetcheckforserveraddanddhcpscope(strservip, strservmask, strstartadd, strdhcpmask) = True Then
                    assignedipadd = assignipadd(strstartadd, strendadd)
                    insertupdatepcipv4table(assignedipadd, int_type, strdhcpdefgate, strdhcpmask)
                End If
            End If
        End If
        rdfetchdhcpparam.Close()
    End Sub
    ''' <summary>
    ''' Returns True when both addresses give the same network part after masking. The first pair is
    ''' server address and mask; the second is pool start and pool mask. A side given as "UA" keeps
    ''' an empty string, so two "UA" addresses compare equal.
    ''' </summary>
    Private Function samesubnetcheckforserveraddanddhcpscope(ByVal dip As String, ByVal dmask As String, ByVal sip As String, ByVal smask As String) As Boolean
        Dim strserverdet, strservmaskdet, spunch, dpunch As String()
        Dim compush, compunch As String
        Dim cn As Integer
        compush = ""
        compunch = ""
        samesubnetcheckforserveraddanddhcpscope = False
        If sip <> "UA" Then
            spunch = Split(sip, ".")
            dpunch = Split(smask, ".")
            compush = spunch(0) And dpunch(0)
            For cn = 1 To 3
                compush = compush & "." & (spunch(cn) And dpunch(cn))
            Next
        End If
        If dip <> "UA" Then
            strserverdet = Split(dip, ".")
            strservmaskdet = Split(dmask, ".")
            compunch = strserverdet(0) And strservmaskdet(0)
            For cn = 1 To 3
                compunch = compunch & "." & (strserverdet(cn) And strservmaskdet(cn))
            Next
        End If
        If StrComp(compush, compunch, vbTextCompare) = 0 Then
            samesubnetcheckforserveraddanddhcpscope = True
        End If
    End Function
    ''' <summary>
    ''' Leases an address from the access point's automatic DHCP row. Column 2 is the pool start,
    ''' column 3 the pool size, 5 and 6 the DNS addresses, and column 1 is written as the default
    ''' gateway.
    ''' </summary>
    Private Sub fetchdhcpparametersfrom_accpointtable(ByVal nxtdev As String)
        Dim mask As String
        Dim intaddrangeend As Integer
        Dim intaddrrangestart As String
        Dim assignedip As String
        Dim interfaceport As String
        Dim cmdfetchdhcpinfofromaccpointtbl As OleDbCommand
        mask = ""
        interfaceport = "Wireless0"
        cmdfetchdhcpinfofromaccpointtbl = New OleDbCommand("select * from accpoint_setup_autoconfdhcp where hostname=?", con)
        AddParam(cmdfetchdhcpinfofromaccpointtbl, nxtdev)
        Dim rdfetchdhcpinfofromaccpointtbl As OleDbDataReader
        rdfetchdhcpinfofromaccpointtbl = cmdfetchdhcpinfofromaccpointtbl.ExecuteReader()
        If rdfetchdhcpinfofromaccpointtbl.HasRows Then
            rdfetchdhcpinfofromaccpointtbl.Read()
            strdns1 = rdfetchdhcpinfofromaccpointtbl(5)
            strdns2 = rdfetchdhcpinfofromaccpointtbl(6)
            intaddrrangestart = rdfetchdhcpinfofromaccpointtbl(2)
            intaddrangeend = rdfetchdhcpinfofromaccpointtbl(3)
            ' The mask is fixed here rather than read from the table.
            mask = "255.255.255.0"
            assignedip = assignipadd1(intaddrrangestart, intaddrangeend)
            ' An empty result, from a full pool or a size of 0, is stored as "UA". Nothing from a
            ' start address without dots compares equal to "" and is stored as "UA" too.
            If assignedip = "" Then
                assignedip = "UA"
            End If
            insertupdatepcipv4table(assignedip, interfaceport, rdfetchdhcpinfofromaccpointtbl(1), mask)
        End If
        rdfetchdhcpinfofromaccpointtbl.Close()
    End Sub
    ''' <summary>
    ''' Scans a pool given as a start address and a count of addresses, returning the first one not
    ''' present in the ip table. Only the last octet changes; the first three are copied from the
    ''' start.
    ''' </summary>
    Private Function assignipadd1(ByVal stadd As String, ByVal endadd As Integer) As String
        Dim clientip As String
        Dim cpunch() As String
        Dim mpart, spart As String
        Dim cn As Integer

        clientip = ""
        cpunch = Split(stadd, ".")
        If UBound(cpunch) > 0 Then
            mpart = cpunch(3)
            spart = mpart + endadd - 1
            ' If every address is taken, the loop leaves cn one past spart (150 in the example),
            ' and the result becomes empty. A size of 0 skips the loop with cn already past spart,
            ' with the same result. A start with no dots returns Nothing.
            For cn = mpart To spart
                clientip = (cpunch(0) & "." & cpunch(1) & "." & cpunch(2) & "." & cn)
                If checkiprepeatfun_fordhcp(clientip) = False Then
                    Exit For
                End If
            Next
            ' A pool that is used up gives no address.
            If cn > spart Then clientip = ""
            assignipadd1 = clientip
        End If
    End Function
    ''' <summary>
    ''' True when any ip row already holds the address, including rows of the asking host; its own
    ''' address was nulled just before the lease, so it is not counted.
    ''' </summary>
    Private Function checkiprepeatfun_fordhcp(ByVal cipadd As String) As Boolean
        Dim cmdipchk1 As OleDbCommand
        Dim rdipchk1 As OleDbDataReader
        checkiprepeatfun_fordhcp = False
        cmdipchk1 = New OleDbCommand("select ipadd from ip where ipadd=?", con)
        AddParam(cmdipchk1, cipadd)
        rdipchk1 = cmdipchk1.ExecuteReader()
        While rdipchk1.Read()
            If rdipchk1(0) = cipadd Then
                checkiprepeatfun_fordhcp = True
                Exit While
            End If
        End While
        rdipchk1.Close()
    End Function

    Private Function assignipadd(ByVal stadd As String, ByVal endadd As String) As String
        Dim clientip As String = ""
        Dim mpart, spart As String
        Dim cn As Integer
        Dim spunch1(), epunch1() As String
        spunch1 = Split(stadd, ".")
        epunch1 = Split(endadd, ".")
        mpart = spunch1(3)
        spart = epunch1(3)
        For cn = mpart To spart
            clientip = (spunch1(0) & "." & spunch1(1) & "." & spunch1(2) & "." & cn)
            If checkiprepeatfun_fordhcp(clientip) = False Then
                Exit For
            End If
        Next
        ' A pool that is used up gives no address.
        If cn > spart Then clientip = "UA"
        assignipadd = clientip
    End Function
    ''' <summary>
    ''' True when some access point's auto-DHCP row has this address as its localip_add value.
    ''' </summary>
    Private Function checkfor_serverip(ByVal clientip As String) As Boolean
        Dim cmdfetchir As OleDbCommand
        Dim rdfetchir As OleDbDataReader
        cmdfetchir = New OleDbCommand("select * from accpoint_setup_autoconfdhcp where localip_add=? ", con)
        AddParam(cmdfetchir, clientip)
        rdfetchir = cmdfetchir.ExecuteReader()
        If rdfetchir.HasRows Then
            rdfetchir.Read()
            checkfor_serverip = True
        Else
            checkfor_serverip = False
        End If
        rdfetchir.Close()
    End Function

    ''' <summary>
    ''' True when another host in the ip table already uses the address; unlike
    ''' checkiprepeatfun_fordhcp, it excludes rows of devicenet.
    ''' </summary>
    Private Function checkiprepeat(ByVal ipv4add As String) As Boolean
        checkiprepeat = False
        Dim cmdipchk1 As OleDbCommand
        Dim rdipchk1 As OleDbDataReader
        cmdipchk1 = New OleDbCommand("select ipadd  from ip where ipadd=? and hostname<>?", con)
        AddParam(cmdipchk1, ipv4add)
        AddParam(cmdipchk1, devicenet)
        rdipchk1 = cmdipchk1.ExecuteReader()
        While rdipchk1.Read()
            If (rdipchk1(0) = ipv4add) Then
                checkiprepeat = True
                Exit While
            End If
        End While
        rdipchk1.Close()
    End Function
   
    ''' <summary>
    ''' Stores a leased address. It updates ip for the given interface, then updates the pcipv4prop
    ''' row for host and interface, or inserts one with ipautomatic set True and the switch MAC
    ''' attached.
    ''' </summary>
    Private Sub insertupdatepcipv4table(ByVal pcipadd As String, ByVal in_type As String, ByVal defgate As String, ByVal maskadd As String)
        Dim cmdinsert As OleDbCommand
        Dim rdipchk3 As OleDbDataReader
        Dim macaddrcol As String = fetchmacaddr()
        Dim boolautoipadd As Boolean = True
        cmdinsert = New OleDbCommand("UPDATE ip set ipadd = ?, maskadd = ? where hostname=? and interfacetype = ?", con)
        AddParam(cmdinsert, pcipadd)
        AddParam(cmdinsert, maskadd)
        AddParam(cmdinsert, devicenet)
        AddParam(cmdinsert, in_type)
        cmdinsert.ExecuteNonQuery()
        Dim cmdfetchipv4prop As New OleDbCommand("select * from pcipv4prop where hostname=?", con)
        AddParam(cmdfetchipv4prop, devicenet)
        rdipchk3 = cmdfetchipv4prop.ExecuteReader()
        ' Whether a row exists is tested by host name alone, while the update below matches host
        ' name and interface type.
        If rdipchk3.HasRows Then
            cmdinsert = New OleDbCommand("update pcipv4prop set ipadd=?,maskadd=?,defgateway=?,ipautomatic=?" & _
            ",macaddr=? where hostname=? and interfacetype=?", con)
            AddParam(cmdinsert, pcipadd)
            AddParam(cmdinsert, maskadd)
            AddParam(cmdinsert, defgate)
            AddParam(cmdinsert, boolautoipadd)
            AddParam(cmdinsert, macaddrcol)
            AddParam(cmdinsert, devicenet)
            AddParam(cmdinsert, in_type)
            cmdinsert.ExecuteNonQuery()
        Else
            cmdinsert = New OleDbCommand("insert into pcipv4prop(interfacetype,ipadd,maskadd,defgateway,hostname,ipautomatic,macaddr) values(?,?,?,?,?,?,?)", con)
            AddParam(cmdinsert, in_type)
            AddParam(cmdinsert, pcipadd)
            AddParam(cmdinsert, maskadd)
            AddParam(cmdinsert, defgate)
            AddParam(cmdinsert, devicenet)
            AddParam(cmdinsert, boolautoipadd)
            AddParam(cmdinsert, macaddrcol)
            cmdinsert.ExecuteNonQuery()
        End If
        rdipchk3.Close()
    End Sub
    ''' <summary>
    ''' Returns the first column of the host's first switch_macaddr row, or an empty string if there
    ''' is none.
    ''' </summary>
    Private Function fetchmacaddr() As String
        Dim str As String = ""
        Dim cmdfetchmacaddr As OleDbCommand
        cmdfetchmacaddr = New OleDbCommand("select * from switch_macaddr where dev_name=?", con)
        AddParam(cmdfetchmacaddr, devicenet)
        Dim rdfetchmacaddr As OleDbDataReader = cmdfetchmacaddr.ExecuteReader
        If rdfetchmacaddr.HasRows Then
            rdfetchmacaddr.Read()
            str = rdfetchmacaddr(0)
        End If
        rdfetchmacaddr.Close()
        fetchmacaddr = str
    End Function
    ''' <summary>
    ''' Decides whether this wireless host may use a neighbouring device of platform "AccessPoint",
    ''' and returns that device's name. The host's SSID and MAC setting must match the access
    ''' point's, with "UA" treated as empty. A MAC filter entry for the host's switch MAC can then
    ''' override the result. If no access point is linked, the name returned is the last neighbour
    ''' read, or empty, and blncon stays False.
    ''' </summary>
    Private Function condtoassignipaddtoclient_usingaccpoint() As String
        Dim ssid As String = ""
        Dim ssidcol As String = ""
        Dim allowsta As Boolean
        Dim banstas As Boolean
        Dim macaddrcol As String = ""
        Dim macaddrcol1 As String = ""
        Dim strdevtype As String = ""
        Dim accpoint_name As String = ""
        blncon = False
        Dim cmdidentfyssid As New OleDbCommand("select todevice from ip where hostname=? and todevice is not null", con)
        AddParam(cmdidentfyssid, devicenet)
        Dim rdidentfyssid As OleDbDataReader = cmdidentfyssid.ExecuteReader()
        While rdidentfyssid.Read()
            accpoint_name = rdidentfyssid(0)
            strdevtype = fetchdevplatform(accpoint_name)
            If strdevtype = "AccessPoint" Then
                blncon = True
                Exit While
            End If
        End While
        rdidentfyssid.Close()
        ' The SSID and MAC comparison replaces the earlier True. Example: both SSIDs "lab" and
        ' both MAC columns "UA" give True, while a different SSID gives False.
        If blncon = True Then
            cmdidentfyssid = New OleDbCommand("select * from pcwirelessconf where hostname=?", con)
            AddParam(cmdidentfyssid, devicenet)
            rdidentfyssid = cmdidentfyssid.ExecuteReader()
            If rdidentfyssid.HasRows Then
                rdidentfyssid.Read()
                ssidcol = rdidentfyssid(2)
                If (ssidcol = "UA") Then
                    ssidcol = ""
                End If
                macaddrcol = rdidentfyssid(4)
                If macaddrcol = "UA" Then
                    macaddrcol = ""
                End If
            End If
            rdidentfyssid.Close()
            cmdidentfyssid = New OleDbCommand("select * from accpoint_wireless where hostname=?", con)
            AddParam(cmdidentfyssid, accpoint_name)
            rdidentfyssid = cmdidentfyssid.ExecuteReader()
            If rdidentfyssid.HasRows Then
                rdidentfyssid.Read()
                ssid = rdidentfyssid(2)
                If (ssid = "UA") Then
                    ssid = ""
                End If
                macaddrcol1 = rdidentfyssid(8)
                If macaddrcol1 = "UA" Then
                    macaddrcol1 = ""
                End If
            End If
            rdidentfyssid.Close()
            ' Both values default to empty, so a missing row on both sides also counts as a match.
            If ssidcol = ssid Then
                If macaddrcol = macaddrcol1 Then
                    blncon = True
                Else
                    blncon = False
                End If
            Else
                blncon = False
            End If
            ' Each filter row is checked against the host's MAC from switch_macaddr. The first
            ' matching row with its allow column set forces True, and one with its ban column set
            ' forces False. A matching row with neither set is skipped, and no matching row keeps
            ' the SSID result.
            cmdidentfyssid = New OleDbCommand("select * from accpoint_macfilter where devname=?", con)
            AddParam(cmdidentfyssid, accpoint_name)
            rdidentfyssid = cmdidentfyssid.ExecuteReader()
            Dim macaddrfrmmacfilters As String = ""
            Dim macaddrfromswitch As String = ""
            Dim rdswitchmac As OleDbDataReader
            While rdidentfyssid.Read()
                macaddrfrmmacfilters = rdidentfyssid(1)
                allowsta = rdidentfyssid(3)
                banstas = rdidentfyssid(4)
                cmdidentfyssid = New OleDbCommand("select mac_addr from switch_macaddr where dev_name=?", con)
                AddParam(cmdidentfyssid, devicenet)
                rdswitchmac = cmdidentfyssid.ExecuteReader()
                If rdswitchmac.HasRows Then
                    rdswitchmac.Read()
                    macaddrfromswitch = rdswitchmac(0)
                End If
                rdswitchmac.Close()
                If (macaddrfrmmacfilters = macaddrfromswitch) And allowsta = True Then
                    blncon = True
                    Exit While
                ElseIf (macaddrfrmmacfilters = macaddrfromswitch) And banstas = True Then
                    blncon = False
                    Exit While
                End If
            End While
            rdidentfyssid.Close()
        End If
        Return accpoint_name
    End Function
    ''' <summary>
    ''' Handles "obtain DNS automatically". It repeats the same reachability check as the address
    ''' path, choosing the branch from the database platform of the host, and on success copies the
    ''' DNS pair from the access point or the DHCP server settings.
    ''' </summary>
    Sub fetchdnsserveraddress()
        blncon = False
        Dim int_type As String
        Dim dev_name As String
        Dim dev_type As String
        dev_type = fetchdevplatform(devicenet)
        If dev_type = "Wireless PC" Then
            dev_name = condtoassignipaddtoclient_usingaccpoint()
            int_type = "Wireless0"
            If blncon = True Then
                fetchdnsinfofrom_accpoint(dev_name)
            End If
        ElseIf dev_type = "PC" Then
            condtoassignipaddtoclient_usingdhcpserver()
            int_type = "Ethernet0"
            If blncon = True Then
                fetchdnsinfofrom_dhcpserver(int_type)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Takes the DNS pair from columns 7 and 8 of the first dhcpserver_tbl row whose hostname is
    ''' not "UA" and stores it for the host.
    ''' </summary>
    Private Sub fetchdnsinfofrom_dhcpserver(ByVal in_type As String)
        Dim cmdfetchdhcpinfo As OleDbCommand
        Dim rdfetchdhcpinfo As OleDbDataReader
        Dim stdns1, stdns2 As String
        cmdfetchdhcpinfo = New OleDbCommand("select * from dhcpserver_tbl where hostname<>'UA'", con)
        rdfetchdhcpinfo = cmdfetchdhcpinfo.ExecuteReader()
        If rdfetchdhcpinfo.HasRows Then
            rdfetchdhcpinfo.Read()
            stdns1 = rdfetchdhcpinfo(7)
            stdns2 = rdfetchdhcpinfo(8)
            Dim dnsserver As String
            dnsserver = rdfetchdhcpinfo(9)
            insertupdatednsaddress(stdns1, stdns2)
        End If
        rdfetchdhcpinfo.Close()
    End Sub
    ''' <summary>
    ''' Takes the DNS pair from columns 5 and 6 of the access point's auto-DHCP row and stores it
    ''' for the host.
    ''' </summary>
    Private Sub fetchdnsinfofrom_accpoint(ByVal nxtdev As String)
        Dim cmdfetchdns As OleDbCommand
        Dim rdfetchdns As OleDbDataReader
        Dim stdns1, stdns2 As String
        cmdfetchdns = New OleDbCommand("select * from accpoint_setup_autoconfdhcp where hostname=?", con)
        AddParam(cmdfetchdns, nxtdev)
        rdfetchdns = cmdfetchdns.ExecuteReader()
        If rdfetchdns.HasRows Then
            rdfetchdns.Read()
            stdns1 = rdfetchdns(5)
            stdns2 = rdfetchdns(6)
            Dim dnsserver As String
            dnsserver = rdfetchdns(7)
            insertupdatednsaddress(stdns1, stdns2)
        End If
        rdfetchdns.Close()
    End Sub
    ''' <summary>
    ''' Writes the DNS pair with dnsautomatic True to the host's row for its interface. It updates
    ''' when that exact host and interface row exists, and otherwise inserts a row holding only the
    ''' interface, DNS columns and host name.
    ''' </summary>
    Private Sub insertupdatednsaddress(ByVal stdns1 As String, ByVal stdns2 As String)
        Dim cmdchkdns As OleDbCommand
        Dim boolautodns As Boolean = True
        Dim strdevtype, int_type As String
        Dim rdchkdns As OleDbDataReader
        strdevtype = fetchdevplatform(devicenet)
        If strdevtype = "Wireless PC" Then
            int_type = "Wireless0"
        ElseIf strdevtype = "PC" Then
            int_type = "Ethernet0"
        End If
        ' This lookup matches host and interface, so a row left by the address path for the same
        ' interface is updated rather than duplicated.
        cmdchkdns = New OleDbCommand("select * from pcipv4prop where hostname=? and interfacetype=?", con)
        AddParam(cmdchkdns, devicenet)
        AddParam(cmdchkdns, int_type)
        rdchkdns = cmdchkdns.ExecuteReader()
        If rdchkdns.HasRows Then
            cmdchkdns = New OleDbCommand("update pcipv4prop set pref_dns=?,alt_dns=?,dnsautomatic=? where hostname=? and interfacetype=?", con)
            AddParam(cmdchkdns, stdns1)
            AddParam(cmdchkdns, stdns2)
            AddParam(cmdchkdns, boolautodns)
            AddParam(cmdchkdns, devicenet)
            AddParam(cmdchkdns, int_type)
            cmdchkdns.ExecuteNonQuery()
        Else
            cmdchkdns = New OleDbCommand("insert into pcipv4prop(interfacetype,pref_dns,alt_dns,hostname,dnsautomatic) values(?,?,?,?,?)", con)
            AddParam(cmdchkdns, int_type)
            AddParam(cmdchkdns, stdns1)
            AddParam(cmdchkdns, stdns2)
            AddParam(cmdchkdns, devicenet)
            AddParam(cmdchkdns, boolautodns)
            cmdchkdns.ExecuteNonQuery()
        End If
        rdchkdns.Close()
    End Sub
    ''' <summary>
    ''' Builds the same dotted preferred and alternate DNS strings as savednsserveraddress and
    ''' writes them with dnsautomatic False, using the same update-or-insert on pcipv4prop by host
    ''' name.
    ''' </summary>
    Private Sub save_dnsserveraddress()
        Dim altdns As String
        Dim cmdsaveaddd As OleDbCommand
        Dim boolsaveautodns As Boolean = False
        Dim int_type As String = ""
        Dim strdevtype = fetchdevplatform(devicenet)
        If strdevtype = "Wireless PC" Then
            int_type = "Wireless0"
        ElseIf strdevtype = "PC" Then
            int_type = "Ethernet0"
        End If
        Dim prefdns As String
        Dim ips() As String
        If txtprefdns1.Text = "" Or txtprefdns2.Text = "" Or txtprefdns3.Text = "" Or txtprefdns4.Text = "" Then
            prefdns = "UA"
        Else
            ips = {txtprefdns1.Text, ".", txtprefdns2.Text, ".", txtprefdns3.Text, ".", txtprefdns4.Text}
            prefdns = String.Concat(ips)
        End If
        If txtaltdns1.Text = "" Or txtaltdns2.Text = "" Or txtaltdns3.Text = "" Or txtaltdns4.Text = "" Then
            altdns = "UA"
        Else
            ips = {txtaltdns1.Text, ".", txtaltdns2.Text, ".", txtaltdns3.Text, ".", txtaltdns4.Text}
            altdns = String.Concat(ips)
        End If
        cmdsaveaddd = New OleDbCommand("select * from pcipv4prop where hostname=?", con)
        AddParam(cmdsaveaddd, devicenet)
        Dim rdsaveadd As OleDbDataReader = cmdsaveaddd.ExecuteReader()
        If rdsaveadd.HasRows Then
            cmdsaveaddd = New OleDbCommand("update pcipv4prop set interfacetype=?,pref_dns=?,alt_dns=?,dnsautomatic=? where hostname=?", con)
            AddParam(cmdsaveaddd, int_type)
            AddParam(cmdsaveaddd, prefdns)
            AddParam(cmdsaveaddd, altdns)
            AddParam(cmdsaveaddd, boolsaveautodns)
            AddParam(cmdsaveaddd, devicenet)
            cmdsaveaddd.ExecuteNonQuery()
        Else
            cmdsaveaddd = New OleDbCommand("insert into pcipv4prop(interfacetype,pref_dns,alt_dns,hostname,dnsautomatic) values(?,?,?,?,?)", con)
            AddParam(cmdsaveaddd, int_type)
            AddParam(cmdsaveaddd, prefdns)
            AddParam(cmdsaveaddd, altdns)
            AddParam(cmdsaveaddd, devicenet)
            AddParam(cmdsaveaddd, boolsaveautodns)
            cmdsaveaddd.ExecuteNonQuery()
        End If
        rdsaveadd.Close()
    End Sub
    Private Sub savednsserveraddress()
        Dim altdns As String
        Dim cmdsaveaddd As OleDbCommand
        Dim boolsaveautodns As Boolean = False
        Dim int_type As String = ""
        Dim strdevtype = fetchdevplatform(devicenet)
        If strdevtype = "Wireless PC" Then
            int_type = "Wireless0"
        ElseIf strdevtype = "PC" Then
            int_type = "Ethernet0"
        End If
        Dim prefdns As String
        Dim ips() As String
        If txtprefdns1.Text = "" Or txtprefdns2.Text = "" Or txtprefdns3.Text = "" Or txtprefdns4.Text = "" Then
            prefdns = "UA"
        Else
            ips = {txtprefdns1.Text, ".", txtprefdns2.Text, ".", txtprefdns3.Text, ".", txtprefdns4.Text}
            prefdns = String.Concat(ips)
        End If
        If txtaltdns1.Text = "" Or txtaltdns2.Text = "" Or txtaltdns3.Text = "" Or txtaltdns4.Text = "" Then
            altdns = "UA"
        Else
            ips = {txtaltdns1.Text, ".", txtaltdns2.Text, ".", txtaltdns3.Text, ".", txtaltdns4.Text}
            altdns = String.Concat(ips)
        End If
        cmdsaveaddd = New OleDbCommand("select * from pcipv4prop where hostname=?", con)
        AddParam(cmdsaveaddd, devicenet)
        Dim rdsaveadd As OleDbDataReader = cmdsaveaddd.ExecuteReader()
        ' Existence is tested by host name only, matching the update's own WHERE clause. The
        ' insert lists its columns in a different order, so the AddParam order differs too.
        If rdsaveadd.HasRows Then
            cmdsaveaddd = New OleDbCommand("update pcipv4prop set interfacetype=?,pref_dns=?,alt_dns=?,dnsautomatic=? where hostname=?", con)
            AddParam(cmdsaveaddd, int_type)
            AddParam(cmdsaveaddd, prefdns)
            AddParam(cmdsaveaddd, altdns)
            AddParam(cmdsaveaddd, boolsaveautodns)
            AddParam(cmdsaveaddd, devicenet)
            cmdsaveaddd.ExecuteNonQuery()
        Else
            cmdsaveaddd = New OleDbCommand("insert into pcipv4prop(interfacetype,pref_dns,alt_dns,hostname,dnsautomatic) values(?,?,?,?,?)", con)
            AddParam(cmdsaveaddd, int_type)
            AddParam(cmdsaveaddd, prefdns)
            AddParam(cmdsaveaddd, altdns)
            AddParam(cmdsaveaddd, devicenet)
            AddParam(cmdsaveaddd, boolsaveautodns)
            cmdsaveaddd.ExecuteNonQuery()
        End If
        rdsaveadd.Close()
    End Sub
    ''' <summary>
    ''' Clears and disables every address, mask, gateway and DNS box and their labels for automatic
    ''' mode. Emptying a box fires its TextChanged handler with length 0, which does nothing.
    ''' </summary>
    Private Sub enabledisipaddctls()
        txtstartipadd1.Enabled = False
        txtstartipadd1.Text = ""
        txtstartipadd2.Enabled = False
        txtstartipadd2.Text = ""
        txtstartipadd3.Enabled = False
        txtstartipadd3.Text = ""
        txtstartipadd4.Enabled = False
        txtstartipadd4.Text = ""
        txtsubnetmask1.Enabled = False
        txtsubnetmask1.Text = ""
        txtsubnetmask2.Enabled = False
        txtsubnetmask2.Text = ""
        txtsubnetmask3.Enabled = False
        txtsubnetmask3.Text = ""
        txtsubnetmask4.Enabled = False
        txtsubnetmask4.Text = ""
        txtdefgate1.Enabled = False
        txtdefgate1.Text = ""
        txtdefgate2.Enabled = False
        txtdefgate2.Text = ""
        txtdefgate3.Enabled = False
        txtdefgate3.Text = ""
        txtdefgate4.Enabled = False
        txtdefgate4.Text = ""
        lblstartipaddress.Enabled = False
        lblsubnetmask.Enabled = False
        lbldefgateway.Enabled = False

        txtprefdns1.Enabled = False
        txtprefdns1.Text = ""
        txtprefdns2.Enabled = False
        txtprefdns2.Text = ""
        txtprefdns3.Enabled = False
        txtprefdns3.Text = ""
        txtprefdns4.Enabled = False
        txtprefdns4.Text = ""
        txtaltdns1.Enabled = False
        txtaltdns1.Text = ""
        txtaltdns2.Enabled = False
        txtaltdns2.Text = ""
        txtaltdns3.Enabled = False
        txtaltdns3.Text = ""
        txtaltdns4.Enabled = False
        txtaltdns4.Text = ""
        lblprefdnsserver.Enabled = False
        lblaltdnsserver.Enabled = False
    End Sub
    ''' <summary>
    ''' Closes without saving anything; no table is touched on this path.
    ''' </summary>
    Private Sub butcancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butcancel.Click
        Me.Close()
        Me.Dispose(False)
    End Sub
    ''' <summary>
    ''' Runs on every close, whether from OK, Cancel or the window frame, and resets the module
    ''' flags and the local search flag.
    ''' </summary>
    Private Sub frmipv4properties_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        blndevprop = False
        blnconfdev = False
        blncon = False
    End Sub
    ''' <summary>
    ''' Shows the wireless button only for a wireless PC, then loads the stored settings. blncon is
    ''' cleared first so no earlier search result is carried over.
    ''' </summary>
    Private Sub frmipv4properties_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        blncon = False
        If ipassign_dev = "Wireless PC" Then
            butwireless.Visible = True
        End If
        fetchipv4prop()
        booldoinvoke = False
    End Sub
    ''' <summary>
    ''' Choosing an automatic address also forces automatic DNS. It re-enables the automatic DNS
    ''' option that the manual path disables, then clears every box.
    ''' </summary>
    Private Sub optipaddautomatically_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optipaddautomatically.Click
        optusefolloipadd.Checked = False
        optdnsserveraddauto.Enabled = True
        If optdnsserveraddauto.Checked = False Then
            optdnsserveraddauto.Checked = True
        End If
        optusefollodnsserveradd.Checked = False
        enabledisipaddctls()
    End Sub
    ''' <summary>
    ''' Choosing a manual address forces manual DNS and disables the automatic DNS option, so a
    ''' manual address cannot be combined with automatic DNS. It enables every address and DNS box
    ''' without changing their text.
    ''' </summary>
    Private Sub optusefolloipadd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optusefolloipadd.Click
        optipaddautomatically.Checked = False
        optdnsserveraddauto.Checked = False
        optdnsserveraddauto.Enabled = False
        If optusefollodnsserveradd.Checked = False Then
            optusefollodnsserveradd.Checked = True
        End If
        txtstartipadd1.Enabled = True
        txtstartipadd2.Enabled = True
        txtstartipadd3.Enabled = True
        txtstartipadd4.Enabled = True
        txtsubnetmask1.Enabled = True
        txtsubnetmask2.Enabled = True
        txtsubnetmask3.Enabled = True
        txtsubnetmask4.Enabled = True
        txtdefgate1.Enabled = True
        txtdefgate2.Enabled = True
        txtdefgate3.Enabled = True
        txtdefgate4.Enabled = True
        lblstartipaddress.Enabled = True
        lblsubnetmask.Enabled = True
        lbldefgateway.Enabled = True

        txtprefdns1.Enabled = True
        txtprefdns2.Enabled = True
        txtprefdns3.Enabled = True
        txtprefdns4.Enabled = True
        txtaltdns1.Enabled = True
        txtaltdns2.Enabled = True
        txtaltdns3.Enabled = True
        txtaltdns4.Enabled = True
        lblprefdnsserver.Enabled = True
        lblaltdnsserver.Enabled = True
    End Sub
    ''' <summary>
    ''' Clears and disables only the DNS boxes and unchecks the manual DNS option; the address boxes
    ''' are left as they are.
    ''' </summary>
    Private Sub optdnsserveraddauto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optdnsserveraddauto.Click
        txtprefdns1.Enabled = False
        txtprefdns1.Text = ""
        txtprefdns2.Enabled = False
        txtprefdns2.Text = ""
        txtprefdns3.Enabled = False
        txtprefdns3.Text = ""
        txtprefdns4.Enabled = False
        txtprefdns4.Text = ""
        txtaltdns1.Enabled = False
        txtaltdns1.Text = ""
        txtaltdns2.Enabled = False
        txtaltdns2.Text = ""
        txtaltdns3.Enabled = False
        txtaltdns3.Text = ""
        txtaltdns4.Enabled = False
        txtaltdns4.Text = ""
        lblprefdnsserver.Enabled = False
        lblaltdnsserver.Enabled = False
        If optusefollodnsserveradd.Checked = True Then
            optusefollodnsserveradd.Checked = False
        End If

    End Sub
    ''' <summary>
    ''' Enables the DNS boxes for typing, keeping any text already there, and unchecks the automatic
    ''' DNS option.
    ''' </summary>
    Private Sub optusefollodnsserveradd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optusefollodnsserveradd.Click
        txtprefdns1.Enabled = True
        txtprefdns2.Enabled = True
        txtprefdns3.Enabled = True
        txtprefdns4.Enabled = True
        txtaltdns1.Enabled = True
        txtaltdns2.Enabled = True
        txtaltdns3.Enabled = True
        txtaltdns4.Enabled = True
        lblprefdnsserver.Enabled = True
        lblaltdnsserver.Enabled = True
        If optdnsserveraddauto.Checked = True Then
            optdnsserveraddauto.Checked = False
        End If
    End Sub
End Class
