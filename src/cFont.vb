' Draws text onto the shared back-buffer graphics object mFullScreenGDI.mBackBufferG in two ways:
' with 16×16-pixel glyphs cut from a bitmap sheet, or with a system font. Construction builds a
' table of cell origins for a sheet of 20 columns by 2 rows and loads the sheet. ZeichenAusgabe
' maps one character to a cell and copies that cell. TextAusgabe walks a string left to right,
' calling ZeichenAusgabe for each character. TextEingabe applies one key code to an input string
' that the caller keeps, then redraws the result through TextAusgabe. The system-font path has its
' own state: LoadSystemFont must run before TextAusgabeSystemFont, and FreeSystemFont releases the
' font again.
Option Strict On
Option Explicit On

Public Class cFont
    ''' <summary>
    ''' Left pixel edge of each glyph cell in the sheet, indexed by glyph number. The bound 40 gives
    ''' 41 slots (0 to 40), but InitFont fills and ZeichenAusgabe reads only 0 to 39, so slot 40
    ''' stays 0.
    ''' </summary>
    Private XFontHohl(40) As Integer
    ''' <summary>
    ''' Top pixel edge of each glyph cell, with the same indexing: 0 for indices 0 to 19 and
    ''' FontHöhe for indices 20 to 39.
    ''' </summary>
    Private YFontHohl(40) As Integer
    ''' <summary>
    ''' Cell width in pixels, set to 16 by InitFont. It sizes the source rectangle, places the cells
    ''' and steps the pen in TextAusgabe, so changing it shifts all three together.
    ''' </summary>
    Private FontBreite As Integer
    Private FontHöhe As Integer
    ''' <summary>
    ''' In-memory copy of the glyph sheet with black keyed out; every bitmap-font draw copies from
    ''' it.
    ''' </summary>
    Private FontBuffer As Bitmap
    ''' <summary>
    ''' Font for TextAusgabeSystemFont only. It is Nothing until LoadSystemFont runs and again after
    ''' FreeSystemFont.
    ''' </summary>
    Private FontsBuffer As Font

    ''' <summary>
    ''' Fills the cell table first and then loads the sheet. The table depends only on FontBreite
    ''' and FontHöhe, not on the image, so a sheet laid out differently would draw the wrong pixels
    ''' without any error.
    ''' </summary>
    Private Sub InitFont()
        FontBreite = 16 : FontHöhe = 16
        Dim Spalte As Integer, Zeile As Integer, YPos As Integer = 0, XPos As Integer
        Dim Index As Integer = 0
        ' Row-major fill: Index = (Zeile - 1) * 20 + (Spalte - 1). For example, index 25 ('z')
        ' lies in row 2, column 6, which gives X = 5 * 16 = 80 and Y = 16. Index 39 gives X = 304
        ' and Y = 16, so the sheet must be at least 320×32 pixels.
        For Zeile = 1 To 2
            XPos = 0
            For Spalte = 1 To 20
                XFontHohl(Index) = XPos
                YFontHohl(Index) = YPos
                XPos += FontBreite : Index += 1
            Next Spalte
            YPos += FontHöhe
        Next Zeile
        ' The relative path resolves against the process's current directory, and a missing file
        ' throws out of New. Image.FromFile keeps the file locked while the image lives, so the
        ' pixels are copied into a new Bitmap and the loaded image is disposed at once.
        Using Datei As Image = Image.FromFile("font16.bmp")
            FontBuffer = New Bitmap(Datei)
        End Using
        ' Black pixels become fully transparent, so drawing a glyph leaves the back buffer visible
        ' around its strokes. Any black inside a glyph is lost too.
        FontBuffer.MakeTransparent(Color.Black)
    End Sub

    ''' <summary>
    ''' Calls InitFont so that the sheet and cell table exist before any drawing method can run.
    ''' </summary>
    Public Sub New()
        InitFont()
    End Sub

    ''' <summary>
    ''' Draws one glyph with its top-left corner at (X, Y) on the back buffer. It selects a cell
    ''' index, builds a source rectangle from the cell table and the cell size, and copies that
    ''' region.
    ''' </summary>
    Public Sub ZeichenAusgabe(ByVal X As Integer, ByVal Y As Integer, ByVal C As Char)
        Dim Char1 As Char, TheRectangleAngle As Rectangle

        ' Lowercasing makes 'A' and 'a' draw the same cell, so the sheet holds only one case of
        ' each letter.
        Char1 = CChar(StrConv(C, vbLowerCase))
        ' Letters a to z map to indices 0 to 25, digits 1 to 9 to 26 to 34, 0 to 35, then '.',
        ' space, '|' and '@' to 36 to 39. Any other character matches no case and draws nothing,
        ' without an error. Each case sets all four rectangle fields before drawing.
        Select Case Char1
            Case "a"c
                TheRectangleAngle.X = XFontHohl(0)
                TheRectangleAngle.Y = YFontHohl(0)
                TheRectangleAngle.Width = FontBreite
                TheRectangleAngle.Height = FontHöhe
                ' The source rectangle is given in pixels of FontBuffer, and the glyph lands at
                ' (X, Y) on the back buffer.
                mFullScreenGDI.mBackBufferG.DrawImage(FontBuffer, X, Y, TheRectangleAngle, GraphicsUnit.Pixel)
            Case "b"c
                TheRectangleAngle.X = XFontHohl(1)
                TheRectangleAngle.Y = YFontHohl(1)
                TheRectangleAngle.Width = FontBreite
                TheRectangleAngle.Height = FontHöhe
                mFullScreenGDI.mBackBufferG.DrawImage(FontBuffer, X, Y, TheRectangleAngle, GraphicsUnit.Pixel)
            Case "c"c
                TheRectangleAngle.X = XFontHohl(2)
                TheRectangleAngle.Y = YFontHohl(2)
                TheRectangleAngle.Width = FontBreite
                TheRectangleAngle.Height = FontHöhe
                mFullScreenGDI.mBackBufferG.DrawImage(FontBuffer, X, Y, TheRectangleAngle, GraphicsUnit.Pixel)
            Case "d"c
                TheRectangleAngle.X = XFontHohl(3)
                TheRectangleAngle.Y = YFontHohl(3)
                TheRectangleAngle.Width = FontBreite
                TheRectangleAngle.Height = FontHöhe
                mFullScreenGDI.mBackBufferG.DrawImage(FontBuffer, X, Y, TheRectangleAngle, GraphicsUnit.Pixel)
            Case "e"c
                TheRectangleAngle.X = XFontHohl(4)
                TheRectangleAngle.Y = YFontHohl(4)
                TheRectangleAngle.Width = FontBreite
                TheRectangleAngle.Height = FontHöhe
                mFullScreenGDI.mBackBufferG.DrawImage(FontBuffer, X, Y, TheRectangleAngle, GraphicsUnit.Pixel)
            Case "f"c
                TheRectangleAngle.X = XFontHohl(5)
                TheRectangleAngle.Y = YFontHohl(5)
                TheRectangleAngle.Width = FontBreite
                TheRectangleAngle.Height = FontHöhe
                mFullScreenGDI.mBackBufferG.DrawImage(FontBuffer, X, Y, TheRectangleAngle, GraphicsUnit.Pixel)
            Case "g"c
                TheRectangleAngle.X = XFontHohl(6)
                TheRectangleAngle.Y = YFontHohl(6)
                TheRectangleAngle.Width = FontBreite
                TheRectangleAngle.Height = FontHöhe
                mFullScreenGDI.mBackBufferG.DrawImage(FontBuffer, X, Y, TheRectangleAngle, GraphicsUnit.Pixel)
            Case "h"c
                TheRectangleAngle.X = XFontHohl(7)
                TheRectangleAngle.Y = YFontHohl(7)
                TheRectangleAngle.Width = FontBreite
                TheRectangleAngle.Height = FontHöhe
                mFullScreenGDI.mBackBufferG.DrawImage(FontBuffer, X, Y, TheRectangleAngle, GraphicsUnit.Pixel)
            Case "i"c
                TheRectangleAngle.X = XFontHohl(8)
                TheRectangleAngle.Y = YFontHohl(8)
                TheRectangleAngle.Width = FontBreite
                TheRectangleAngle.Height = FontHöhe
                mFullScreenGDI.mBackBufferG.DrawImage(FontBuffer, X, Y, TheRectangleAngle, GraphicsUnit.Pixel)
            Case "j"c
                TheRectangleAngle.X = XFontHohl(9)
                TheRectangleAngle.Y = YFontHohl(9)
                TheRectangleAngle.Width = FontBreite
                TheRectangleAngle.Height = FontHöhe
                mFullScreenGDI.mBackBufferG.DrawImage(FontBuffer, X, Y, TheRectangleAngle, GraphicsUnit.Pixel)
            Case "k"c
                TheRectangleAngle.X = XFontHohl(10)
                TheRectangleAngle.Y = YFontHohl(10)
                TheRectangleAngle.Width = FontBreite
                TheRectangleAngle.Height = FontHöhe
                mFullScreenGDI.mBackBufferG.DrawImage(FontBuffer, X, Y, TheRectangleAngle, GraphicsUnit.Pixel)
            Case "l"c
                TheRectangleAngle.X = XFontHohl(11)
                TheRectangleAngle.Y = YFontHohl(11)
                TheRectangleAngle.Width = FontBreite
                TheRectangleAngle.Height = FontHöhe
                mFullScreenGDI.mBackBufferG.DrawImage(FontBuffer, X, Y, TheRectangleAngle, GraphicsUnit.Pixel)
            Case "m"c
                TheRectangleAngle.X = XFontHohl(12)
                TheRectangleAngle.Y = YFontHohl(12)
                TheRectangleAngle.Width = FontBreite
                TheRectangleAngle.Height = FontHöhe
                mFullScreenGDI.mBackBufferG.DrawImage(FontBuffer, X, Y, TheRectangleAngle, GraphicsUnit.Pixel)
            Case "n"c
                TheRectangleAngle.X = XFontHohl(13)
                TheRectangleAngle.Y = YFontHohl(13)
                TheRectangleAngle.Width = FontBreite
                TheRectangleAngle.Height = FontHöhe
                mFullScreenGDI.mBackBufferG.DrawImage(FontBuffer, X, Y, TheRectangleAngle, GraphicsUnit.Pixel)
            Case "o"c
                TheRectangleAngle.X = XFontHohl(14)
                TheRectangleAngle.Y = YFontHohl(14)
                TheRectangleAngle.Width = FontBreite
                TheRectangleAngle.Height = FontHöhe
                mFullScreenGDI.mBackBufferG.DrawImage(FontBuffer, X, Y, TheRectangleAngle, GraphicsUnit.Pixel)
            Case "p"c
                TheRectangleAngle.X = XFontHohl(15)
                TheRectangleAngle.Y = YFontHohl(15)
                TheRectangleAngle.Width = FontBreite
                TheRectangleAngle.Height = FontHöhe
                mFullScreenGDI.mBackBufferG.DrawImage(FontBuffer, X, Y, TheRectangleAngle, GraphicsUnit.Pixel)
            Case "q"c
                TheRectangleAngle.X = XFontHohl(16)
                TheRectangleAngle.Y = YFontHohl(16)
                TheRectangleAngle.Width = FontBreite
                TheRectangleAngle.Height = FontHöhe
                mFullScreenGDI.mBackBufferG.DrawImage(FontBuffer, X, Y, TheRectangleAngle, GraphicsUnit.Pixel)
            Case "r"c
                TheRectangleAngle.X = XFontHohl(17)
                TheRectangleAngle.Y = YFontHohl(17)
                TheRectangleAngle.Width = FontBreite
                TheRectangleAngle.Height = FontHöhe
                mFullScreenGDI.mBackBufferG.DrawImage(FontBuffer, X, Y, TheRectangleAngle, GraphicsUnit.Pixel)
            Case "s"c
                TheRectangleAngle.X = XFontHohl(18)
                TheRectangleAngle.Y = YFontHohl(18)
                TheRectangleAngle.Width = FontBreite
                TheRectangleAngle.Height = FontHöhe
                mFullScreenGDI.mBackBufferG.DrawImage(FontBuffer, X, Y, TheRectangleAngle, GraphicsUnit.Pixel)
            Case "t"c
                TheRectangleAngle.X = XFontHohl(19)
                TheRectangleAngle.Y = YFontHohl(19)
                TheRectangleAngle.Width = FontBreite
                TheRectangleAngle.Height = FontHöhe
                mFullScreenGDI.mBackBufferG.DrawImage(FontBuffer, X, Y, TheRectangleAngle, GraphicsUnit.Pixel)
            Case "u"c
                TheRectangleAngle.X = XFontHohl(20)
                TheRectangleAngle.Y = YFontHohl(20)
                TheRectangleAngle.Width = FontBreite
                TheRectangleAngle.Height = FontHöhe
                mFullScreenGDI.mBackBufferG.DrawImage(FontBuffer, X, Y, TheRectangleAngle, GraphicsUnit.Pixel)
            Case "v"c
                TheRectangleAngle.X = XFontHohl(21)
                TheRectangleAngle.Y = YFontHohl(21)
                TheRectangleAngle.Width = FontBreite
                TheRectangleAngle.Height = FontHöhe
                mFullScreenGDI.mBackBufferG.DrawImage(FontBuffer, X, Y, TheRectangleAngle, GraphicsUnit.Pixel)
            Case "w"c
                TheRectangleAngle.X = XFontHohl(22)
                TheRectangleAngle.Y = YFontHohl(22)
                TheRectangleAngle.Width = FontBreite
                TheRectangleAngle.Height = FontHöhe
                mFullScreenGDI.mBackBufferG.DrawImage(FontBuffer, X, Y, TheRectangleAngle, GraphicsUnit.Pixel)
            Case "x"c
                TheRectangleAngle.X = XFontHohl(23)
                TheRectangleAngle.Y = YFontHohl(23)
                TheRectangleAngle.Width = FontBreite
                TheRectangleAngle.Height = FontHöhe
                mFullScreenGDI.mBackBufferG.DrawImage(FontBuffer, X, Y, TheRectangleAngle, GraphicsUnit.Pixel)
            Case "y"c
                TheRectangleAngle.X = XFontHohl(24)
                TheRectangleAngle.Y = YFontHohl(24)
                TheRectangleAngle.Width = FontBreite
                TheRectangleAngle.Height = FontHöhe
                mFullScreenGDI.mBackBufferG.DrawImage(FontBuffer, X, Y, TheRectangleAngle, GraphicsUnit.Pixel)
            Case "z"c
                TheRectangleAngle.X = XFontHohl(25)
                TheRectangleAngle.Y = YFontHohl(25)
                TheRectangleAngle.Width = FontBreite
                TheRectangleAngle.Height = FontHöhe
                mFullScreenGDI.mBackBufferG.DrawImage(FontBuffer, X, Y, TheRectangleAngle, GraphicsUnit.Pixel)
            Case "1"c
                TheRectangleAngle.X = XFontHohl(26)
                TheRectangleAngle.Y = YFontHohl(26)
                TheRectangleAngle.Width = FontBreite
                TheRectangleAngle.Height = FontHöhe
                mFullScreenGDI.mBackBufferG.DrawImage(FontBuffer, X, Y, TheRectangleAngle, GraphicsUnit.Pixel)
            Case "2"c
                TheRectangleAngle.X = XFontHohl(27)
                TheRectangleAngle.Y = YFontHohl(27)
                TheRectangleAngle.Width = FontBreite
                TheRectangleAngle.Height = FontHöhe
                mFullScreenGDI.mBackBufferG.DrawImage(FontBuffer, X, Y, TheRectangleAngle, GraphicsUnit.Pixel)
            Case "3"c
                TheRectangleAngle.X = XFontHohl(28)
                TheRectangleAngle.Y = YFontHohl(28)
                TheRectangleAngle.Width = FontBreite
                TheRectangleAngle.Height = FontHöhe
                mFullScreenGDI.mBackBufferG.DrawImage(FontBuffer, X, Y, TheRectangleAngle, GraphicsUnit.Pixel)
            Case "4"c
                TheRectangleAngle.X = XFontHohl(29)
                TheRectangleAngle.Y = YFontHohl(29)
                TheRectangleAngle.Width = FontBreite
                TheRectangleAngle.Height = FontHöhe
                mFullScreenGDI.mBackBufferG.DrawImage(FontBuffer, X, Y, TheRectangleAngle, GraphicsUnit.Pixel)
            Case "5"c
                TheRectangleAngle.X = XFontHohl(30)
                TheRectangleAngle.Y = YFontHohl(30)
                TheRectangleAngle.Width = FontBreite
                TheRectangleAngle.Height = FontHöhe
                mFullScreenGDI.mBackBufferG.DrawImage(FontBuffer, X, Y, TheRectangleAngle, GraphicsUnit.Pixel)
            Case "6"c
                TheRectangleAngle.X = XFontHohl(31)
                TheRectangleAngle.Y = YFontHohl(31)
                TheRectangleAngle.Width = FontBreite
                TheRectangleAngle.Height = FontHöhe
                mFullScreenGDI.mBackBufferG.DrawImage(FontBuffer, X, Y, TheRectangleAngle, GraphicsUnit.Pixel)
            Case "7"c
                TheRectangleAngle.X = XFontHohl(32)
                TheRectangleAngle.Y = YFontHohl(32)
                TheRectangleAngle.Width = FontBreite
                TheRectangleAngle.Height = FontHöhe
                mFullScreenGDI.mBackBufferG.DrawImage(FontBuffer, X, Y, TheRectangleAngle, GraphicsUnit.Pixel)
            Case "8"c
                TheRectangleAngle.X = XFontHohl(33)
                TheRectangleAngle.Y = YFontHohl(33)
                TheRectangleAngle.Width = FontBreite
                TheRectangleAngle.Height = FontHöhe
                mFullScreenGDI.mBackBufferG.DrawImage(FontBuffer, X, Y, TheRectangleAngle, GraphicsUnit.Pixel)
            Case "9"c
                TheRectangleAngle.X = XFontHohl(34)
                TheRectangleAngle.Y = YFontHohl(34)
                TheRectangleAngle.Width = FontBreite
                TheRectangleAngle.Height = FontHöhe
                mFullScreenGDI.mBackBufferG.DrawImage(FontBuffer, X, Y, TheRectangleAngle, GraphicsUnit.Pixel)
            ' '0' sits after '9' in the sheet, at index 35, not before '1'.
            Case "0"c
                TheRectangleAngle.X = XFontHohl(35)
                TheRectangleAngle.Y = YFontHohl(35)
                TheRectangleAngle.Width = FontBreite
                TheRectangleAngle.Height = FontHöhe
                mFullScreenGDI.mBackBufferG.DrawImage(FontBuffer, X, Y, TheRectangleAngle, GraphicsUnit.Pixel)
            Case "."c
                TheRectangleAngle.X = XFontHohl(36)
                TheRectangleAngle.Y = YFontHohl(36)
                TheRectangleAngle.Width = FontBreite
                TheRectangleAngle.Height = FontHöhe
                mFullScreenGDI.mBackBufferG.DrawImage(FontBuffer, X, Y, TheRectangleAngle, GraphicsUnit.Pixel)
            ' A space still copies cell 37 rather than skipping it, so whatever that cell holds is
            ' drawn over the background.
            Case " "c
                TheRectangleAngle.X = XFontHohl(37)
                TheRectangleAngle.Y = YFontHohl(37)
                TheRectangleAngle.Width = FontBreite
                TheRectangleAngle.Height = FontHöhe
                mFullScreenGDI.mBackBufferG.DrawImage(FontBuffer, X, Y, TheRectangleAngle, GraphicsUnit.Pixel)
            Case "|"c
                TheRectangleAngle.X = XFontHohl(38)
                TheRectangleAngle.Y = YFontHohl(38)
                TheRectangleAngle.Width = FontBreite
                TheRectangleAngle.Height = FontHöhe
                mFullScreenGDI.mBackBufferG.DrawImage(FontBuffer, X, Y, TheRectangleAngle, GraphicsUnit.Pixel)
            Case "@"c
                TheRectangleAngle.X = XFontHohl(39)
                TheRectangleAngle.Y = YFontHohl(39)
                TheRectangleAngle.Width = FontBreite
                TheRectangleAngle.Height = FontHöhe
                mFullScreenGDI.mBackBufferG.DrawImage(FontBuffer, X, Y, TheRectangleAngle, GraphicsUnit.Pixel)
        End Select
    End Sub

    Public Sub TextAusgabe(ByVal X As Integer, ByVal Y As Integer, ByVal Text As String, ByVal Center As Boolean)
        ' Len returns 0 for Nothing, so a Nothing text draws no glyphs. CShort throws
        ' OverflowException for text longer than 32767 characters.
        Dim aktBuchstabe As Char, Stelle As Short, Laenge As Short = CShort(Len(Text))

        ' Centring ignores the X argument and uses FontBreite (16) pixels per character. For
        ' example, a screen width of 640 and 10 characters gives 320 - 80 = 240. CInt rounds a
        ' half-pixel result, from an odd screen width, to the nearest even value.
        If Center Then X = CInt(mFullScreenGDI.mScreenBreite / 2 - Laenge * FontBreite / 2)
        ' Mid is 1-based, so Stelle runs from 1 to Laenge. A character with no glyph still moves X
        ' on by FontBreite, which leaves a blank 16-pixel gap.
        For Stelle = 1 To Laenge
            aktBuchstabe = CChar(Mid(Text, Stelle, 1))
            ' Each glyph is one sheet cell wide, so the glyphs neither overlap nor spread apart.
            ZeichenAusgabe(X, Y, aktBuchstabe) : X += FontBreite
        Next Stelle
    End Sub

    ''' <summary>
    ''' Line-editor step: takes the current input in FontBackup, applies key code Asci, draws the
    ''' result and returns it. The caller must store the return value and pass it back on the next
    ''' call, because no input state is kept here. For example, with MaxiMal = 3 and "ab": 65 gives
    ''' "abA", 66 leaves "abA", and 8 gives "ab".
    ''' </summary>
    Public Function TextEingabe(ByVal Asci As Short, ByVal X As Integer, ByVal Y As Integer, ByVal Center As Boolean, ByVal MaxiMal As Byte, ByVal FontBackup As String) As String
        ' Appends only while below MaxiMal, and never for 0 or 8. Other control codes are appended
        ' as characters and then draw nothing, because ZeichenAusgabe has no case for them.
        If (Len(FontBackup) < MaxiMal) AndAlso (Asci <> 0 AndAlso Asci <> 8) Then FontBackup += Chr(Asci)
        ' Code 8 removes the last character. On an empty string it is ignored, so repeated
        ' backspaces stop at "".
        If (Asci = 8 AndAlso Len(FontBackup) > 0) Then
            FontBackup = Microsoft.VisualBasic.Left(FontBackup, Len(FontBackup) - 1)
        End If
        ' Redraws the whole string from the start each call, with centring recomputed from the new
        ' length. Only the current characters are drawn, so nothing here erases the cell a removed
        ' character used.
        TextAusgabe(X, Y, FontBackup, Center)
        Return FontBackup
    End Function

    ''' <summary>
    ''' Builds a Font with a size in points, so a size of 0 makes the Font constructor throw. Each
    ''' call replaces the font that TextAusgabeSystemFont uses.
    ''' </summary>
    Public Sub LoadSystemFont(ByVal TheFontName As String, ByVal TheFontSize As Byte, ByVal TheFontStyle As FontStyle)
        FontsBuffer = New Font(TheFontName, TheFontSize, TheFontStyle)
    End Sub

    ''' <summary>
    ''' Releases the font and clears the field. Calling this before LoadSystemFont, or twice in a
    ''' row, throws NullReferenceException because FontsBuffer is then Nothing.
    ''' </summary>
    Public Sub FreeSystemFont()
        FontsBuffer.Dispose()
        FontsBuffer = Nothing
    End Sub

    ''' <summary>
    ''' Draws TheText with the loaded system font and color, with its layout box starting at (X, Y).
    ''' LoadSystemFont must have run first, since DrawString rejects a Nothing font.
    ''' </summary>
    Public Sub TextAusgabeSystemFont(ByVal X As Integer, ByVal Y As Integer, ByVal TheText As String, ByVal TheColor As Color)
        ' A new brush is made for each call and disposed by Using, so the color can change per
        ' call without any brush state kept between calls.
        Using Pinsel As New SolidBrush(TheColor)
            mFullScreenGDI.mBackBufferG.DrawString(TheText, FontsBuffer, Pinsel, X, Y)
        End Using
    End Sub
End Class
