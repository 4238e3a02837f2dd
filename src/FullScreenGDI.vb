Imports System.Threading
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging


''' <summary>
''' Facade over one full-screen cFORM. Its drawing, buffer and input members work only while a form
''' opened by ShowForms is loaded, because the buffers are created in cFORM_Load and released in
''' cFORM_Closed.
''' </summary>
Public Class FullScreenGDI
    ' aktuallisiert Version 2.5 > BIS Version 2.6
    ' Beschriebung der Programmpacks und seiner DLLs
    ' 
    ' MODULARIERUNGEINTEILUNG
    '    cFORMS > Erzeugt das Form zum vollbildmodus und Plaziert die Module
    '    cWinAuf > Beinhaltet alle WINAPI Funktionen, Konstanten und Stuktur die für den Vollbildmodus nötig sind 
    '    cInterface > Beinhaltet nur Grundfunktionen
    '    cPalette > Beinhaltet die Farbvektoren für den Vollbildmodus 
    '    cFont,cSimpleSound,FastVGAAnimation sind 3 generierte Library Klassen die zu nutzung kommen 
    ' 
    ' VERWENDUNGSHINWEISE FESTGELEGTE MODULARISIERUNGUNG
    ' cInterface > Enthält nur Kontrolle für die Form (MyFormRemoveFocus) und Initialisierungsfunktionen 
    '              der Objekt "FONT, MEDIA, ANIM" 
    ' cForms     > Beinhaltet die Genutzten Tastaturereignisse und Maustasten und Bewegungs events
    '              um den Vollbildmodus zu kontrollieren und es werden dort alle Bitmaps als auch dier
    '              Mastergraphicelemente geladen und gehalten 
    ' cWinAuf    > Kontrolliert nur den Vollbildmodus in allen Fällen 
    ' cPalette   > Kontrolliert den Farbvector um ihn besser in Prozeduren zu nutzen als globale Variablen 
    ' cFont      > Kontrolliert nur die Fontfunktionen
    ' cSimpleSound > Beinhaltet die MCI Schnittstelle 
    ' FastVGAAnimation > Interne Animationssteuereung 
    ' Version 2.6
    ' NEUE MASKENFUNKTIONEN EINGEFÜGT
    '
    ' Version 2.4 Folge von 6
    ' Überarbeitung
    '
    ' Version: 2.3 Folge von 5
    ' Portierung eines 3D starforce programm mit öffentlicher lesergemeinde
    '
    ' Version : 2.1 Folge vom 3
    ' DAS GDI_ MODUL IST NUN EIN DUAL BUFFER MECHANISMUS WO DER SCHIRM IN EINER
    ' HÖHEREN AUFLÖSUNG GEREChnet WERDEN KANN UND NUR NOCH VERKLEINERT ANGEZEIGT
    ' WIRD WAS GLATTERE WIEDERGABE IN OBJEKTEN FÜHRT.
    '
    ' Version 1.0 Folge von 1 
    ' GDI+.net Grafikengine für 2D Anwendungen für Games


    'INTERNE OBJEKTE FÜR DIE KOMPLEXE SPRITE ANIMATION
    ' FONT LADEN ZUSCHNEiDEN UND SCHREIBEN
    Public The18Frames = 55
    ''' <summary>
    ''' Both values fit the Byte parameter of WaitVBL and DoWait. Waiting 40 ms per frame gives at
    ''' most 1000 / 40 = 25 frames per second.
    ''' </summary>
    Public The25Frames = 40
    Public MYFONT As New cFont
    Public MYMEDIA As New cSimpleSound
    Public MYANIM As New FastVGAAnimation


#Region "FENSTERFUNKTIONEN"

    ''' <summary>
    ''' Each call creates a new cFORM. Show raises Load before returning, so the back and dual
    ''' buffers exist once this call returns.
    ''' </summary>
    Public Sub ShowForms()
        cForms = New cFORM
        Beep()
        cForms.Show()

    End Sub
    ''' <summary>
    ''' Closing raises the form's Closing and Closed handlers. These restore the cursor and screen
    ''' settings and dispose the buffers, so every drawing call throws from here on.
    ''' </summary>
    Public Sub CloseForms()
        cForms.Close()

    End Sub
    ''' <summary>
    ''' After this call GetForms returns Nothing, and any member that uses cForms throws until
    ''' ShowForms runs again.
    ''' </summary>
    Public Sub UnloadForms()
        cForms.Dispose()
        cForms = Nothing

    End Sub
    ''' <summary>
    ''' Returns True once closing of the form has started. Load sets it back to False.
    ''' </summary>
    Public Function GetIsClose() As Boolean
        GetIsClose = mScreenIsClosed

    End Function

