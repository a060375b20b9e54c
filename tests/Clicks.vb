' Windows Forms under Mono draws on one thread at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the controls as a host's mouse and screen would: a left click through OnMouseDown, and
''' the colour that a resource bitmap draws.
''' </summary>
Module Clicks
    Sub Click(ByVal c As Control, ByVal x As Integer, ByVal y As Integer)
        Dim args As New MouseEventArgs(MouseButtons.Left, 1, x, y, 0)
        GetType(Control).GetMethod("OnMouseDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {args})
    End Sub

    Function ArtColour(ByVal name As String) As Integer
        Dim manager As New Resources.ResourceManager("PeldeRio.Resources", GetType(PeldeRio.MREvaluate).Assembly)
        Return CType(manager.GetObject(name), Bitmap).GetPixel(1, 1).ToArgb()
    End Function

    Function Drawn(ByVal c As Control) As Bitmap
        Dim b As New Bitmap(c.Width, c.Height)
        c.DrawToBitmap(b, New Rectangle(0, 0, c.Width, c.Height))
        Return b
    End Function
End Module
