' Lets the user pick a free interface on a device and, depending on shared flags, either records
' it as the first end of a link or completes the link by writing both ends into the ip and
' sub_int_det tables over the shared connection Con. When endcon is False, the choice becomes
' frominterface and from_conntype. When endcon is True, the chosen interface is the far end on
' condev, and the link is stored either as direct ip rows or, for Frame Relay, as numbered
' sub_int_det rows on each side. Values set in the first pass, such as frominterface and
' from_conntype, are read by the second pass.
Imports System.Data.OleDb
Imports System.data
Public Class frminterfaces

    Private Sub cmdclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdclose.Click
        ' Sets concancel and clears endcon before closing, so the next opening of this form takes
        ' the first-end branch in cmdselect_Click.
        concancel = True
        endcon = False
        Me.Close()
    End Sub

    Private Sub frminterfaces_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        fracontype.Visible = False
        ' fracontype is shown only for the Frame Relay and Serial categories; every other category
        ' leaves it hidden.
        If seldevcat = "Frame Relay" Or seldevcat = "Serial" Then
            fracontype.Visible = True
        Else
            fracontype.Visible = False
        End If
    End Sub

    Private Sub cmdselect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdselect.Click
        ' lstFreeInterfaces.Text is empty when nothing is selected, and the method stops here
        ' before anything except selinterface has changed.
        selinterface = lstFreeInterfaces.Text
        If selinterface = "" Then
            MsgBox("Please Select the interface")
            Exit Sub
        End If
        ' endcon False means this is the first end, so the choice becomes frominterface and its
        ' check also records from_conntype. endcon True means the far end on condev, whose check
        ' only clears addresses.
        If endcon = False Then
            frominterface = selinterface
            checktheipadd_configured()
        ElseIf endcon = True Then

            checktheipadd_configured1()
        End If
        ' If neither option is checked, to_conntype keeps whatever value it held before.
        If optdte.Checked = True Then
            to_conntype = optdte.Text
        ElseIf optdce.Checked = True Then
            to_conntype = optdce.Text
        End If
        If endcon = True Then
            ' Frame Relay links go through sub_int_det rows; every other category links the two ip
            ' rows directly.
            If seldevcat = "Frame Relay" Then
                new_connection = False
                condto_framerelay()
            Else
                condto_otherdevices()
            End If
            ' Clearing endcon means the next opening of the form starts a new link from the first
            ' end.
            endcon = False
        End If
        Me.Close()

    End Sub

    ''' <summary>
    ''' Writes the link symmetrically. The condev/selinterface row gets fromdevice/frominterface as
    ''' its far end with to_conntype, and the fromdevice/frominterface row gets condev/selinterface
    ''' with from_conntype. Both get line number ln and connected = true. Parameters bind by
    ''' position, so the AddTextParameter order must match the ? markers.
    ''' </summary>
    Private Sub condto_otherdevices()
        new_connection = True
        Dim cmd As OleDbCommand
        If optdte.Checked = True Then
            to_conntype = optdte.Text
        ElseIf optdce.Checked = True Then
            to_conntype = optdce.Text
        End If
        cmd = New OleDbCommand("UPDATE ip SET  todevice  = ?, tointerface = ?,lineno = '" & ln & "',connected = true ,conn_type = ? where hostname = ? and interfacetype = ?", Con)
        AddTextParameter(cmd, fromdevice)
        AddTextParameter(cmd, frominterface)
        AddTextParameter(cmd, to_conntype)
        AddTextParameter(cmd, condev)
        AddTextParameter(cmd, selinterface)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("UPDATE ip SET  todevice  = ?, tointerface = ?,lineno = '" & ln & "',connected = true ,conn_type = ? where hostname = ? and interfacetype = ?", Con)
        AddTextParameter(cmd, condev)
        AddTextParameter(cmd, selinterface)
        AddTextParameter(cmd, from_conntype)
        AddTextParameter(cmd, fromdevice)
        AddTextParameter(cmd, frominterface)
        cmd.ExecuteNonQuery()
    End Sub
    ''' <summary>
    ''' Gives each side a new numbered sub_int_det row pointing at the other end, cross-links the
    ''' two rows through to_sub_int_num, and gives both the same lineno. new_connection stays False
    ''' only if both directions already had a matching sub_int_det row.
    ''' </summary>
    Private Sub condto_framerelay()
        Dim cmd As OleDbCommand
        Dim rs As OleDbDataReader
        new_connection = False
        cmd = New OleDbCommand("SELECT * FROM ip INNER JOIN sub_int_det ON [ip].[ip_index]=[sub_int_det].[ref] where [ip].hostname = ? and [ip].interfacetype = ? and [sub_int_det].todevice  = ? and [sub_int_det].tointerface  = ? ", Con)
        AddTextParameter(cmd, fromdevice)
        AddTextParameter(cmd, frominterface)
        AddTextParameter(cmd, condev)
        AddTextParameter(cmd, selinterface)
        rs = cmd.ExecuteReader
        ' A missing row in either direction marks the link as new.
        If rs.HasRows = False Then new_connection = True
        rs.Close()
        cmd = New OleDbCommand("SELECT * FROM ip INNER JOIN sub_int_det ON [ip].[ip_index]=[sub_int_det].[ref] where [ip].hostname = ? and [ip].interfacetype = ? and [sub_int_det].todevice  = ? and [sub_int_det].tointerface  = ? ", Con)
        AddTextParameter(cmd, condev)
        AddTextParameter(cmd, selinterface)
        AddTextParameter(cmd, fromdevice)
        AddTextParameter(cmd, frominterface)
        rs = cmd.ExecuteReader
        If rs.HasRows = False Then new_connection = True
        rs.Close()
        ' Get the ip_index of the 1st device:
        Dim ip_index As Integer
        cmd = New OleDbCommand("SELECT ip_index FROM ip where hostname = ? and interfacetype = ? ", Con)
        AddTextParameter(cmd, condev)
        AddTextParameter(cmd, selinterface)
        rs = cmd.ExecuteReader
        ' If no ip row matches, ip_index stays 0 and the rows below are written with ref 0.
        If rs.HasRows Then
            rs.Read()
            ip_index = rs.Item(0)
        End If
        rs.Close()
        Dim lno As Integer
        ' lno is the highest sun_int_num of this interface, or 0 when it has no sub-interfaces. The
        ' new row gets lno + 1.
        cmd = New OleDbCommand("SELECT sun_int_num,lineno FROM sub_int_det where ref = " & ip_index & " ORDER BY sun_int_num DESC ", Con)
        rs = cmd.ExecuteReader
        If rs.HasRows Then
            rs.Read()
            lno = rs.Item(0)
        Else
            lno = 0
        End If
        rs.Close()
        Dim sun_int1 As Integer
        sun_int1 = lno + 1
        ' lno is 0 when the condev interface has no sub_int_det rows or its highest number is 0.
        ' In that case its ip row is marked connected here; later sub-interfaces leave the ip row
        ' alone.
        If lno = 0 Then
            cmd = New OleDbCommand("UPDATE ip SET connected = true,conn_type = ? where hostname = ? and interfacetype = ?", Con)
            AddTextParameter(cmd, to_conntype)
            AddTextParameter(cmd, condev)
            AddTextParameter(cmd, selinterface)
            cmd.ExecuteNonQuery()
        End If
        ' Example: existing numbers 1 and 2 give lno 2, so this row is number 3 and records
        ' fromdevice/frominterface as its far end.
        cmd = New OleDbCommand("INSERT into sub_int_det (sun_int_num,todevice,tointerface,ref) values(" & sun_int1 & ", ?, ?," & ip_index & ")  ", Con)
        AddTextParameter(cmd, fromdevice)
        AddTextParameter(cmd, frominterface)
        cmd.ExecuteNonQuery()

        'This is for the secondary device
        Dim ip_index1 As Integer
        cmd = New OleDbCommand("SELECT ip_index FROM ip where hostname = ? and interfacetype = ? ", Con)
        AddTextParameter(cmd, fromdevice)
        AddTextParameter(cmd, frominterface)
        rs = cmd.ExecuteReader
        If rs.HasRows Then
            rs.Read()
            ip_index1 = rs.Item(0)
        End If
        rs.Close()

        Dim lno1 As Integer
        ' Unlike the condev side, rows numbered 0 are excluded here. MAX returns a single row
        ' holding NULL when nothing matches, and IIf turns that into 0.
        cmd = New OleDbCommand("select max(sun_int_num) from sub_int_det where ref = " & ip_index1 & " and sun_int_num<>0", Con)
        rs = cmd.ExecuteReader
        If rs.HasRows Then
            rs.Read()
            lno1 = IIf(IsDBNull(rs.Item(0)) = True, 0, rs.Item(0))
        Else
            lno1 = 0
        End If
        rs.Close()
        Dim sun_int2 As Integer
        sun_int2 = lno1 + 1
        If lno1 = 0 Then
            cmd = New OleDbCommand("UPDATE ip SET connected = true,conn_type = ? where hostname = ? and interfacetype = ?", Con)
            AddTextParameter(cmd, from_conntype)
            AddTextParameter(cmd, fromdevice)
            AddTextParameter(cmd, frominterface)
            cmd.ExecuteNonQuery()
        End If
        cmd = New OleDbCommand("INSERT into sub_int_det (sun_int_num,todevice,tointerface,ref) values(" & sun_int2 & ", ?, ?," & ip_index1 & ") ", Con)
        AddTextParameter(cmd, condev)
        AddTextParameter(cmd, selinterface)
        cmd.ExecuteNonQuery()
        ' Update the to_sub_int_num for the 1st device.
        lno1 = lno1 + 1
        lno = lno + 1
        cmd = New OleDbCommand("UPDATE sub_int_det SET to_sub_int_num = '" & lno1 & "' where ref = " & ip_index & " and sun_int_num = " & lno, Con)
        cmd.ExecuteNonQuery()

        cmd = New OleDbCommand("UPDATE sub_int_det SET to_sub_int_num = '" & lno & "' where ref = " & ip_index1 & " and sun_int_num = " & lno1, Con)
        cmd.ExecuteNonQuery()
        ' For an existing link, the lineno read from a fromdevice-side row pointing at condev is
        ' written to every row on both sides that points at the other end, so the link keeps one
        ' line number. ln is then decremented.
        If new_connection = False Then
            'Update the connection line of both interface same and decrement the line number
            Dim lin As Integer, x As Integer, y As Integer
            cmd = New OleDbCommand("SELECT [sub_int_det].[lineno],[sub_int_det].[label_x],[sub_int_det].[label_y] FROM ip INNER JOIN sub_int_det ON [ip].[ip_index]=[sub_int_det].[ref] where [ip].hostname = ? and [ip].interfacetype = ? and [sub_int_det].todevice  = ? and [sub_int_det].tointerface  = ? ", Con)
            AddTextParameter(cmd, fromdevice)
            AddTextParameter(cmd, frominterface)
            AddTextParameter(cmd, condev)
            AddTextParameter(cmd, selinterface)
            rs = cmd.ExecuteReader
            If rs.HasRows Then
                rs.Read()
                lin = rs.Item(0)
                x = rs.Item(1)
                y = rs.Item(2)
            End If
            rs.Close()
            cmd = New OleDbCommand("UPDATE sub_int_det SET lineno = '" & lin & "' where ref = " & ip_index1 & " and todevice = ? and tointerface = ?", Con)
            AddTextParameter(cmd, condev)
            AddTextParameter(cmd, selinterface)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand("UPDATE sub_int_det SET lineno = '" & lin & "' where ref = " & ip_index & " and todevice = ? and tointerface = ?", Con)
            AddTextParameter(cmd, fromdevice)
            AddTextParameter(cmd, frominterface)
            cmd.ExecuteNonQuery()
            ln = ln - 1
        Else
            ' A new link takes the current ln for the matching rows on both sides.
            cmd = New OleDbCommand("UPDATE sub_int_det SET lineno = '" & ln & "' where ref = " & ip_index1 & " and todevice = ? and tointerface = ?", Con)
            AddTextParameter(cmd, condev)
            AddTextParameter(cmd, selinterface)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand("UPDATE sub_int_det SET lineno = '" & ln & "' where ref = " & ip_index & " and todevice = ? and tointerface = ?", Con)
            AddTextParameter(cmd, fromdevice)
            AddTextParameter(cmd, frominterface)
            cmd.ExecuteNonQuery()
        End If
    End Sub
    ''' <summary>
    ''' Far-end counterpart of checktheipadd_configured: it checks condev/selinterface and treats
    ''' "NA" as well as "UA" and empty as nothing to clear. The ip row is expected to exist, since
    ''' the value is read straight after Read.
    ''' </summary>
    Private Sub checktheipadd_configured1()
        Dim cmd As OleDbCommand
        Dim rs As OleDbDataReader
        If seldevcat = "Frame Relay" Then
            cmd = New OleDbCommand("SELECT [ip].[ipadd] FROM ip where [ip].[hostname] = ? and interfacetype = ?  ", Con)
            AddTextParameter(cmd, condev)
            AddTextParameter(cmd, selinterface)
            rs = cmd.ExecuteReader
            rs.Read()
            If rs.Item(0) <> "UA" And rs.Item(0) <> "" And rs.Item(0) <> "NA" Then
                MsgBox("I.P Address Configured on this Interface will be removed", MsgBoxStyle.Information)
                ' Both address and mask are reset to "UA" so the interface holds no IP settings
                ' once it carries frame relay. The reader is closed before the update.
                rs.Close()
                cmd = New OleDbCommand("UPDATE ip SET ipadd = 'UA',maskadd = 'UA' where hostname = ? and interfacetype = ?", Con)
                AddTextParameter(cmd, condev)
                AddTextParameter(cmd, selinterface)
                cmd.ExecuteNonQuery()
            End If
            rs.Close()
        End If
    End Sub
    ''' <summary>
    ''' First-end check. For Frame Relay it resets the IP settings of fromdevice/frominterface,
    ''' treating only "UA" and empty as unset. It then records from_conntype from the option
    ''' buttons; condto_otherdevices and condto_framerelay later write that value to the fromdevice
    ''' row.
    ''' </summary>
    Private Sub checktheipadd_configured()
        Dim cmd As OleDbCommand
        Dim rs As OleDbDataReader
        Dim Fm As New frmdesmain
        If seldevcat = "Frame Relay" Then
            cmd = New OleDbCommand("SELECT [ip].[ipadd] FROM ip where [ip].[hostname] = ? and [ip].interfacetype = ?  ", Con)
            AddTextParameter(cmd, fromdevice)
            AddTextParameter(cmd, frominterface)
            rs = cmd.ExecuteReader
            rs.Read()
            If rs.Item(0) <> "UA" And rs.Item(0) <> "" Then
                MsgBox("I.P Address Configured on this Interface will be removed", MsgBoxStyle.Information)
                rs.Close()
                cmd = New OleDbCommand("UPDATE ip SET ipadd = 'UA',maskadd = 'UA' where hostname = ? and interfacetype = ?", Con)
                AddTextParameter(cmd, fromdevice)
                AddTextParameter(cmd, frominterface)
                cmd.ExecuteNonQuery()
            End If
            rs.Close()
        End If
        If optdte.Checked = True Then
            from_conntype = optdte.Text
        ElseIf optdce.Checked = True Then
            from_conntype = optdce.Text
        End If
    End Sub
    ''' <summary>
    ''' Every ? marker is added under the name "?" because OleDb text commands bind parameters by
    ''' order. A Nothing value is sent as an empty string.
    ''' </summary>
    Private Sub AddTextParameter(ByVal cmd As OleDbCommand, ByVal value As String)
        cmd.Parameters.AddWithValue("?", If(value, ""))
    End Sub
End Class
