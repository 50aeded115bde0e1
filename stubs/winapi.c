/* Stand-in for the Windows DLLs that the module calls through its Declare statements
 * (user32, KERNEL32.DLL, PSAPI.DLL, shfolder), for Linux under Mono. It holds the six
 * called functions only, with the argument types of those Declares: a window handle is an
 * X11 window id, a process handle is a descriptor of the process's /proc folder. */
#define _GNU_SOURCE
#include <fcntl.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <unistd.h>
#include <X11/Xlib.h>
#include <X11/extensions/XRes.h>

#define CSIDL_FLAG_MASK 0xFF00
#define E_INVALIDARG ((int)0x80070057)

static int x_failed;

static int note_x_error(Display *display, XErrorEvent *error)
{
    (void)display; (void)error;
    x_failed = 1;
    return 0;
}

/* Sets the id of the process that owns the window and returns that process's main thread
 * id, which on Linux is the same number; 0 when the handle is no window. */
int GetWindowThreadProcessId(int hWnd, int *lpdwProcessId)
{
    Display *display = XOpenDisplay(NULL);
    XWindowAttributes attributes;
    XResClientIdSpec spec = { (XID)(unsigned int)hWnd, XRES_CLIENT_ID_PID_MASK };
    XResClientIdValue *values = NULL;
    long count = 0, i;
    int pid = 0;
    if (!display) return 0;
    XErrorHandler previous = XSetErrorHandler(note_x_error);
    x_failed = 0;
    if (XGetWindowAttributes(display, spec.client, &attributes) && !x_failed
        && XResQueryClientIds(display, 1, &spec, &count, &values) == Success) {
        for (i = 0; i < count; i++)
            if (XResGetClientPid(&values[i]) > 0) pid = (int)XResGetClientPid(&values[i]);
        XResClientIdsDestroy(count, values);
    }
    XSync(display, False);
    XSetErrorHandler(previous);
    XCloseDisplay(display);
    if (pid <= 0) return 0;
    if (lpdwProcessId) *lpdwProcessId = pid;
    return pid;
}

int OpenProcess(int dwDesiredAccess, int bInheritHandle, int dwProcId)
{
    char path[32];
    (void)dwDesiredAccess; (void)bInheritHandle;
    if (dwProcId <= 0) return 0;
    snprintf(path, sizeof path, "/proc/%d", dwProcId);
    int fd = open(path, O_RDONLY | O_DIRECTORY | O_CLOEXEC);
    return fd < 0 ? 0 : fd;
}

int CloseHandle(int handle)
{
    return close(handle) == 0;
}

/* The modules of a process are the files it maps; the main executable is the first. A module
 * handle is the 1-based place of the module in that list. Copies the name of module number
 * `wanted` into name (when given) and returns how many modules there are. */
static int list_modules(int hProcess, int wanted, char *name, size_t size)
{
    char line[4096], last[4096] = "";
    int count = 0, fd = openat(hProcess, "maps", O_RDONLY | O_CLOEXEC);
    FILE *maps = fd < 0 ? NULL : fdopen(fd, "r");
    if (!maps) {
        if (fd >= 0) close(fd);
        return -1;
    }
    while (fgets(line, sizeof line, maps)) {
        char *file = strchr(line, '/');
        if (!file) continue;
        file[strcspn(file, "\n")] = 0;
        if (strcmp(file, last) == 0) continue;
        snprintf(last, sizeof last, "%s", file);
        if (++count == wanted && name) snprintf(name, size, "%s", file);
    }
    fclose(maps);
    return count;
}

int EnumProcessModules(int hProcess, int *lphModule, int cb, int *cbNeeded)
{
    int count = list_modules(hProcess, 0, NULL, 0), i;
    if (count < 0) return 0;
    for (i = 0; i < count && (i + 1) * (int)sizeof(int) <= cb; i++)
        lphModule[i] = i + 1;
    if (cbNeeded) *cbNeeded = count * (int)sizeof(int);
    return 1;
}

int GetModuleFileNameExA(int hProcess, int hModule, char *lpFilename, int nSize)
{
    char path[4096] = "";
    if (nSize <= 0) return 0;
    if (hModule == 0) {
        ssize_t length = readlinkat(hProcess, "exe", path, sizeof path - 1);
        if (length < 0) return 0;
        path[length] = 0;
    } else if (list_modules(hProcess, hModule, path, sizeof path) < hModule) {
        return 0;
    }
    snprintf(lpFilename, (size_t)nSize, "%s", path);
    return (int)strlen(lpFilename);
}

/* The folder of a user-dirs.dirs entry, as the XDG base directory rules give it. */
static void user_dir(const char *home, const char *key, const char *fallback, char *path)
{
    char file[4096], line[4096];
    const char *config = getenv("XDG_CONFIG_HOME");
    FILE *dirs;
    snprintf(path, 4096, "%s/%s", home, fallback);
    if (config && *config) snprintf(file, sizeof file, "%s/user-dirs.dirs", config);
    else snprintf(file, sizeof file, "%s/.config/user-dirs.dirs", home);
    if (!(dirs = fopen(file, "r"))) return;
    while (fgets(line, sizeof line, dirs)) {
        size_t k = strlen(key);
        char *value = line + k + 1;
        if (strncmp(line, key, k) != 0 || line[k] != '=') continue;
        value[strcspn(value, "\r\n")] = 0;
        if (*value == '"') {
            value++;
            value[strcspn(value, "\"")] = 0;
        }
        if (strncmp(value, "$HOME/", 6) == 0) snprintf(path, 4096, "%s/%s", home, value + 6);
        else snprintf(path, 4096, "%s", value);
    }
    fclose(dirs);
}

int SHGetFolderPathA(int hwndOwner, int nFolder, int hToken, int dwFlags, char *pszPath)
{
    const char *home = getenv("HOME"), *data = getenv("XDG_DATA_HOME"),
               *config = getenv("XDG_CONFIG_HOME");
    char path[4096];
    (void)hwndOwner; (void)hToken; (void)dwFlags;
    if (!home) home = "";
    switch (nFolder & ~CSIDL_FLAG_MASK) {
    case 0x00: case 0x10: user_dir(home, "XDG_DESKTOP_DIR", "Desktop", path); break;
    case 0x05: case 0x28: snprintf(path, sizeof path, "%s", home); break;
    case 0x0D: user_dir(home, "XDG_MUSIC_DIR", "Music", path); break;
    case 0x0E: user_dir(home, "XDG_VIDEOS_DIR", "Videos", path); break;
    case 0x14: snprintf(path, sizeof path, "%s/.fonts", home); break;
    case 0x15: user_dir(home, "XDG_TEMPLATES_DIR", "Templates", path); break;
    case 0x1A:
        if (config && *config) snprintf(path, sizeof path, "%s", config);
        else snprintf(path, sizeof path, "%s/.config", home);
        break;
    case 0x1C:
        if (data && *data) snprintf(path, sizeof path, "%s", data);
        else snprintf(path, sizeof path, "%s/.local/share", home);
        break;
    case 0x23: strcpy(path, "/usr/share"); break;
    case 0x27: user_dir(home, "XDG_PICTURES_DIR", "Pictures", path); break;
    case 0x2D: strcpy(path, "/usr/share/templates"); break;
    default: return E_INVALIDARG;
    }
    /* The caller's buffer holds MAX_PATH (260) characters. */
    snprintf(pszPath, 260, "%s", path);
    return 0;
}
