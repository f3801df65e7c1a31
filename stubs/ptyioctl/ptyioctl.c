/*
 * Stand-in for the modem-control lines of a real serial port: an LD_PRELOAD library that lets
 * the ioctls TIOCMGET, TIOCMSET, TIOCMBIS and TIOCMBIC succeed on a descriptor that refuses
 * them, such as a pseudo-terminal. Mono's SerialPort sets DTR and RTS through them on Open, so
 * with this library it opens one end of a socat pty pair as it would open a COM port.
 * Every other ioctl, and these on a real serial port, go to the C library unchanged.
 * Build: gcc -shared -fPIC -o ptyioctl.so ptyioctl.c -ldl
 */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <sys/ioctl.h>

int ioctl(int fd, unsigned long request, ...)
{
    static int (*real_ioctl)(int, unsigned long, void *);
    va_list ap;
    void *arg;
    int rc;

    va_start(ap, request);
    arg = va_arg(ap, void *);
    va_end(ap);
    if (!real_ioctl)
        real_ioctl = (int (*)(int, unsigned long, void *))dlsym(RTLD_NEXT, "ioctl");
    rc = real_ioctl(fd, request, arg);
    if (rc == -1 && (errno == ENOTTY || errno == EINVAL) &&
        (request == TIOCMGET || request == TIOCMSET || request == TIOCMBIS || request == TIOCMBIC)) {
        if (request == TIOCMGET && arg)
            *(int *)arg = 0;
        rc = 0;
    }
    return rc;
}
