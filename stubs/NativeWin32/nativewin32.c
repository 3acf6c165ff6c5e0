/*
 * Stand-in for the Windows DLL functions (user32, kernel32, hhctrl.ocx) that the parts call on their jobs'
 * paths and that do not exist under Mono on Linux. Mono maps the parts' DllImport/Declare lines here
 * (dllmap.config); the calling code stays as it is. Windows are the X windows of the display Mono's
 * WinForms draws on: libX11 is opened at run time, so no X11 headers are needed to build this file.
 *
 *   user32:      SetFocus, GetAsyncKeyState, GetDesktopWindow, WinHelpA,
 *                GetWindowLongA, SetWindowLongA, CallWindowProcA
 *   kernel32:    GetSystemDefaultLCID
 *   hhctrl.ocx:  HtmlHelpA
 */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <fcntl.h>
#include <stdint.h>
#include <stdlib.h>
#include <string.h>
#include <sys/stat.h>
#include <sys/types.h>
#include <sys/wait.h>
#include <unistd.h>

#define EXPORT __attribute__((visibility("default")))

/* ---- the few libX11 calls used, found at run time ---- */

typedef unsigned long XID;
typedef struct { int type; void *display; XID resourceid; unsigned long serial;
                 unsigned char error_code, request_code, minor_code; } XErrorEvent;
typedef int (*XErrorHandler)(void *display, XErrorEvent *error);

static struct {
    int loaded;
    void *display;
    void *(*OpenDisplay)(const char *);
    XID (*DefaultRootWindow)(void *);
    int (*SetInputFocus)(void *, XID, int, unsigned long);
    int (*GetInputFocus)(void *, XID *, int *);
    int (*QueryKeymap)(void *, char[32]);
    unsigned char (*KeysymToKeycode)(void *, XID);
    int (*QueryPointer)(void *, XID, XID *, XID *, int *, int *, int *, int *, unsigned int *);
    int (*QueryTree)(void *, XID, XID *, XID *, XID **, unsigned int *);
    int (*Free)(void *);
    int (*Sync)(void *, int);
    XErrorHandler (*SetErrorHandler)(XErrorHandler);
} x;

static void *Display(void)
{
    if (!x.loaded) {
        void *lib;
        x.loaded = 1;
        lib = dlopen("libX11.so.6", RTLD_NOW | RTLD_GLOBAL);
        if (!lib) return NULL;
        x.OpenDisplay = dlsym(lib, "XOpenDisplay");
        x.DefaultRootWindow = dlsym(lib, "XDefaultRootWindow");
        x.SetInputFocus = dlsym(lib, "XSetInputFocus");
        x.GetInputFocus = dlsym(lib, "XGetInputFocus");
        x.QueryKeymap = dlsym(lib, "XQueryKeymap");
        x.KeysymToKeycode = dlsym(lib, "XKeysymToKeycode");
        x.QueryPointer = dlsym(lib, "XQueryPointer");
        x.QueryTree = dlsym(lib, "XQueryTree");
        x.Free = dlsym(lib, "XFree");
        x.Sync = dlsym(lib, "XSync");
        x.SetErrorHandler = dlsym(lib, "XSetErrorHandler");
        if (x.OpenDisplay && x.DefaultRootWindow && x.SetInputFocus && x.GetInputFocus && x.QueryKeymap
            && x.KeysymToKeycode && x.QueryPointer && x.QueryTree && x.Free && x.Sync && x.SetErrorHandler)
            x.display = x.OpenDisplay(NULL);
    }
    return x.display;
}

static int x_failed;

static int NoteError(void *display, XErrorEvent *error)
{
    (void)display; (void)error;
    x_failed = 1;
    return 0;
}

/* ---- user32 ---- */

/* The desktop (root) window. */
EXPORT intptr_t GetDesktopWindow(void)
{
    void *d = Display();
    return d ? (intptr_t)x.DefaultRootWindow(d) : 0;
}

