/* STAND-IN helper for the ViRA module stand-in (stubs/vira_module.py): an
 * LD_PRELOAD library for Mono. A pseudo-terminal has no modem lines, so the
 * TIOCMGET/TIOCMSET/TIOCMBIS/TIOCMBIC ioctls that SerialPort.Open uses for
 * DTR/RTS fail with ENOTTY. Only for those, and only when the real call fails,
 * this pretends success and keeps the line state in a variable.
 * Use: LD_PRELOAD=stubs/bin/libptyioctl.so mono Program.exe */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <sys/ioctl.h>

static int lines = TIOCM_DTR | TIOCM_RTS;   /* what the program has set */

int ioctl(int fd, unsigned long req, ...)
{
    static int (*real)(int, unsigned long, ...);
    va_list ap;
    void *arg;
    int rc;

    va_start(ap, req);
    arg = va_arg(ap, void *);
    va_end(ap);
    if (!real)
        real = (int (*)(int, unsigned long, ...))dlsym(RTLD_NEXT, "ioctl");
    rc = real(fd, req, arg);
    if (rc == 0 || (errno != ENOTTY && errno != EINVAL) || !arg)
        return rc;
    switch (req) {
    case TIOCMGET: *(int *)arg = lines | TIOCM_CTS | TIOCM_DSR | TIOCM_CD; return 0;
    case TIOCMSET: lines = *(int *)arg & (TIOCM_DTR | TIOCM_RTS); return 0;
    case TIOCMBIS: lines |= *(int *)arg & (TIOCM_DTR | TIOCM_RTS); return 0;
    case TIOCMBIC: lines &= ~*(int *)arg; return 0;
    }
    return rc;
}