#End Region

#Region "TASTATUR"

    ''' <summary>
    ''' Chr(0) marks that no new character has arrived since the last clear. A later KeyPress
    ''' overwrites it.
    ''' </summary>
    Public Sub ClrKeyAsciCode()

        KeyAsciCode = Chr(0)

    End Sub
    Public Function GetKeyAsciCode() As Char
        GetKeyAsciCode = KeyAsciCode

    End Function
    ''' <summary>
    ''' Covers the full 0..255 range that GetKeyScannCode can address with a Byte.
    ''' </summary>
    Public Sub ClrKeyScannCode()
        '  MAKROFÜR TASTATUR ZEICHEN
        Dim i As Integer
        For i = 0 To 255
            KeyScannCode(i) = False
        Next

    End Sub
    ''' <summary>
    ''' True while the key with this virtual-key code is held down, from KeyDown until KeyUp.
    ''' </summary>
    Public Function GetKeyScannCode(ByVal TheKey As Byte) As Boolean
        GetKeyScannCode = KeyScannCode(TheKey)

    End Function

#End Region

#Region "MAUS"

    ''' <summary>
    ''' Resets the position and the button code to 0. The next mouse event sets them again.
    ''' </summary>
    Public Sub ClrMaus()
        MausX = 0
        MausY = 0
        MausB = 0
    End Sub
    Public Function GetMausX() As Integer
        GetMausX = MausX

    End Function
    Public Function GetMausY() As Integer
        GetMausY = MausY

    End Function
    ''' <summary>
    ''' 0 means no button, 1 left, 2 right, 3 middle.
    ''' </summary>
    Public Function GetMausB() As Byte
        GetMausB = MausB
    End Function

#End Region

#Region "SLEEP; BUFFER UND ANZEIGE"

    ''' <summary>
    ''' Pumps pending window messages so the key and mouse handlers can update their state while a
    ''' game loop runs on the UI thread.
    ''' </summary>
    Public Sub DoEvents()
        Application.DoEvents()

    End Sub
    ''' <summary>
    ''' The argument is in milliseconds, and the Byte parameter limits a single wait to 255 ms.
    ''' </summary>
    Public Sub DoWait(ByVal TheTime As Byte)
        ' WENN DIE FRAGE AUFTRITT WARUM NEHMEN SIE NICHT SYSTEM.THREADING 
        ' WARUM ES NICHT GING WEIß ICH NICHT ABER SO GEHTS 

        System.Threading.Thread.Sleep(TheTime)
    End Sub
    Public Sub DoRefresh()

        cForms.Refresh()

    End Sub
    ''' <summary>
    ''' Copies the back buffer unscaled to the form's top-left corner.
    ''' </summary>
    Public Sub DoShowBackBuffer()
        Using FormG As Graphics = cForms.CreateGraphics
            FormG.DrawImage(mBackBuffer, 0, 0)
        End Using
    End Sub

    ''' <summary>
    ''' The order matters: present the frame first, then process input, then sleep TheFrames
    ''' milliseconds.
    ''' </summary>
    Public Sub WaitVBL(ByVal TheFrames As Byte)
        DoShowBackBuffer()
        DoEvents()
        DoWait(TheFrames)

    End Sub
    Public Sub DoShowDualBuffer(ByVal X As Integer, ByVal Y As Integer)
        ' HÄLT EIN ONLINE PRÜFUNG UM ZU SEHEN 
        ' OB DER BACKBUFFER RICHTIG SORTIERT ANGEZEIGT WIRD

        If X < 0 Then X = 0
        If Y < 0 Then Y = 0
        ' Clamping keeps the source rectangle inside the double-size buffer. With 320x200 and
        ' 640x400, X = 320 reads columns 320..639.
        If X > mScreenBreite Then X = mScreenBreite
        If Y > mScreenHoehe Then Y = mScreenHoehe

        ' Copies a screen-sized window of the dual buffer 1:1 into the back buffer. No scaling
        ' happens here.
        mBackBufferG.DrawImage(mDualBuffer, 0, 0, New Rectangle(X, Y, mScreenBreite, mScreenHoehe), GraphicsUnit.Pixel)

    End Sub

