''' <summary>
''' The rules that the features rest on.
''' </summary>
Public Class RuleTests
    Inherits Spiel

    ''' <summary>
    ''' The offset is clamped to the 320 x 200 span left inside the dual buffer. At (1000,1000) it
    ''' becomes (320,200), so dual (639,399) shows at back (319,199). At (-5,-5) it becomes (0,0).
    ''' </summary>
    <Fact> Sub DoShowDualBufferClampsItsWindowInsideTheDualBuffer()
        GDI.GetDualBufferG.Clear(Color.Black)
        GDI.SetDualBufferPixel(639, 399, Color.Red)
        GDI.SetDualBufferPixel(0, 0, Color.Blue)
        GDI.DoShowDualBuffer(1000, 1000)
        AssertFarbe(Color.Red, GDI.GetBackBufferPixel(319, 199))
        GDI.DoShowDualBuffer(-5, -5)
        AssertFarbe(Color.Blue, GDI.GetBackBufferPixel(0, 0))
    End Sub

    ''' <summary>
    ''' The pixels of a new slot are empty, so the masked copy moves only the black pixel and (1,0)
    ''' stays red. The masked fill keeps the black pixel and colours the empty one.
    ''' </summary>
    <Fact> Sub CopyMaskSkipsEmptyPixelsAndFillMaskKeepsBlack()
        GDI.NeueBitMap(9, 2, 1, False)
        GDI.NeueBitMap(10, 2, 1, False)
        Dim Quelle As Bitmap = GDI.GetBitMap(9), Ziel As Bitmap = GDI.GetBitMap(10)
        Quelle.SetPixel(0, 0, Color.Black)
        GDI.FillPixelBitsMaps(Ziel, Color.Red, 0, 0, 2, 1, False)
        GDI.CopyPixelBitsMaps(Quelle, 0, 0, Ziel, 0, 0, 2, 1, True)
        AssertFarbe(Color.Black, Ziel.GetPixel(0, 0))
        AssertFarbe(Color.Red, Ziel.GetPixel(1, 0))
        GDI.FillPixelBitsMaps(Quelle, Color.Lime, 0, 0, 2, 1, True)
        AssertFarbe(Color.Black, Quelle.GetPixel(0, 0))
        AssertFarbe(Color.Lime, Quelle.GetPixel(1, 0))
    End Sub

    ''' <summary>
    ''' Backspace on an empty buffer and code 0, meaning no key, both return the buffer unchanged.
    ''' </summary>
    <Fact> Sub TextEingabeIgnoresNoKeyAndBackspaceOnAnEmptyBuffer()
        Assert.Equal("", GDI.MYFONT.TextEingabe(8, 0, 0, False, 5, ""))
        Assert.Equal("ab", GDI.MYFONT.TextEingabe(0, 0, 0, False, 5, "ab"))
    End Sub

    ''' <summary>
    ''' Key state is stored under the key code without the Shift modifier, so Keys.A is found
    ''' whether or not Shift was down, and its release clears it.
    ''' </summary>
    <Fact> Sub KeysHeldWithShiftAreKeptUnderTheirOwnCode()
        Raise("OnKeyDown", New KeyEventArgs(Keys.ShiftKey Or Keys.Shift))
        Raise("OnKeyDown", New KeyEventArgs(Keys.A Or Keys.Shift))
        Assert.True(GDI.GetKeyScannCode(Keys.ShiftKey))
        Assert.True(GDI.GetKeyScannCode(Keys.A))
        Raise("OnKeyUp", New KeyEventArgs(Keys.A Or Keys.Shift))
        Assert.False(GDI.GetKeyScannCode(Keys.A))
    End Sub

    ''' <summary>
    ''' The right button is 2 and the middle button 3. A move with no button keeps the stored code,
    ''' and any button's release resets it to 0.
    ''' </summary>
    <Fact> Sub MouseButtonCodesAndMoveWithoutButton()
        Raise("OnMouseDown", New MouseEventArgs(MouseButtons.Right, 1, 0, 0, 0))
        Assert.Equal(2, GDI.GetMausB)
        Raise("OnMouseDown", New MouseEventArgs(MouseButtons.Middle, 1, 0, 0, 0))
        Assert.Equal(3, GDI.GetMausB)
        Raise("OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 7, 8, 0))
        Assert.Equal(3, GDI.GetMausB)
        Raise("OnMouseUp", New MouseEventArgs(MouseButtons.Right, 1, 7, 8, 0))
        Assert.Equal(0, GDI.GetMausB)
    End Sub

End Class
