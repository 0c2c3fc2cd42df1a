Imports System.Data.OleDb
Imports System.Data.Oledb.OleDbException
Public Class frmIPassign
    Dim list_sel_index As Integer
    Private Sub cmdclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdclose.Click
        ' Clears the device model shared with the rest of the program before closing.
        ipassign_dev = ""
        Me.Close()

    End Sub

    Private Sub txtipaddress_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtipaddress.KeyPress

        ' Backspace is let through, so deleting still works; every other key except digits and dots is
        ' dropped. Pasted text does not raise KeyPress, so the final value is checked again on
        ' assign.
        Dim stritem As String
        'allowed key characters
        stritem = "0123456789." & ControlChars.Back & "."

        'Check for allowed characters to insert in thr textbox
        If stritem.Contains(CStr(e.KeyChar)) = False Then e.Handled = True

    End Sub
    Private Sub txtmaskaddress_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtmaskaddress.KeyPress

        Dim stritem As String

        'allowed key characters
        stritem = "0123456789." & ControlChars.Back & "."


        'Check for allowed characters to insert in the textbox
        If stritem.Contains(CStr(e.KeyChar)) = False Then e.Handled = True
    End Sub


    Private Sub frmIPassign_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim ipassign_cmd As OleDbCommand
        Dim ipassign_rdr As OleDbDataReader


        'setting up the lists
        lstintname.Items.Clear()
        lstipaddress.Items.Clear()
        lstmaskaddress.Items.Clear()
        ipassign_cmd = New OleDbCommand("select interfacetype,ipadd,maskadd from ip where hostname = ? ", con)
        ipassign_cmd.Parameters.AddWithValue("@hostname", devicenet)

        ipassign_rdr = ipassign_cmd.ExecuteReader
        If ipassign_rdr.HasRows Then
            ipassign_rdr.Read()
            ' The label starts as the first interface of the host, so "X" remains only when the
            ' host has no rows in the ip table.
            lblintname.Text = ipassign_rdr.Item(0)

        End If

        ipassign_rdr.Close()

        ' These five models get a single device-level address instead of per-interface entries, so
        ' the lists are disabled and the label names the device rather than an interface.
        If ipassign_dev <> "2950" And ipassign_dev <> "1912" And ipassign_dev <> "2960-24TT-L" And ipassign_dev <> "2960-8TC-L" And ipassign_dev <> "2970G-24T" Then
            load_interfaces()
        Else
            lstintname.Enabled = False
            lstipaddress.Enabled = False
            lstmaskaddress.Enabled = False
            lblintname.Text = devicenet & " IP Configuration"
        End If

    End Sub
    Private Sub load_interfaces()
        Dim strintname As String
        Dim stripadd As String
        Dim strmaskadd As String
        Dim ipassign_cmd As OleDbCommand
        Dim ipassign_rdr As OleDbDataReader

        'start loading the interfaces
        ipassign_cmd = New OleDbCommand("select interfacetype,ipadd,maskadd from ip where hostname = ? ", con)
        ipassign_cmd.Parameters.AddWithValue("@hostname", devicenet)

        ipassign_rdr = ipassign_cmd.ExecuteReader

        Do While ipassign_rdr.Read()

            strintname = ipassign_rdr.Item(0)

            ' An empty value or "UA" stored for the address means unassigned.
            If (ipassign_rdr.Item(1) = "" Or ipassign_rdr.Item(1) = "UA") Then
                stripadd = "Unassigned"
            Else
                stripadd = ipassign_rdr.Item(1)

            End If
            If (ipassign_rdr.Item(2) = "" Or ipassign_rdr.Item(2) = "UA") Then
                strmaskadd = "Unassigned"
            Else
                strmaskadd = ipassign_rdr.Item(2)
            End If

            lstintname.Items.Add(strintname)

            lstipaddress.Items.Add(stripadd)

            lstmaskaddress.Items.Add(strmaskadd)

        Loop

        ipassign_rdr.Close()

    End Sub

    Private Sub lstintname_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstintname.Click, lstintname.SelectedIndexChanged

        ' Clicks on empty space below the items leave the selection unchanged. A selection moved
        ' with the arrow keys updates the label too.
        If lstintname.Text <> "" And lstintname.SelectedIndex > -1 Then
            lblintname.Text = lstintname.Text
            ' Remembers the row so the lists can be updated after an assign.
            list_sel_index = lstintname.SelectedIndex
        End If

    End Sub


    Private Sub cmdipassign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdipassign.Click
        Dim stripadd As String
        Dim strmaskadd As String
        Dim strintname As String = ""
        Dim ipassign_cmd As OleDbCommand
        Dim ipassign_rdr As OleDbDataReader
        'if the selected index is -1 assign 0 to the list_sel_index variable
        If lstintname.Text <> "" And lstintname.SelectedIndex > -1 Then
            list_sel_index = lstintname.SelectedIndex
        Else
            ' With nothing selected, the first list row is refreshed after the update.
            list_sel_index = 0
        End If



        If validate_data() = False Then
            Exit Sub
        End If
        'implicit interfaces
        If ipassign_dev <> "2950" And ipassign_dev <> "1912" And ipassign_dev <> "2960-24TT-L" And ipassign_dev <> "2960-8TC-L" And ipassign_dev <> "2970G-24T" Then
            strintname = lblintname.Text
            ' Any row joined through sub_int_det.ref to this interface's ip_index means it has
            ' subinterfaces, and assignment is refused.
            ipassign_cmd = New OleDbCommand("SELECT * FROM ip INNER JOIN sub_int_det ON [ip].[ip_index]=[sub_int_det].[ref] where [ip].hostname = ? and [ip].interfacetype = ?", con)
            ipassign_cmd.Parameters.AddWithValue("@hostname", devicenet)
            ipassign_cmd.Parameters.AddWithValue("@interfacetype", strintname)
            ipassign_rdr = ipassign_cmd.ExecuteReader
            If ipassign_rdr.HasRows Then
                ipassign_rdr.Read()
                MsgBox("Please remove the subinterfaces to assign I.P address")
                ipassign_rdr.Close()
                Exit Sub
            End If
            ipassign_rdr.Close()

            'explicit interfaces
        ElseIf ipassign_dev = "2950" Then
            ' Switch models update a fixed interface row chosen by name, not the list selection.
            strintname = "FastEthernet1"
        ElseIf ipassign_dev = "1912" Then
            strintname = "Ethernet0"
        ElseIf ipassign_dev = "2960-24TT-L" Then
            strintname = "FastEthernet1"
        ElseIf ipassign_dev = "2960-8TC-L" Or ipassign_dev = "2970G-24T" Then
            strintname = "FastEthernet1"
        End If

        stripadd = txtipaddress.Text
        strmaskadd = txtmaskaddress.Text

        If condto_checkipandmask(stripadd, "IP") = False Then
            MsgBox("Invalid IPaddress")
            Exit Sub
        End If
        If condto_checkipandmask(strmaskadd, "Subnet Mask") = False Then
            MsgBox("Invalid Mask address")
            Exit Sub
        End If

        'To check whether this IP address is already assigned to any other Interface
        'this concept is for all interfaces whether built-in and Loopback  interfaces

        If check_iprepeat(stripadd, strintname) = True Then

            MsgBox("This IP address is already assigned")
            txtipaddress.Text = ""
            txtmaskaddress.Text = ""
            txtipaddress.Focus()
            Exit Sub
        End If


        'UPDATE THE IP TABLE
        update_ip_table(stripadd, strmaskadd, strintname)
        txtipaddress.Text = ""
        txtmaskaddress.Text = ""

        'UPDATE THE LIST
        If ipassign_dev <> "2950" And ipassign_dev <> "1912" And ipassign_dev <> "2960-24TT-L" And ipassign_dev <> "2960-8TC-L" And ipassign_dev <> "2970G-24T" Then
            'Refreshing the List and displaying the information
            If lstipaddress.Items.Item(list_sel_index) <> "" Then
                lstipaddress.Items.Remove(list_sel_index)
            End If
            If lstmaskaddress.Items.Item(list_sel_index) <> "" Then
                lstmaskaddress.Items.Remove(list_sel_index)
            End If

            ' The three lists are parallel by index; replacing the entry at the same index keeps
            ' address and mask aligned with lstintname.
            lstipaddress.Items.RemoveAt(list_sel_index)
            lstipaddress.Items.Insert(list_sel_index, stripadd)

            lstmaskaddress.Items.RemoveAt(list_sel_index)
            lstmaskaddress.Items.Insert(list_sel_index, strmaskadd)
        End If

    End Sub
    ''' <summary>
    ''' Returns True only when another host or another interface already holds the address.
    ''' Reassigning an interface its own current address is not a repeat.
    ''' </summary>
    Private Function check_iprepeat(ByVal stripadd As String, ByVal strintname As String) As Boolean
        Dim ipassign_cmd As OleDbCommand
        Dim ipassign_rdr As OleDbDataReader

        'INITIALIZING IP_REPEATED_FLAG FOR EER BASED ON IP ADDRESS

        check_iprepeat = False
        'To check whether this IP address is already assigned to any other Interface
        'this concept is for all interfaces whether built-in and Loopback  interfaces

        ipassign_cmd = New OleDbCommand("select * from ip where ipadd = ? And (hostname <> ? Or interfacetype <> ?) ", con)
        ' OLE DB binds ? placeholders by position, so these must be added in the order the query
        ' uses them; the names are ignored.
        ipassign_cmd.Parameters.AddWithValue("@ipadd", stripadd)
        ipassign_cmd.Parameters.AddWithValue("@hostname", devicenet)
        ipassign_cmd.Parameters.AddWithValue("@interfacetype", strintname)
        ipassign_rdr = ipassign_cmd.ExecuteReader

        If ipassign_rdr.HasRows Then
            ipassign_rdr.Read()
            check_iprepeat = True
            ipassign_rdr.Close()
            Exit Function
        End If

        ipassign_rdr.Close()
    End Function
    ''' <summary>
    ''' Changes only an existing row matching hostname and interface; nothing is inserted when no
    ''' row matches.
    ''' </summary>
    Private Sub update_ip_table(ByVal stripadd As String, ByVal strmaskadd As String, ByVal strintname As String)
        Dim ipassign_cmd As OleDbCommand
        ipassign_cmd = New OleDbCommand("UPDATE ip SET  ipadd  = ?, maskadd = ? where hostname = ? and interfacetype = ?", con)
        ipassign_cmd.Parameters.AddWithValue("@ipadd", stripadd)
        ipassign_cmd.Parameters.AddWithValue("@maskadd", strmaskadd)
        ipassign_cmd.Parameters.AddWithValue("@hostname", devicenet)
        ipassign_cmd.Parameters.AddWithValue("@interfacetype", strintname)
        ipassign_cmd.ExecuteNonQuery()
    End Sub
    Private Function condto_checkipandmask(ByVal straddress As String, ByVal strtxt As String) As Boolean
        Dim ip_add_array() As String
        Dim cnt As Integer
        Const ZERO = 0, TWO_FIFTY_FIVE = 255
        condto_checkipandmask = True


        'simple validation for validating properness of IP address/Masknumber by just cheking if it
        'in the format aaa.bbb.ccc.ddd (or Mask).
        'Sub string to filteth out the ._numbers.
        ip_add_array = Split(straddress, ".")
        If UBound(ip_add_array) <> 3 Then
            MsgBox("wrong " + strtxt + " address format")
            condto_checkipandmask = False
            Exit Function
        Else

            For cnt = 0 To UBound(ip_add_array)
                ' IsNumeric goes first so the range test only sees numbers: an empty part, as in
                ' "10..0.1", is refused.
                If IsNumeric(ip_add_array(cnt)) AndAlso (ip_add_array(cnt) >= ZERO And ip_add_array(cnt) <= TWO_FIFTY_FIVE) Then
                    condto_checkipandmask = True
                Else
                    condto_checkipandmask = False
                    MsgBox("Invalid IP address")
                    Exit For
                End If
            Next
            Exit Function

        End If

    End Function

    Private Function validate_data() As Boolean
        validate_data = True
        If txtipaddress.Text = "" Or txtmaskaddress.Text = "" Then
            MsgBox("Please fill in the IP and MASK address fields")
            validate_data = False
            Exit Function
        End If

        'lblintname should contain the selected interface 
        If lblintname.Text = "X" Then
            MsgBox("Please select the Interface Name" & vbCrLf & "for which IP Address to be assigned")
            txtipaddress.Text = ""
            txtmaskaddress.Text = ""
            validate_data = False
            Exit Function
        End If
    End Function


End Class
