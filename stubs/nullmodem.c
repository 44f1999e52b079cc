/* Stand-in for the modem lines of a null-modem cable (not a real cable): an LD_PRELOAD library
 * for the pseudo-terminal pair that links the tool with the device stand-in. A pseudo-terminal
 * has no DTR/RTS lines and refuses the modem-line ioctls with ENOTTY; Mono's SerialPort sets
 * DtrEnable and RtsEnable through them. Where the real call fails so, the lines are taken as set
 * (and read as all off); every other call passes through unchanged. */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <sys/ioctl.h>

int ioctl(int fd, unsigned long request, ...)
{
    static int (*real_ioctl)(int, unsigned long, ...);
    va_list ap;
    void *arg;
    int ret;

    va_start(ap, request);
    arg = va_arg(ap, void *);
    va_end(ap);
    if (!real_ioctl)
        real_ioctl = (int (*)(int, unsigned long, ...))dlsym(RTLD_NEXT, "ioctl");
    ret = real_ioctl(fd, request, arg);
    if (ret == -1 && errno == ENOTTY &&
        (request == TIOCMGET || request == TIOCMSET || request == TIOCMBIS || request == TIOCMBIC)) {
        if (request == TIOCMGET)
            *(int *)arg = 0;
        errno = 0;
        return 0;
    }
    return ret;
}
