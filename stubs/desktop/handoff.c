/* Stand-in for the desktop's hand-off (browser, mail client, PDF viewer, spreadsheet). Mono 6.8 on Linux
 * never reaches xdg-open from Process.Start with shell execute: it first runs the file itself and gives up
 * when that fails. Preloaded (LD_PRELOAD) into the program, this library lets that first try succeed for a
 * file that is not executable (a datasheet's .pdf, report.xml) or an address (mailto:..., scheme://...), and turns its
 * exec into one of HANDOFF_OPENER with what was to be opened, so the program's own calls stay as they are.
 * Build: gcc -shared -fPIC -o handoff.so handoff.c -ldl */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <string.h>
#include <stdlib.h>
#include <unistd.h>
#include <limits.h>
#include <sys/stat.h>

static int real_access(const char *path, int mode)
{
    return ((int (*)(const char *, int))dlsym(RTLD_NEXT, "access"))(path, mode);
}

/* An address rather than a file: mailto:... or scheme://... */
static int address(const char *path)
{
    return strncmp(path, "mailto:", 7) == 0 || strstr(path, "/mailto:") != NULL || strstr(path, "://") != NULL;
}

static int handed_off(const char *path)
{
    return real_access(path, F_OK) == 0 || address(path);
}

int stat(const char *path, struct stat *st)
{
    int r = ((int (*)(const char *, struct stat *))dlsym(RTLD_NEXT, "stat"))(path, st);
    if (r != 0 && getenv("HANDOFF_OPENER") && address(path)) {
        memset(st, 0, sizeof *st);
        st->st_mode = S_IFREG | 0755;
        return 0;
    }
    return r;
}

int access(const char *path, int mode)
{
    int r = real_access(path, mode);
    if (r != 0 && (mode & X_OK) && getenv("HANDOFF_OPENER") && handed_off(path)) return 0;
    return r;
}

int execve(const char *path, char *const argv[], char *const envp[])
{
    int (*real)(const char *, char *const[], char *const[]) = dlsym(RTLD_NEXT, "execve");
    const char *opener = getenv("HANDOFF_OPENER");
    if (opener && real_access(path, X_OK) != 0 && handed_off(path)) {
        char cwd[PATH_MAX];
        const char *what = path;
        if (real_access(path, F_OK) != 0 && getcwd(cwd, sizeof cwd) && strncmp(path, cwd, strlen(cwd)) == 0 && path[strlen(cwd)] == '/')
            what = path + strlen(cwd) + 1;
        char *const args[] = { (char *)opener, (char *)what, NULL };
        return real(opener, args, envp);
    }
    return real(path, argv, envp);
}
