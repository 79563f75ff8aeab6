/* Stand-in for USER32.DLL, the Windows window manager: only the functions SendToVB declares.
   The project's build compiles it with gcc into libUSER32.so beside the program, where Mono
   resolves Lib "USER32". The declarations use VB's 64-bit Long, hence long long here.
   There is no taskbar or Start button on these machines, so FindWindow finds no window. */

#define SPI_SCREENSAVERRUNNING 97

static long long screensaver_running = 0;

/* Only SPI_SCREENSAVERRUNNING is known: it sets the flag from uParam and hands back the
   flag as it was before. */
long long SystemParametersInfoA(long long uAction, long long uParam, int *lpvParam, long long fuWinIni)
{
    if (uAction != SPI_SCREENSAVERRUNNING)
        return 0;
    if (lpvParam)
        *lpvParam = (int)screensaver_running;
    screensaver_running = uParam != 0;
    return 1;
}

long long FindWindowA(const char *lpClassName, const char *lpWindowName)
{
    return 0;
}

long long FindWindowExA(long long hWndParent, long long hWndChildAfter, const char *lpszClass, const char *lpszWindow)
{
    return 0;
}

/* Like Windows for a handle that is no window: nothing is shown, and 0 is returned. */
long long ShowWindow(long long hWnd, long long nCmdShow)
{
    return 0;
}
