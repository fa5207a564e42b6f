/* Stand-in for the Windows desktop behind the kernel32 and user32 functions that Daldeto declares.
   Built into libkernel32.so and libuser32.so beside Daldeto.exe, where Mono finds them.
   The desktop is the folder named by WIN32_DESKTOP: a file "locked" there means the workstation is
   locked, "screensaver" that a screen saver runs, "idle" holds the seconds since the last input.
   The monitor is the file "monitor" there: each SC_MONITORPOWER message appends its lParam (2 = off). */
#include <stdio.h>
#include <stdint.h>
#include <stdlib.h>
#include <time.h>
#include <unistd.h>

static int desktop_path(const char *name, char *path, size_t size)
{
    const char *folder = getenv("WIN32_DESKTOP");
    return folder != NULL && snprintf(path, size, "%s/%s", folder, name) < (int)size;
}

static int desktop_has(const char *name)
{
    char path[4096];
    return desktop_path(name, path, sizeof path) && access(path, F_OK) == 0;
}

int SetFileAttributesA(const char *file_name, uint32_t attributes) { return 1; }

int SetProcessWorkingSetSize(void *process, int minimum, int maximum) { return 1; }

uint32_t GetTickCount(void)
{
    struct timespec now;
    clock_gettime(CLOCK_MONOTONIC, &now);
    return (uint32_t)(now.tv_sec * 1000 + now.tv_nsec / 1000000);
}

int64_t FindWindowExA(int64_t parent, int64_t after, const char *class_name, const char *title) { return 0; }

int64_t ShowWindow(int64_t window, int64_t show) { return 0; }

int PostMessageA(void *window, int message, int wparam, int lparam)
{
    char path[4096];
    FILE *monitor;
    if (message == 0x112 && wparam == 0xF170 && desktop_path("monitor", path, sizeof path)
        && (monitor = fopen(path, "a")) != NULL) {
        fprintf(monitor, "%d\n", lparam);
        fclose(monitor);
    }
    return 1;
}

int OpenDesktopA(const char *name, int flags, int inherit, int access) { return 1; }

int SwitchDesktop(int desktop) { return !desktop_has("locked"); }

int CloseDesktop(int desktop) { return 1; }

int SystemParametersInfoA(int action, int param, int *value, int ini)
{
    if (action == 114 && value != NULL) /* SPI_GETSCREENSAVERRUNNING */
        *value = desktop_has("screensaver");
    return 1;
}

typedef struct { int size; uint32_t time; } LASTINPUTINFO;

int GetLastInputInfo(LASTINPUTINFO *info)
{
    char path[4096];
    double seconds = 0;
    FILE *idle;
    if (desktop_path("idle", path, sizeof path) && (idle = fopen(path, "r")) != NULL) {
        if (fscanf(idle, "%lf", &seconds) != 1)
            seconds = 0;
        fclose(idle);
    }
    info->time = GetTickCount() - (uint32_t)(seconds * 1000);
    return 1;
}
