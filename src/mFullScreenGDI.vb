''' <summary>
''' Holds shared public state with no logic of its own: screen and dual sizes, a closed flag, Bitmap
''' and Graphics buffers (arrays index 0 to 255), keyboard and mouse input fields, and a form
''' reference.
''' </summary>
Module mFullScreenGDI
    Public mScreenBreite As Integer
    Public mScreenHoehe As Integer

    Public mDualBreite As Integer
    Public mDualHoehe As Integer

    Public mScreenIsClosed As Boolean

    Public mBackBuffer As Bitmap
    Public mBackBufferG As Graphics

    Public mBitMapBuffer(255) As Bitmap
    Public mBitMapBufferG(255) As Graphics

    Public mDualBuffer As Bitmap
    Public mDualBufferG As Graphics

    Public KeyScannCode(255) As Boolean
    Public KeyAsciCode As Char

    Public MausX As Integer
    Public MausY As Integer
    Public MausB As Byte

    Public cForms As System.Windows.Forms.Form

End Module