#End Region

#Region "BITMAPBUFFER ADMINISTRATION"

    ''' <summary>
    ''' The slot owns both the bitmap and its Graphics. FreeBitMap is the only member here that
    ''' disposes them.
    ''' </summary>
    Public Sub NeueBitMap(ByVal BufferNummer As Byte, ByVal Breite As Integer, ByVal Hoehe As Integer, ByVal Maske As Boolean)
        ' ALLE UNSERE GRAFIKBUFFER WERDEN HIER DEFINIERT 
        ' BREITE UND HOEHE DER GRAFIK + ANDERE 

        mBitMapBuffer(BufferNummer) = New Bitmap(Breite, Hoehe)
        ' Pure black pixels become fully transparent, so DrawImage leaves the target visible
        ' there.
        If Maske Then mBitMapBuffer(BufferNummer).MakeTransparent(Color.Black)
        mBitMapBufferG(BufferNummer) = Graphics.FromImage(mBitMapBuffer(BufferNummer))

    End Sub
    Public Sub LoadBitMap(ByVal DateiName As String, ByVal BufferNummer As Byte, ByVal ColorKey As Boolean)

        ' The copy gives a 32-bit ARGB bitmap, so Graphics.FromImage works even for files stored
        ' in an indexed pixel format.
        Using Datei As Image = Image.FromFile(DateiName)
            mBitMapBuffer(BufferNummer) = New Bitmap(Datei)
        End Using
        If ColorKey Then mBitMapBuffer(BufferNummer).MakeTransparent(Color.Black)
        mBitMapBufferG(BufferNummer) = Graphics.FromImage(mBitMapBuffer(BufferNummer))

    End Sub
    ''' <summary>
    ''' An empty slot throws here. The Graphics is disposed before the bitmap it draws on.
    ''' </summary>
    Public Sub FreeBitMap(ByVal BufferNummer As Byte)
        mBitMapBufferG(BufferNummer).Dispose()
        mBitMapBufferG(BufferNummer) = Nothing
        mBitMapBuffer(BufferNummer).Dispose()
        mBitMapBuffer(BufferNummer) = Nothing

    End Sub
    Public Function GetBitMap(ByVal BufferNummer As Byte) As Bitmap

        GetBitMap = mBitMapBuffer(BufferNummer)

    End Function
    Public Function GetBitMapG(ByVal BufferNummer As Byte) As Graphics

        GetBitMapG = mBitMapBufferG(BufferNummer)

    End Function
    ''' <summary>
    ''' Throws on an empty slot, and so does GetBitMapHoehe.
    ''' </summary>
    Public Function GetBitMapBreite(ByVal BufferNummer As Byte) As Integer
        GetBitMapBreite = mBitMapBuffer(BufferNummer).Width

    End Function
    Public Function GetBitMapHoehe(ByVal BufferNummer As Byte) As Integer
        GetBitMapHoehe = mBitMapBuffer(BufferNummer).Height

    End Function
    ''' <summary>
    ''' A 90 or 270 degree turn swaps width and height, and GetBitMapBreite and GetBitMapHoehe
    ''' report the new size.
    ''' </summary>
    Public Sub RotateFlipBitMap(ByVal BufferNummer As Byte, ByVal TheRotate As System.Drawing.RotateFlipType)
        mBitMapBuffer(BufferNummer).RotateFlip(TheRotate)
    End Sub

