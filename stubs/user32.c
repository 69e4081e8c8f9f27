/* Stand-in for the Windows user32.dll call that the notes make when they load (SetWindowPos,
 * which puts a note at the bottom of the Z-order). There is no Windows window manager here:
 * the call succeeds and does nothing. Built as libuser32.so, the name Mono looks up for
 * Lib "user32". */
int SetWindowPos(void *hWnd, void *hWndInsertAfter, int X, int Y, int cx, int cy, unsigned int uFlags)
{
    return 1;
}
