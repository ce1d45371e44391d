/* Stand-in for the modem-line ioctls of a real serial line. A socat pty refuses TIOCMGET,
 * TIOCMSET, TIOCMBIS and TIOCMBIC (ENOTTY), so Mono's SerialPort.Open fails on it; loaded with
 * LD_PRELOAD, this lets only those four succeed (TIOCMGET reads 0) and passes the rest on.
 * Built by stubs/start.sh: gcc -shared -fPIC -o stubs/bin/ptyshim.so stubs/ptyshim.c -ldl */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <sys/ioctl.h>

int ioctl(int fd, unsigned long request, ...)
{
    static int (*real_ioctl)(int, unsigned long, void *);
    va_list args;
    void *arg;
    int result;

    va_start(args, request);
    arg = va_arg(args, void *);
    va_end(args);
    if (!real_ioctl)
        real_ioctl = (int (*)(int, unsigned long, void *))dlsym(RTLD_NEXT, "ioctl");
    result = real_ioctl(fd, request, arg);
    if (result == -1 && errno == ENOTTY &&
        (request == TIOCMGET || request == TIOCMSET || request == TIOCMBIS || request == TIOCMBIC)) {
        if (request == TIOCMGET)
            *(int *)arg = 0;
        return 0;
    }
    return result;
}