/* Gives the keyboard focus to window hWnd (none for 0); returns the window that had it, or 0 when
 * hWnd is not a window that can take the focus. The callers declare the handle as a 32-bit Integer. */
EXPORT uint32_t SetFocus(uint32_t hWnd)
{
    void *d = Display();
    XID previous = 0;
    int revert;
    XErrorHandler old;
    if (!d) return 0;
    x.GetInputFocus(d, &previous, &revert);
    x.Sync(d, 0);
    x_failed = 0;
    old = x.SetErrorHandler(NoteError);
    x.SetInputFocus(d, (XID)hWnd, 2 /* RevertToParent */, 0 /* CurrentTime */);
    x.Sync(d, 0);
    x.SetErrorHandler(old);
    return x_failed ? 0 : (uint32_t)previous;
}

/* True when hWnd is a window of the display. */
static int IsWindow(intptr_t hWnd)
{
    void *d = Display();
    XID root, parent, *children = NULL;
    unsigned int count;
    XErrorHandler old;
    if (!d || !hWnd) return 0;
    x.Sync(d, 0);
    x_failed = 0;
    old = x.SetErrorHandler(NoteError);
    if (!x.QueryTree(d, (XID)hWnd, &root, &parent, &children, &count)) x_failed = 1;
    x.Sync(d, 0);
    x.SetErrorHandler(old);
    if (children) x.Free(children);
    return !x_failed;
}

/* ---- window longs: the values Get/SetWindowLong keep for each window ----
 * Mono's WinForms dispatches a window's messages in managed code and calls no native window procedure,
 * so a procedure set here (GWL_WNDPROC) is kept, returned and chained by CallWindowProc, but receives
 * messages only from callers that pass them on through CallWindowProc. */

#define GWL_WNDPROC (-4)

static struct WindowLong { intptr_t hWnd; int index; intptr_t value; } *window_longs;
static size_t window_long_count;

/* The procedure a window has before any is set: it handles no message. */
static intptr_t DefaultWindowProc(intptr_t hWnd, int msg, intptr_t wParam, intptr_t lParam)
{
    (void)hWnd; (void)msg; (void)wParam; (void)lParam;
    return 0;
}

static struct WindowLong *FindWindowLong(intptr_t hWnd, int nIndex)
{
    for (size_t i = 0; i < window_long_count; i++)
        if (window_longs[i].hWnd == hWnd && window_longs[i].index == nIndex) return &window_longs[i];
    return NULL;
}

/* Value nIndex of window hWnd (its procedure for GWL_WNDPROC); 0 for a handle that is no window. */
EXPORT intptr_t GetWindowLongA(intptr_t hWnd, int nIndex)
{
    struct WindowLong *entry;
    if (!IsWindow(hWnd)) return 0;
    entry = FindWindowLong(hWnd, nIndex);
    if (entry) return entry->value;
    return nIndex == GWL_WNDPROC ? (intptr_t)DefaultWindowProc : 0;
}

/* Sets value nIndex of window hWnd; returns the previous value, or 0 for a handle that is no window. */
EXPORT intptr_t SetWindowLongA(intptr_t hWnd, int nIndex, intptr_t dwNewLong)
{
    struct WindowLong *entry;
    intptr_t previous = GetWindowLongA(hWnd, nIndex);
    if (!IsWindow(hWnd)) return 0;
    entry = FindWindowLong(hWnd, nIndex);
    if (!entry) {
        struct WindowLong *grown = realloc(window_longs, (window_long_count + 1) * sizeof *grown);
        if (!grown) return 0;
        window_longs = grown;
        entry = &window_longs[window_long_count++];
        entry->hWnd = hWnd;
        entry->index = nIndex;
    }
    entry->value = dwNewLong;
    return previous;
}

