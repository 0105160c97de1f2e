/* ptyshim: an LD_PRELOAD library written for this project, so that Mono's SerialPort can open the
   pseudo-terminal of the gun stand-in (stubs/with-gun.sh). Mono sets DTR/RTS with TIOCMBIS/TIOCMBIC/
   TIOCMSET/TIOCMGET, which a pty refuses with ENOTTY; for those four requests this ioctl reports
   success instead (TIOCMGET gives no lines set). Everything else goes to the real ioctl.
   It also refuses to open real serial devices (/dev/ttyS*, ttyUSB*, ttyACM*: the names Mono's
   SerialPort.GetPortNames lists, which the program's gun search scans; /dev/ttyS0 is the console
   on these machines): open fails with EACCES, as for a port in use.
   Build: gcc -shared -fPIC -o libptyshim.so ptyshim.c -ldl */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <fcntl.h>
#include <limits.h>
#include <stdarg.h>
#include <stdlib.h>
#include <string.h>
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

static int serial_device(const char *path)
{
    char buf[PATH_MAX];
    const char *p = realpath(path, buf) ? buf : path;
    return !strncmp(p, "/dev/ttyS", 9) || !strncmp(p, "/dev/ttyUSB", 11) || !strncmp(p, "/dev/ttyACM", 11);
}

#define OPEN(name)                                                              \
int name(const char *path, int flags, ...)                                      \
{                                                                               \
    static int (*real)(const char *, int, ...);                                 \
    va_list ap;                                                                 \
    va_start(ap, flags);                                                        \
    int mode = (flags & (O_CREAT | O_TMPFILE)) ? va_arg(ap, int) : 0;           \
    va_end(ap);                                                                 \
    if (serial_device(path)) { errno = EACCES; return -1; }                     \
    if (!real) real = (int (*)(const char *, int, ...))dlsym(RTLD_NEXT, #name); \
    return real(path, flags, mode);                                             \
}
OPEN(open)
OPEN(open64)
