/* Stand-in for the serial cable's modem control lines (RTS/CTS, DTR/DSR, CD) on a pseudo-terminal.
   Preloaded (LD_PRELOAD) so that Mono's SerialPort, which reads and sets these lines with TIOCMGET/TIOCMSET,
   can open a pty: a pty has no modem lines and answers ENOTTY. The lines set are kept per descriptor;
   the far end is reported as ready (CTS, DSR, CD on). */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <sys/ioctl.h>
#include <unistd.h>

static int lines[1024];

int ioctl(int fd, unsigned long req, ...)
{
    static int (*real_ioctl)(int, unsigned long, void *);
    va_list ap;
    void *arg;
    int rc, *v;

    va_start(ap, req);
    arg = va_arg(ap, void *);
    va_end(ap);
    if (!real_ioctl)
        real_ioctl = (int (*)(int, unsigned long, void *))dlsym(RTLD_NEXT, "ioctl");
    rc = real_ioctl(fd, req, arg);
    if (rc == 0 || errno != ENOTTY || fd < 0 || fd >= 1024 || !isatty(fd))
        return rc;
    v = arg;
    switch (req) {
    case TIOCMGET: *v = lines[fd] | TIOCM_CTS | TIOCM_DSR | TIOCM_CD; return 0;
    case TIOCMSET: lines[fd] = *v; return 0;
    case TIOCMBIS: lines[fd] |= *v; return 0;
    case TIOCMBIC: lines[fd] &= ~*v; return 0;
    }
    errno = ENOTTY;
    return rc;
}
