/* Stand-in for Windows' user32 mouse hook, which Linux does not have: SetWindowsHookExA,
 * CallNextHookEx and UnhookWindowsHookEx as FrmMain declares them. Built with gcc against libX11
 * into libuser32.so, which Mono finds through LD_LIBRARY_PATH (tests/run builds it). It is linked
 * with -z nodelete: Mono unloads the library at exit while the polling thread still runs in it.
 *
 * A thread of its own polls the X pointer every few milliseconds and calls the hook procedure
 * on each left-button press, as a global low-level mouse hook would. Only the left button is
 * reported: the procedure runs on the stand-in's threads, not on the thread that set the hook as it
 * would under Windows, and the middle-button path opens windows, which must be on the form's
 * thread. */
#include <X11/Xlib.h>
#include <pthread.h>
#include <stddef.h>
#include <unistd.h>

#define WM_LBUTTONDOWN 0x201

typedef struct { int x, y, mouseData, flags, time; void *dwExtraInfo; } MSLLHOOKSTRUCT;
typedef int (*HOOKPROC)(int nCode, int wParam, MSLLHOOKSTRUCT *lParam);

static HOOKPROC volatile hook;
static pthread_t watcher;

/* Each press is reported from a short thread of its own. Mono attaches a thread that calls the
 * procedure and lets it go when the thread ends; a thread left attached keeps Environment.Exit
 * (the program's End) from finishing. */
static void *report(void *press)
{
    HOOKPROC proc = hook;
    if (proc)
        proc(0, WM_LBUTTONDOWN, press);
    return NULL;
}

static void *watch(void *unused)
{
    Display *display = XOpenDisplay(NULL);
    Window root, child;
    int x, y, wx, wy;
    unsigned int mask, before = 0;
    MSLLHOOKSTRUCT press = { 0 };
    pthread_t reporter;

    if (!display)
        return NULL;
    for (;;) {
        XQueryPointer(display, DefaultRootWindow(display), &root, &child, &x, &y, &wx, &wy, &mask);
        if ((mask & Button1Mask) && !(before & Button1Mask) && hook) {
            press.x = x;
            press.y = y;
            if (pthread_create(&reporter, NULL, report, &press) == 0)
                pthread_join(reporter, NULL);
        }
        before = mask;
        usleep(10000);
    }
}

int SetWindowsHookExA(int idHook, HOOKPROC lpfn, int hmod, int dwThreadId)
{
    hook = lpfn;
    if (!watcher)
        pthread_create(&watcher, NULL, watch, NULL);
    return 1;
}

int CallNextHookEx(int hHook, int nCode, int wParam, MSLLHOOKSTRUCT *lParam)
{
    return 0;
}

int UnhookWindowsHookEx(int hHook)
{
    hook = NULL;
    return 1;
}
