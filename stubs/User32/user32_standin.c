/*
 * Stand-in for the one User32.dll call on the start of 001 (Module1.Main):
 *     SystemParametersInfo(97, -1, "1", 0)   -- SPI_SETSCREENSAVERRUNNING
 * On Windows it tells the system a screen saver is running, which shuts off the task-switch keys.
 * X11 has no such switch, so nothing is set and the call answers 0 ("not done"), as Windows does
 * for an action it does not carry out. Mono loads this library for DllImport "User32" when it
 * lies beside WelsaVel.exe as libUser32.so (WelsaVel.vbproj builds it there with gcc).
 */
int SystemParametersInfoA(int uiAction, int uiParam, void *pvParam, int fWinIni)
{
    (void)uiAction; (void)uiParam; (void)pvParam; (void)fWinIni;
    return 0;
}
