''' <summary>
''' Lets the user choose interface modules for the WAN slots of the device model in drag_device_cat,
''' and records the choices in the shared interfaces_selected array. On load, five hidden
''' label/combo pairs are built. Each non-default slot row from the database then reveals the next
''' pair, names it after the slot and fills its combo with that slot's interface options. Entries 0
''' to 10 of interfaces_selected are cleared last. OK turns each non-empty choice into
''' "slot/interface" strings and closes the form.
''' </summary>
Public Class frmSlotSel

    ''' <summary>
    ''' Index of the pair showing the row named "Slot 1", set while slot details load.
    ''' </summary>
    Dim slot_control_num As Integer
    ''' <summary>
    ''' Parallel arrays: cmbwanslot(i) and lblwanslot(i) belong to the same slot, and the label text
    ''' supplies the slot part of each result.
    ''' </summary>
    Private cmbwanslot() As ComboBox
    Private lblwanslot() As Label


    Private Sub cmdok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdok.Click
        Dim sub_index As Integer = 0
        Dim i As Integer = 0
        Dim remarr() As String
        Dim remseltext As String
        Dim j As Integer
        Dim sub_index_val As Integer

        ' sub_index tracks the next free result entry once a multi-part choice has filled more
        ' entries than its slot index.
        For i = 0 To UBound(cmbwanslot)
            remseltext = cmbwanslot(i).Text
            ' Split is case-sensitive here, so "0 Serial and 1" gives "0 Serial " and " 1", which
            ' become ".../0 Serial" and ".../1" after Trim.
            remarr = Split(remseltext, "and")
            If remseltext <> "(empty)" And remseltext <> "" Then
                If UBound(remarr) > 0 Then 'it means there is 2 or more sub interfaces
                    If i >= sub_index Then
                        sub_index = i
                    End If
                    For j = 0 To UBound(remarr)
                        interfaces_selected(sub_index) = lblwanslot(i).Text & "/" & Trim(remarr(j))
                        sub_index = sub_index + 1
                    Next
                Else    ' it means there is only one sub interface
                    ' After slot 0 fills entries 0 and 1 (sub_index 2), slot 1's single choice
                    ' goes to entry 2, not 1, so nothing is overwritten.
                    If sub_index > i Then
                        interfaces_selected(sub_index) = lblwanslot(i).Text & "/" & cmbwanslot(i).Text
                        sub_index = sub_index + 1
                    Else
                        ' With no earlier spill-over the entry matches the slot index. An empty
                        ' earlier slot leaves its entry as the "" set on load.
                        interfaces_selected(i) = lblwanslot(i).Text & "/" & cmbwanslot(i).Text
                    End If
                End If
            End If
        Next

        'now close the form

        Me.Close()
    End Sub
    Private Sub create_combobox_labelcontrols()
        ' An upper bound of 4 gives five pairs, indexes 0 to 4.
        ReDim cmbwanslot(4)
        ReDim lblwanslot(4)
        Dim i As Integer
        For i = 0 To 4
            cmbwanslot(i) = New ComboBox
            lblwanslot(i) = New Label
            cmbwanslot(i).Name = "cmbwanslot" & i + 1
            lblwanslot(i).Name = "lblwanslot" & i + 1
            cmbwanslot(i).Text = "(empty)"
            lblwanslot(i).Text = "WAN Slot" & i
            If i = 0 Then
                lblwanslot(i).Location = New System.Drawing.Point(16, 28)
                cmbwanslot(i).Location = New System.Drawing.Point(16, 52)

            Else
                lblwanslot(i).Left = lblwanslot(i - 1).Left
                cmbwanslot(i).Left = cmbwanslot(i - 1).Left
                ' Each label sits 10 pixels below the previous combo, and its combo sits directly
                ' under it.
                lblwanslot(i).Top = cmbwanslot(i - 1).Top + cmbwanslot(i - 1).Height + 10
                cmbwanslot(i).Top = lblwanslot(i).Top + lblwanslot(i).Height
            End If

            ' Pairs stay hidden until proctoload_slotdetails reveals one for a slot row.
            cmbwanslot(i).Visible = False
            lblwanslot(i).Visible = False
            lblwanslot(i).AutoSize = False
            lblwanslot(i).Font = New Font("Arial", 10, FontStyle.Regular)
            cmbwanslot(i).Font = New Font("Arial", 10, FontStyle.Regular)
            cmbwanslot(i).Size = New Size(192, 21)
            fraslot.Controls.Add(lblwanslot(i))
            fraslot.Controls.Add(cmbwanslot(i))

        Next
    End Sub

    Private Sub frmSlotSel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        create_combobox_labelcontrols()
        proctoload_slotdetails()
        ' Cleared after loading, so results left by an earlier use of the form do not survive.
        For i As Integer = 0 To 10
            interfaces_selected(i) = ""
        Next

    End Sub

    Private Sub proctoload_slotdetails()
        Dim cmdslotdet As New OleDb.OleDbCommand("SELECT [device_models].[device_model],[slot_info].[slot_index],[slot_info].[slot_number]FROM (device_models INNER JOIN slot_info ON [device_models].[dev_index]=[slot_info].[ref]) where [device_models].[device_model] = ? order by [slot_info].[slot_number] ", con)
        ' A Nothing model becomes an empty string, so the parameter always has a value.
        cmdslotdet.Parameters.AddWithValue("@device_model", If(drag_device_cat, ""))
        Dim drslotdet As OleDb.OleDbDataReader = cmdslotdet.ExecuteReader()
        Dim drwictype As OleDb.OleDbDataReader
        Dim interface_num As Integer
        Dim slotno As Integer = 0
        Dim slotnums As String
        Dim intface As String
        Dim intnums As String
        Dim isexist As Integer
        While drslotdet.Read()
            interface_num = drslotdet(1)
            slotnums = drslotdet(2)
            Dim chkuse_onboard As Boolean = False
            ' "default_slot" rows get no controls and, per the later check, do not advance slotno.
            If slotnums <> "default_slot" Then
                ' The "Slot 1" pair is shown greyed and disabled, and Label1/Label2 become
                ' visible.
                If slotnums = "Slot 1" Then
                    lblwanslot(slotno).Enabled = False
                    cmbwanslot(slotno).Enabled = False
                    lblwanslot(slotno).BackColor = Color.DarkGray
                    cmbwanslot(slotno).BackColor = Color.DarkGray
                    slot_control_num = slotno
                    Label2.Visible = True
                    Label1.Visible = True
                End If
                lblwanslot(slotno).Visible = True
                lblwanslot(slotno).Text = slotnums
                cmbwanslot(slotno).Visible = True
                ' slot_index is concatenated into the SQL to fetch that slot's interface options.
                cmdslotdet = New OleDb.OleDbCommand("SELECT  interface_type,interface_num FROM interface_info where ref=" & interface_num, con)
                drwictype = cmdslotdet.ExecuteReader()

                While drwictype.Read
                    intface = drwictype(0)
                    intnums = drwictype(1)
                    ' For "0and1" with type "Serial", num1 is "0" and num2 starts at "and", giving
                    ' "0 Serialand1".
                    isexist = InStr(intnums, "and")
                    If isexist > 0 Then
                        Dim num1 As String
                        Dim num2 As String
                        num1 = Mid(intnums, 1, 1)
                        num2 = Mid(intnums, isexist)
                        cmbwanslot(slotno).Items.Add(num1 & " " & intface & " " & num2)
                    Else
                        cmbwanslot(slotno).Items.Add(intnums & " " & intface)
                    End If
                End While
                drwictype.Close()
            End If

            If slotnums <> "default_slot" Then
                slotno = slotno + 1
            End If

        End While
        drslotdet.Close()

    End Sub
End Class
