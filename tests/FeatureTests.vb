Imports System.IO

''' <summary>
''' One test for each feature of the library, used the way a game uses it.
''' </summary>
Public Class FeatureTests
    Inherits Spiel

    ''' <summary>
    ''' Spiel's timer clicks MYBUTTON while the constructor runs, so the information dialog was
    ''' visible and is gone again by the time the test starts. The palette and the sheet font are
    ''' ready without further calls.
    ''' </summary>
    <Fact> Sub StartShowsTheDialogAndReadiesPaletteAndFont()
        Assert.True(DialogGesehen)
        Assert.Null(Application.OpenForms("INFOFORM"))
        AssertFarbe(Color.Red, GDI.GetColorPalette(4))
        Assert.NotNull(GDI.MYFONT)
    End Sub

    ''' <summary>
    ''' The dual buffer is twice the back buffer in each direction: 640 x 400 against 320 x 200.
    ''' CloseForms drops both buffers but leaves the form object until UnloadForms. Once GetForms is
    ''' Nothing, Spiel.Dispose returns at once instead of closing a second time.
    ''' </summary>
    <Fact> Sub FullScreenWindowOpensWithBuffersAndCloses()
        Assert.Equal(New Size(320, 200), GDI.GetBackBuffer.Size)
        Assert.Equal(New Size(640, 400), GDI.GetDualBuffer.Size)
        Assert.False(GDI.GetIsClose)
        GDI.CloseForms()
        Assert.True(GDI.GetIsClose)
        Assert.Null(GDI.GetBackBuffer)
        Assert.Null(GDI.GetDualBuffer)
        GDI.UnloadForms()
        Assert.Null(GDI.GetForms)
    End Sub

    ''' <summary>
    ''' Raise calls the form's protected OnKey methods through reflection, so the library's handlers
    ''' see the same arguments as from a real key. The last three steps show that ClrKeyScannCode
    ''' forgets a key that is still held, because no OnKeyUp follows.
    ''' </summary>
    <Fact> Sub KeyboardStateFollowsTheFormsKeyEvents()
        Raise("OnKeyDown", New KeyEventArgs(Keys.A))
        Assert.True(GDI.GetKeyScannCode(Keys.A))
        Raise("OnKeyUp", New KeyEventArgs(Keys.A))
        Assert.False(GDI.GetKeyScannCode(Keys.A))
        Raise("OnKeyPress", New KeyPressEventArgs("x"c))
        Assert.Equal("x"c, GDI.GetKeyAsciCode)
        GDI.ClrKeyAsciCode()
        Assert.Equal(Chr(0), GDI.GetKeyAsciCode)
        Raise("OnKeyDown", New KeyEventArgs(Keys.Escape))
        GDI.ClrKeyScannCode()
        Assert.False(GDI.GetKeyScannCode(Keys.Escape))
    End Sub

    ''' <summary>
    ''' A left button is reported as 1. A move with the button down updates only the position.
    ''' OnMouseUp takes the new position and sets the button to 0. ClrMaus zeroes all three values,
    ''' even while a button is held.
    ''' </summary>
    <Fact> Sub MouseStateFollowsTheFormsMouseEvents()
        Raise("OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 10, 20, 0))
        Assert.Equal(New Integer() {10, 20, 1}, New Integer() {GDI.GetMausX, GDI.GetMausY, GDI.GetMausB})
        Raise("OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 30, 40, 0))
        Assert.Equal(New Integer() {30, 40, 1}, New Integer() {GDI.GetMausX, GDI.GetMausY, GDI.GetMausB})
        Raise("OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 31, 41, 0))
        Assert.Equal(New Integer() {31, 41, 0}, New Integer() {GDI.GetMausX, GDI.GetMausY, GDI.GetMausB})
        Raise("OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
        GDI.ClrMaus()
        Assert.Equal(New Integer() {0, 0, 0}, New Integer() {GDI.GetMausX, GDI.GetMausY, GDI.GetMausB})
    End Sub

    ''' <summary>
    ''' Five frames are drawn before sampling. CopyFromScreen reads what is really on screen at that
    ''' form point, so the window must be shown and not covered.
    ''' </summary>
    <Fact> Sub WaitVBLPutsTheBackBufferOnTheForm()
        GDI.GetBackBufferG.Clear(Color.Red)
        For i As Integer = 1 To 5
            GDI.WaitVBL(GDI.The25Frames)
        Next
        Dim Schirm As New Bitmap(1, 1)
        Graphics.FromImage(Schirm).CopyFromScreen(GDI.GetForms.PointToScreen(New Point(300, 180)), Point.Empty, Schirm.Size)
        AssertFarbe(Color.Red, Schirm.GetPixel(0, 0))
    End Sub

    ''' <summary>
    ''' The window starts at dual (300,150), so dual pixel (330,210) lands at back-buffer (330-300,
    ''' 210-150) = (30,60).
    ''' </summary>
    <Fact> Sub DoShowDualBufferCopiesAWindowOfTheDualBuffer()
        GDI.GetDualBufferG.Clear(Color.Black)
        GDI.SetDualBufferPixel(330, 210, Color.Blue)
        GDI.DoShowDualBuffer(300, 150)
        AssertFarbe(Color.Blue, GDI.GetBackBufferPixel(30, 60))
    End Sub

    ''' <summary>
    ''' Slot 2 is 10 x 20, so (9,19) is its last pixel, and the Clear on its Graphics is visible
    ''' through the pixel read. Turning slot 1 by 90 degrees swaps its size to 20 x 10.
    ''' </summary>
    <Fact> Sub BitmapSlotsAreMadeLoadedTurnedAndFreed()
        GDI.NeueBitMap(1, 10, 20, False)
        GDI.NeueBitMap(2, 10, 20, True)
        GDI.GetBitMapG(2).Clear(Color.Blue)
        AssertFarbe(Color.Blue, GDI.GetBitMapBufferPixel(2, 9, 19))
        GDI.RotateFlipBitMap(1, RotateFlipType.Rotate90FlipNone)
        Assert.Equal(New Integer() {20, 10}, New Integer() {GDI.GetBitMapBreite(1), GDI.GetBitMapHoehe(1)})

        ' The file has a black pixel and a red pixel. Loaded with True, the black pixel reads back
        ' with alpha 0 and the red one is kept. Loaded with False, the black pixel stays black.
        Dim Datei As String = Path.Combine(Path.GetTempPath(), "cFullScreenGDI.Tests.png")
        Using Bild As New Bitmap(2, 1)
            Bild.SetPixel(0, 0, Color.Black)
            Bild.SetPixel(1, 0, Color.Red)
            Bild.Save(Datei, Imaging.ImageFormat.Png)
        End Using
        GDI.LoadBitMap(Datei, 3, True)
        Assert.Equal(0, GDI.GetBitMapBufferPixel(3, 0, 0).A)
        AssertFarbe(Color.Red, GDI.GetBitMapBufferPixel(3, 1, 0))
        GDI.LoadBitMap(Datei, 4, False)
        AssertFarbe(Color.Black, GDI.GetBitMapBufferPixel(4, 0, 0))

        ' Freeing a slot drops both its bitmap and its Graphics.
        GDI.FreeBitMap(1)
        Assert.Null(GDI.GetBitMap(1))
        Assert.Null(GDI.GetBitMapG(1))
    End Sub

    ''' <summary>
    ''' Each write hits the last pixel of its target: 319,199 of the back buffer, 639,399 of the
    ''' dual buffer and 3,3 of the 4 x 4 slot.
    ''' </summary>
    <Fact> Sub PixelsAreSetAndReadOnEveryBuffer()
        GDI.SetBackBufferPixel(319, 199, Color.Lime)
        AssertFarbe(Color.Lime, GDI.GetBackBufferPixel(319, 199))
        GDI.SetDualBufferPixel(639, 399, Color.Yellow)
        AssertFarbe(Color.Yellow, GDI.GetDualBufferPixel(639, 399))
        GDI.NeueBitMap(5, 4, 4, False)
        GDI.SetBitMapBufferPixel(5, 3, 3, Color.Cyan)
        AssertFarbe(Color.Cyan, GDI.GetBitMapBufferPixel(5, 3, 3))
    End Sub

    ''' <summary>
    ''' The plain copy puts the 4 x 4 red block at 10..13, so 11 is red and 15 black. The stretched
    ''' copy scales it to 16 x 16 at 40..55, so 50 is red and 57 black. The loop checks both
    ''' targets.
    ''' </summary>
    <Fact> Sub SlotsAreCopiedPlainAndStretched()
        GDI.NeueBitMap(6, 4, 4, False)
        GDI.GetBitMapG(6).Clear(Color.Red)
        GDI.GetBackBufferG.Clear(Color.Black)
        GDI.GetDualBufferG.Clear(Color.Black)
        GDI.CopyBitMapBackBuffer(10, 10, 0, 0, 4, 4, 6)
        GDI.CopyBitMapDualBuffer(10, 10, 0, 0, 4, 4, 6)
        GDI.CopyBitMapStretchBackBuffer(40, 40, 16, 16, 0, 0, 4, 4, 6)
        GDI.CopyBitMapStretchDualBuffer(40, 40, 16, 16, 0, 0, 4, 4, 6)
        For Each Puffer As Bitmap In New Bitmap() {GDI.GetBackBuffer, GDI.GetDualBuffer}
            AssertFarbe(Color.Red, Puffer.GetPixel(11, 11))
            AssertFarbe(Color.Black, Puffer.GetPixel(15, 15))
            AssertFarbe(Color.Red, Puffer.GetPixel(50, 50))
            AssertFarbe(Color.Black, Puffer.GetPixel(57, 57))
        Next
    End Sub

    ''' <summary>
    ''' MakeRGBColor gives alpha 255, while MakeARGBColor takes the alpha as given. Palette entry 16
    ''' holds the colour set by SetColorPaletteUser.
    ''' </summary>
    <Fact> Sub ColoursAreMadeAndThePaletteKeepsTheUserColour()
        AssertFarbe(Color.FromArgb(255, 1, 2, 3), GDI.MakeRGBColor(1, 2, 3))
        AssertFarbe(Color.FromArgb(0, 1, 2, 3), GDI.MakeARGBColor(0, 1, 2, 3))
        AssertFarbe(Color.FromArgb(255, 0, 255), GDI.GetColorPalette(15))
        GDI.SetColorPaletteUser(Color.Teal)
        AssertFarbe(Color.Teal, GDI.GetColorPalette(16))
    End Sub

    ''' <summary>
    ''' Copying 2 x 2 from (1,1) to (5,5) fills 5..6. Pixel (7,7) keeps the new bitmap's value,
    ''' whose ToArgb is 0. CopyBlockBitMap copies 2 x 2 at the origin, so (2,2) stays 0.
    ''' CopyBlockSBitMap stretches 2 x 2 to 8 x 8 over the black fill, so (4,4) is red.
    ''' </summary>
    <Fact> Sub BitmapsAreEditedPixelByPixelAndByBlock()
        GDI.NeueBitMap(7, 4, 4, False)
        GDI.NeueBitMap(8, 8, 8, False)
        Dim Quelle As Bitmap = GDI.GetBitMap(7), Ziel As Bitmap = GDI.GetBitMap(8)
        GDI.FillPixelBitsMaps(Quelle, Color.Red, 0, 0, 4, 4, False)
        GDI.CopyPixelBitsMaps(Quelle, 1, 1, Ziel, 5, 5, 2, 2, False)
        AssertFarbe(Color.Red, Ziel.GetPixel(6, 6))
        Assert.Equal(0, Ziel.GetPixel(7, 7).ToArgb)
        GDI.CopyBlockBitMap(Quelle, 0, 0, Ziel, 0, 0, 2, 2)
        AssertFarbe(Color.Red, Ziel.GetPixel(1, 1))
        Assert.Equal(0, Ziel.GetPixel(2, 2).ToArgb)
        GDI.FillPixelBitsMaps(Ziel, Color.Black, 0, 0, 8, 8, False)
        GDI.CopyBlockSBitMap(Quelle, 0, 0, 2, 2, Ziel, 0, 0, 8, 8)
        AssertFarbe(Color.Red, Ziel.GetPixel(4, 4))
    End Sub

    ''' <summary>
    ''' Each glyph is a 16 x 16 cell of font16.bmp. Here 'a' is the cell at (0,0), '0' the cell at
    ''' (240,16) and 'z' the cell at (80,16). With True the X argument 99 is ignored and "zz" is
    ''' centred: (320 - 32) / 2 = 144.
    ''' </summary>
    <Fact> Sub SheetTextIsDrawnAndTyped()
        Dim Blatt As New Bitmap("font16.bmp")
        GDI.GetBackBufferG.Clear(Color.Black)
        GDI.MYFONT.TextAusgabe(0, 0, "a0", False)
        GDI.MYFONT.TextAusgabe(99, 20, "zz", True)
        For Y As Integer = 0 To 15
            For X As Integer = 0 To 15
                AssertFarbe(Blatt.GetPixel(X, Y), GDI.GetBackBufferPixel(X, Y))
                AssertFarbe(Blatt.GetPixel(240 + X, 16 + Y), GDI.GetBackBufferPixel(16 + X, Y))
                AssertFarbe(Blatt.GetPixel(80 + X, 16 + Y), GDI.GetBackBufferPixel(144 + X, 20 + Y))
            Next
        Next

        ' Each call takes one character code and returns the new buffer. 'c' is added because "ab"
        ' is under the limit of 3, and 'd' is dropped at the limit. Code 8 removes the last
        ' character.
        Dim Text As String = GDI.MYFONT.TextEingabe(AscW("c"c), 0, 60, False, 3, "ab")
        Assert.Equal("abc", Text)
        Assert.Equal("abc", GDI.MYFONT.TextEingabe(AscW("d"c), 0, 60, False, 3, Text))
        Assert.Equal("ab", GDI.MYFONT.TextEingabe(8, 0, 60, False, 3, Text))
    End Sub

    ''' <summary>
    ''' The red pixels in the 60 x 40 corner are counted instead of compared one by one, since
    ''' system font rendering may vary. After FreeSystemFont, drawing with the system font throws.
    ''' </summary>
    <Fact> Sub SystemFontTextIsDrawnUntilTheFontIsFreed()
        GDI.GetBackBufferG.Clear(Color.Black)
        GDI.MYFONT.LoadSystemFont("DejaVu Sans", 20, FontStyle.Bold)
        GDI.MYFONT.TextAusgabeSystemFont(0, 0, "WW", Color.Red)
        Dim Rot As Integer = 0
        For Y As Integer = 0 To 39
            For X As Integer = 0 To 59
                If GDI.GetBackBufferPixel(X, Y).R > 128 Then Rot += 1
            Next
        Next
        Assert.True(Rot > 20)
        GDI.MYFONT.FreeSystemFont()
        Assert.ThrowsAny(Of Exception)(Sub() GDI.MYFONT.TextAusgabeSystemFont(0, 0, "WW", Color.Red))
    End Sub

End Class
