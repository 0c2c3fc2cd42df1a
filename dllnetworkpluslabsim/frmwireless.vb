Imports System.Data.OleDb
'---------------------------------------------
'Wireless settings of a wireless PC: the SSID and key it joins with.
'An access point lets it in when both equal its own (pcwirelessconf 2 and 4
'against accpoint_wireless 2 and 8); an empty value is stored as UA.
'---------------------------------------------
Public Class frmwireless

    Private Sub frmwireless_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim cmd As New OleDbCommand("select * from pcwirelessconf where hostname=?", con)
        cmd.Parameters.AddWithValue("@hostname", devicenet)
        Dim rd As OleDbDataReader = cmd.ExecuteReader()
        If rd.Read() Then
            txtssid.Text = IIf(rd(2) = "UA", "", rd(2))
            txtkey.Text = IIf(rd(4) = "UA", "", rd(4))
        End If
        rd.Close()
    End Sub

    Private Sub butok_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butok.Click
        Dim cmd As New OleDbCommand("delete * from pcwirelessconf where hostname=?", con)
        cmd.Parameters.AddWithValue("@hostname", devicenet)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("insert into pcwirelessconf(hostname,interfacetype,ssid,wirelesskey) values(?,?,?,?)", con)
        cmd.Parameters.AddWithValue("@hostname", devicenet)
        cmd.Parameters.AddWithValue("@interfacetype", "Wireless0")
        cmd.Parameters.AddWithValue("@ssid", IIf(txtssid.Text = "", "UA", txtssid.Text))
        cmd.Parameters.AddWithValue("@wirelesskey", IIf(txtkey.Text = "", "UA", txtkey.Text))
        cmd.ExecuteNonQuery()
        Me.Close()
    End Sub

    Private Sub butcancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butcancel.Click
        Me.Close()
    End Sub
End Class
