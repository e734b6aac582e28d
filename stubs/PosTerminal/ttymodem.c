/* Stand-in for a serial port's modem lines (stubs/PosTerminal), loaded with LD_PRELOAD into the
 * process that opens the pseudo-terminal of the serial line. Mono's SerialPort.Open sets DTR and
 * RTS through the TIOCM* ioctls, which a pseudo-terminal refuses (ENOTTY), so Open throws; here
 * they succeed on a pseudo-terminal, with no line up. Every other call goes through unchanged. */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <sys/ioctl.h>

int ioctl(int fd, unsigned long request, ...)
{
    static int (*next)(int, unsigned long, void *);
    va_list ap;
    va_start(ap, request);
    void *arg = va_arg(ap, void *);
    va_end(ap);
    if (!next)
        next = (int (*)(int, unsigned long, void *))dlsym(RTLD_NEXT, "ioctl");
    int result = next(fd, request, arg);
    if (result == -1 && errno == ENOTTY
        && (request == TIOCMGET || request == TIOCMSET || request == TIOCMBIS || request == TIOCMBIC)) {
        if (request == TIOCMGET)
            *(int *)arg = 0;
        return 0;
    }
    return result;
}
