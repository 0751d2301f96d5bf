/* Stand-in for a serial port's modem lines, for the analyser's line (see README).
 * The program listens to the analyser on a serial port; here that port is one end of a pty pair
 * (scripts/services). Mono's SerialPort sets the DTR and RTS lines when it opens a port, and a
 * pty has no modem lines, so the open fails. Loaded with LD_PRELOAD, this answers the modem-line
 * requests that a pty refuses as if the lines were there (none raised); every other ioctl, and
 * every one on a real serial port, goes through unchanged. */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <sys/ioctl.h>

int ioctl(int fd, unsigned long request, ...)
{
    static int (*real)(int, unsigned long, void *);
    va_list args;
    void *arg;
    int result;

    va_start(args, request);
    arg = va_arg(args, void *);
    va_end(args);
    if (!real)
        real = (int (*)(int, unsigned long, void *))dlsym(RTLD_NEXT, "ioctl");
    result = real(fd, request, arg);
    if (result == -1 && (errno == ENOTTY || errno == EINVAL) &&
        (request == TIOCMGET || request == TIOCMSET || request == TIOCMBIS || request == TIOCMBIC)) {
        if (request == TIOCMGET && arg)
            *(int *)arg = 0;
        errno = 0;
        return 0;
    }
    return result;
}
