' Shows one device's properties. The address and mask come from its first ip row on FastEthernet1,
' Ethernet0 or GigabitEthernet1, and each of its other ports fills one row across three parallel
' lists. It uses the shared con, devicenet and ipassign_dev, which are set before the form loads.
Imports System.Data.OleDb
Public Class frmSwdevicestats


    Private Sub cmdclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdclose.Click
        ' Clears the shared device value that Load places in the title.
        ipassign_dev = ""
        Me.Close()

    End Sub

    Private Sub frmSwdevicestats_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim cond As String
        lblDeviceName.Text = devicenet & "(" & ipassign_dev & ") Properties "
        Dim cmd As OleDbCommand = New OleDbCommand("select * from ip where hostname = ? and (interfacetype = '" & "FastEthernet1" & "' or interfacetype = '" & "Ethernet0" & "'or interfacetype = '" & "GigabitEthernet1" & "') ", con)
        cmd.Parameters.AddWithValue("@hostname", devicenet)

        ' Only the first matching row is shown if several interfaces match.
        Dim dr As OleDbDataReader = cmd.ExecuteReader
        ' An empty address or mask column is shown as unassigned. A device with none of the three
        ' interfaces shows nothing.
        If dr.Read() Then
            If dr(1) = "" Then
                txtipadd.Text = "unassigned"
            Else
                txtipadd.Text = dr(1)
            End If

            If dr(2) = "" Then
                txtmaskadd.Text = "unassigned"
            Else
                txtmaskadd.Text = dr(2)
            End If
        End If
        ' Closed so the connection is free for the next query's reader.
        dr.Close()

        cmd = New OleDbCommand("select * from ip where hostname = ? and interfacetype <> '" & "FastEthernet1" & "' and interfacetype <> '" & "Ethernet0" & "' and interfacetype <> '" & "GigabitEthernet1" & "' ", con)
        cmd.Parameters.AddWithValue("@hostname", devicenet)
        dr = cmd.ExecuteReader
        While dr.Read
            ' Each row adds one item to each of the three lists, so the same index refers to the
            ' same port.
            lstports.Items.Add(dr(0))
            Dim varcon As String
            If dr(4) = False Then
                varcon = "Not Connected"
                cond = ""
            Else
                varcon = "Connected"
                ' Columns 5 and 6 give the peer host and port, so host R1 with port 2 shows
                ' "R1,2".
                Dim hostname As String = dr(5)
                Dim ports As String = dr(6)
                cond = hostname & "," & ports
            End If

            lstConStat.Items.Add(varcon)
            lstConhost.Items.Add(cond)
        End While
        dr.Close()
    End Sub

End Class
