''' <summary>
''' Lets the user remove a connected interface of the device named in devicenet, or inspect its
''' subinterface links. Load lists the interfaces marked connected, re-enables Remove and resets
''' booldoinvoke and selinterface. A list click opens frmSubintProp with that interface's
''' subinterface links. A confirmed Remove stores the chosen interface in selinterface and closes
''' the form.
''' </summary>
Public Class frmremcon
    Private Sub cmdclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdclose.Click
        Me.Close()
    End Sub


    Private Sub lstRemInt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstRemInt.Click
        ' The selection goes into the shared rem_int_sel, which also becomes the query's interface
        ' parameter.
        rem_int_sel = lstRemInt.Text

        Dim intcheck As Boolean = False

        ' Returns the subinterface number, remote device, remote interface and remote subinterface
        ' number of each link from this interface.
        Dim cmdcon As OleDb.OleDbCommand = New OleDb.OleDbCommand("SELECT [sub_int_det].[sun_int_num],[sub_int_det].[todevice],[sub_int_det].[tointerface],[sub_int_det].[to_sub_int_num] FROM ip INNER JOIN sub_int_det ON [ip].[ip_index]=[sub_int_det].[ref] where [ip].hostname = ? and [ip].interfacetype = ? order by [sub_int_det].[sun_int_num] ", con)
        cmdcon.Parameters.AddWithValue("@hostname", If(devicenet, ""))
        cmdcon.Parameters.AddWithValue("@interfacetype", If(rem_int_sel, ""))

        Dim drcon As OleDb.OleDbDataReader = cmdcon.ExecuteReader()

        Dim frm As frmSubintProp
        frm = New frmSubintProp()

        While drcon.Read()
            intcheck = True
            ' Each row adds one item to each list: the local subinterface, the remote device,
            ' then the remote subinterface.
            frm.lstintname.Items.Add(rem_int_sel & "." & drcon(0))
            frm.lstcondevname.Items.Add(drcon(1))
            frm.lstintsubif.Items.Add(drcon(2) & "." & drcon(3))
        End While
        drcon.Close()

        ' The dialog opens only when at least one row came back, with its Remove button shown and
        ' from_rem_con set first.
        If intcheck Then
            frm.cmdremove.Visible = True
            frm.lbltext.Text = "Please select the Subinterface to remove"
            from_rem_con = True
            frm.ShowDialog()

        End If
        ' Disposed whether or not it was shown.
        frm.Dispose()

    End Sub

    Private Sub cmdremove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdremove.Click

        Dim remint_val As String


        Dim answer As Integer = _
              MessageBox.Show("Are you sure you want to remove the connection?", _
              "End Exam", MessageBoxButtons.YesNo)

        ' A "No" answer leaves selinterface at the "" set on load.
        If answer = vbYes Then
            ' On an empty list Remove is disabled and selinterface cleared before leaving.
            If lstRemInt.Items.Count = 0 Then
                MsgBox("There is no interface to remove")
                cmdremove.Enabled = False
                selinterface = ""
                Exit Sub
            End If

            remint_val = lstRemInt.Text
            If remint_val = "" Then
                MsgBox("please select the interface to be removed")
                Exit Sub
            Else
                selinterface = remint_val
                cmdremove.Enabled = False
                ' The form closes with selinterface holding the removed interface's name.
                lstRemInt.Items.RemoveAt(lstRemInt.SelectedIndex)
                Me.Close()
            End If
        End If

    End Sub

    Private Sub frmremcon_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim cmdinterfaces As New OleDb.OleDbCommand

        cmdinterfaces = New OleDb.OleDbCommand("select interfacetype from ip where hostname = ? and connected = true ", con)
        cmdinterfaces.Parameters.AddWithValue("@hostname", If(devicenet, ""))
        Dim drprresult As OleDb.OleDbDataReader = cmdinterfaces.ExecuteReader()
        While drprresult.Read()
            lstRemInt.Items.Add(drprresult(0))
        End While
        drprresult.Close()

        ' Remove may have been disabled by an earlier removal or an empty list, so it is
        ' re-enabled on every load.
        If cmdremove.Enabled = False Then
            cmdremove.Enabled = True
        End If
        booldoinvoke = False
        selinterface = ""
    End Sub
End Class
