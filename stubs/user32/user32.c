/* Stand-in for Windows' user32.dll, which this machine lacks: the five calls that the capture
 * program declares, mapped for Mono by the <dllmap> in TaskQ.exe.config. Hotkeys are kept in a
 * table (a key combination held by one window is refused to another, as Windows does); window
 * rectangles are asked of the X server that Mono draws on. No key press ever reaches it. */
#include <dlfcn.h>
#include <stdint.h>

typedef struct { int left, top, right, bottom; } RECT;
typedef struct { void *hwnd; int id, mods, vk, used; } HOTKEY;

static HOTKEY hotkeys[64];

int RegisterHotKey(void *hwnd, int id, int mods, int vk)
{
    int i, free_slot = -1;
    for (i = 0; i < 64; i++) {
        if (!hotkeys[i].used) { if (free_slot < 0) free_slot = i; continue; }
        if (hotkeys[i].mods == mods && hotkeys[i].vk == vk) return 0;
        if (hotkeys[i].hwnd == hwnd && hotkeys[i].id == id) return 0;
    }
    if (free_slot < 0) return 0;
    hotkeys[free_slot] = (HOTKEY){ hwnd, id, mods, vk, 1 };
    return 1;
}

int UnregisterHotKey(void *hwnd, int id)
{
    int i;
    for (i = 0; i < 64; i++)
        if (hotkeys[i].used && hotkeys[i].hwnd == hwnd && hotkeys[i].id == id) {
            hotkeys[i].used = 0;
            return 1;
        }
    return 0;
}

/* Xlib is opened at run time, so the build needs no X headers. */
typedef struct { int x, y, width, height, border_width, depth; char rest[512]; } XWINATTR;

int GetWindowRect(void *hwnd, RECT *rect)
{
    static void *display, *(*open_display)(const char *);
    static int (*attributes)(void *, unsigned long, XWINATTR *);
    static int (*translate)(void *, unsigned long, unsigned long, int, int, int *, int *, unsigned long *);
    static unsigned long (*root_of)(void *);
    XWINATTR attr;
    unsigned long child;
    int x, y;
    if (!display) {
        void *x11 = dlopen("libX11.so.6", RTLD_LAZY);
        if (!x11) return 0;
        open_display = (void *(*)(const char *))dlsym(x11, "XOpenDisplay");
        attributes = (int (*)(void *, unsigned long, XWINATTR *))dlsym(x11, "XGetWindowAttributes");
        translate = (int (*)(void *, unsigned long, unsigned long, int, int, int *, int *, unsigned long *))dlsym(x11, "XTranslateCoordinates");
        root_of = (unsigned long (*)(void *))dlsym(x11, "XDefaultRootWindow");
        display = open_display(0);
        if (!display) return 0;
    }
    if (!attributes(display, (unsigned long)(uintptr_t)hwnd, &attr)) return 0;
    translate(display, (unsigned long)(uintptr_t)hwnd, root_of(display), 0, 0, &x, &y, &child);
    rect->left = x;
    rect->top = y;
    rect->right = x + attr.width;
    rect->bottom = y + attr.height;
    return 1;
}

/* Dragging a window by its caption is the window manager's work, and Xvfb runs none. */
int SendMessage(void *hwnd, int msg, int wparam, int lparam)
{
    return 0;
}

int ReleaseCapture(void)
{
    return 1;
}
