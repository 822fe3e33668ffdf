/*
 * Stand-in for the two User32.dll calls the POS (003 LorbeVik) makes on its way in:
 * MainModule.SetCapsLockKey reads GetKeyState and presses keys with keybd_event to switch
 * Caps Lock and Num Lock on at login. Windows keeps that state in the keyboard; here the
 * library keeps it for the process: a key-down press of a key toggles its lock state, and
 * GetKeyState returns it as Windows does (bit 0 = toggled, bit 15 = held down).
 * Mono loads it in place of User32 through the dllmap in LorbeVik's App.config; the build
 * compiles it into the program's folder as libUser32.so.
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
