''' <summary>
''' MRSelectValue and MRAscDescPerm share their jobs, so each test runs on both.
''' </summary>
Public Class SelectValueTests
    ''' <summary>
    ''' The object is late bound, so the same calls reach either control type; StartFrom 5 and
    ''' MaxNum 4 give boxes for 5 to 8, as SetAll(True) later shows.
    ''' </summary>
    Private Shared Function Make(ByVal kind As Type) As Object
        Dim c As Object = Activator.CreateInstance(kind)
        c.StartFrom = 5
        c.MaxNum = 4
        Return c
    End Function

    <Theory, InlineData(GetType(PeldeRio.MRSelectValue)), InlineData(GetType(PeldeRio.MRAscDescPerm))>
    Sub ClickOnBoxPicksAndUnpicksInClickOrder(ByVal kind As Type)
        Dim c As Object = Make(kind)
        ' Boxes start at x = 100 in 18-pixel steps, so 144 falls in the third box (value 7) and
        ' 108 in the first (value 5); StringList keeps click order, which gives "7,5".
        Click(c, 100 + 2 * 18 + 8, 10)
        Click(c, 100 + 8, 10)
        Assert.Equal("7,5", c.StringList())
        ' Picking a box leaves the switch on.
        Assert.True(c.CheckEnabled)
        Click(c, 100 + 2 * 18 + 8, 10)
        Assert.Equal("5", c.StringList())
        ' Seventeen pixels into the first slot is outside any box's hit area, so 5 stays picked
        ' and nothing else is added.
        Click(c, 100 + 17, 10)
        Assert.Equal("5", c.StringList())
    End Sub

    <Theory, InlineData(GetType(PeldeRio.MRSelectValue)), InlineData(GetType(PeldeRio.MRAscDescPerm))>
    Sub ClickOnCaptionFlipsTheSwitch(ByVal kind As Type)
        Dim c As Object = Make(kind)
        ' A click left of x = 100 lands on the caption and flips the switch off, and Checked turns
        ' false with it.
        Click(c, 50, 10)
        Assert.False(c.CheckEnabled)
        Assert.False(c.Checked)
        ' At x = 98, just before the first box, the click is still on the caption and flips the
        ' switch back on.
        Click(c, 98, 18)
        Assert.True(c.CheckEnabled)
    End Sub

    <Theory, InlineData(GetType(PeldeRio.MRSelectValue)), InlineData(GetType(PeldeRio.MRAscDescPerm))>
    Sub SetAllAndSetNone(ByVal kind As Type)
        Dim c As Object = Make(kind)
        ' 2 lies outside 5 to 8, and after SetAll(True) only the box values remain, so the stray
        ' value does not survive.
        c.AddValue("2")
        c.SetAll(True)
        Assert.Equal("5,6,7,8", c.StringList())
        c.SetAll(False)
        Assert.False(c.Checked)
        c.SetAll(True)
        c.SetNone()
        Assert.Equal("", c.StringList())
    End Sub

    <Theory, InlineData(GetType(PeldeRio.MRSelectValue)), InlineData(GetType(PeldeRio.MRAscDescPerm))>
    Sub AddRemoveAndCheckValue(ByVal kind As Type)
        Dim c As Object = Make(kind)
        c.AddValue("6")
        ' Adding 6 a second time leaves a single 6, and 9 is kept even though it is above the last
        ' box value.
        c.AddValue("6")
        c.AddValue("9")
        Assert.Equal("6,9", c.StringList())
        Assert.True(c.CheckValue(9))
        c.RemoveValue("9")
        Assert.False(c.CheckValue(9))
        ' Checked stays true while any value is listed and turns false once the last one is
        ' removed.
        Assert.True(c.Checked)
        c.RemoveValue("6")
        Assert.False(c.Checked)
    End Sub

    <Theory, InlineData(GetType(PeldeRio.MRSelectValue), True), InlineData(GetType(PeldeRio.MRAscDescPerm), False)>
    Sub SetByStringSkipsEmptyPieces(ByVal kind As Type, ByVal switchedOn As Boolean)
        Dim c As Object = Make(kind)
        c.AddValue("8")
        c.CheckEnabled = False
        ' The string replaces the earlier 8 and its empty pieces are skipped; 3 is kept although
        ' it is below the first box value.
        c.SetByString("3,,5,")
        Assert.Equal("3,5", c.StringList())
        Assert.True(c.CheckValue(3))
        ' Only MRSelectValue turns its switch on here; MRAscDescPerm leaves it off.
        Assert.Equal(switchedOn, c.CheckEnabled)
        c.SetByString("")
        Assert.False(c.Checked)
    End Sub

    <Theory, InlineData(GetType(PeldeRio.MRSelectValue)), InlineData(GetType(PeldeRio.MRAscDescPerm))>
    Sub DrawsPickedBoxesAndTheSwitch(ByVal kind As Type)
        Dim c As Object = Make(kind)
        c.AddValue("6")
        c.CheckEnabled = False
        Dim b As Bitmap = Drawn(c)
        ' x = 101 is inside the box for 5, which is unpicked, and x = 119 = 100 + 18 + 1 is inside
        ' the box for 6, which is picked; (3,3) is on the switch art.
        Assert.Equal(ArtColour("check_off"), b.GetPixel(101, 3).ToArgb())
        Assert.Equal(ArtColour("check_on"), b.GetPixel(119, 3).ToArgb())
        Assert.Equal(ArtColour("off"), b.GetPixel(3, 3).ToArgb())
        c.CheckEnabled = True
        Assert.Equal(ArtColour("_on"), Drawn(c).GetPixel(3, 3).ToArgb())
    End Sub
End Class
