/* Stands in, under Mono on X11 and Linux, for the Win32 functions of src/_basCOM.vb that the program
 * reaches: GetCursorPos, ScreenToClient and SetRect (user32), GetWindowsDirectoryA (kernel32) and
 * ShellExecuteA (shell32). src/App.config maps them to win32stubs.so, which src/Patapata.vbproj
 * builds from this file. */
#include <X11/Xlib.h>
#include <spawn.h>
#include <string.h>
#include <strings.h>
#include <sys/wait.h>

extern char **environ;

typedef struct { int x, y; } POINTAPI;
typedef struct { int left, top, right, bottom; } RECT;

static Display *display(void)
{
    static Display *d;
    if (!d) d = XOpenDisplay(NULL);
    return d;
}

/* The pointer's position on the screen. */
int GetCursorPos(POINTAPI *p)
{
    Display *d = display();
    Window root, child;
    int wx, wy;
    unsigned int mask;
    return d && XQueryPointer(d, DefaultRootWindow(d), &root, &child, &p->x, &p->y, &wx, &wy, &mask);
}

/* A screen point into the client coordinates of hwnd: under Mono's X11 driver a Control.Handle
 * is the X window of the control's client area. */
int ScreenToClient(int hwnd, POINTAPI *p)
{
    Display *d = display();
    Window child;
    return d && XTranslateCoordinates(d, DefaultRootWindow(d), (Window)(unsigned int)hwnd,
                                      p->x, p->y, &p->x, &p->y, &child);
}

/* Fills a rectangle; MoveForm places every dialog through it. */
int SetRect(RECT *r, int left, int top, int right, int bottom)
{
    r->left = left;
    r->top = top;
    r->right = right;
    r->bottom = bottom;
    return 1;
}

/* The folder of the desktop's opener stands for the Windows folder; ShellExecuteA knows the
 * Explorer by its name alone. */
unsigned int GetWindowsDirectoryA(char *buf, unsigned int size)
{
    const char *w = "/usr/bin";
    if (size <= strlen(w)) return strlen(w) + 1;
    strcpy(buf, w);
    return strlen(w);
}

/* Opens a file, a folder or a URL with xdg-open, not waiting for it. For the Explorer the
 * parameters are "/e, folder" or "/e, /select, file"; the folder, or the file's folder, is
 * opened. Windows separators become "/". Returns 42 when xdg-open was started, else 2 (file not
 * found), as ShellExecute returns above 32 on success only. */
int ShellExecuteA(int hwnd, const char *op, const char *file, const char *params,
                  const char *dir, int show)
{
    char path[4096], *c;
    const char *name = file + strlen(file);
    int select = 0, st;
    pid_t pid;
    while (name > file && name[-1] != '\\' && name[-1] != '/') name--;
    if (strcasecmp(name, "explorer.exe") == 0) {
        file = params;
        if (strncasecmp(file, "/e, ", 4) == 0) file += 4;
        if (strncasecmp(file, "/select, ", 9) == 0) { file += 9; select = 1; }
    }
    strncpy(path, file, sizeof path - 1);
    path[sizeof path - 1] = 0;
    for (c = path; *c; c++) if (*c == '\\') *c = '/';
    if (select && (c = strrchr(path, '/')) != NULL) *c = 0;
    char *argv[] = {"sh", "-c",
                    "command -v xdg-open >/dev/null && { xdg-open \"$1\" >/dev/null 2>&1 & }",
                    "sh", path, NULL};
    if (posix_spawnp(&pid, "sh", NULL, NULL, argv, environ) != 0) return 2;
    if (waitpid(pid, &st, 0) != pid || !WIFEXITED(st) || WEXITSTATUS(st) != 0) return 2;
    return 42;
}
