/* Stand-in plumbing for stubs/fc3unit.py, preloaded into Mono (LD_PRELOAD). Mono's SerialPort sets
 * DTR and RTS with the modem-line ioctls, which a pseudo-terminal refuses with ENOTTY: those four
 * are let through here (TIOCMGET reading no lines), so the stand-in's port opens. */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <sys/ioctl.h>

int ioctl(int fd, unsigned long request, ...)
{
    static int (*real)(int, unsigned long, void *);
    va_list list;
    void *arg;
    int result;

    va_start(list, request);
    arg = va_arg(list, void *);
    va_end(list);
    if (!real)
        real = (int (*)(int, unsigned long, void *))dlsym(RTLD_NEXT, "ioctl");
    result = real(fd, request, arg);
    if (result == -1 && errno == ENOTTY &&
        (request == TIOCMGET || request == TIOCMSET || request == TIOCMBIS || request == TIOCMBIC)) {
        if (request == TIOCMGET)
            *(int *)arg = 0;
        return 0;
    }
    return result;
}