#End Region

#Region "ZEICHEN UND READ PROZEDUREN"

    ''' <summary>
    ''' Coordinates outside the bitmap throw. The same applies to all the pixel getters and setters
    ''' below.
    ''' </summary>
    Public Sub SetBackBufferPixel(ByVal X As Integer, ByVal Y As Integer, ByVal F As Color)
        'SETPIXEL(X,Y,FARBE)

        mBackBuffer.SetPixel(X, Y, F)
    End Sub
    Public Function GetBackBufferPixel(ByVal X As Integer, ByVal Y As Integer) As Color

        GetBackBufferPixel = mBackBuffer.GetPixel(X, Y)

    End Function
    Public Sub SetDualBufferPixel(ByVal X As Integer, ByVal Y As Integer, ByVal F As Color)
        ' SETS ON DUAL BUFFER
        mDualBuffer.SetPixel(X, Y, F)
    End Sub
    Public Function GetDualBufferPixel(ByVal X As Integer, ByVal Y As Integer) As Color
        ' READS FROM DUAL BUFFER

        GetDualBufferPixel = mDualBuffer.GetPixel(X, Y)

    End Function
    Public Sub SetBitMapBufferPixel(ByVal BufferNummer As Byte, ByVal X As Integer, ByVal Y As Integer, ByVal F As Color)
        ' SETPIXEL(X,Y,FARBE)
        mBitMapBuffer(BufferNummer).SetPixel(X, Y, F)
    End Sub
    Public Function GetBitMapBufferPixel(ByVal BufferNummer As Byte, ByVal X As Integer, ByVal Y As Integer) As Color

        GetBitMapBufferPixel = mBitMapBuffer(BufferNummer).GetPixel(X, Y)

    End Function
    ''' <summary>
    ''' Copies the source rectangle (VonX, VonY, Breite, Hoehe) of the slot without stretching, with
    ''' its top-left corner at (AnX, AnY).
    ''' </summary>
    Public Sub CopyBitMapBackBuffer(ByVal AnX As Integer, ByVal AnY As Integer, ByVal VonX As Integer, ByVal VonY As Integer, ByVal Breite As Integer, ByVal Hoehe As Integer, ByVal BufferNummer As Byte)
        ' KOPIERT EINE BESTIMMTE GRÖSSE ALS ORIGINAL VON DER QUELLE AUF DIE ZIEL VON XY

        Dim A1 As Rectangle
        A1.X = VonX
        A1.Y = VonY
        A1.Width = Breite
        A1.Height = Hoehe
        mBackBufferG.DrawImage(mBitMapBuffer(BufferNummer), AnX, AnY, A1, GraphicsUnit.Pixel)

    End Sub
    ''' <summary>
    ''' A1 is the target and A2 the source. For example, a 16x16 source with a 32x32 target draws at
    ''' double size.
    ''' </summary>
    Public Sub CopyBitMapStretchBackBuffer(ByVal AnX As Integer, ByVal AnY As Integer, ByVal AnBreite As Integer, ByVal AnHoehe As Integer, ByVal VonX As Integer, ByVal VonY As Integer, ByVal VonBreite As Integer, ByVal VonHoehe As Integer, ByVal BufferNummer As Byte)
        ' KOPIERT EINE BESTIMMTE GRÖSSE UND STRECKT SIE AUF EINE ANDREN GRÖSSE

        Dim A1 As Rectangle
        Dim A2 As Rectangle
        A1.X = AnX
        A1.Y = AnY
        A1.Width = AnBreite
        A1.Height = AnHoehe
        A2.X = VonX
        A2.Y = VonY
        A2.Width = VonBreite
        A2.Height = VonHoehe
        mBackBufferG.DrawImage(mBitMapBuffer(BufferNummer), A1, A2, GraphicsUnit.Pixel)

    End Sub
    Public Sub CopyBitMapDualBuffer(ByVal AnX As Integer, ByVal AnY As Integer, ByVal VonX As Integer, ByVal VonY As Integer, ByVal Breite As Integer, ByVal Hoehe As Integer, ByVal BufferNummer As Byte)
        ' KOPIERT EINE BESTIMMTE GRÖSSE ALS ORIGINAL VON DER QUELLE AUF DIE ZIEL VON XY

        Dim A1 As Rectangle
        A1.X = VonX
        A1.Y = VonY
        A1.Width = Breite
        A1.Height = Hoehe
        mDualBufferG.DrawImage(mBitMapBuffer(BufferNummer), AnX, AnY, A1, GraphicsUnit.Pixel)

    End Sub
    Public Sub CopyBitMapStretchDualBuffer(ByVal AnX As Integer, ByVal AnY As Integer, ByVal AnBreite As Integer, ByVal AnHoehe As Integer, ByVal VonX As Integer, ByVal VonY As Integer, ByVal VonBreite As Integer, ByVal VonHoehe As Integer, ByVal BufferNummer As Byte)
        ' KOPIERT EINE BESTIMMTE GRÖSSE UND STRECKT SIE AUF EINE ANDREN GRÖSSE

        Dim A1 As Rectangle
        Dim A2 As Rectangle
        A1.X = AnX
        A1.Y = AnY
        A1.Width = AnBreite
        A1.Height = AnHoehe
        A2.X = VonX
        A2.Y = VonY
        A2.Width = VonBreite
        A2.Height = VonHoehe
        mDualBufferG.DrawImage(mBitMapBuffer(BufferNummer), A1, A2, GraphicsUnit.Pixel)

    End Sub

