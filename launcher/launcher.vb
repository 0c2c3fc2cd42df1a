' The host's part, and no more: the host program that shows frmdesmain is not here.
' It points gstrpath at its own folder, opens con on the database (made from the shipped
' schema.sql when there is none) and runs the designer.
Public Module launcher

    Public Sub OpenDatabase(ByVal folder As String)
        gstrpath = folder.TrimEnd("/"c, "\"c)
        Dim dbfile As String = Path.Combine(gstrpath, "netdesign.db")
        Dim fresh As Boolean = Not File.Exists(dbfile)
        con = New OleDbConnection("Data Source=" & dbfile)
        con.Open()
        If fresh Then
            For Each sql As String In Split(File.ReadAllText(Path.Combine(gstrpath, "schema.sql")), ";" & vbLf)
                If Trim(sql) <> "" Then Call New OleDbCommand(sql, con).ExecuteNonQuery()
            Next
        End If
    End Sub

    Public Sub Main()
        OpenDatabase(AppDomain.CurrentDomain.BaseDirectory)
        Application.Run(New frmdesmain)
        con.Close()
    End Sub

End Module
