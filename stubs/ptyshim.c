/* ptyshim: an LD_PRELOAD library written for this project, so that Mono's SerialPort can open the
   pseudo-terminal of the gun stand-in (stubs/with-gun.sh). Mono sets DTR/RTS with TIOCMBIS/TIOCMBIC/
   TIOCMSET/TIOCMGET, which a pty refuses with ENOTTY; for those four requests this ioctl reports
   success instead (TIOCMGET gives no lines set). Everything else goes to the real ioctl.
   Build: gcc -shared -fPIC -o libptyshim.so ptyshim.c -ldl */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <sys/ioctl.h>

int ioctl(int fd, unsigned long req, ...)
{
    static int (*real)(int, unsigned long, ...);
    va_list ap;
    va_start(ap, req);
    void *arg = va_arg(ap, void *);
    va_end(ap);
    if (!real) real = (int (*)(int, unsigned long, ...))dlsym(RTLD_NEXT, "ioctl");
    int r = real(fd, req, arg);
    if (r < 0 && errno == ENOTTY &&
        (req == TIOCMBIS || req == TIOCMBIC || req == TIOCMSET || req == TIOCMGET)) {
        if (req == TIOCMGET && arg) *(int *)arg = 0;
        return 0;
    }
    return r;
}
