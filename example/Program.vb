' A game loop on FullScreenGDI: a centred line, a line typed by the user and a palette colour at
' the mouse. Escape or closing the window ends it. Run it in its output folder, where font16.bmp is.
Module Program

    Sub Main()
        Dim GDI As New FullScreenGDI
        Dim Eingabe As String = ""
        GDI.ShowForms()
        Dim Gelb As New SolidBrush(GDI.GetColorPalette(2))
        Do Until GDI.GetKeyScannCode(Keys.Escape) OrElse GDI.GetIsClose
            GDI.GetBackBufferG.Clear(Color.Black)
            GDI.MYFONT.TextAusgabe(0, 40, "full screen gdi", True)
            Eingabe = GDI.MYFONT.TextEingabe(AscW(GDI.GetKeyAsciCode), 16, 100, False, 18, Eingabe)
            GDI.ClrKeyAsciCode()
            GDI.GetBackBufferG.FillRectangle(Gelb, GDI.GetMausX, GDI.GetMausY, 8, 8)
            GDI.WaitVBL(GDI.The25Frames)
        Loop
        Gelb.Dispose()
        GDI.CloseForms()
        GDI.UnloadForms()
    End Sub

End Module
