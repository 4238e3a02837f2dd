Imports System.Drawing.Drawing2D


'----> DAS FENSTER DAS DEN VOLLBILDMODUS AUSFÜHRT
Public Class cFORM

    Private MYFULLSCREEN As New cWinAuf

    Public Sub New()
        MyBase.New()

        'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

    End Sub


#Region "FENSTEREREIGNISSE"

    ''' <summary>
    ''' The 320x200 size set here is the size of the back buffer.
    ''' </summary>
    Private Sub cFORM_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' ZUM LADEN DES VOLLBILDMODUS DAFÜR SORGEN DAS ES LADET 

        Me.Top = 0
        Me.Left = 0
        mScreenIsClosed = False
        mScreenBreite = 320
        mScreenHoehe = 200

        ' DEKLARIERTEN MODULPUFFER INITIALSIEREN

        Dim FormG As Graphics = Me.CreateGraphics
        mBackBuffer = New Bitmap(mScreenBreite, mScreenHoehe, FormG)
        mBackBufferG = Graphics.FromImage(mBackBuffer)

        ' The dual buffer is always twice the screen size in both directions. With 320x200
        ' that gives 640x400.
        mDualBreite = 2 * mScreenBreite
        mDualHoehe = 2 * mScreenHoehe
        mDualBuffer = New Bitmap(mDualBreite, mDualHoehe, FormG)
        mDualBufferG = Graphics.FromImage(mDualBuffer)
        FormG.Dispose()

        ' DAS FORM WIRD AUF EIGENE MODULE ÜBERTRAGEN

        MYFULLSCREEN.SetScreenTop(Me.Handle, True)
        ' The window handle exists during Load, so it can be passed on here.
        MYFULLSCREEN.SetScreenMode(mScreenBreite, mScreenHoehe)
        MYFULLSCREEN.SetScreenCursor(False)

    End Sub

    ''' <summary>
    ''' Sets the flag as soon as closing starts, so GetIsClose reports True from this point on.
    ''' </summary>
    Private Sub cFORM_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' DEKLARIERT DAS WENN DER Vollbildmodus schließt diese latte auch eine wirkung zeigt
        mScreenIsClosed = True
    End Sub

    Private Sub cFORM_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' WENN DER VOLLBILDMODUS GESCHLOSSEN WIRD DAS DIE DEKLARIERTEN MODULE AUCH 
        ' LEER BZW. AUFGELÖST WERDEM
        ' 
        MYFULLSCREEN.SetScreenCursor(True)
        ' The cursor and screen settings are restored before the buffers are disposed. Each
        ' Graphics is disposed before its bitmap.
        MYFULLSCREEN.RestoreScreenMode()
        MYFULLSCREEN.SetScreenTop(Me.Handle, False)

        mDualBufferG.Dispose()
        mDualBufferG = Nothing
        mDualBuffer.Dispose()
        mDualBuffer = Nothing

        mBackBufferG.Dispose()
        mBackBufferG = Nothing
        mBackBuffer.Dispose()
        mBackBuffer = Nothing
        mScreenIsClosed = True
    End Sub

#End Region

#Region "TASTATUR"


    Private Sub cFORM_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' KeyCode is the virtual-key code without Shift, Ctrl or Alt, which indexes the same
        ' 0..255 table that ClrKeyScannCode clears. (Mono's KeyValue keeps the modifiers.)
        KeyScannCode(e.KeyCode) = True
    End Sub

    Private Sub cFORM_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Only the last character is kept. Earlier characters that were not yet read are lost.
        KeyAsciCode = e.KeyChar
    End Sub

    Private Sub cFORM_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        KeyScannCode(e.KeyCode) = False
    End Sub
#End Region

#Region "MAUS"


    Private Sub cFORM_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        MausX = e.X
        MausY = e.Y
        If e.Button = Windows.Forms.MouseButtons.Left Then MausB = 1
        If e.Button = Windows.Forms.MouseButtons.Middle Then MausB = 3
        If e.Button = Windows.Forms.MouseButtons.Right Then MausB = 2

    End Sub

    ''' <summary>
    ''' When no button is held, or when several are held together, none of the comparisons match
    ''' and MausB keeps its previous value.
    ''' </summary>
    Private Sub cFORM_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        MausX = e.X
        MausY = e.Y
        If e.Button = Windows.Forms.MouseButtons.Left Then MausB = 1
        If e.Button = Windows.Forms.MouseButtons.Middle Then MausB = 3
        If e.Button = Windows.Forms.MouseButtons.Right Then MausB = 2

    End Sub

    ''' <summary>
    ''' Releasing any button resets MausB to 0, even while another button is still held.
    ''' </summary>
    Private Sub cFORM_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
        MausX = e.X
        MausY = e.Y
        MausB = 0
    End Sub

#End Region

End Class
