''' <summary>
''' Hosts one of each control on a single form.
''' </summary>
Module Program
    Sub Main()
        Dim form As New Form With {.Text = "PeldeRio controls", .ClientSize = New Size(630, 400)}
        ' With StartFrom 1 and MaxNum 8 the control offers the values 1 to 8, since the tests show
        ' StartFrom 5 and MaxNum 4 giving 5,6,7,8.
        Dim selectValue As New MRSelectValue With {.Descr = "Select", .MaxNum = 8, .StartFrom = 1, .Location = New Point(10, 10), .Width = 250}
        Dim ascDescPerm As New MRAscDescPerm With {.Descr = "Asc/Desc", .MaxNum = 5, .StartFrom = 0, .Location = New Point(10, 50), .Width = 250}
        Dim evaluate As New MREvaluate With {.Location = New Point(280, 10)}
        Dim grid As New MRWinForLifeSelector With {.ValoriFissi = True, .Location = New Point(10, 90)}
        ' The width of 610 holds the 20 numbers of 30-pixel tiles that start 5 pixels in, because
        ' 5 + 20 * 30 = 605.
        Dim row As New MRWinForLifeSelector_ori With {.Location = New Point(10, 330), .Width = 610}
        form.Controls.AddRange(New Control() {selectValue, ascDescPerm, evaluate, grid, row})
        Application.Run(form)
    End Sub
End Module