/* Passes a message to window procedure lpPrevWndFunc and returns its result. */
EXPORT intptr_t CallWindowProcA(intptr_t lpPrevWndFunc, intptr_t hWnd, int Msg, intptr_t wParam, intptr_t lParam)
{
    intptr_t (*proc)(intptr_t, int, intptr_t, intptr_t) = (intptr_t (*)(intptr_t, int, intptr_t, intptr_t))lpPrevWndFunc;
    return proc ? proc(hWnd, Msg, wParam, lParam) : 0;
}

/* The X keysym of a virtual-key code, or 0 for a key not known here. */
static XID Keysym(int vKey)
{
    if (vKey >= 'A' && vKey <= 'Z') return (XID)(vKey - 'A' + 'a');
    if (vKey >= '0' && vKey <= '9') return (XID)vKey;
    if (vKey >= 0x70 && vKey <= 0x7B) return 0xFFBE + (vKey - 0x70);     /* F1..F12 */
    switch (vKey) {
    case 0x08: return 0xFF08; /* Back */
    case 0x09: return 0xFF09; /* Tab */
    case 0x0D: return 0xFF0D; /* Return */
    case 0x10: case 0xA0: return 0xFFE1; /* Shift, left shift */
    case 0xA1: return 0xFFE2; /* right shift */
    case 0x11: case 0xA2: return 0xFFE3; /* Control, left control */
    case 0xA3: return 0xFFE4; /* right control */
    case 0x12: case 0xA4: return 0xFFE9; /* Menu (Alt), left alt */
    case 0xA5: return 0xFFEA; /* right alt */
    case 0x1B: return 0xFF1B; /* Escape */
    case 0x20: return 0x0020; /* Space */
    case 0x25: return 0xFF51; /* Left */
    case 0x26: return 0xFF52; /* Up */
    case 0x27: return 0xFF53; /* Right */
    case 0x28: return 0xFF54; /* Down */
    case 0x2E: return 0xFFFF; /* Delete */
    }
    return 0;
}

/* Bit 15 set (a negative value) while key vKey is down. Mouse buttons are read from the pointer,
 * other keys from the keyboard of the display. */
EXPORT int16_t GetAsyncKeyState(int vKey)
{
    void *d = Display();
    XID sym, root, child;
    unsigned int mask = 0;
    int rx, ry, wx, wy;
    unsigned char code;
    char keys[32];
    if (!d) return 0;
    switch (vKey) {
    case 0x01: case 0x02: case 0x04: /* left, right, middle button */
        x.QueryPointer(d, x.DefaultRootWindow(d), &root, &child, &rx, &ry, &wx, &wy, &mask);
        mask &= vKey == 0x01 ? 1u << 8 : vKey == 0x02 ? 1u << 10 : 1u << 9;
        return mask ? (int16_t)0x8000 : 0;
    }
    sym = Keysym(vKey);
    code = sym ? x.KeysymToKeycode(d, sym) : 0;
    if (!code) return 0;
    x.QueryKeymap(d, keys);
    return (keys[code / 8] & (1 << (code % 8))) ? (int16_t)0x8000 : 0;
}

/* ---- help files: opened with the desktop's viewer for the file type ---- */

/* Starts `xdg-open file` without waiting for it; returns its process id, or 0 when the file does not
 * exist or no viewer could be started. The callers give Windows paths (backslashes). */
static pid_t OpenWithViewer(const char *file)
{
    char *path;
    struct stat st;
    int fds[2], status;
    char failed;
    pid_t child, viewer = 0;
    if (!file || !*file) return 0;
    path = strdup(file);
    if (!path) return 0;
    for (char *p = path; *p; p++) if (*p == '\\') *p = '/';
    if (stat(path, &st) != 0 || pipe2(fds, O_CLOEXEC) != 0) { free(path); return 0; }
    child = fork();
    if (child == 0) {
        /* The viewer is started from a second child, and this one ends at once, so no process is left
         * to wait for. The pipe closes when the viewer starts; a byte in it means it could not. */
        pid_t grandchild = fork();
        if (grandchild == 0) {
            execlp("xdg-open", "xdg-open", path, (char *)NULL);
            failed = 1;
            if (write(fds[1], &failed, 1) != 1) _exit(126);
            _exit(127);
        }
        if (write(fds[1], &grandchild, sizeof grandchild) != sizeof grandchild) _exit(1);
        _exit(0);
    }
    close(fds[1]);
    if (child > 0) {
        if (read(fds[0], &viewer, sizeof viewer) != sizeof viewer || read(fds[0], &failed, 1) != 0) viewer = 0;
        waitpid(child, &status, 0);
    }
    close(fds[0]);
    free(path);
    return viewer > 0 ? viewer : 0;
}

