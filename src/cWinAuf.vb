Imports System.Runtime.InteropServices


'----> KONTROLLIERT NUR DEN VOLLBILDMODUS: WINAPI FUNKTIONEN, KONSTANTEN UND STRUKTUR
Public Class cWinAuf

    Private Const HWND_TOPMOST As Integer = -1
    Private Const HWND_NOTOPMOST As Integer = -2
    Private Const SWP_NOSIZE As Integer = &H1
    Private Const SWP_NOMOVE As Integer = &H2
    Private Const DM_PELSWIDTH As Integer = &H80000
    Private Const DM_PELSHEIGHT As Integer = &H100000
    Private Const CDS_FULLSCREEN As Integer = &H4

    ''' <summary>
    ''' The ANSI DEVMODE up to dmDisplayFrequency, 124 bytes. dmSize tells Windows which size it
    ''' gets.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Ansi)> _
    Private Structure DEVMODE
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=32)> Public dmDeviceName As String
        Public dmSpecVersion As Short
        Public dmDriverVersion As Short
        Public dmSize As Short
        Public dmDriverExtra As Short
        Public dmFields As Integer
        Public dmPositionX As Integer
        Public dmPositionY As Integer
        Public dmDisplayOrientation As Integer
        Public dmDisplayFixedOutput As Integer
        Public dmColor As Short
        Public dmDuplex As Short
        Public dmYResolution As Short
        Public dmTTOption As Short
        Public dmCollate As Short
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=32)> Public dmFormName As String
        Public dmLogPixels As Short
        Public dmBitsPerPel As Integer
        Public dmPelsWidth As Integer
        Public dmPelsHeight As Integer
        Public dmDisplayFlags As Integer
        Public dmDisplayFrequency As Integer
    End Structure

    Private Declare Ansi Function SetWindowPos Lib "user32" (ByVal hWnd As IntPtr, ByVal hWndInsertAfter As IntPtr, ByVal X As Integer, ByVal Y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal uFlags As Integer) As Integer
    Private Declare Ansi Function ChangeDisplaySettings Lib "user32" Alias "ChangeDisplaySettingsA" (ByRef lpDevMode As DEVMODE, ByVal dwFlags As Integer) As Integer
    Private Declare Ansi Function ChangeDisplaySettings Lib "user32" Alias "ChangeDisplaySettingsA" (ByVal lpDevMode As IntPtr, ByVal dwFlags As Integer) As Integer
    Private Declare Ansi Function ShowCursor Lib "user32" (ByVal bShow As Integer) As Integer

    ''' <summary>
    ''' Keeps the window above all others (True) or lets it go (False), without moving or sizing it.
    ''' </summary>
    Public Sub SetScreenTop(ByVal TheHandle As IntPtr, ByVal TheTop As Boolean)
        Dim Nach As Integer = HWND_NOTOPMOST
        If TheTop Then Nach = HWND_TOPMOST
        SetWindowPos(TheHandle, New IntPtr(Nach), 0, 0, 0, 0, SWP_NOMOVE Or SWP_NOSIZE)
    End Sub

    ''' <summary>
    ''' Switches the display to Breite x Hoehe pixels for full-screen use.
    ''' </summary>
    Public Sub SetScreenMode(ByVal Breite As Integer, ByVal Hoehe As Integer)
        Dim DM As New DEVMODE
        DM.dmSize = CShort(Marshal.SizeOf(GetType(DEVMODE)))
        DM.dmFields = DM_PELSWIDTH Or DM_PELSHEIGHT
        DM.dmPelsWidth = Breite
        DM.dmPelsHeight = Hoehe
        ChangeDisplaySettings(DM, CDS_FULLSCREEN)
    End Sub

    ''' <summary>
    ''' Returns the display to the mode stored in the registry.
    ''' </summary>
    Public Sub RestoreScreenMode()
        ChangeDisplaySettings(IntPtr.Zero, 0)
    End Sub

    Public Sub SetScreenCursor(ByVal TheShow As Boolean)
        ShowCursor(If(TheShow, 1, 0))
    End Sub

End Class
