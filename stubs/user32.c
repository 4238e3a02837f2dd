/* Stand-in for the Windows user32.dll, for Mono on machines without Windows.
 * Built with gcc into libuser32.so beside the tests and the example. It exports only the entry
 * points that src/cWinAuf.vb declares: no real display or window is changed. It keeps the
 * cursor's show count and answers success. */

static int cursor_count;

int SetWindowPos(void *hwnd, void *after, int x, int y, int cx, int cy, unsigned flags)
{
    return 1;
}

int ChangeDisplaySettingsA(void *mode, unsigned flags)
{
    return 0;
}

int ShowCursor(int show)
{
    return show ? ++cursor_count : --cursor_count;
}
