/*
 * Stand-in for the Windows DLLs (kernel32, user32, gdi32) that the programs' Declare statements
 * call: the functions their jobs reach, built into libkernel32.so, libKernel32.so, libuser32.so
 * and libgdi32.so beside the programs, where Mono looks for them. Processes really start and are
 * waited for; the screen's size and depth come from the X display; there is no native focus.
 */
#include <dlfcn.h>
#include <errno.h>
#include <stdlib.h>
#include <string.h>
#include <sys/wait.h>
#include <unistd.h>

/* ---- kernel32 ---- */

void Sleep(int ms) { usleep((useconds_t)ms * 1000); }

typedef struct { int hProcess, hThread, dwProcessID, dwThreadID; } PROCESS_INFORMATION;

/* Splits a command line the Windows way: blanks separate arguments, double quotes group them. */
static char **split(const char *line)
{
    size_t n = strlen(line);
    char **argv = calloc(n / 2 + 2, sizeof(char *));
    char *buf = malloc(n + 1), *out = buf;
    int argc = 0, quoted = 0;
    for (const char *p = line; *p; ) {
        while (*p == ' ' || *p == '\t') p++;
        if (!*p) break;
        argv[argc++] = out;
        for (; *p && (quoted || (*p != ' ' && *p != '\t')); p++)
            if (*p == '"') quoted = !quoted; else *out++ = *p;
        *out++ = 0;
    }
    return argv;
}

int CreateProcessA(int app, const char *cmdLine, int pa, int ta, int inherit, int flags, int env, int dir,
                   void *startup, PROCESS_INFORMATION *pi)
{
    char **argv = split(cmdLine);
    if (!argv[0]) return 0;
    pid_t pid = fork();
    if (pid == 0) {
        execvp(argv[0], argv);
        _exit(127);
    }
    free(argv[0]);
    free(argv);
    if (pid < 0) return 0;
    pi->hProcess = pi->dwProcessID = pid;
    pi->hThread = pi->dwThreadID = 0;
    return 1;
}

/* Waits for a process started above; -1 (INFINITE) waits for good. 0 = ended, 0x102 = timed out. */
int WaitForSingleObject(int handle, int ms)
{
    for (int waited = 0; ; waited += 10) {
        int status;
        pid_t r = waitpid(handle, &status, ms == -1 ? 0 : WNOHANG);
        if (r == handle || (r < 0 && errno != EINTR)) return 0;
        if (ms != -1 && waited >= ms) return 0x102;
        if (ms != -1) usleep(10000);
    }
}

int CloseHandle(int handle) { return 1; }

/* ---- the screen, through the X display the programs run on ---- */

static int screen_value(const char *fn)
{
    static void *x11, *display;
    if (!x11) x11 = dlopen("libX11.so.6", RTLD_LAZY);
    if (!x11) return 0;
    if (!display) display = ((void *(*)(const char *))dlsym(x11, "XOpenDisplay"))(NULL);
    if (!display) return 0;
    int screen = ((int (*)(void *))dlsym(x11, "XDefaultScreen"))(display);
    return ((int (*)(void *, int))dlsym(x11, fn))(display, screen);
}

/* ---- user32 ---- */

int GetFocus(void) { return 0; }
int GetDC(int hwnd) { return 1; }
int GetWindowDC(int hwnd) { return 1; }
int ReleaseDC(int hwnd, int hdc) { return 1; }

/* ---- gdi32 ---- */

enum { HORZRES = 8, VERTRES = 10, BITSPIXEL = 12, PLANES = 14, LOGPIXELSX = 88, LOGPIXELSY = 90 };

int GetDeviceCaps(int hdc, int index)
{
    switch (index) {
    case HORZRES: return screen_value("XDisplayWidth");
    case VERTRES: return screen_value("XDisplayHeight");
    case BITSPIXEL: return screen_value("XDefaultDepth");
    case PLANES: return 1;
    case LOGPIXELSX: case LOGPIXELSY: return 96;
    }
    return 0;
}
