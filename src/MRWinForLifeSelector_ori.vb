''' <summary>
''' Shows the numbers 1 to 20 as a single row of 30-pixel cells and lets the left mouse button mark
''' them in the public list lista. The row forms because xw grows by 30 for each number while xh
''' stays 5. Each entry carries a number and a flag, and paint picks one of three images and colours
''' per cell; while the control is disabled, every cell gets a fourth image and gray text instead.
''' Clicks reuse paint's position arithmetic to find the number, then RemoveValue or SetValue change
''' lista and Invalidate redraws it. ValoriFissi decides whether clicking a marked, unflagged number
''' flags it or unmarks it.
''' </summary>
Public Class MRWinForLifeSelector_ori

    ''' <summary>
    ''' Public so callers can read or change the marks directly. Only SetValue and SetValueFisso
    ''' check for an existing number before adding.
    ''' </summary>
    Public lista As New System.Collections.Generic.List(Of WFLValori)
    Private _ValoriFissi As Boolean

    ''' <summary>
    ''' When True, a click on a marked, unflagged number sets its flag rather than unmarking it. The
    ''' constructor starts it False.
    ''' </summary>
    Property ValoriFissi() As Boolean
        Get
            Return Me._ValoriFissi
        End Get
        Set(ByVal value As Boolean)
            Me._ValoriFissi = value
        End Set
    End Property

    ''' <summary>
    ''' Clears the list when the control loads, so entries added before Load are dropped.
    ''' </summary>
    Private Sub MRWinForLifeSelector_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        lista.Clear()
    End Sub

    Public Sub ClearNumbers()

        lista.Clear()
        Invalidate()
    End Sub
    ''' <summary>
    ''' Replaces any current marks with all twenty numbers, none flagged.
    ''' </summary>
    Public Sub AddAllNumbers()
        Dim I As Integer
        ClearNumbers()
        For I = 1 To 20
            lista.Add(New WFLValori(I, False))
        Next
        Invalidate()
    End Sub

    ''' <summary>
    ''' Rebuilds the whole row from lista and Enabled alone, so a change only needs Invalidate to
    ''' appear.
    ''' </summary>
    Private Sub MRWinForLifeSelector_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim I As Integer
        Dim J, K As Integer
        Dim xw, xh As Integer
        e.Graphics.Clear(Me.BackColor)
        Dim Numero As Integer
        Dim F1 As Drawing.Font = New Drawing.Font("Tahoma", 8, FontStyle.Bold)
        Dim sf As New StringFormat
        Numero = 1
        sf.Alignment = Drawing.StringAlignment.Center
        sf.LineAlignment = Drawing.StringAlignment.Center

        ' xw is set once, outside both loops, so K and J only count off 20 cells. Number N starts
        ' at xw = 5 + (N - 1) * 30; for example, 8 starts at 215.
        xw = 5
        For K = 1 To 4
            For J = 1 To 5
                xh = 5
                Dim stato As Integer = 0
                ' There is no early exit, so the last entry with a number decides its state.
                For I = 0 To lista.Count - 1
                    If lista(I).v1 = Numero Then
                        If lista(I).fisso = True Then
                            stato = 2
                        Else
                            stato = 1
                        End If
                    End If
                Next
                ' Enabled is tested before the mark state, so a disabled control draws every
                ' number alike and hides which ones are marked.
                If Me.Enabled = False Then
                    Using img As Bitmap = My.Resources.winforlife_4
                        ' Each image is scaled to 30 by 30, so neighbouring cells touch without
                        ' overlapping. Text is centred at offset 16,13.
                        e.Graphics.DrawImage(img, xw, xh, 30, 30)
                    End Using
                    e.Graphics.DrawString(CStr(Numero) & " ", F1, Brushes.Gray, xw + 16, xh + 13, sf)
                ElseIf stato = 0 Then
                    Using img As Bitmap = My.Resources.winforlife_1
                        e.Graphics.DrawImage(img, xw, xh, 30, 30)
                    End Using
                    e.Graphics.DrawString(CStr(Numero) & " ", F1, Brushes.Red, xw + 16, xh + 13, sf)
                ElseIf stato = 1 Then
                    Using img As Bitmap = My.Resources.winforlife_2
                        e.Graphics.DrawImage(img, xw, xh, 30, 30)
                    End Using
                    e.Graphics.DrawString(CStr(Numero) & " ", F1, Brushes.DarkRed, xw + 16, xh + 13, sf)
                ElseIf stato = 2 Then
                    Using img As Bitmap = My.Resources.winforlife_3
                        e.Graphics.DrawImage(img, xw, xh, 30, 30)
                    End Using
                    e.Graphics.DrawString(CStr(Numero) & " ", F1, Brushes.Blue, xw + 16, xh + 13, sf)
                End If
                xw = xw + 30
                Numero = Numero + 1
            Next
        Next
        ' The font and format are built per paint and disposed here. The bitmaps are disposed by
        ' their Using blocks.
        F1.Dispose()
        sf.Dispose()

    End Sub

    ''' <summary>
    ''' Only the left button acts. An unmarked number is added unflagged, and a flagged number is
    ''' unmarked. A marked, unflagged number is flagged when ValoriFissi is True and unmarked
    ''' otherwise.
    ''' </summary>
    Private Sub MRWinForLifeSelector_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        If (e.Button = MouseButtons.Left) Then

            Dim Numero As Integer
            Dim I As Integer
            Dim J, K As Integer
            Dim xw, xh As Integer
            Dim ok As Integer
            Numero = 1
            xw = 5
            For K = 1 To 4
                For J = 1 To 5
                    xh = 5
                    ' The hit box runs from xw + 3 to xw + 28 across and from 8 to 33 down; for
                    ' number 8 that is x 218 to 243. Clicks in the 5-pixel gaps between boxes
                    ' select nothing.
                    If e.X >= (xw + 3) And e.X <= (xw + 28) And e.Y >= (xh + 3) And e.Y <= (xh + 28) Then
                        ' ok stays 0 only if the number is not yet in the list, which means it
                        ' must be added.
                        ok = 0
                        For I = 0 To lista.Count - 1
                            If lista(I).v1 = Numero Then
                                If lista(I).fisso = False Then
                                    If ValoriFissi = True Then
                                        lista(I).fisso = True
                                        Invalidate()
                                        ok = 1
                                        Exit For
                                    Else
                                        Me.RemoveValue(Numero)
                                        Invalidate()
                                        ok = 1
                                        Exit For
                                    End If
                                Else
                                    Me.RemoveValue(Numero)
                                    Invalidate()
                                    ok = 1
                                    Exit For
                                End If
                            End If
                        Next
                        If ok = 0 Then
                            Me.SetValue(Numero)
                            Invalidate()
                        End If
                    End If
                    ' This must advance exactly as paint does, or clicks would map to the wrong
                    ' number.
                    xw = xw + 30
                    Numero = Numero + 1
                Next
            Next
        End If
    End Sub

    ''' <summary>
    ''' Searches linearly by number and ignores the flag.
    ''' </summary>
    Public Function EsisteValore(ByVal v1 As Integer) As Boolean
        Dim I As Integer
        EsisteValore = False
        For I = 0 To lista.Count - 1
            If lista(I).v1 = v1 Then
                EsisteValore = True
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' Flags every entry with this number, or adds a flagged one if none exists, so no duplicate is
    ''' created.
    ''' </summary>
    Public Sub SetValueFisso(ByVal v1 As Integer)
        Dim I As Integer
        Dim ok As Boolean = False
        For I = 0 To lista.Count - 1
            If lista(I).v1 = v1 Then
                lista(I).fisso = True
                ok = True
            End If
        Next
        If ok = False Then
            lista.Add(New WFLValori(v1, True))
        End If
        Invalidate()
    End Sub
    ''' <summary>
    ''' Adds an unflagged entry only when the number is absent. An existing entry keeps its flag.
    ''' </summary>
    Public Sub SetValue(ByVal v1 As Integer)
        Dim I As Integer
        Dim ok As Boolean = False
        For I = 0 To lista.Count - 1
            If lista(I).v1 = v1 Then
                ok = True
            End If
        Next
        If ok = False Then
            lista.Add(New WFLValori(v1, False))
        End If
        Invalidate()
    End Sub
    ''' <summary>
    ''' Removes only the first matching entry and repaints only when one was found.
    ''' </summary>
    Public Sub RemoveValue(ByVal v1 As Integer)
        Dim I As Integer
        For I = 0 To lista.Count - 1
            If lista(I).v1 = v1 Then
                lista.RemoveAt(I)
                Invalidate()
                Exit For
            End If
        Next
    End Sub

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Starting False means a click on a marked number unmarks it until a caller turns flagging
        ' on.
        ValoriFissi = False
        ' Add any initialization after the InitializeComponent() call.
    End Sub
End Class
