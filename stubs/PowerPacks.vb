' Stand-in for Microsoft.VisualBasic.PowerPacks (LineShape, ShapeContainer), which is not to be had
' here. Only the members the program calls. A ShapeContainer is a hidden control that, once it has a
' parent, draws its visible lines on that parent after the parent's own Paint handlers, so each line
' stands over the picture and over the lines drawn before it.
Namespace Global.Microsoft.VisualBasic.PowerPacks

    Public Class ShapeContainer
        Inherits System.Windows.Forms.Control

        Public ReadOnly Shapes As New System.Collections.Generic.List(Of LineShape)
        Private painted As System.Windows.Forms.Control

        Public Sub New()
            Visible = False
            Size = New System.Drawing.Size(0, 0)
        End Sub

        Protected Overrides Sub OnParentChanged(ByVal e As EventArgs)
            MyBase.OnParentChanged(e)
            If painted IsNot Nothing Then RemoveHandler painted.Paint, AddressOf DrawLines
            painted = Parent
            If painted IsNot Nothing Then AddHandler painted.Paint, AddressOf DrawLines
        End Sub

        Private Sub DrawLines(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
            For Each line As LineShape In Shapes.ToArray()
                If line.Visible Then
                    Using pen As New System.Drawing.Pen(line.BorderColor, line.BorderWidth)
                        e.Graphics.DrawLine(pen, line.X1, line.Y1, line.X2, line.Y2)
                    End Using
                End If
            Next
        End Sub
    End Class

    Public Class LineShape
        Public X1, Y1, X2, Y2 As Integer
        Public BorderColor As System.Drawing.Color = System.Drawing.SystemColors.WindowText
        Public BorderWidth As Integer = 1
        Public Name As String = ""
        Private shown As Boolean = True
        Private container As ShapeContainer

        ''' <summary>As in PowerPacks, hiding or showing a line repaints the area it is drawn on.</summary>
        Public Property Visible() As Boolean
            Get
                Return shown
            End Get
            Set(ByVal value As Boolean)
                shown = value
                If container IsNot Nothing AndAlso container.Parent IsNot Nothing Then container.Parent.Invalidate()
            End Set
        End Property

        Public Property Parent() As ShapeContainer
            Get
                Return container
            End Get
            Set(ByVal value As ShapeContainer)
                If container IsNot Nothing Then container.Shapes.Remove(Me)
                container = value
                If container IsNot Nothing Then container.Shapes.Add(Me)
            End Set
        End Property

        Public Sub BringToFront()
            If container IsNot Nothing AndAlso container.Shapes.Remove(Me) Then container.Shapes.Add(Me)
        End Sub
    End Class

End Namespace
