/* Stand-in support, not part of the program: preloaded (LD_PRELOAD) under Mono so that
 * SerialPort.Open works on a pseudo-terminal. Mono sets the modem lines (DTR/RTS) when it opens a
 * port, and a pty has none; the modem-line ioctls are answered as done, with no lines set. */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <stdarg.h>
#include <sys/ioctl.h>

int ioctl(int fd, unsigned long request, ...)
{
    static int (*real_ioctl)(int, unsigned long, void *);
    va_list ap;
    void *arg;
    va_start(ap, request);
    arg = va_arg(ap, void *);
    va_end(ap);
    if (request == TIOCMGET) { *(int *)arg = 0; return 0; }
    if (request == TIOCMSET || request == TIOCMBIS || request == TIOCMBIC) return 0;
    if (!real_ioctl) real_ioctl = dlsym(RTLD_NEXT, "ioctl");
    return real_ioctl(fd, request, arg);
}
