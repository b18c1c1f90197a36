/* Part of the stand-in for the dimensioning device and the scale (see device.sh), loaded into the
 * program with LD_PRELOAD. Mono's SerialPort reads and sets the modem lines when it opens a port,
 * and a pty has none: TIOCMGET/TIOCMSET (and TIOCMBIS/TIOCMBIC) fail there with "Inappropriate
 * ioctl for device". On a pty, and only for those, they succeed here; every other call is the
 * real ioctl. */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <sys/ioctl.h>
#include <unistd.h>

int ioctl(int fd, unsigned long request, ...)
{
    static int (*real_ioctl)(int, unsigned long, ...);
    va_list ap;
    va_start(ap, request);
    void *arg = va_arg(ap, void *);
    va_end(ap);
    if (!real_ioctl)
        real_ioctl = (int (*)(int, unsigned long, ...))dlsym(RTLD_NEXT, "ioctl");
    int result = real_ioctl(fd, request, arg);
    int modem_lines = request == TIOCMGET || request == TIOCMSET || request == TIOCMBIS || request == TIOCMBIC;
    if (result == -1 && (errno == ENOTTY || errno == EINVAL) && modem_lines && isatty(fd)) {
        if (request == TIOCMGET && arg)
            *(int *)arg = TIOCM_DTR | TIOCM_RTS | TIOCM_CTS | TIOCM_DSR | TIOCM_CD;
        return 0;
    }
    return result;
}
