/* Stand-in for the Windows user32.dll, for Mono on machines without Windows.
 * Built with gcc into libuser32.so beside the tests and the example. It exports only the entry
 * points that src/cWinAuf.vb declares: no real display or window is changed. It keeps the display
 * mode last set and the cursor's show count, and answers success. */

typedef struct {
    char dmDeviceName[32];
    short dmSpecVersion, dmDriverVersion, dmSize, dmDriverExtra;
    int dmFields;
    int dmPositionX, dmPositionY, dmDisplayOrientation, dmDisplayFixedOutput;
    short dmColor, dmDuplex, dmYResolution, dmTTOption, dmCollate;
    char dmFormName[32];
    short dmLogPixels;
    int dmBitsPerPel, dmPelsWidth, dmPelsHeight, dmDisplayFlags, dmDisplayFrequency;
} DEVMODEA;

#define DM_PELSWIDTH 0x80000
#define DM_PELSHEIGHT 0x100000

static int display_width, display_height; /* 0: the stored mode */
static int cursor_count;

int SetWindowPos(void *hwnd, void *after, int x, int y, int cx, int cy, unsigned flags)
{
    return 1;
}

int ChangeDisplaySettingsA(DEVMODEA *mode, unsigned flags)
{
    if (!mode) {
        display_width = display_height = 0;
        return 0;
    }
    if (mode->dmFields & DM_PELSWIDTH) display_width = mode->dmPelsWidth;
    if (mode->dmFields & DM_PELSHEIGHT) display_height = mode->dmPelsHeight;
    return 0;
}

int ShowCursor(int show)
{
    return show ? ++cursor_count : --cursor_count;
}
