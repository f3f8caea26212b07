/* Stand-in for the modem-control lines (DTR, RTS) of a real serial port. The logger stand-in
 * serves a pseudo-terminal, which has none, and Mono's SerialPort.Open sets them, failing where
 * the ioctl does. Preloaded (LD_PRELOAD) by the start command and the tests, it lets those
 * ioctls succeed on a pseudo-terminal, with every line read as off; all else goes on to libc. */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <sys/ioctl.h>

int ioctl(int fd, unsigned long pedido, ...)
{
    static int (*real)(int, unsigned long, void *);
    va_list ap;
    va_start(ap, pedido);
    void *arg = va_arg(ap, void *);
    va_end(ap);
    if (!real)
        real = (int (*)(int, unsigned long, void *))dlsym(RTLD_NEXT, "ioctl");
    int r = real(fd, pedido, arg);
    if (r == -1 && errno == ENOTTY &&
        (pedido == TIOCMGET || pedido == TIOCMSET || pedido == TIOCMBIS || pedido == TIOCMBIC)) {
        if (pedido == TIOCMGET)
            *(int *)arg = 0;
        return 0;
    }
    return r;
}
