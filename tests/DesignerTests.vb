''' <summary>
''' Opens the designer on a database seeded with one device name and checks the device tree's four
''' groups, some of their children, the default lab title, and that the devicenames and ip tables
''' come out empty.
''' </summary>
Public Class DesignerTests

    <Fact>
    Public Sub OpenTheDesigner()
        Database()
        ' The row inserted here must be gone after the designer opens, as asserted below.
        Execute("insert into devicenames(hostname,ref) values(?,?)", "OLD", 1)
        Using frm As New frmdesmain
            frm.Show()
            Dim groups = frm.treDevices.Nodes.Cast(Of TreeNode)()
            Assert.Equal({"Routers", "Switches", "Other devices", "Connectors"}, groups.Select(Function(n) n.Text))
            Assert.Equal({"2501", "3620"}, groups(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
            Assert.Equal({"PC", "Server", "AccessPoint", "Wireless PC"}, groups(2).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
            Assert.Equal(8, groups(3).Nodes.Count)
            Assert.Equal("Enter the Lab Title here", frm.txtnetlabel.Text)
            Assert.Empty(Rows("select * from devicenames"))
            Assert.Empty(Rows("select * from ip"))
        End Using
    End Sub
End Class
