/* Stand-in for what a real serial device has and a pty lacks. Mono's SerialPort.Open asks for the
 * modem lines (TIOCMGET), which a pty doesn't have, failing with "Inappropriate ioctl for device";
 * and a pty keeps the bytes written to it while no program held it open, where a real port starts
 * empty. Preloaded into the program (LD_PRELOAD), it answers the modem-line ioctls on such a device
 * with success, lines 0, and discards what waits on a pty's input when the program opens it. */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <fcntl.h>
#include <stdarg.h>
#include <string.h>
#include <sys/ioctl.h>
#include <termios.h>
#include <unistd.h>

int open(const char *path, int flags, ...)
{
    static int (*real_open)(const char *, int, ...);
    va_list ap;
    int mode;
    int fd;
    char *name;

    va_start(ap, flags);
    mode = ((flags & O_CREAT) || (flags & O_TMPFILE) == O_TMPFILE) ? va_arg(ap, int) : 0;
    va_end(ap);
    if (!real_open)
        real_open = (int (*)(const char *, int, ...))dlsym(RTLD_NEXT, "open");
    fd = real_open(path, flags, mode);
    if (fd >= 0 && (name = ttyname(fd)) && strncmp(name, "/dev/pts/", 9) == 0)
        tcflush(fd, TCIFLUSH);
    return fd;
}

int ioctl(int fd, unsigned long request, ...)
{
    static int (*real_ioctl)(int, unsigned long, ...);
    va_list ap;
    void *arg;
    int rc;

    va_start(ap, request);
    arg = va_arg(ap, void *);
    va_end(ap);
    if (!real_ioctl)
        real_ioctl = (int (*)(int, unsigned long, ...))dlsym(RTLD_NEXT, "ioctl");
    rc = real_ioctl(fd, request, arg);
    if (rc == -1 && errno == ENOTTY &&
        (request == TIOCMGET || request == TIOCMSET || request == TIOCMBIS || request == TIOCMBIC)) {
        if (request == TIOCMGET && arg)
            *(int *)arg = 0;
        return 0;
    }
    return rc;
}
