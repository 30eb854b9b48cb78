/* Stand-in for the Windows user32.dll functions that the parts declare (built as bin/libuser32.so).
 * There are no icon handles and no keyboard here: DestroyIcon frees nothing, GetKeyboardState reports
 * every key up. (EnumDisplaySettingsA / ChangeDisplaySettingsA are declared in 007 but never called.) */
#include <string.h>

int DestroyIcon(int icon)
{
    return 1;
}

/* Fills the caller's 256-byte array (passed by its first element) with zeros. */
int GetKeyboardState(unsigned char *keyState)
{
    memset(keyState, 0, 256);
    return 1;
}
