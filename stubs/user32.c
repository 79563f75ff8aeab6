/* Stand-in for USER32.DLL, the Windows window manager: only the functions SendToVB declares.
   The project's build compiles it with gcc into libUSER32.so beside the program, where Mono
   resolves Lib "USER32". As on Windows, window handles are pointers and the other numbers int.
   There is no taskbar or Start button on these machines, so FindWindow finds no window. */

#define SPI_SCREENSAVERRUNNING 97

static int screensaver_running = 0;

/* Only SPI_SCREENSAVERRUNNING is known: it sets the flag from uParam and hands back the
   flag as it was before. */
int SystemParametersInfoA(int uAction, int uParam, int *lpvParam, int fuWinIni)
{
    if (uAction != SPI_SCREENSAVERRUNNING)
        return 0;
    if (lpvParam)
        *lpvParam = screensaver_running;
    screensaver_running = uParam != 0;
    return 1;
}

void *FindWindowA(const char *lpClassName, const char *lpWindowName)
{
    return 0;
}

void *FindWindowExA(void *hWndParent, void *hWndChildAfter, const char *lpszClass, const char *lpszWindow)
{
    return 0;
}

/* Like Windows for a handle that is no window: nothing is shown, and 0 is returned. */
int ShowWindow(void *hWnd, int nCmdShow)
{
    return 0;
}
