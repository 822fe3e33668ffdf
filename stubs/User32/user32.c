/*
 * Stand-in for the User32.dll calls that the two programs make on their way in (Mono loads it in
 * place of User32: LorbeVik through the dllmap in its App.config, WelsaVel as libUser32.so beside it;
 * each project's build compiles it into its folder).
 *
 * The POS (003 LorbeVik):
 * MainModule.SetCapsLockKey reads GetKeyState and presses keys with keybd_event to switch
 * Caps Lock and Num Lock on at login. Windows keeps that state in the keyboard; here the
 * library keeps it for the process: a key-down press of a key toggles its lock state, and
 * GetKeyState returns it as Windows does (bit 0 = toggled, bit 15 = held down).
 *
 * 001 WelsaVel, Module1.Main: SystemParametersInfo(97, -1, "1", 0) -- SPI_SETSCREENSAVERRUNNING.
 * On Windows it tells the system a screen saver is running, which shuts off the task-switch keys.
 * X11 has no such switch, so nothing is set and the call answers 0 ("not done"), as Windows does
 * for an action it does not carry out.
 */
#define KEYEVENTF_KEYUP 0x0002

static unsigned char toggled[256];
static unsigned char held[256];

void keybd_event(unsigned char bVk, unsigned char bScan, unsigned int dwFlags, long dwExtraInfo)
{
    (void)bScan;
    (void)dwExtraInfo;
    if (dwFlags & KEYEVENTF_KEYUP) {
        held[bVk] = 0;
    } else {
        if (!held[bVk])
            toggled[bVk] ^= 1;
        held[bVk] = 1;
    }
}

int GetKeyState(int nVirtKey)
{
    int vk = nVirtKey & 0xFF;
    short state = (short)((held[vk] ? 0x8000 : 0) | toggled[vk]);
    return state;
}

int SystemParametersInfoA(int uiAction, int uiParam, void *pvParam, int fWinIni)
{
    (void)uiAction; (void)uiParam; (void)pvParam; (void)fWinIni;
    return 0;
}
