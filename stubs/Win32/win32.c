/* Stand-in for the Windows API functions (user32, winmm, kernel32) that GARNELIA-WIN.exe
   declares and Mono does not provide. GARNELIA-WIN.exe.config maps those DLL names to this
   library. There are no native windows of other programs to find or message, and no sound device. */
#include <string.h>

typedef struct { int x, y; } POINTAPI;
typedef struct { int left, top, right, bottom; } RECT;
typedef struct { int length, flags, showCmd; POINTAPI ptMin, ptMax; RECT rcNormal; } WINDOWPLACEMENT;

/* The same id for the same name in every process, in the range Windows uses (0xC000-0xFFFF). */
int RegisterWindowMessageA(const char *name) {
    unsigned int h = 5381;
    while (name && *name) h = h * 33 + (unsigned char)*name++;
    return 0xC000 + (int)(h % 0x4000);
}

int FindWindowA(const char *cls, const char *title) { return 0; }

void *SendMessageA(void *hwnd, int msg, int wParam, void *lParam) { return 0; }

int ShowWindow(void *hwnd, int cmd) { return 1; }

/* Every window counts as shown normally (SW_SHOWNORMAL). */
int GetWindowPlacement(int hwnd, WINDOWPLACEMENT *wp) {
    memset(wp, 0, sizeof *wp);
    wp->length = sizeof *wp;
    wp->showCmd = 1;
    return 1;
}

/* Sound commands succeed without playing anything. */
int mciSendStringA(const char *cmd, char *ret, int len, int callback) {
    if (ret && len > 0) ret[0] = 0;
    return 0;
}

int mciGetErrorStringA(int err, char *buf, int len) {
    if (buf && len > 0) buf[0] = 0;
    return 1;
}

/* Paths have no short form here: the long path is the short one. */
int GetShortPathNameA(const char *longPath, char *shortPath, int cch) {
    int n = (int)strlen(longPath);
    if (n >= cch) return n + 1;
    memcpy(shortPath, longPath, n + 1);
    return n;
}
