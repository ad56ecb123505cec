/* Stand-in for the two functions of Windows' user32.dll that Form1 declares. The desktop and
   the keyboard here are the X server's: the wallpaper is handed to feh, which sets the X root
   window's background, and a key's state is read from the X server's keymap.
   Built into stubs/libuser32.so, which Mono finds through LD_LIBRARY_PATH. */
#include <X11/Xlib.h>
#include <X11/keysym.h>
#include <spawn.h>
#include <sys/wait.h>

#define SPI_SETDESKWALLPAPER 20

extern char **environ;

int SystemParametersInfoA(int action, int param, char *path, int flags)
{
    char *argv[] = { "feh", "--no-fehbg", "--bg-fill", path, 0 };
    pid_t pid;
    int status;

    if (action != SPI_SETDESKWALLPAPER) return 0;
    if (posix_spawnp(&pid, "feh", 0, 0, argv, environ) != 0) return 0;
    if (waitpid(pid, &status, 0) != pid) return 0;
    return WIFEXITED(status) && WEXITSTATUS(status) == 0;
}

/* &H8000 while the key is down, plus &H1 when it went down since the previous call for it.
   Only the keys that Form1 polls are known: 88 (X) and 91 (left Windows). */
short GetAsyncKeyState(int vKey)
{
    static Display *display;
    static int wasDown[92];
    char keys[32];
    KeyCode code;
    int down, state;

    if (vKey != 88 && vKey != 91) return 0;
    if (!display && !(display = XOpenDisplay(0))) return 0;
    code = XKeysymToKeycode(display, vKey == 88 ? XK_x : XK_Super_L);
    XQueryKeymap(display, keys);
    down = (keys[code / 8] >> (code % 8)) & 1;
    state = down ? (wasDown[vKey] ? 0x8000 : 0x8001) : 0;
    wasDown[vKey] = down;
    return (short)state;
}
