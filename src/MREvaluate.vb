''' <summary>
''' Paints the Star1 resource bitmap at (10,10) on every repaint and disposes it afterwards; the
''' Load handler does nothing.
''' </summary>
Public Class MREvaluate

    Private Sub MREvaluate_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub MREvaluate_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim g As System.Drawing.Graphics = e.Graphics
        Using img As Bitmap = My.Resources.Star1
            g.DrawImage(img, 10, 10)
        End Using
    End Sub

End Class
