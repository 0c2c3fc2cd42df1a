<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Test helpers: a fresh database opened the launcher's way, and SQL reads of it.
Public Module Fresh

    Public ReadOnly Folder As String = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c)

    Public Sub Database()
        If con IsNot Nothing Then con.Close()
        File.Delete(Path.Combine(Folder, "netdesign.db"))
        OpenDatabase(Folder)
    End Sub

    ' The rows of a query, each as its values turned to text
    Public Function Rows(ByVal sql As String, ByVal ParamArray values() As Object) As List(Of String())
        Dim cmd As New OleDbCommand(sql, con)
        For Each v As Object In values
            cmd.Parameters.AddWithValue("?", v)
        Next
        Dim rd As OleDbDataReader = cmd.ExecuteReader()
        Dim result As New List(Of String())
        While rd.Read()
            Dim row(rd.FieldCount - 1) As String
            For i As Integer = 0 To rd.FieldCount - 1
                row(i) = rd(i).ToString()
            Next
            result.Add(row)
        End While
        rd.Close()
        Return result
    End Function

    ' Private members of the designer, reached as its own handlers reach them
    Public Const Hidden As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance

    Public Function Run(ByVal frm As frmdesmain, ByVal name As String, ByVal ParamArray args() As Object) As Object
        Return GetType(frmdesmain).GetMethod(name, Hidden).Invoke(frm, args)
    End Function

    Public Function Field(ByVal frm As frmdesmain, ByVal name As String) As Object
        Return GetType(frmdesmain).GetField(name, Hidden).GetValue(frm)
    End Function

    Public Sub SetField(ByVal frm As frmdesmain, ByVal name As String, ByVal value As Object)
        GetType(frmdesmain).GetField(name, Hidden).SetValue(frm, value)
    End Sub

    ' A device placed through the drop's own routines, without its hostname prompt and dialog
    Public Sub Place(ByVal frm As frmdesmain, ByVal model As String, ByVal host As String)
        SetField(frm, "seldev", model)
        SetField(frm, "dragdevice", model)
        devicenet = host
        drag_device_cat = ""
        Run(frm, "insert_devicenamestable")
        If model = "2950" Then
            frm.portsadd_ip(host)
        Else
            Run(frm, "insert_selected_interfaceto_table")
            If model.EndsWith("PC") Then Run(frm, "genandsavemacadd")
        End If
    End Sub

    Public Sub Execute(ByVal sql As String, ByVal ParamArray values() As Object)
        Dim cmd As New OleDbCommand(sql, con)
        For Each v As Object In values
            cmd.Parameters.AddWithValue("?", v)
        Next
        cmd.ExecuteNonQuery()
    End Sub
End Module
