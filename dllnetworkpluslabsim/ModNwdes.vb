'---------------------------------------------
'Globals shared by the designer and its dialogs
'---------------------------------------------
Public Module ModNwdes
    Public con As OleDbConnection 'the one open connection to the database, opened by the host
    Public gstrpath As String = "" 'folder of the icons and of user_conf\
    Public ln As Integer 'number of connector lines, the next free Line1 index
    Public booldoinvoke As Boolean 'False asks picnetwork's Paint for one redraw
    Public devicenet As String = "" 'hostname of the current device
    Public ipassign_dev As String = "" 'model of the current device
    Public selinterface As String = "" 'interface picked in frminterfaces or frmremcon
    Public condev As String = "" 'device at the second end of a connection
    Public fromdevice As String = "" 'device at the first end of a connection
    Public frominterface As String = "" 'interface at the first end of a connection
    Public from_conntype As String = "" 'DTE/DCE of the first end
    Public to_conntype As String = "" 'DTE/DCE of the second end
    Public new_connection As Boolean 'the pick draws a new line
    Public endcon As Boolean 'the next pick in frminterfaces is the second end
    Public concancel As Boolean 'frminterfaces was closed without a pick
    Public seldevcat As String = "" 'text of the tree node being dragged
    Public frame_connection As Boolean 'the line comes from a sub-interface link
    Public int_cat As String = "" 'interface category of the cable being connected
    Public cabletype As String = "" 'cable dropped
    Public interfaces_selected(10) As String 'slot interfaces chosen in frmSlotSel
    Public rem_int_sel As String = "" 'interface selected in frmremcon
    Public from_rem_con As Boolean 'frmSubintProp opened from frmremcon
    Public blndevprop As Boolean 'dialog opened by Device Properties
    Public blnconfdev As Boolean 'dialog opened by Configure Device
    Public drag_device_cat As String = "" 'configurable model being dropped
    Public wmacpdeny As String = "" '"p" permit or "d" deny: MAC filter mode of the access point

    Public Function CreateMacAddr() As String
        Dim psw As String = ""
        Dim iCount As Integer
        Randomize()
        For iCount = 0 To 1
            psw = psw & RandomHexLetter() + zerotoNine()
        Next
        CreateMacAddr = psw
    End Function
    Public Function RandomHexLetter() As String
        RandomHexLetter = Chr(97 + Rnd() * 862150000 Mod 6)
    End Function
    Public Function zerotoNine() As String
        zerotoNine = Chr(48 + Rnd() * 862150000 Mod 10)
    End Function
    ''' <summary>
    ''' A value read back from a .dgm file as an SQL literal of its column's type.
    ''' </summary>
    Public Function configstr(ByVal value As String, ByVal typeName As String) As String
        Select Case typeName
            Case "System.String"
                Return "'" & Replace(value, "'", "''") & "'"
            Case "System.Boolean"
                Return IIf(CBool(value), "1", "0")
            Case Else
                Return Val(value)
        End Select
    End Function
End Module
