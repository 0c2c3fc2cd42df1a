' Lets the user set an IP address and subnet mask for an interface of the device named by
' devicenet, reading and writing the ip table through the shared connection con. Load fills three
' parallel lists (interface, address, mask) with one row per interface, unless ipassign_dev is one
' of five listed values; then the lists are disabled and a fixed interface name is used instead.
' The assign button runs these checks in order: fields present, no subinterfaces, dotted-quad
' format, no duplicate elsewhere. It then updates the row and replaces the matching list entries
' at list_sel_index.
Imports System.Data.OleDb
Public Class frmIPassign
    ''' <summary>
    ''' Index into the three parallel lists. The interface list handler sets it, and
    ''' cmdipassign_Click recomputes it, falling back to 0 when nothing is selected.
    ''' </summary>
    Private list_sel_index As Integer

    Private Sub cmdclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdclose.Click
        ' Clears the shared device value before closing, so the next time the form opens it starts
        ' from an empty value.
        ipassign_dev = ""
        Me.Close()
    End Sub
    Private Sub txtipaddress_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtipaddress.KeyPress
        ' Only digits, the dot and Backspace get through; marking any other key as Handled stops
        ' it reaching the text box.
        Dim strvalidData As String = "0123456789." & ControlChars.Back & "."

        If Not strvalidData.Contains(e.KeyChar) Then
            e.Handled = True
        End If

    End Sub

    Private Sub txtmaskaddress_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtmaskaddress.KeyPress
        ' Same key filter as the IP address box.
        Dim strvalidData As String = "0123456789." & ControlChars.Back & "."

        If Not strvalidData.Contains(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub
    Private Sub frmIPassign_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lstintname.Items.Clear()
        lstipaddress.Items.Clear()
        lstmaskaddress.Items.Clear()
        ' Only the first row is read here, to show the first interface name in the label. If the
        ' device has no rows, the label keeps its current text, and validate_data treats "X" as no
        ' interface chosen.
        Dim cmd As New OleDbCommand("select interfacetype,ipadd,maskadd from ip where hostname = ? ", con)
        ' If devicenet is Nothing, an empty string is passed, so the parameter always has a value.
        cmd.Parameters.AddWithValue("?", If(devicenet, ""))
        Dim dr As OleDbDataReader
        dr = cmd.ExecuteReader
        If dr.HasRows = True Then
            dr.Read()
            lblintname.Text = dr.Item(0)
        End If
        dr.Close()
        ' The five listed device values take the single-configuration path, with disabled lists
        ' and a device-wide title; any other value loads one row per interface.
        If ipassign_dev <> "2950" And ipassign_dev <> "1912" And ipassign_dev <> "2960-24TT-L" And ipassign_dev <> "2960-8TC-L" And ipassign_dev <> "2970G-24T" Then
            Call load_interfaces()
        Else
            lstintname.Enabled = False
            lstipaddress.Enabled = False
            lstmaskaddress.Enabled = False
            lblintname.Text = devicenet & " IP Configuration"
        End If
    End Sub
    ''' <summary>
    ''' Each row appends exactly one item to each of the three lists, so the same index in all three
    ''' refers to the same interface; cmdipassign_Click relies on this when it replaces entries.
    ''' </summary>
    Private Sub load_interfaces()
        Dim cmd As New OleDbCommand("select interfacetype,ipadd,maskadd from ip where hostname = ? ", con)
        cmd.Parameters.AddWithValue("?", If(devicenet, ""))
        Dim dr As OleDbDataReader
        dr = cmd.ExecuteReader
        While dr.Read()
            Dim strinterfacename As String = dr.Item(0)
            Dim strIPadd As String
            Dim strmaskadd As String
            If (dr.Item(1) = "" Or dr.Item(1) = "UA") Then
                strIPadd = "Unassigned"
            Else
                strIPadd = dr.Item(1)
            End If
            If (dr.Item(2) = "" Or dr.Item(2) = "UA") Then
                strmaskadd = "Unassigned"
            Else
                strmaskadd = dr.Item(2)
            End If
            lstintname.Items.Add(strinterfacename)
            lstipaddress.Items.Add(strIPadd)
            lstmaskaddress.Items.Add(strmaskadd)
        End While
        dr.Close()
    End Sub

    Private Sub lstintname_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstintname.Click, lstintname.SelectedIndexChanged
        ' Click also fires on empty space in the list, so the handler only acts when an item is
        ' really selected. A selection moved with the arrow keys updates the label too.
        If lstintname.Text <> "" And lstintname.SelectedIndex > -1 Then
            lblintname.Text = lstintname.Text
            list_sel_index = lstintname.SelectedIndex
        End If
    End Sub

    Private Sub cmdipassign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdipassign.Click
        Dim stipadd As String
        Dim strmaskadd As String
        Dim strintname As String
        strintname = ""

        ' With no selection, index 0 is the list row that gets replaced after a successful update.
        If lstintname.Text <> "" And lstintname.SelectedIndex > -1 Then
            list_sel_index = lstintname.SelectedIndex
        Else
            list_sel_index = 0
        End If

        If validate_data() = False Then Exit Sub

        If ipassign_dev <> "2950" And ipassign_dev <> "1912" And ipassign_dev <> "2960-24TT-L" And ipassign_dev <> "2960-8TC-L" And ipassign_dev <> "2970G-24T" Then
            ' The interface name comes from the label, which holds either the clicked list item or
            ' the first row read during Load.
            strintname = lblintname.Text
            Dim cmd As OleDbCommand
            Dim dr As OleDbDataReader
            ' Joins ip to sub_int_det on ip_index = ref; any matching row means the interface has
            ' subinterfaces, and the assignment is refused.
            cmd = New OleDbCommand("SELECT * FROM ip INNER JOIN sub_int_det" & " ON [ip].[ip_index]=[sub_int_det].[ref] where [ip].hostname = ? and [ip].interfacetype = ?", con)
            cmd.Parameters.AddWithValue("?", If(devicenet, ""))
            cmd.Parameters.AddWithValue("?", strintname)
            dr = cmd.ExecuteReader
            If dr.HasRows = True Then
                dr.Read()
                MsgBox("Please remove the subinterfaces to assign I.P address")
                dr.Close()
                Exit Sub
            End If
            dr.Close()
        Else
            ' Each listed value maps to one fixed interface name: Ethernet0 for 1912 and
            ' FastEthernet1 for the other four.
            If ipassign_dev = "2950" Then
                strintname = "FastEthernet1"
            ElseIf ipassign_dev = "1912" Then
                strintname = "Ethernet0"
            ElseIf ipassign_dev = "2960-24TT-L" Then
                strintname = "FastEthernet1"
            ElseIf ipassign_dev = "2960-8TC-L" Or ipassign_dev = "2970G-24T" Then
                strintname = "FastEthernet1"
            End If
        End If
        stipadd = txtipaddress.Text
        strmaskadd = txtmaskaddress.Text
        ' A format failure shows two messages, one from condto_checkipandmask and then one of
        ' these.
        If condto_checkipandmask(stipadd, "IP") = False Then
            MsgBox("Invalid IPaddress")
            Exit Sub
        ElseIf condto_checkipandmask(strmaskadd, "Subnet Mask") = False Then
            MsgBox("Invalid Mask address")
            Exit Sub
        End If
        ' The duplicate check leaves out this interface's own row, so assigning the address it
        ' already has passes.
        If check_iprepeat(stipadd, strintname) = True Then
            MsgBox("This IP address is already assigned")
            txtipaddress.Text = ""
            txtmaskaddress.Text = ""
            txtipaddress.Focus()
            Exit Sub
        Else
            Call update_ip_table(stipadd, strmaskadd, strintname)
            txtipaddress.Text = ""
            txtmaskaddress.Text = ""
            If ipassign_dev <> "2950" And ipassign_dev <> "1912" And ipassign_dev <> "2960-24TT-L" And ipassign_dev <> "2960-8TC-L" And ipassign_dev <> "2970G-24T" Then
                If lstipaddress.Items(list_sel_index) <> "" Then
                    lstipaddress.Items.Remove(list_sel_index)
                End If
                If lstmaskaddress.Items(list_sel_index) <> "" Then
                    lstmaskaddress.Items.Remove(list_sel_index)
                End If
                ' RemoveAt followed by Insert at the same index swaps in the new values, keeping
                ' the IP and mask lists aligned with the interface list.
                lstipaddress.Items.RemoveAt(list_sel_index)
                lstipaddress.Items.Insert(list_sel_index, stipadd)
                lstmaskaddress.Items.RemoveAt(list_sel_index)
                lstmaskaddress.Items.Insert(list_sel_index, strmaskadd)
                Exit Sub
            End If
        End If
    End Sub
    Private Function check_iprepeat(ByVal stripadd As String, ByVal strintname As String) As Boolean
        check_iprepeat = False
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        cmd = New OleDbCommand("select * from ip where ipadd = ? And (hostname <> ? Or interfacetype <> ?) ", con)
        cmd.Parameters.AddWithValue("?", stripadd)
        cmd.Parameters.AddWithValue("?", If(devicenet, ""))
        cmd.Parameters.AddWithValue("?", strintname)
        dr = cmd.ExecuteReader
        If dr.HasRows = True Then
            dr.Read()
            check_iprepeat = True
            dr.Close()
        Else
            dr.Close()
        End If
    End Function
    ''' <summary>
    ''' Writes the address and mask into the row keyed by host and interface name; if no row
    ''' matches, nothing changes and the affected-row count is not checked.
    ''' </summary>
    Private Sub update_ip_table(ByVal stripadd As String, ByVal strmaskadd As String, ByVal strintname As String)
        Dim cmd As OleDbCommand
        cmd = New OleDbCommand("UPDATE ip SET  ipadd  = ?, maskadd = ? where hostname = ? and interfacetype = ?", con)
        cmd.Parameters.AddWithValue("?", stripadd)
        cmd.Parameters.AddWithValue("?", strmaskadd)
        cmd.Parameters.AddWithValue("?", If(devicenet, ""))
        cmd.Parameters.AddWithValue("?", strintname)
        cmd.ExecuteNonQuery()
    End Sub
    Private Function condto_checkipandmask(ByVal straddress As String, ByVal strtxt As String) As Boolean
        'this function will seperate the ipaddress alone and masks into parts seperated by "." like xxxx.xxxx.xxxx.xxxx
        'then splitstring will be checked if it lies between 0 and 255 only then it is valid byte else popup error message and if there is a string
        'less than or greater than 4 then popup error message ("Invalid address")
        condto_checkipandmask = True
        Dim SplitString As String() = Split(straddress, ".")
        ' UBound of 3 means exactly four parts: "192.168.1" gives 2 and "1.2.3.4.5" gives 4, and
        ' both are rejected.
        If Not UBound(SplitString) = 3 Then
            MsgBox("wrong " & strtxt & " address format")
            condto_checkipandmask = False
            Exit Function
        End If
        Dim I As Integer = 0
        For I = 0 To UBound(SplitString)
            If IsNumeric(SplitString(I)) AndAlso (SplitString(I) >= 0 And SplitString(I) <= 255) Then
                condto_checkipandmask = True
            Else
                condto_checkipandmask = False
                MsgBox("Invalid IP address")
                Exit For
            End If
        Next
    End Function
    ''' <summary>
    ''' Returns False when either text box is empty or no interface has been chosen.
    ''' </summary>
    Private Function validate_data() As Boolean
        validate_data = True
        If txtipaddress.Text = "" Or txtmaskaddress.Text = "" Then
            MsgBox("Please fill in the IP and MASK address fields")
            validate_data = False
            Exit Function
        ElseIf lblintname.Text = "X" Then
            MsgBox("Please select the Interface Name" & vbCrLf & "for which IP Address to be assigned")
            txtipaddress.Text = ""
            txtmaskaddress.Text = ""
            validate_data = False
        End If
    End Function
End Class
