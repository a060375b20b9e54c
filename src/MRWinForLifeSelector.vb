''' <summary>
''' Draws the numbers 1 to 20 as a 5-by-4 grid of 40-pixel cells and lets the left mouse button mark
''' them, keeping the marks in the public list lista. Each entry pairs a number with a flag, and
''' paint picks one of three images and text colours per cell: unmarked, marked, or marked with the
''' flag. A click maps back to a number with the same cell arithmetic paint uses, then goes through
''' RemoveValue or SetValue. Every change ends in Invalidate so the control redraws from lista, and
''' ValoriFissi decides whether clicking a marked number flags it or unmarks it.
''' </summary>
Public Class MRWinForLifeSelector

    ''' <summary>
    ''' Public so callers can read or change the marks directly. Only SetValue and SetValueFisso
    ''' check for an existing number before adding.
    ''' </summary>
    Public lista As New System.Collections.Generic.List(Of WFLValori)
    Private _ValoriFissi As Boolean

    ''' <summary>
    ''' When True, a click on a marked, unflagged number sets its flag instead of unmarking it. The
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
    ''' Empties the list when the control loads, so entries added before Load are dropped.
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
    ''' Redraws every cell from lista alone and keeps no other state, so any change only needs
    ''' Invalidate to show.
    ''' </summary>
    Private Sub MRWinForLifeSelector_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim I As Integer
        Dim J, K As Integer
        Dim xw, xh As Integer
        e.Graphics.Clear(Me.BackColor)
        Dim Numero As Integer
        Dim F1 As Drawing.Font = New Drawing.Font("Tahoma", 9, FontStyle.Bold)
        Dim sf As New StringFormat
        Numero = 1
        sf.Alignment = Drawing.StringAlignment.Center
        sf.LineAlignment = Drawing.StringAlignment.Center
        For K = 1 To 4
            For J = 1 To 5
                ' Numero runs row by row, so cell (J, K) shows (K - 1) * 5 + J. For example, 8
                ' sits at J = 3, K = 2 and is drawn at xw = 85, xh = 45.
                xw = 5 + (J - 1) * 40
                xh = 5 + (K - 1) * 40
                Dim stato As Integer = 0
                ' There is no early exit, so if a number appears twice the last entry decides the
                ' state.
                For I = 0 To lista.Count - 1
                    If lista(I).v1 = Numero Then
                        If lista(I).fisso = True Then
                            stato = 2
                        Else
                            stato = 1
                        End If
                    End If
                Next

                If stato = 0 Then
                    Using img As Bitmap = My.Resources.winforlife_1
                        e.Graphics.DrawImage(img, xw, xh)
                    End Using
                    ' Text is centred at offset 21,17 from the cell corner.
                    e.Graphics.DrawString(CStr(Numero) & " ", F1, Brushes.Red, xw + 21, xh + 17, sf)
                ElseIf stato = 1 Then
                    Using img As Bitmap = My.Resources.winforlife_2
                        e.Graphics.DrawImage(img, xw, xh)
                    End Using
                    e.Graphics.DrawString(CStr(Numero) & " ", F1, Brushes.DarkRed, xw + 21, xh + 17, sf)
                ElseIf stato = 2 Then
                    Using img As Bitmap = My.Resources.winforlife_3
                        e.Graphics.DrawImage(img, xw, xh)
                    End Using
                    e.Graphics.DrawString(CStr(Numero) & " ", F1, Brushes.Blue, xw + 21, xh + 17, sf)
                End If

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
    ''' always unmarked. A marked, unflagged number is flagged when ValoriFissi is True and unmarked
    ''' otherwise, so with ValoriFissi True one number cycles unmarked, marked, flagged, unmarked.
    ''' </summary>
    Private Sub MRWinForLifeSelector_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        If (e.Button = MouseButtons.Left) Then

            Dim Numero As Integer
            Dim I As Integer
            Dim J, K As Integer
            Dim xw, xh As Integer
            Dim ok As Integer
            Numero = 1
            For K = 1 To 4
                For J = 1 To 5
                    xw = 5 + (J - 1) * 40
                    xh = 5 + (K - 1) * 40
                    ' The hit area is the inner 35 pixels of each cell, so clicks in the borders
                    ' select nothing. For number 8 it spans x 88 to 122 and y 48 to 82.
                    If e.X >= (xw + 3) And e.X <= (xw + 37) And e.Y >= (xh + 3) And e.Y <= (xh + 37) Then
                        ' ok stays 0 only if the number was not found, which means it must be
                        ' added.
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
    ''' Flags every entry with this number, or adds a flagged entry if there is none, so it never
    ''' adds a duplicate.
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
    ''' Removes only the first entry with this number and repaints only if one was found. Exit For
    ''' also stops the loop before it indexes past the shortened list.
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
        ValoriFissi = False
        ' Add any initialization after the InitializeComponent() call.
    End Sub
End Class
''' <summary>
''' One mark: v1 is the number, and fisso is the flag that paint shows with the third image and blue
''' text.
''' </summary>
Public Class WFLValori
    Public v1 As Integer
    Public fisso As Boolean
    Public Sub New(ByVal valore As Integer, ByVal fix As Boolean)
        v1 = valore
        fisso = fix
    End Sub
End Class
