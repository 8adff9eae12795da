/* Stand-in for the modem lines (RTS, DTR, CTS...) of a serial cable, for the PowerSDR stand-in.
 * Mono's SerialPort sets RTS and DTR when it opens a port, an ioctl that a pseudo-terminal refuses
 * with ENOTTY. Preloaded (LD_PRELOAD), this library lets TIOCMGET, TIOCMSET, TIOCMBIS and TIOCMBIC
 * succeed on a terminal that refuses them, keeping the lines' state here; every other call is
 * passed on unchanged. */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <sys/ioctl.h>
#include <unistd.h>

static int lines;

int ioctl(int fd, unsigned long request, ...)
{
    static int (*real)(int, unsigned long, ...);
    va_list ap;
    va_start(ap, request);
    void *arg = va_arg(ap, void *);
    va_end(ap);
    if (!real)
        real = (int (*)(int, unsigned long, ...))dlsym(RTLD_NEXT, "ioctl");
    int rc = real(fd, request, arg);
    int modem = request == TIOCMGET || request == TIOCMSET || request == TIOCMBIS || request == TIOCMBIC;
    if (rc == -1 && errno == ENOTTY && modem && isatty(fd)) {
        int *bits = arg;
        if (request == TIOCMGET)
            *bits = lines;
        else if (request == TIOCMSET)
            lines = *bits;
        else if (request == TIOCMBIS)
            lines |= *bits;
        else
            lines &= ~*bits;
        return 0;
    }
    return rc;
}
