' Edits one access point's MAC filter list. Loading builds ten text boxes and fills them from
' stored rows, and key presses are limited to MAC characters. Saving deletes the device's rows,
' then writes one row per box, each with the same permit or deny flag. Both paths use the
' connection con and the name devicenet, with a null name treated as an empty string.
Imports System.Data.OleDb
Public Class frmmacaddfilterlist
    Private txtmac() As TextBox
    Private Sub butsave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butsave.Click
        Dim cmd As OleDbCommand
        Dim macvalue As String = ""
        Dim macdeny As Boolean
        Dim macpermit As Boolean
        ' Both flags stay False when wmacpdeny is neither "p" nor "d", and the pair applies to
        ' every row written below.
        If wmacpdeny = "p" Then
            macpermit = True
        ElseIf wmacpdeny = "d" Then
            macdeny = True
        End If
        ' The list replaces the one stored for this access point.
        cmd = New OleDbCommand("delete * from accpoint_macfilter where devname=?", con)
        cmd.Parameters.AddWithValue("?", If(devicenet, ""))
        cmd.ExecuteNonQuery()
        ' Load leaves txtmac one slot longer than the ten boxes (UBound 10, last slot Nothing), so
        ' stopping at UBound - 1 covers indices 0 to 9 only.
        For i2 = 0 To UBound(txtmac) - 1
            ' Empty boxes are stored as "NA", so each save writes exactly ten rows; loading turns
            ' "NA" back into an empty box.
            macvalue = IIf(txtmac(i2).Text = "", "NA", txtmac(i2).Text)
            ' The Booleans are joined into the SQL text as True or False rather than passed as
            ' parameters.
            cmd = New OleDbCommand("insert into accpoint_macfilter(devname,clientmacaddr,permit,deny) values(?,?," & macpermit & "," & macdeny & ")", con)
            cmd.Parameters.AddWithValue("?", If(devicenet, ""))
            cmd.Parameters.AddWithValue("?", macvalue)

            cmd.ExecuteNonQuery()

        Next


        Me.Close()
    End Sub

    Private Sub butcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butcancel.Click

        Me.Close()
    End Sub

    Private Sub frmmacaddfilterlist_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ReDim txtmac(0)
        For i = 0 To 9
            txtmac(i) = New TextBox
            txtmac(i).Name = "txtmac" & i + 1
            txtmac(i).Visible = True
            txtmac(i).Size = New Size(150, 40)
            txtmac(i).Tag = i

            If i = 0 Then
                txtmac(i).Left = 93
                txtmac(i).Top = 132
            Else
                txtmac(i).Left = 93
                ' Each box sits 10 pixels below the bottom of the one before, starting at top 132.
                txtmac(i).Top = txtmac(i - 1).Top + txtmac(i - 1).Height + 10
            End If
            txtmac(i).Font = New Font("Microsoft Sans Serif", 10, FontStyle.Regular)
            Me.Panel1.Controls.Add(txtmac(i))
            ' The array grows one slot after each box, so after the loop it holds eleven slots
            ' with the last unused.
            ReDim Preserve txtmac(UBound(txtmac) + 1)
            AddHandler txtmac(i).KeyPress, AddressOf txtmac_KeyPress
        Next
        ' The stored list comes back in its boxes.
        Dim cmd As New OleDbCommand("select clientmacaddr from accpoint_macfilter where devname=?", con)
        cmd.Parameters.AddWithValue("?", If(devicenet, ""))
        Dim rd As OleDbDataReader = cmd.ExecuteReader()
        For i = 0 To 9
            ' At most ten rows are shown, and fewer rows leave the remaining boxes empty.
            If Not rd.Read() Then Exit For
            txtmac(i).Text = IIf(rd(0) = "NA", "", rd(0))
        Next
        rd.Close()
    End Sub
    Private Sub txtmac_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        ' Backspace and '.' are let through so typed text can still be edited.
        Dim macstring As String = "abcdefABCDEF0123456789:" & ControlChars.Back & Chr(46)
        If macstring.Contains(e.KeyChar) Then
        Else
            ' Marking the key handled keeps any other character out of the box.
            e.Handled = True
        End If
    End Sub
End Class
