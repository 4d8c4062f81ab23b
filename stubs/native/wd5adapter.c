/* Stand-in for the WD5 USB serial adapter's modem lines, preloaded (LD_PRELOAD) into the program.
   A pseudo-terminal refuses TIOCMGET, TIOCMSET, TIOCMBIS and TIOCMBIC, which Mono's SerialPort
   needs; this answers them from a kept set of lines. A pseudo-terminal also keeps no data bits or
   parity, so glibc's tcsetattr reports EINVAL when a second open sets the same 7E1 settings again;
   the adapter takes them. Every other call is passed on. With WD5_MON=1
   in the environment, read at each call, the attached unit is a WD5-MON: it refuses the break. */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <stdlib.h>
#include <string.h>
#include <sys/ioctl.h>
#include <termios.h>
#include <unistd.h>

static int lines;

static int pty(int fd)
{
    const char *name = ttyname(fd);
    return name && strncmp(name, "/dev/pts/", 9) == 0;
}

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
    if (result == 0 || !pty(fd))
        return result;
    switch (request) {
    case TIOCMGET: *(int *)arg = lines; return 0;
    case TIOCMSET: lines = *(int *)arg; return 0;
    case TIOCMBIS: lines |= *(int *)arg; return 0;
    case TIOCMBIC: lines &= ~*(int *)arg; return 0;
    }
    return result;
}

int tcsetattr(int fd, int when, const struct termios *settings)
{
    static int (*next)(int, int, const struct termios *);
    if (!next)
        next = (int (*)(int, int, const struct termios *))dlsym(RTLD_NEXT, "tcsetattr");
    int result = next(fd, when, settings);
    return result != 0 && errno == EINVAL && pty(fd) ? 0 : result;
}

int tcsendbreak(int fd, int duration)
{
    static int (*next)(int, int);
    const char *mon = getenv("WD5_MON");
    if (mon && strcmp(mon, "1") == 0) {
        errno = EIO;
        return -1;
    }
    if (!next)
        next = (int (*)(int, int))dlsym(RTLD_NEXT, "tcsendbreak");
    return next(fd, duration);
}
