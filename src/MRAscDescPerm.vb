''' <summary>
''' Draws an enable switch, a caption and a row of numbered toggle boxes, and keeps the selected
''' numbers in Values. Paint and MouseDown use the same layout: MaxNum boxes, each 16 px square,
''' starting at x=100 and stepping 18 px, labelled from StartFrom upward. Because the layout
''' matches, each click maps to the box Paint drew there. Setters that change appearance call
''' Invalidate so Paint redraws. StringList and SetByString convert the selection to and from
''' comma-separated text.
''' </summary>
Public Class MRAscDescPerm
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
    ''' The setter does not call Invalidate, so the switch image only changes on the next Paint,
    ''' such as the one MouseDown requests.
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
    ''' True whenever any number is selected, whatever CheckEnabled is and whether or not the number
    ''' lies in the drawn range.
    ''' </summary>
    ReadOnly Property Checked() As Boolean
        Get
            Return Values.Count > 0
        End Get
    End Property
    ''' <summary>
    ''' Exposed as String but stored in an Integer field, so assigned text is converted to a number
    ''' and non-numeric text throws; it sets how many boxes are drawn and hit-tested.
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
    ''' Assigning a list stores that same list object, so later edits by the caller and by this
    ''' control act on one list.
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

    Private Sub MRAscDescPerm_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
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
            ' k is the number shown in box i, StartFrom + i; with StartFrom 1 and MaxNum 3, the
            ' boxes at x 100, 118 and 136 read 1, 2 and 3.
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
                    ' Selected numbers get the check_on image and yellow text; unselected ones get
                    ' check_off and black text.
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
    Private Sub MRAscDescPerm_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' The enable hit area spans x 2 to 98, which covers the switch image and caption and
            ' ends before the first box at 100, so one click cannot hit both.
            If e.X >= 2 And e.X <= 98 And e.Y >= 2 And e.Y <= 18 Then CheckEnabled = Not (CheckEnabled)
            If MaxNum > 0 Then
                Dim i As Integer, j As Integer, k As Integer
                Dim x As Single = 100
                Dim y As Single = 2
                k = StartFrom
                For i = 0 To MaxNum - 1
                    ' Bounds are inclusive and boxes are 2 px apart, so a click at x=120 falls
                    ' only in the second box (118 to 134) and toggles StartFrom+1.
                    If e.X >= x And e.X <= x + 16 And e.Y >= y And e.Y <= y + 16 Then
                        Dim t_chk As Boolean = True
                        For j = 0 To Values.Count - 1
                            If Values(j) = k Then
                                t_chk = False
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
    ''' Always clears first; with stato True it selects every drawn number, so StartFrom 5 and
    ''' MaxNum 3 give 5, 6, 7.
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
    ''' v1 is implicitly converted to Integer for both the comparison and the Add, so "4" adds 4 and
    ''' non-numeric text throws; a value already present is not added twice.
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
    ''' Joins Values in list order, not sorted, e.g. "3,1,2"; an empty list gives an empty string.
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
    ''' Replaces the selection. Empty pieces from input like "" or "1,,3" are skipped, and AddValue
    ''' drops duplicates, so StringList output loads back as the same set.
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
    End Sub
End Class