#End Region

#Region "COLOR EDIT ROUTINEN"

    ''' <summary>
    ''' Alpha is 255, so the colour is opaque.
    ''' </summary>
    Public Function MakeRGBColor(ByVal R As Byte, ByVal G As Byte, ByVal B As Byte) As Color

        ' MACHT AUS RGB EINE FARBE IM FORMAT RGB

        MakeRGBColor = Color.FromArgb(R, G, B)

    End Function
    ''' <summary>
    ''' A = 0 gives a fully transparent colour. A = 255 gives an opaque one.
    ''' </summary>
    Public Function MakeARGBColor(ByVal A As Byte, ByVal R As Byte, ByVal G As Byte, ByVal B As Byte) As Color

        ' MACHT AUS ARGB EINE FARBE IM FORMAT ARGB

        MakeARGBColor = Color.FromArgb(A, R, G, B)

    End Function
    ''' <summary>
    ''' Indices 0..15 hold the fixed colours and index 16 holds the user colour, so the array has 17
    ''' entries.
    ''' </summary>
    Private MyPalette(16) As Color
    Private Sub SetColorPalette()

        ' LEGT DIE FARBEN FEST DIE BEREITS IM HINTERGRUND GESPEICHERT SIND

        MyPalette(0) = Color.FromArgb(0, 0, 0)
        MyPalette(1) = Color.FromArgb(255, 255, 255)
        MyPalette(2) = Color.FromArgb(255, 255, 0)
        MyPalette(3) = Color.FromArgb(255, 200, 0)
        MyPalette(4) = Color.FromArgb(255, 0, 0)
        MyPalette(5) = Color.FromArgb(155, 0, 0)
        MyPalette(6) = Color.FromArgb(125, 0, 0)
        MyPalette(7) = Color.FromArgb(0, 255, 255)
        MyPalette(8) = Color.FromArgb(0, 0, 255)
        MyPalette(9) = Color.FromArgb(0, 0, 175)
        MyPalette(10) = Color.FromArgb(0, 255, 0)
        MyPalette(11) = Color.FromArgb(0, 175, 0)
        MyPalette(12) = Color.FromArgb(200, 200, 200)
        MyPalette(13) = Color.FromArgb(155, 155, 155)
        MyPalette(14) = Color.FromArgb(255, 160, 195)
        MyPalette(15) = Color.FromArgb(255, 0, 255)

    End Sub
    ''' <summary>
    ''' Valid numbers are 0..16. A higher number throws.
    ''' </summary>
    Public Function GetColorPalette(ByVal Nummer As Byte) As Color
        ' HOLT DIR DIE GEWÜNSCHTE FARBNUMMER MITTELS KORDINATENSYSTEM

        GetColorPalette = MyPalette(Nummer)

    End Function
    Public Sub SetColorPaletteUser(ByVal TheColor As Color)
        ' SETZT DIESE FARBE MIT CUSTOMER_COLOR EIN 

        MyPalette(16) = TheColor

    End Sub

#End Region

#Region "PIXEL UND BLOCK BITMAP EDIT "

    ''' <summary>
    ''' Copies a B x H block from S at (X1, Y1) to D at (X2, Y2). With M set, only pixels whose
    ''' whole ARGB value is 0 are skipped, so opaque black (alpha 255) is still copied. If B or H is
    ''' 0 or less, nothing is copied.
    ''' </summary>
    Public Sub CopyPixelBitsMaps(ByVal S As Bitmap, ByVal X1 As Integer, ByVal Y1 As Integer, ByVal D As Bitmap, ByVal X2 As Integer, ByVal Y2 As Integer, ByVal B As Integer, ByVal H As Integer, ByVal M As Boolean)

        ' KOPIERT PIXEL FÜR PIXEL auf die neue Buffer 
        ' mit oder ohne Maske 

        Dim x As Integer
        Dim y As Integer
        Dim zielX As Integer
        Dim zielY As Integer
        Dim spalte As Integer
        Dim zeile As Integer
        Dim C As Color


        y = Y1
        zielY = Y2
        For zeile = 1 To H
            x = X1
            zielX = X2
            For spalte = 1 To B
                C = S.GetPixel(x, y)
                If M Then
                    ' MIT MASKE
                    If C.ToArgb <> 0 Then D.SetPixel(zielX, zielY, C)
                Else
                    ' OHNE MASKE
                    D.SetPixel(zielX, zielY, C)
                End If
                x = x + 1
                zielX = zielX + 1
            Next
            y = y + 1
            zielY = zielY + 1
        Next

    End Sub
    ''' <summary>
    ''' Fills a B x H block of S in place. With M set, opaque black pixels keep their colour and
    ''' every other pixel gets C, so here black is the mask, unlike the ARGB-0 test in
    ''' CopyPixelBitsMaps.
    ''' </summary>
    Public Sub FillPixelBitsMaps(ByVal S As Bitmap, ByVal C As Color, ByVal X As Integer, ByVal Y As Integer, ByVal B As Integer, ByVal H As Integer, ByVal M As Boolean)

        '  AUß EINER FARBE MACHT ES EINE EINFARBIGE FLÄCHE'

        Dim x1 As Integer
        Dim y1 As Integer
        Dim spalte As Integer
        Dim zeile As Integer
        Dim C1 As Color


        y1 = Y
        For zeile = 1 To H
            x1 = X
            For spalte = 1 To B
                If M Then
                    ' MIT MASKE
                    C1 = S.GetPixel(x1, y1)
                    If C1.ToArgb <> Color.Black.ToArgb Then
                        S.SetPixel(x1, y1, C)
                    Else
                        S.SetPixel(x1, y1, C1)
                    End If
                Else
                    ' OHNE MASKE
                    S.SetPixel(x1, y1, C)
                End If
                x1 = x1 + 1
            Next
            y1 = y1 + 1
        Next


    End Sub
    ''' <summary>
    ''' Unscaled block copy from S to D. The Graphics is created for this one call and disposed at
    ''' the end, and the caller keeps ownership of both bitmaps.
    ''' </summary>
    Public Sub CopyBlockBitMap(ByVal S As Bitmap, ByVal VonX As Integer, ByVal VonY As Integer, ByVal D As Bitmap, ByVal ZuX As Integer, ByVal ZuY As Integer, ByVal B As Integer, ByVal H As Integer)

        Dim ZielG As System.Drawing.Graphics
        Dim myRect As Rectangle

        ZielG = System.Drawing.Graphics.FromImage(D)

        ' WERTE ZUWEISEN
        myRect.X = VonX
        myRect.Y = VonY
        myRect.Width = B
        myRect.Height = H

        ' ZEICHNEN
        ZielG.DrawImage(S, ZuX, ZuY, myRect, GraphicsUnit.Pixel)

        ' OBJEKT LEEREN

        myRect = Nothing
        ZielG.Dispose()
        ZielG = Nothing

    End Sub
    ''' <summary>
    ''' Same as CopyBlockBitMap, but the source rectangle (VonX, VonY, VonB, VonH) is stretched onto
    ''' the target rectangle (ZuX, ZuY, ZuB, ZuH).
    ''' </summary>
    Public Sub CopyBlockSBitMap(ByVal S As Bitmap, ByVal VonX As Integer, ByVal VonY As Integer, ByVal VonB As Integer, ByVal VonH As Integer, ByVal D As Bitmap, ByVal ZuX As Integer, ByVal ZuY As Integer, ByVal ZuB As Integer, ByVal ZuH As Integer)

        Dim ZielG As System.Drawing.Graphics
        Dim myRect As Rectangle
        Dim myRect2 As Rectangle

        ZielG = System.Drawing.Graphics.FromImage(D)

        ' WERTE ZUWEISEN
        myRect2.X = VonX
        myRect2.Y = VonY
        myRect2.Width = VonB
        myRect2.Height = VonH
        myRect.X = ZuX
        myRect.Y = ZuY
        myRect.Width = ZuB
        myRect.Height = ZuH

        ' ZEICHNEN
        ZielG.DrawImage(S, myRect, myRect2, GraphicsUnit.Pixel)

        ' OBJEKT LEEREN

        myRect2 = Nothing
        ZielG.Dispose()
        ZielG = Nothing

    End Sub

#End Region

#Region "ZUGRIEFSEIGENSCHAFTEN"

    ReadOnly Property GetForms() As Form
        Get
            GetForms = cForms
        End Get
    End Property
    ReadOnly Property GetBackBuffer() As Bitmap
        Get
            GetBackBuffer = mBackBuffer
        End Get
    End Property
    ReadOnly Property GetBackBufferG() As Graphics
        Get
            GetBackBufferG = mBackBufferG
        End Get
    End Property
    ReadOnly Property GetDualBuffer() As Bitmap
        Get
            GetDualBuffer = mDualBuffer
        End Get
    End Property
    ReadOnly Property GetDualBufferG() As Graphics
        Get
            GetDualBufferG = mDualBufferG
        End Get
    End Property
    ReadOnly Property GetBackBufferBreite() As Integer
        Get
            GetBackBufferBreite = mScreenBreite
        End Get
    End Property
    ReadOnly Property GetBackBufferHoehe() As Integer
        Get
            GetBackBufferHoehe = mScreenHoehe
        End Get
    End Property
    ReadOnly Property GetDualBufferBreite() As Integer
        Get
            GetDualBufferBreite = mDualBreite
        End Get
    End Property
    ReadOnly Property GetDualBufferHoehe() As Integer
        Get
            GetDualBufferHoehe = mDualHoehe
        End Get
    End Property

#End Region

#Region "CONSTRUCTOREN"


    Public Sub Information()
        ' ZEIGT EINE MESSGAGE BOX ÜBER DIE ÄNDERUNG DES PROGRAMMERS UND 
        ' DER VERSION DER DLL
        ' 
        Dim MYAFORM As New INFOFORM ' MACHT UNSERE MSGBOX VERSIONSNUMMER UND PROGRAMMIERRNAME
        Beep()
        ' ShowDialog is modal, so the constructor does not return until the dialog is closed.
        MYAFORM.ShowDialog()
        MYAFORM.Dispose()
        MYAFORM = Nothing

    End Sub
    ''' <summary>
    ''' The palette is filled before the dialog opens, so it is ready as soon as construction
    ''' finishes.
    ''' </summary>
    Public Sub New()

        ' CONSTRUCTOR.NET
        SetColorPalette()
        Information()
    End Sub

#End Region

End Class