/* WinHelp: shows help file lpHelpFile; nonzero when it is shown. HELP_QUIT (2) closes nothing here. */
EXPORT int WinHelpA(intptr_t hWnd, const char *lpHelpFile, int wCommand, int dwData)
{
    (void)hWnd; (void)dwData;
    if (wCommand == 2) return 1;
    return OpenWithViewer(lpHelpFile) != 0;
}

/* HtmlHelp: shows help file lpHelpFile; returns the viewer (its process id, as no window handle of it
 * is known here), or 0 when none was started. */
EXPORT int HtmlHelpA(intptr_t hWnd, const char *lpHelpFile, int uCommand, int dwData)
{
    (void)hWnd; (void)uCommand; (void)dwData;
    return (int)OpenWithViewer(lpHelpFile);
}

/* ---- kernel32 ---- */

/* The Windows locale id of the system locale (LC_ALL, else LANG, as "ll_CC.charset"): en-US for the C
 * locale, the language's default for a country not listed, LOCALE_CUSTOM_DEFAULT for other languages. */
EXPORT int GetSystemDefaultLCID(void)
{
    static const struct { const char *name; int lcid; } locales[] = {
        {"en_US", 0x0409}, {"en_GB", 0x0809}, {"en_AU", 0x0C09}, {"en_CA", 0x1009}, {"en_IE", 0x1809},
        {"it_IT", 0x0410}, {"it_CH", 0x0810}, {"de_DE", 0x0407}, {"de_CH", 0x0807}, {"de_AT", 0x0C07},
        {"fr_FR", 0x040C}, {"fr_BE", 0x080C}, {"fr_CA", 0x0C0C}, {"fr_CH", 0x100C}, {"es_ES", 0x0C0A},
        {"es_MX", 0x080A}, {"pt_BR", 0x0416}, {"pt_PT", 0x0816}, {"nl_NL", 0x0413}, {"nl_BE", 0x0813},
        {"zh_CN", 0x0804}, {"zh_TW", 0x0404}, {"zh_HK", 0x0C04}, {"ja_JP", 0x0411}, {"ko_KR", 0x0412},
        {"ru_RU", 0x0419}, {"pl_PL", 0x0415}, {"cs_CZ", 0x0405}, {"sk_SK", 0x041B}, {"hu_HU", 0x040E},
        {"sv_SE", 0x041D}, {"da_DK", 0x0406}, {"fi_FI", 0x040B}, {"nb_NO", 0x0414}, {"tr_TR", 0x041F},
        {"el_GR", 0x0408}, {"ro_RO", 0x0418}, {"sl_SI", 0x0424}, {"hr_HR", 0x041A},
    };
    const char *value = getenv("LC_ALL");
    char name[6];
    size_t i;
    if (!value || !*value) value = getenv("LANG");
    if (!value || !*value || strcmp(value, "C") == 0 || strncmp(value, "C.", 2) == 0 || strcmp(value, "POSIX") == 0)
        return 0x0409;
    strncpy(name, value, 5);
    name[5] = '\0';
    for (i = 0; i < sizeof locales / sizeof locales[0]; i++)
        if (strcmp(locales[i].name, name) == 0) return locales[i].lcid;
    for (i = 0; i < sizeof locales / sizeof locales[0]; i++)
        if (strncmp(locales[i].name, name, 2) == 0) return (0x01 << 10) | (locales[i].lcid & 0x3FF);
    return 0x0C00;
}
