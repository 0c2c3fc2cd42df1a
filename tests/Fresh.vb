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

    Public Sub Execute(ByVal sql As String, ByVal ParamArray values() As Object)
        Dim cmd As New OleDbCommand(sql, con)
        For Each v As Object In values
            cmd.Parameters.AddWithValue("?", v)
        Next
        cmd.ExecuteNonQuery()
    End Sub
End Module
