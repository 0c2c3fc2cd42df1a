' Removes a subinterface link of the selected interface and keeps the ip and sub_int_det tables
' and the drawn design in step. All queries run on the shared connection con, and devicenet with
' rem_int_sel identify the local interface. A removal reads the link from sub_int_det and counts
' the links that join the same pair of interfaces. It then deletes both directions of the link,
' and erases and renumbers the drawn line only when no other link between that pair remains. Last,
' it clears the connected flag on either end that is left without links; closing, when
' from_rem_con is set, updates frmremcon's list to match.
Imports System.Data.OleDb
Public Class frmSubintProp
    Dim strintname As String
    Dim strtmpval As String

    Private Sub cmdclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdclose.Click
        If from_rem_con = True Then
            Dim cmd As OleDbCommand
            Dim dr As OleDbDataReader
            ' Checks whether the interface still has a connected row after the removals made in
            ' this dialog.
            cmd = New OleDbCommand("SELECT * FROM ip where hostname = ? and interfacetype = ? and connected = yes ", con)
            cmd.Parameters.AddWithValue("?", devicenet)
            cmd.Parameters.AddWithValue("?", rem_int_sel)
            dr = cmd.ExecuteReader
            ' The open frmremcon that showed this dialog: an interface left with no link goes from
            ' its list, one still linked is deselected.
            Dim frmtmp As frmremcon = Application.OpenForms("frmremcon")
            If dr.HasRows = False Then
                frmtmp.lstRemInt.Items.RemoveAt(frmtmp.lstRemInt.SelectedIndex)
            Else
                frmtmp.lstRemInt.SetSelected(frmtmp.lstRemInt.SelectedIndex, False)
            End If
            dr.Close()
            ' The flag is cleared once handled, so a later close does not touch frmremcon's list
            ' again.
            from_rem_con = False
        End If
        Me.Close()

    End Sub

    Private Sub cmdremove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdremove.Click
        If lstintname.Text = "" Then
            MsgBox("Please Select SubInterface to remove")
            Exit Sub
        End If
        Dim cmd As OleDbCommand
        Dim sttodev, sttoint As String
        sttodev = ""
        sttoint = ""
        ' The open design, whose lines are shifted and hidden below.
        Dim frmobjtmp As frmdesmain = Application.OpenForms("frmdesmain")
        Dim strsplit, stint() As String
        Dim istinval As Integer
        ' The text is read as name.number, and the part after the first dot is the subinterface
        ' number; for example "x.20" gives 20 for sun_int_num. Text without a dot has no stint(1).
        strsplit = lstintname.Text
        stint = Split(strsplit, ".")
        istinval = stint(1)
        Dim ipindex As Integer
        ' The ip_index of the local interface is the ref that its sub_int_det rows carry; it is 0
        ' when no ip row matches.
        ipindex = fetch_ipindex()
        Dim dr As OleDbDataReader
        ' Only the first matching row is read. With none, sttodev and sttoint stay "" and ln
        ' stays 0.
        cmd = New OleDbCommand("SELECT todevice,tointerface,to_sub_int_num,lineno FROM sub_int_det WHERE sun_int_num = " & istinval & " and ref = " & ipindex & " ", con)
        dr = cmd.ExecuteReader
        Dim stsubintnum As String
        Dim ln As Integer
        If dr.HasRows = True Then
            dr.Read()
            sttodev = dr(0)
            sttoint = dr(1)
            stsubintnum = dr(2)
            ln = dr(3)
        End If
        dr.Close()
        Dim iconn As Integer
        ' Counts this interface's rows that lead to the same far device and interface. Below 2
        ' means the removed link is the last one between the pair, so its drawn line goes too;
        ' otherwise the line is shared and stays.
        iconn = functoret_connnum(sttodev, sttoint)
        If iconn < 2 Then
            frmobjtmp.move_drawint(ln, devicenet)
            cmd = New OleDbCommand("DELETE * FROM sub_int_det WHERE sun_int_num = " & istinval & " and ref = " & ipindex, con)
            cmd.ExecuteNonQuery()
            ' The far end's ip_index is fetched so that its mirror row, keyed by the far
            ' subinterface number to_sub_int_num, can be deleted. If no row is found, ipindex
            ' keeps the local value.
            cmd = New OleDbCommand("SELECT ip_index FROM ip where hostname = ? and interfacetype = ? ", con)
            cmd.Parameters.AddWithValue("?", sttodev)
            cmd.Parameters.AddWithValue("?", sttoint)
            dr = cmd.ExecuteReader
            If dr.HasRows = True Then
                dr.Read()
                ipindex = dr(0)
            End If
            dr.Close()
            cmd = New OleDbCommand("DELETE * FROM sub_int_det WHERE sun_int_num = ? and ref = " & ipindex, con)
            cmd.Parameters.AddWithValue("?", CInt(stsubintnum))
            cmd.ExecuteNonQuery()
            Dim i As Integer
            ' This moves each later line one slot down so the numbering stays contiguous: line
            ' number i is drawn by Line1(i - 1). ModNwdes.ln is the line count.
            For i = ln To ModNwdes.ln - 1
                Dim iln, sln As Integer
                iln = ln + 1
                sln = ln
                cmd = New OleDbCommand("UPDATE ip SET lineno = " & sln & " where lineno = " & iln, con)
                cmd.ExecuteNonQuery()
                cmd = New OleDbCommand("UPDATE sub_int_det SET lineno = " & sln & " where lineno = " & iln, con)
                cmd.ExecuteNonQuery()
                frmobjtmp.Line1(i - 1).X1 = frmobjtmp.Line1(i).X1
                frmobjtmp.Line1(i - 1).X2 = frmobjtmp.Line1(i).X2
                frmobjtmp.Line1(i - 1).Y1 = frmobjtmp.Line1(i).Y1
                frmobjtmp.Line1(i - 1).Y2 = frmobjtmp.Line1(i).Y2
                frmobjtmp.Line1(i - 1).BorderColor = frmobjtmp.Line1(i).BorderColor
            Next
            ' After the shift the old last slot is a duplicate, so it is hidden. Example: with ln
            ' 3 and a count of 5, slot 3 is copied into 2 and slot 4 into 3, and then slot 4 is
            ' hidden.
            frmobjtmp.Line1(ModNwdes.ln - 1).Visible = False
            ' The count is lowered only after the shift, which reads slot i up to the old count.
            ModNwdes.ln = ModNwdes.ln - 1
            ' Rows whose line number was above the removed one drop by one to match the shifted
            ' Line1 slots; rows with lineno 0 are left alone.
            cmd = New OleDbCommand("UPDATE ip SET lineno = lineno - 1 where lineno > 0 and lineno > " & ln, con)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand("UPDATE sub_int_det SET lineno = lineno - 1 where lineno > 0 and lineno > " & ln, con)
            cmd.ExecuteNonQuery()
            MsgBox("The Connection has been removed successfully", , "Connection Removal Success")
        Else
            ' Another link still joins the pair, so only the two sub_int_det rows go, and the
            ' drawing and the line numbering are untouched.
            cmd = New OleDbCommand("DELETE * FROM sub_int_det WHERE sun_int_num = " & istinval & " and ref = " & ipindex & " ", con)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand("SELECT ip_index FROM ip where hostname = ? and interfacetype = ? ", con)
            cmd.Parameters.AddWithValue("?", sttodev)
            cmd.Parameters.AddWithValue("?", sttoint)
            dr = cmd.ExecuteReader
            If dr.HasRows = True Then
                dr.Read()
                ipindex = dr(0)
            End If
            dr.Close()
            cmd = New OleDbCommand("DELETE * FROM sub_int_det WHERE sun_int_num = ? and ref = " & ipindex, con)
            cmd.Parameters.AddWithValue("?", CInt(stsubintnum))
            cmd.ExecuteNonQuery()
            MsgBox("The Connection has been removed successfully", , "Connection Removal Success")
        End If
        ' Runs in both branches and after the deletions, since it looks for the links that remain.
        update_iptablefor_connectionfield(sttodev, sttoint)
    End Sub
    ''' <summary>
    ''' Marks each end unconnected once no sub_int_det row references its ip row, then drops the
    ''' selected entry from the dialog's lists. The local end comes from devicenet and rem_int_sel,
    ''' and the far end from the arguments.
    ''' </summary>
    Private Sub update_iptablefor_connectionfield(ByVal to_device As String, ByVal to_int As String)
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        cmd = New OleDbCommand("SELECT * FROM ip INNER JOIN sub_int_det ON [ip].[ip_index]=[sub_int_det].[ref] where [ip].hostname = ? and [ip].interfacetype = ? ", con)
        cmd.Parameters.AddWithValue("?", devicenet)
        cmd.Parameters.AddWithValue("?", rem_int_sel)
        dr = cmd.ExecuteReader
        If dr.HasRows = False Then
            cmd = New OleDbCommand("UPDATE ip SET connected = false  where hostname = ? and interfacetype = ? ", con)
            cmd.Parameters.AddWithValue("?", devicenet)
            cmd.Parameters.AddWithValue("?", rem_int_sel)
            cmd.ExecuteNonQuery()
        End If
        dr.Close()
        cmd = New OleDbCommand("SELECT * FROM ip INNER JOIN sub_int_det ON [ip].[ip_index]=[sub_int_det].[ref] where [ip].hostname = ? and [ip].interfacetype = ? ", con)
        cmd.Parameters.AddWithValue("?", to_device)
        cmd.Parameters.AddWithValue("?", to_int)
        dr = cmd.ExecuteReader
        If dr.HasRows = False Then
            cmd = New OleDbCommand("UPDATE ip SET connected = false  where hostname = ? and interfacetype = ? ", con)
            cmd.Parameters.AddWithValue("?", to_device)
            cmd.Parameters.AddWithValue("?", to_int)
            cmd.ExecuteNonQuery()
        End If
        dr.Close()
        Dim i As Integer
        ' lstintname, lstcondevname and lstintsubif are kept parallel by index, so the same
        ' position is removed from each list that has it.
        i = lstintname.SelectedIndex
        If i >= 0 Then
            lstintname.Items.RemoveAt(i)
            If i < lstcondevname.Items.Count Then lstcondevname.Items.RemoveAt(i)
            If i < lstintsubif.Items.Count Then lstintsubif.Items.RemoveAt(i)
        End If
    End Sub
    ''' <summary>
    ''' Returns the number of joined rows for the local interface whose todevice and tointerface
    ''' equal the arguments, counted by reading every row; it is 0 when none match.
    ''' </summary>
    Private Function functoret_connnum(ByVal to_device As String, ByVal to_int As String) As Integer
        Dim cmd As OleDbCommand
        Dim icount As Integer = 0
        Dim dr As OleDbDataReader
        cmd = New OleDbCommand("SELECT * FROM ip INNER JOIN sub_int_det ON [ip].[ip_index]=[sub_int_det].[ref] where [ip].hostname = ? and [ip].interfacetype = ? and [sub_int_det].todevice  = ? and [sub_int_det].tointerface  = ? ", con)
        cmd.Parameters.AddWithValue("?", devicenet)
        cmd.Parameters.AddWithValue("?", rem_int_sel)
        cmd.Parameters.AddWithValue("?", to_device)
        cmd.Parameters.AddWithValue("?", to_int)
        dr = cmd.ExecuteReader
        Do While dr.Read = True
            icount = icount + 1
        Loop
        dr.Close()
        functoret_connnum = icount
    End Function
    ''' <summary>
    ''' Returns the first ip_index for devicenet and rem_int_sel, or 0, the Integer default, when no
    ''' row matches.
    ''' </summary>
    Private Function fetch_ipindex() As Integer
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        Dim ipindex As Integer
        cmd = New OleDbCommand("SELECT ip_index FROM ip where hostname = ? and interfacetype = ? ", con)
        cmd.Parameters.AddWithValue("?", devicenet)
        cmd.Parameters.AddWithValue("?", rem_int_sel)
        dr = cmd.ExecuteReader
        If dr.HasRows = True Then
            dr.Read()
            ipindex = dr(0)
        End If
        dr.Close()
        Return ipindex
    End Function
End Class
