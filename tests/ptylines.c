/* Modem-control lines for pseudo-terminals, which have none: loaded with LD_PRELOAD under the
   tests, it keeps per device the lines that TIOCMSET, TIOCMBIS and TIOCMBIC set on a terminal
   whose driver refuses them, gives them back to TIOCMGET, and drops them when the device is
   closed, as a serial port's hang-up does. A serial port can then be opened on a socat pty and
   its RTS and DTR read.
   Build: gcc -shared -fPIC -o libptylines.so ptylines.c -ldl */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <sys/ioctl.h>
#include <sys/stat.h>

static dev_t devs[16];
static int bits[16];
static int n;

static int *lines(int fd, int add)
{
    struct stat st;
    int i;
    if (fstat(fd, &st) != 0 || !S_ISCHR(st.st_mode))
        return 0;
    for (i = 0; i < n; i++)
        if (devs[i] == st.st_rdev)
            return &bits[i];
    if (!add || n == 16)
        return 0;
    devs[n] = st.st_rdev;
    bits[n] = 0;
    return &bits[n++];
}

int ioctl(int fd, unsigned long req, ...)
{
    static int (*real)(int, unsigned long, ...);
    va_list ap;
    va_start(ap, req);
    int *arg = va_arg(ap, int *);
    va_end(ap);
    if (!real)
        real = dlsym(RTLD_NEXT, "ioctl");
    int r = real(fd, req, arg);
    if (r == 0 || errno != ENOTTY || (req != TIOCMGET && req != TIOCMSET && req != TIOCMBIS && req != TIOCMBIC))
        return r;
    int *m = lines(fd, 1);
    if (!m)
        return r;
    if (req == TIOCMGET)
        *arg = *m;
    else if (req == TIOCMSET)
        *m = *arg;
    else if (req == TIOCMBIS)
        *m |= *arg;
    else
        *m &= ~*arg;
    return 0;
}

int close(int fd)
{
    static int (*real)(int);
    if (!real)
        real = dlsym(RTLD_NEXT, "close");
    int *m = n ? lines(fd, 0) : 0;
    if (m)
        *m = 0;
    return real(fd);
}
