''' <summary>
''' MRWinForLifeSelector lays the numbers out in four rows of five 40-pixel tiles and
''' MRWinForLifeSelector_ori in one row of 30-pixel tiles; each test runs on both.
''' </summary>
Public Class WinForLifeTests
    ''' <summary>
    ''' The top left corner of number n's tile.
    ''' </summary>
    Private Shared Function Tile(ByVal c As Control, ByVal n As Integer) As Point
        ' In the grid, number n sits at column (n - 1) Mod 5 and row (n - 1) \ 5, so 7 gives
        ' column 1, row 1, and its corner is (45,45).
        If TypeOf c Is PeldeRio.MRWinForLifeSelector Then Return New Point(5 + ((n - 1) Mod 5) * 40, 5 + ((n - 1) \ 5) * 40)
        ' In the single row, 7 gives (5 + 6 * 30, 5) = (185,5).
        Return New Point(5 + (n - 1) * 30, 5)
    End Function

    Private Shared Sub ClickNumber(ByVal c As Control, ByVal n As Integer)
        ' An offset of 15 lands inside the tile, clear of its edges.
        Click(c, Tile(c, n).X + 15, Tile(c, n).Y + 15)
    End Sub

    <Theory, InlineData(GetType(PeldeRio.MRWinForLifeSelector)), InlineData(GetType(PeldeRio.MRWinForLifeSelector_ori))>
    Sub ClickMovesANumberThroughItsStates(ByVal kind As Type)
        Dim c As Object = Activator.CreateInstance(kind)
        ' Without fixed values, one click picks a number and the next unpicks it.
        ClickNumber(c, 7)
        Assert.True(c.EsisteValore(7))
        Assert.Equal(1, c.lista.Count)
        ClickNumber(c, 7)
        Assert.False(c.EsisteValore(7))
        c.ValoriFissi = True
        ' With ValoriFissi on, a number moves from picked to fixed to removed over three clicks.
        ClickNumber(c, 12)
        ClickNumber(c, 12)
        Assert.True(c.lista(0).fisso)
        ClickNumber(c, 12)
        Assert.Equal(0, c.lista.Count)
        ' One pixel in from the tile's left edge is outside the hit area, so the list stays empty.
        Click(c, Tile(c, 12).X + 1, Tile(c, 12).Y + 15)
        Assert.Equal(0, c.lista.Count)
    End Sub

    <Theory, InlineData(GetType(PeldeRio.MRWinForLifeSelector)), InlineData(GetType(PeldeRio.MRWinForLifeSelector_ori))>
    Sub AddAllNumbersAndClearNumbers(ByVal kind As Type)
        Dim c As Object = Activator.CreateInstance(kind)
        c.SetValueFisso(3)
        ' AddAllNumbers gives 20 entries, and the third of them is not fixed, so the fixed mark on
        ' 3 set beforehand does not carry through.
        c.AddAllNumbers()
        Assert.Equal(20, c.lista.Count)
        Assert.True(c.EsisteValore(20))
        Assert.False(c.lista(2).fisso)
        c.ClearNumbers()
        Assert.False(c.EsisteValore(1))
    End Sub

    <Theory, InlineData(GetType(PeldeRio.MRWinForLifeSelector)), InlineData(GetType(PeldeRio.MRWinForLifeSelector_ori))>
    Sub SetValueSetValueFissoAndRemoveValue(ByVal kind As Type)
        Dim c As Object = Activator.CreateInstance(kind)
        c.SetValue(4)
        ' SetValue ignores a number that is already listed.
        c.SetValue(4)
        Assert.Equal(1, c.lista.Count)
        Assert.False(c.lista(0).fisso)
        ' SetValueFisso marks the existing entry for 4 fixed instead of adding a second one, and a
        ' later SetValue does not unfix it.
        c.SetValueFisso(4)
        c.SetValue(4)
        c.SetValueFisso(9)
        Assert.Equal(2, c.lista.Count)
        Assert.True(c.lista(0).fisso)
        Assert.True(c.lista(1).fisso)
        ' RemoveValue takes out only 4 and leaves the fixed 9 in place.
        c.RemoveValue(4)
        Assert.False(c.EsisteValore(4))
        Assert.True(c.EsisteValore(9))
    End Sub

    <Theory, InlineData(GetType(PeldeRio.MRWinForLifeSelector)), InlineData(GetType(PeldeRio.MRWinForLifeSelector_ori))>
    Sub DrawsEachStateWithItsTile(ByVal kind As Type)
        Dim c As Object = Activator.CreateInstance(kind)
        c.CreateControl()
        c.SetValue(7)
        c.SetValueFisso(13)
        Dim b As Bitmap = Drawn(c)
        ' Numbers 1, 7 and 13 are unpicked, picked and fixed, and each state draws its own tile
        ' art, probed 3 pixels inside the tile.
        Assert.Equal(ArtColour("winforlife_1"), b.GetPixel(Tile(c, 1).X + 3, Tile(c, 1).Y + 3).ToArgb())
        Assert.Equal(ArtColour("winforlife_2"), b.GetPixel(Tile(c, 7).X + 3, Tile(c, 7).Y + 3).ToArgb())
        Assert.Equal(ArtColour("winforlife_3"), b.GetPixel(Tile(c, 13).X + 3, Tile(c, 13).Y + 3).ToArgb())
    End Sub

    <Fact>
    Sub DisabledRowGreysEveryTile()
        Dim c As New PeldeRio.MRWinForLifeSelector_ori()
        c.SetValue(7)
        c.SetValueFisso(13)
        ' Once the control is disabled, every tile draws the same greyed art whatever its state; y
        ' = 8 is 3 pixels into the row.
        c.Enabled = False
        Dim b As Bitmap = Drawn(c)
        For Each n As Integer In {1, 7, 13}
            Assert.Equal(ArtColour("winforlife_4"), b.GetPixel(Tile(c, n).X + 3, 8).ToArgb())
        Next
    End Sub

    <Fact>
    Sub EvaluateDrawsTheStar()
        Dim b As Bitmap = Drawn(New PeldeRio.MREvaluate())
        ' The colour changes between (9,9) and (10,10), which pins where the star art starts.
        Assert.Equal(ArtColour("Star1"), b.GetPixel(10, 10).ToArgb())
        Assert.NotEqual(ArtColour("Star1"), b.GetPixel(9, 9).ToArgb())
    End Sub
End Class
