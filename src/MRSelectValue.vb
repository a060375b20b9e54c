''' <summary>
''' Shows an enable switch, a caption and MaxNum numbered boxes counting up from StartFrom, and
''' stores the ticked numbers in Values. Paint and MouseDown share one layout of 16 px boxes from
''' x=100, one every 18 px, so each click resolves to the number drawn under it. Appearance setters
''' call Invalidate to trigger Paint. StringList and SetByString save and restore the selection as
''' comma-separated text, and SetByString also switches the control on.
''' </summary>
Public Class MRSelectValue
    Private _CheckEnabled As Boolean = True
    Private _StartFrom As Integer
    Private _MaxNum As Integer
    Private _Descr As String
    Private _Values As New System.Collections.Generic.List(Of Integer)
    Private _Colore As System.Drawing.Color
    Private _MyFont As System.Drawing.Font

    Public Sub New()
        InitializeComponent()
        Colore = System.Drawing.Color.Yellow
        StartFrom = 0
        MyFont = New System.Drawing.Font("Tahoma", 8)
    End Sub

    ''' <summary>
    ''' Changing it does not repaint by itself; the switch image updates on the next Paint, such as
    ''' the one MouseDown requests.
    ''' </summary>
    Public Property CheckEnabled() As Boolean
        Get
            Return _CheckEnabled
        End Get
        Set(ByVal value As Boolean)
            _CheckEnabled = value
        End Set
    End Property
    Public Property StartFrom() As Integer
        Get
            Return _StartFrom
        End Get
        Set(ByVal value As Integer)
            _StartFrom = value
        End Set
    End Property
    ''' <summary>
    ''' Reports any selection at all, regardless of CheckEnabled or of whether the numbers fall in
    ''' the drawn range.
    ''' </summary>
    ReadOnly Property Checked() As Boolean
        Get
            Return Values.Count > 0
        End Get
    End Property
    ''' <summary>
    ''' Typed String over an Integer field, so text is converted on assignment (non-numeric text
    ''' throws) and compared numerically in Paint and MouseDown.
    ''' </summary>
    Property MaxNum() As String
        Get
            Return _MaxNum
        End Get
        Set(ByVal value As String)
            _MaxNum = value
            Me.Invalidate()
        End Set
    End Property
    Property Descr() As String
        Get
            Return _Descr
        End Get
        Set(ByVal value As String)
            _Descr = value
            Me.Invalidate()
        End Set
    End Property
    ''' <summary>
    ''' The setter keeps the caller's list object itself, so both sides share later changes.
    ''' </summary>
    Property Values() As System.Collections.Generic.List(Of Integer)
        Get
            Return _Values
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of Integer))
            _Values = value
            Me.Invalidate()
        End Set
    End Property
    Property Colore() As System.Drawing.Color
        Get
            Return _Colore
        End Get
        Set(ByVal value As System.Drawing.Color)
            _Colore = value
            Me.Invalidate()
        End Set
    End Property
    Property MyFont() As System.Drawing.Font
        Get
            Return _MyFont
        End Get
        Set(ByVal value As System.Drawing.Font)
            _MyFont = value
            Me.Invalidate()
        End Set
    End Property

    Private Sub p_image_Resize(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Invalidate()
    End Sub

    Private Sub MRSelectValue_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim g As System.Drawing.Graphics = e.Graphics
        g.Clear(Colore)
        If CheckEnabled Then
            Using img As Bitmap = My.Resources._on
                g.DrawImage(img, 2, 2)
            End Using
        Else
            Using img As Bitmap = My.Resources.off
                g.DrawImage(img, 2, 2)
            End Using
        End If
        g.DrawString(Descr, MyFont, Brushes.Black, 20, 2)
        If MaxNum > 0 Then
            Dim i As Integer, j As Integer, k As Integer
            Dim t_StringFormat As New System.Drawing.StringFormat()
            t_StringFormat.Alignment = StringAlignment.Center
            t_StringFormat.LineAlignment = StringAlignment.Center
            Dim x As Single = 100
            Dim y As Single = 2
            ' Box i shows StartFrom + i; for StartFrom 0 and MaxNum 4, labels 0 to 3 sit at x 100,
            ' 118, 136 and 154.
            k = StartFrom
            For i = 0 To MaxNum - 1
                Dim r1 As New System.Drawing.Rectangle(x, y, 16, 16)
                Dim t_check As Boolean = True
                For j = 0 To Values.Count - 1
                    If Values(j) = k Then
                        t_check = False
                        Exit For
                    End If
                Next
                If t_check Then
                    Using img As Bitmap = My.Resources.check_off
                        g.DrawImage(img, x, y)
                    End Using
                    g.DrawString(k, MyFont, Brushes.Black, r1, t_StringFormat)
                Else
                    ' A selected number gets the check_on image and yellow text; Using disposes
                    ' each resource bitmap after drawing.
                    Using img As Bitmap = My.Resources.check_on
                        g.DrawImage(img, x, y)
                    End Using
                    g.DrawString(k, MyFont, Brushes.Yellow, r1, t_StringFormat)
                End If
                x += 18
                k += 1
            Next
            t_StringFormat.Dispose()
        End If
    End Sub
    Function CheckValue(ByVal val1 As Integer) As Boolean
        Dim i As Integer
        Dim t_Result As Boolean = False
        For i = 0 To Values.Count - 1
            If Values(i) = val1 Then
                t_Result = True
                Exit For
            End If
        Next
        Return t_Result
    End Function
    Private Sub MRSelectValue_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' x 2 to 98 covers the switch and caption and stops short of the first box at 100, so
            ' a click toggles either the switch or one box.
            If e.X >= 2 And e.X <= 98 And e.Y >= 2 And e.Y <= 18 Then CheckEnabled = Not (CheckEnabled)
            If MaxNum > 0 Then
                Dim i As Integer, j As Integer, k As Integer
                Dim x As Single = 100
                Dim y As Single = 2
                k = StartFrom
                For i = 0 To MaxNum - 1
                    ' The 16 px bounds are inclusive, with 2 px gaps between boxes; a click at
                    ' x=139 lands in the third box (136 to 152) and toggles StartFrom+2.
                    If e.X >= x And e.X <= x + 16 And e.Y >= y And e.Y <= y + 16 Then
                        Dim t_chk As Boolean = True
                        For j = 0 To Values.Count - 1
                            If Values(j) = k Then
                                t_chk = False
                                ' Exiting right after RemoveAt keeps the loop from running over
                                ' the shortened list.
                                Values.RemoveAt(j)
                                Exit For
                            End If
                        Next
                        If t_chk Then Values.Add(k)
                    End If
                    x += 18
                    k += 1
                Next
            End If
            Me.Invalidate()
        End If
    End Sub
    ''' <summary>
    ''' Clears first, then for stato True ticks every drawn number, e.g. StartFrom 2 and MaxNum 3
    ''' give 2, 3, 4.
    ''' </summary>
    Sub SetAll(ByVal stato As Boolean)
        SetNone()
        If stato = True Then
            Dim i As Integer
            Dim val As Integer = StartFrom
            For i = 0 To MaxNum - 1
                Values.Add(val)
                val += 1
            Next
        End If
        Me.Invalidate()
    End Sub
    Sub SetNone()
        Values.Clear()
        Me.Invalidate()
    End Sub
    ''' <summary>
    ''' v1 is implicitly converted to Integer for both the comparison and the Add, so "7" adds 7 and
    ''' non-numeric text throws; existing values are not added again.
    ''' </summary>
    Sub AddValue(ByVal v1 As String)
        Dim i As Integer
        Dim t_Esiste As Boolean = False
        For i = 0 To Values.Count - 1
            If Values(i) = v1 Then
                t_Esiste = True
                Exit For
            End If
        Next
        If t_Esiste = False Then Values.Add(v1)
        Me.Invalidate()
    End Sub
    Sub RemoveValue(ByVal v1 As String)
        Dim i As Integer
        For i = 0 To Values.Count - 1
            If Values(i) = v1 Then
                Values.RemoveAt(i)
                Exit For
            End If
        Next
        Me.Invalidate()
    End Sub
    ''' <summary>
    ''' Comma-joins Values in insertion order, e.g. "4,1"; an empty selection yields an empty
    ''' string.
    ''' </summary>
    Function StringList() As String
        Dim t_Res As String = ""
        Dim i As Integer
        For i = 0 To Values.Count - 1
            If i > 0 Then t_Res &= ","
            t_Res &= Values(i)
        Next
        Return t_Res
    End Function
    ''' <summary>
    ''' Clears, then adds each non-empty comma-separated piece, so "1,,3" loads 1 and 3; duplicates
    ''' collapse through AddValue.
    ''' </summary>
    Sub SetByString(ByVal s1 As String)
        SetNone()
        Dim str As String() = s1.Split(",")
        Dim s2 As String
        For Each s2 In str
            If s2 <> "" Then
                AddValue(s2)
            End If
        Next
        ' Loading a selection from text also turns the enable switch on; SetAll leaves it
        ' unchanged.
        CheckEnabled = True
    End Sub
End Class
