/* Stand-in for the Windows kernel32 functions that S001 declares and calls (src/Module_USB_Const.vb,
   src/Form_Main.vb, the print screens), over POSIX. */
#include <stdlib.h>
#include <string.h>
#include <limits.h>
#include <sys/statvfs.h>

/* No kernel object is ever opened here (kokuryu opens no USB pipe), so every handle is invalid. */
int CloseHandle(int h)
{
    return 0;
}

/* Global memory is the C heap here (Mono's Marshal.AllocHGlobal); NULL means success. */
void *GlobalFree(void *h)
{
    free(h);
    return NULL;
}

/* Free space of the file system holding lpRootPathName. S001 passes the first three characters of its
   data folder (a drive root such as C:\ on Windows); a path that does not exist here is cut back to its
   nearest existing parent, and a drive-letter path falls back to the working folder. */
int GetDiskFreeSpaceExA(const char *path, unsigned long long *availToCaller, unsigned long long *total, unsigned long long *totalFree)
{
    char p[PATH_MAX];
    char *s;
    struct statvfs v;

    strncpy(p, path ? path : ".", sizeof p - 1);
    p[sizeof p - 1] = 0;
    for (s = p; *s; s++)
        if (*s == '\\')
            *s = '/';
    while (statvfs(p, &v) != 0) {
        s = strrchr(p, '/');
        if (s == p && p[1])
            p[1] = 0;
        else if (s && s != p)
            *s = 0;
        else if (strcmp(p, ".") != 0)
            strcpy(p, ".");
        else
            return 0;
    }
    *availToCaller = (unsigned long long)v.f_bavail * v.f_frsize;
    *total = (unsigned long long)v.f_blocks * v.f_frsize;
    *totalFree = (unsigned long long)v.f_bfree * v.f_frsize;
    return 1;
}

/* The OEM code page of the system language: the locale's language (LC_ALL, LC_CTYPE, LANG) stands for
   Windows' system locale. */
int GetOEMCP(void)
{
    const char *l = getenv("LC_ALL");

    if (!l || !*l)
        l = getenv("LC_CTYPE");
    if (!l || !*l)
        l = getenv("LANG");
    if (l && strncmp(l, "ja", 2) == 0)
        return 932;
    if (l && strncmp(l, "ko", 2) == 0)
        return 949;
    return 437;
}
