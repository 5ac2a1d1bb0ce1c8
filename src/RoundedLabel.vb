''' <summary>
''' Draws a label as a rounded rectangle. Each paint builds a path of four corner arcs, sets it as
''' the control's clipping region, fills it with the back colour and centres the text in the fore
''' colour.
''' </summary>
Public Class RoundedLabel
    Inherits System.Windows.Forms.Label

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim path As New System.Drawing.Drawing2D.GraphicsPath()
        Dim diameter As Integer = 16
        Dim rect As Rectangle = New Rectangle(0, 0, Me.Width, Me.Height)
        ' The arcs run clockwise from the top-left corner. Each is a 90-degree quarter of a
        ' 16-pixel circle, which gives an 8-pixel corner radius, so a label under 16 pixels in
        ' size makes the arcs overlap.
        path.AddArc(rect.X, rect.Y, diameter, diameter, 180, 90)
        path.AddArc(rect.X + rect.Width - diameter, rect.Y, diameter, diameter, 270, 90)
        path.AddArc(rect.X + rect.Width - diameter, rect.Y + rect.Height - diameter, diameter, diameter, 0, 90)
        path.AddArc(rect.X, rect.Y + rect.Height - diameter, diameter, diameter, 90, 90)
        path.CloseFigure()
        ' Setting Region clips the control itself, so the parent shows through outside the rounded
        ' corners. The region it replaces is released here, as Mono's setter does not.
        Dim oldRegion As Region = Me.Region
        Me.Region = New Region(path)
        If oldRegion IsNot Nothing Then oldRegion.Dispose()

        Using brush As New SolidBrush(Me.BackColor)
            e.Graphics.FillPath(brush, path)
        End Using

        Using brush As New SolidBrush(Me.ForeColor)
            Dim sf As New StringFormat()
            sf.Alignment = StringAlignment.Center
            sf.LineAlignment = StringAlignment.Center
            e.Graphics.DrawString(Me.Text, Me.Font, brush, rect, sf)
            sf.Dispose()
        End Using
        path.Dispose()
    End Sub

End Class
